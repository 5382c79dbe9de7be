Imports System.Threading

''' <summary>
''' Start and sign-in, the user and options dialogs, client mode, about, unhandled errors.
''' </summary>
Public Class DesktopTests
    Inherits DesktopTest

    ''' <summary>
    ''' Shows the main form and answers its sign-in dialog as admin with each password in turn,
    ''' returning the messages shown; ("wrong", "admin") gives a failure and then a success.
    ''' </summary>
    Private Function startMainForm(ByVal ParamArray pPasswords() As String) As List(Of String)
        Dim vForm As New MainForm
        Return answering(Sub() vForm.Show(),
            Sub(pDialog)
                Dim vLogin = DirectCast(pDialog, FrmLogin)
                For Each vPassword In pPasswords
                    vLogin.txtUserName.Text = "admin"
                    vLogin.txtPassword.Text = vPassword
                    vLogin.btnOK.PerformClick()
                Next
            End Sub)
    End Function

    <Fact>
    Public Sub StartRefusesAWrongPasswordAndSignsInWithTheRightOne()
        Dim vMessages = startMainForm("wrong", "admin")

        Assert.Equal({App.Resources.rsLoginFailed, App.Resources.rsLoginSuccess}, vMessages)
        Assert.NotNull(App.mMainForm)
        Assert.True(Thread.CurrentPrincipal.Identity.IsAuthenticated)
        Assert.Equal("admin", Thread.CurrentPrincipal.Identity.Name)
        ' An admin gets the user and backup commands, while the data-creation items stay hidden.
        Assert.True(App.mMainForm.xUsers.Enabled AndAlso App.mMainForm.xBackup.Enabled)
        Assert.False(App.mMainForm.xCreateData.Visible OrElse App.mMainForm.ButtonItem1.Visible)
        ' init writes the connection string under "myConnectionString", the key the statistics
        ' service reads.
        Assert.Equal(TestConnectionString, New MyRegistry().readValue("myConnectionString"))
    End Sub

    <Fact>
    Public Sub ClientModeDisablesUsersStopReasonsBackupAndHistory()
        Dim vConfig As New ConfigProxy
        ' The setting is written to the config file first, then the settings are reloaded from the
        ' test config so that the main form sees client mode.
        vConfig.setApplicationSettingValue("runAsClient", "True")
        useTestConfig(App.MySettings.Default)
        startMainForm("admin")

        With App.mMainForm
            Assert.False(.xUsers.Enabled OrElse .xStopReason.Enabled OrElse .xBackup.Enabled OrElse .xViewHistory.Enabled)
            Assert.True(.xOption.Enabled)
        End With
    End Sub

    <Fact>
    Public Sub AutoLoginSignsInWithoutAsking()
        ' With auto login on, the dialog closes with OK and shows no message at all.
        Call New UserRule().enableAutoLogin(True)
        Dim vLogin As New FrmLogin
        Assert.Empty(answering(Sub() Assert.Equal(DialogResult.OK, vLogin.ShowDialog())))
    End Sub

    <Fact>
    Public Sub UnreachableDatabaseStopsInit()
        ' Nothing listens on port 1 of the loopback address. init opens the main connection and
        ' does not catch the error, so the exception reaches the test within the three-second
        ' timeout.
        Call New ConfigProxy().saveConnectionString(ConstDefine.cMainDatabase, "Data Source=127.0.0.1,1;Initial Catalog=Report5ElementC;User ID=sa;Password=report5;Connect Timeout=3")
        Assert.ThrowsAny(Of Exception)(Sub() App.init())
    End Sub

    <Fact>
    Public Sub ChangedUserTakesEffectAtTheNextSignIn()
        Dim vMessages = answering(Sub() click(New MainForm, "xUsers_Click"),
            Sub(pDialog)
                Dim vLogin = DirectCast(pDialog, FrmLogin)
                vLogin.txtUserName.Text = "operator"
                vLogin.txtPassword.Text = "secret"
                click(vLogin, "btnOK_Click")
            End Sub)

        Assert.Equal({App.Resources.rsModifyUserSuccess}, vMessages)
        ' The program reloads its settings; in a test run they are pointed at the test .config again.
        useTestConfig(App.MySettings.Default)
        ' The old credentials are refused and the new ones accepted, which shows the change was
        ' stored.
        Assert.Equal(EMHandleResult.failure, New UserRule().createUser("admin", "admin").mResult)
        Assert.Equal(EMHandleResult.success, New UserRule().createUser("operator", "secret").mResult)
    End Sub

    <Fact>
    Public Sub OptionsSaveTheReportTimeToConfigAndRegistryAndTheShownLinesAndValues()
        Call New UserRule().createUser("admin", "admin")
        answering(Sub() click(New MainForm, "xOption_Click"),
            Sub(pDialog)
                Dim vConfig = DirectCast(pDialog, FMConfig)
                ' 6 hours 15 minutes is 6 × 60 + 15 = 375 minutes, the value expected in both the
                ' settings and the registry.
                vConfig.xTimeSelector.SelectedTime = New TimeSpan(6, 15, 0)
                vConfig.xLine2.Checked = False
                vConfig.xDriveTorque.Checked = False
                click(vConfig, "xSave_Click")
                click(vConfig, "xClose_Click")
            End Sub)
        useTestConfig(App.MySettings.Default)

        Assert.Equal(375, App.Settings.reportTime)
        Assert.Equal(375, New MyRegistry().readValue("reportTime"))
        Assert.Equal("1,3,4", App.Settings.displayLine)
        Assert.Equal("fActualThroughput,fScrewSpeed,fExtruderVacuum", App.Settings.displayValue)
    End Sub

    <Fact>
    Public Sub UserDefinedReportOpensAgainAfterItIsClosed()
        startMainForm("admin")
        click(App.mMainForm, "xUDReport_Click")
        ' The second click has to show the form again after the first instance was closed.
        App.MyProject.Forms.m_FMUDReport.Close()
        click(App.mMainForm, "xUDReport_Click")

        Assert.True(App.MyProject.Forms.m_FMUDReport.Visible)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameVersionAndDescription()
        Dim vShown As New List(Of String)
        answering(Sub() click(New MainForm, "Office2007StartButton1_DoubleClick"),
            Sub(pDialog)
                Dim vAbout = DirectCast(pDialog, FrmAbout)
                ' The texts are read while the dialog is open, then the dialog is closed so that
                ' answering can return.
                vShown.AddRange({vAbout.xProductName.Text, vAbout.xVersion.Text, vAbout.xDescription.Text})
                vAbout.Close()
            End Sub)

        Assert.Equal({"PelvoTroReport5ElementC", "Version 1.0.0.0", "Production reports of the extrusion lines"}, vShown)
    End Sub

    <Fact>
    Public Sub UnhandledErrorIsLoggedAndTheProgramGoesOn()
        Dim vApplication As New App.MyApplication
        ' InvalidOperationException is not DataBaseSyncFailedException, so no message box is shown
        ' and the handler only logs the error and sets ExitApplication to False.
        Dim vArguments As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("lost reading"))
        invoke(vApplication, "MyApplication_UnhandledException", vApplication, vArguments)

        Assert.False(vArguments.ExitApplication)
        ' Log returns the shared log, whose file writer flushes on each write, so the text is
        ' already in the file when it is read.
        Assert.Contains("lost reading", IO.File.ReadAllText(vApplication.Log.DefaultFileLogWriter.FullLogFileName))
    End Sub
End Class
