Imports System.Security.Principal
Imports Mana.ShareModel
Imports Mana.DBProxy

''' <summary>
''' Holds the logged-in ETUser as the application's principal and maps each role to one of that
''' user's permission flags.
''' </summary>
Public Class UserRule
    Implements IPrincipal

    Dim _userData As Entitys.ETUser
    Property userData() As Entitys.ETUser
        Get
            Return _userData
        End Get
        Set(ByVal value As Entitys.ETUser)
            _userData = value
        End Set
    End Property

    ''' <summary>
    ''' The stored ETUser itself serves as the identity.
    ''' </summary>
    Public ReadOnly Property Identity() As System.Security.Principal.IIdentity Implements System.Security.Principal.IPrincipal.Identity
        Get
            Return _userData
        End Get
    End Property

    Public Function IsInRole(ByVal role As String) As Boolean Implements System.Security.Principal.IPrincipal.IsInRole
        Dim myRole As UserRoleEnum
        ' Enum.Parse accepts a member name or a numeric string and throws for anything else.
        ' userData must already be set, as createUser does.
        myRole = [Enum].Parse(GetType(UserRoleEnum), role)

        ' A role is granted only when its matching flag (canEdit, canReport or canView) is true.
        ' Any other parsed value returns False.
        If myRole = UserRoleEnum.editUser And _userData.canEdit Then
            Return True
        ElseIf myRole = UserRoleEnum.viewReportUser And _userData.canReport Then
            Return True

        ElseIf myRole = UserRoleEnum.viewUser And _userData.canView Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Function createUser(ByVal userName As String, ByVal pwd As String) As Mana.ShareModel.HandleResult(Of String)
        ' Credentials are compared with the values in My.Settings. On a match, a new user with a
        ' fresh GUID becomes the current principal.
        If userName = My.Settings.userName And pwd = My.Settings.userPassword Then
            Dim user As New Entitys.ETUser()
            user.fUserGID = Guid.NewGuid
            user.fUserName = userName
            user.fPassword = pwd
            _userData = user
            My.User.CurrentPrincipal = Me
            Return New HandleResult(Of String)(EMHandleResult.success, My.Resources.rsLoginSuccess)
        Else
            Return New HandleResult(Of String)(EMHandleResult.failure, My.Resources.rsLoginFailed)
        End If
    End Function


    Public Function changeUser(ByVal userName As String, ByVal pwd As String, ByVal pAutoLogin As Boolean) As Mana.ShareModel.HandleResult(Of String)
        Dim appConfig As New ConfigProxy
        ' Writes the credentials and the auto-login flag, saves the config, then reloads
        ' My.Settings so a later createUser compares against the new values. Returns success
        ' unless one of these calls throws.
        appConfig.setApplicationSettingValue("userName", userName)
        appConfig.setApplicationSettingValue("userPassword", pwd)
        appConfig.setApplicationSettingValue("autoLogin", pAutoLogin)
        appConfig.saveAppConfig()
        My.Settings.Reload()
        Return New HandleResult(Of String)(EMHandleResult.success, My.Resources.rsModifyUserSuccess)
    End Function


    Public Function enableAutoLogin(ByVal pAutoLogin As Boolean) As Mana.ShareModel.HandleResult(Of String)

        Dim appConfig As New ConfigProxy
        ' Follows the same save-then-reload order as changeUser but changes only autoLogin.
        appConfig.setApplicationSettingValue("autoLogin", pAutoLogin)
        appConfig.saveAppConfig()
        My.Settings.Reload()
        Return New HandleResult(Of String)(EMHandleResult.success, My.Resources.rsModifyUserSuccess)
    End Function

End Class
