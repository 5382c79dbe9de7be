''' <summary>
''' Pairs display text with a value. ToString returns mText, so list controls show the text.
''' </summary>
Public Class ValueObject
    Public mText, mValue As String
    Public Overrides Function ToString() As String
        Return mText
    End Function
    Public Sub New(ByVal pText As String, ByVal pValue As String)
        mText = pText
        mValue = pValue
    End Sub
End Class
