''' <summary>
''' Empty class with no members.
''' </summary>
Public Class LoadProxy

End Class
