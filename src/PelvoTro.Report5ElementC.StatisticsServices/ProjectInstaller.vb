''' <summary>
''' Its constructor only calls the designer's InitializeComponent, which sets up the class's
''' components.
''' </summary>
Public Class ProjectInstaller

    Public Sub New()
        MyBase.New()

        '该调用是设计器所必需的。
        InitializeComponent()

    End Sub

End Class
