''' <summary>
''' Fills the About form's title and labels from the assembly information when the form loads.
''' </summary>
Public Class FrmAbout
    Private Sub FrmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With My.Application.Info
            Me.Text = "About " & .Title
            xProductName.Text = .ProductName
            xVersion.Text = "Version " & .Version.ToString
            xDescription.Text = .Description
        End With
    End Sub
End Class
