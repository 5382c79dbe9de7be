Imports Mana.ShareModel

''' <summary>
''' Signs the user in; in change mode it saves a new user name, password and auto sign-in.
''' </summary>
Public Class FrmLogin
    ''' <summary>
    ''' Set by the caller before the form loads; when True, the form saves new credentials instead
    ''' of signing in.
    ''' </summary>
    Public mChangeMode As Boolean = False

    Private Sub FrmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        xAutoLogin.Checked = My.Settings.autoLogin
        If mChangeMode Then
            Me.Text = "Change user"
            txtUserName.Text = My.Settings.userName
        ElseIf My.Settings.autoLogin Then
            ' Auto sign-in tries the stored name and password. On success, DialogResult OK closes
            ' the form before the user acts; on failure, the form shows for manual entry.
            If New UserRule().createUser(My.Settings.userName, My.Settings.userPassword).mResult = EMHandleResult.success Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim vUser As New UserRule
        Dim vResult As HandleResult(Of String)
        If mChangeMode Then
            vResult = vUser.changeUser(txtUserName.Text, txtPassword.Text, xAutoLogin.Checked)
        Else
            vResult = vUser.createUser(txtUserName.Text, txtPassword.Text)
            ' The auto sign-in choice is saved only after a successful sign-in, and only when it
            ' differs from the stored setting.
            If vResult.mResult = EMHandleResult.success AndAlso xAutoLogin.Checked <> My.Settings.autoLogin Then
                vUser.enableAutoLogin(xAutoLogin.Checked)
            End If
        End If
        ' mValue holds the message for both success and failure.
        MsgBox(vResult.mValue, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        If vResult.mResult = EMHandleResult.success Then
            ' Only success closes the form with OK; otherwise it stays open for another try.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
