' Main MDI window of a WinForms reporting application that handles startup, menu commands,
' shutdown and generation of test data. Loading runs `init`, shows the login dialog, then hooks
' the shared application events and enables or disables admin menu items from the `runAsClient`
' setting. Menu handlers open report forms as MDI children or show settings, backup, restore and
' user dialogs as modal windows. Closing waits for any running export unless the user cancels. A
' timer feeds simulated readings into the PLC data table for each line, and a hidden button
' rebuilds the half-hour statistics from that data.
Imports PelvoTro.Report5ElementC.Entitys
Imports Mana.ShareModel
Public Class MainForm

    Public Sub New()
        ' The UI culture is set before `InitializeComponent` so that localized resources load in
        ' the en-US variant.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        InitializeComponent()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs only after closing has gone through, which means the `FormClosing` wait for the
        ' export has already finished.
        disposeGlobal(True)
    End Sub

    ''' <summary>
    ''' Polls the export thread's state every second while it reports DOING. Answering Yes cancels
    ''' the close and keeps the app running. Answering No sleeps, pumps messages so the window stays
    ''' responsive, and checks the state again.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mReportExport IsNot Nothing Then
            Dim h = mReportExport.checkThread
            While h.mResult = EMHandleResult.DOING
                If MsgBox("System is exporting the" & h.mValue & " Can't quit immediately, you can stop the exit or continue to wait for..", MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    e.Cancel = True
                    Return
                End If
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()
                h = mReportExport.checkThread
            End While
        End If

    End Sub

    ''' <summary>
    ''' Per-key state for `getNext`: the first value is the direction (1 rising, 2 falling) and the
    ''' second is the last value returned.
    ''' </summary>
    Dim _targetDict As New Dictionary(Of String, TwoParameter(Of Integer, Integer))

    ''' <summary>
    ''' The two test-data buttons are hidden at startup. A failure in `init` or a cancelled login
    ''' ends the application before any data is loaded.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        xCreateData.Visible = False
        ButtonItem1.Visible = False
        Me.Text = My.Settings.customerName & " " & My.Application.Info.Title
        Try
            init()
        Catch ex As Exception
            MsgBox(My.Resources.rsErrorBegin & vbCrLf & ex.Message, , My.Application.Info.ProductName)
            ExitApp()
            Return
        End Try
        Dim vLogin As New FrmLogin
        If vLogin.ShowDialog = Windows.Forms.DialogResult.OK Then
            vLogin.Close()
            loadData()
            mMainForm = Me
            showMainInfo()
            ' Assigning the `WithEvents` field is what attaches
            ' `_appEvent_selectedTempDatabaseFile` to the shared application events.
            _appEvent = mAppEvents
            checkControl()
        Else
            ExitApp()
        End If
    End Sub

    Public Sub loadData()

    End Sub


    Public ReadOnly Property myUser() As UserRule
        Get
            ' `CType` throws `InvalidCastException` if the current principal is not a `UserRule`.
            Return CType(My.User.CurrentPrincipal, UserRule)
        End Get
    End Property

    Private Sub showMainInfo()

    End Sub

    Private WithEvents _appEvent As MyAppEvents
    ''' <summary>
    ''' Repeats the post-login refresh sequence whenever another temporary database file is
    ''' selected.
    ''' </summary>
    Private Sub _appEvent_selectedTempDatabaseFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles _appEvent.selectedTempDatabaseFile
        showMainInfo()
        loadData()
        checkControl()
    End Sub

    ''' <summary>
    ''' In client mode, the user, stop-reason, backup and history commands are all disabled.
    ''' </summary>
    Private Sub checkControl()
        xUsers.Enabled = Not My.Settings.runAsClient
        xStopReason.Enabled = Not My.Settings.runAsClient
        xBackup.Enabled = Not My.Settings.runAsClient
        xViewHistory.Enabled = Not My.Settings.runAsClient

    End Sub

    Private Sub xRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        loadData()
        checkControl()
    End Sub


    Private Sub xUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xUsers.Click
        ' `Using` disposes the default `FrmLogin` instance. Setting it to `Nothing` afterward
        ' makes `My.Forms` build a fresh one next time instead of returning the disposed form.
        Using FrmLogin
            FrmLogin.mChangeMode = True
            FrmLogin.ShowDialog()
        End Using
        FrmLogin = Nothing
    End Sub

    Private Sub xOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xOption.Click
        If My.User.IsAuthenticated Then
            Using FMConfig
                With FMConfig
                    .ShowDialog()
                    .Close()
                End With
            End Using
        End If
    End Sub

    Private Sub xClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExitApp()
    End Sub

    Public Sub ExitApp()
        ' `Close` raises the closing events, including the export wait above, before
        ' `Application.Exit` stops the message loop.
        Me.Close()
        Application.Exit()

    End Sub

    Private Sub xViewHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xViewHistory.Click
        ' The restore dialog may switch to or from the backup database. Data is reloaded only when
        ' that flag actually changed.
        Dim vOldUseBackupDatabase As Boolean = mConnectionManager.mUseBackupDatabase
        With FrmDBRestore
            .ShowDialog()
            .Close()
        End With
        If mConnectionManager.mUseBackupDatabase <> vOldUseBackupDatabase Then
            loadData()
        End If
    End Sub

    Private Sub xBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xBackup.Click
        Dim vOldUseBackupDatabase As Boolean = mConnectionManager.mUseBackupDatabase
        ' Backups are refused while the backup database is the active connection.
        If vOldUseBackupDatabase Then
            MsgBox(My.Resources.noAccessOnBackupMode, , My.Application.Info.Title)
            Return
        End If

        Using vFrm As New FrmDBBack
            vFrm.ShowDialog()
            vFrm.Close()
        End Using
    End Sub

    Private Sub xWeekReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xWeekReport.Click
        If My.User.IsAuthenticated Then
            ' Uses the default instance, so a report form that is already open is reused and
            ' brought forward by `Activate` rather than duplicated.
            With FMWeekReport
                .MdiParent = Me
                .Show()
                .Activate()
            End With
        End If
    End Sub

    Private Sub xMonthReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xMonthReport.Click
        If My.User.IsAuthenticated Then
            With FMMonthReport
                .MdiParent = Me
                .Show()
                .Activate()
            End With
        End If
    End Sub

    Private Sub xUDReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xUDReport.Click
        If My.User.IsAuthenticated Then
            ' Checks the backing field so that a closed report form is not recreated just to test
            ' for it; an open one is brought to the front, a closed one is made and shown anew.
            If My.Forms.m_FMUDReport IsNot Nothing AndAlso Not My.Forms.m_FMUDReport.IsDisposed Then
                FMUDReport.Activate()
                Return
            End If
            With FMUDReport
                .MdiParent = Me
                .Show()
            End With
        End If
    End Sub

    Private Sub xTrendDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Office2007StartButton1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Office2007StartButton1.DoubleClick
        Using vFrm As New FrmAbout
            vFrm.ShowDialog()
            vFrm.Close()
        End Using
    End Sub

    Private Sub xCreateData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xCreateData.Click

        xCreateData.Enabled = False
        ' Each click starts or stops the simulated data feed in `Timer1_Tick`.
        Timer1.Enabled = Not Timer1.Enabled
        xCreateData.Enabled = True
    End Sub

    ''' <summary>
    ''' Produces a bounded random walk per key. The first call stores and returns a random start in
    ''' [pMin, pMax) with direction rising. Each later call moves by 0 to pSpeed-1 and clamps at the
    ''' bound, reversing direction there. Example: pMax 100, speed 2, current 99, step 1 gives 100,
    ''' which is &gt;= 100, so the function returns 100 and the direction becomes falling.
    ''' </summary>
    Private Function getNext(ByVal pKey As String, ByVal pMin As Integer, ByVal pMax As Integer, ByVal pSpeed As Integer)
        Dim vDirect As Integer = 0
        ' One generator for all calls: new ones made within the same millisecond give the same
        ' numbers.
        Static vRandom As New Random
        If Not _targetDict.ContainsKey(pKey) Then
            '1 -> increase
            vDirect = 1
            Dim vNew As Integer = vRandom.Next(pMin, pMax)
            _targetDict.Add(pKey, New TwoParameter(Of Integer, Integer)(vDirect, vNew))
            Return vNew
        End If

        vDirect = _targetDict(pKey).mValue1
        Dim vCurrent As Integer = _targetDict(pKey).mValue2
        Dim vR As Integer = vCurrent

        If vDirect = 1 Then
            vR = vCurrent + vRandom.Next(0, pSpeed)
            If vR >= pMax Then
                vR = pMax
                vDirect = 2
            End If
        ElseIf vDirect = 2 Then
            vR = vCurrent - vRandom.Next(0, pSpeed)
            If vR <= pMin Then
                vR = pMin
                vDirect = 1
            End If
        End If
        ' About 10% of calls (values 0 to 99 out of 0 to 999) flip the direction, so the walk does
        ' not just sweep from bound to bound.
        Dim vChange As Integer = vRandom.Next(0, 1000)
        If vChange < 100 Then
            If vDirect = 1 Then
                vDirect = 2
            Else
                vDirect = 1
            End If
        End If

        ' A new pair replaces the stored entry, which holds the updated direction and value for
        ' the next call.
        _targetDict(pKey) = New TwoParameter(Of Integer, Integer)(vDirect, vR)
        Return vR
    End Function

    Private Sub xDayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xDayReport.Click
        If My.User.IsAuthenticated Then
            With FMDayReport
                .MdiParent = Me
                .Show()
                .Activate()
            End With
        End If
    End Sub

    Private Sub xStopReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xStopReason.Click
        With FMStopReason
            .ShowDialog()
            .Close()
        End With
    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click

        ' Rebuilds the statistics for every line numbered 1 to the count of `allLine`. The table
        ' is emptied first so that slots are not recorded twice.
        With My.Settings
            Dim vAll As Integer = .allLine.Count
            For vLineId As Integer = 1 To vAll
                Using vDbAgent As New DAPMAII_PLC_Data_Statistics(vLineId, mConnectionManager.currentConnectionString)
                    vDbAgent.mDBAgent.TruncateTable(vDbAgent.mTableName)
                    For i As Integer = 0 To 47
                        Dim vToday As DateTime = DateTime.Today
                        ' Slots begin `reportTime` minutes after midnight today, and 48 half-hour
                        ' slots cover 24 hours. Example: a `reportTime` of 480 gives 08:00–08:30
                        ' today through 07:30–08:00 tomorrow.
                        Dim vBase As DateTime = vToday.AddMinutes(.reportTime)
                        Dim vStart As DateTime = vBase.AddMinutes(i * 30)
                        Dim vEnd As DateTime = vStart.AddMinutes(30)

                        vDbAgent.statistics(vStart, vEnd)
                    Next
                End Using
            Next
        End With

        MsgBox("OK")

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        With My.Settings
            ' Writes one simulated row per line on each tick. Each key carries the line id, as in
            ' "fScrewSpeed2", so every line walks independently within its own range.
            Dim vAll = .allLine.Count
            For vLineId As Integer = 1 To vAll
                Dim vData As New ETPMAII_PLC_Data
                With vData
                    .fActualThroughput = getNext("fActualThroughput" & vLineId, 0, 1000, 8)
                    .fDriveTorque = getNext("fDriveTorque" & vLineId, 0, 100, 2)
                    .fScrewSpeed = getNext("fScrewSpeed" & vLineId, 0, 660, 3)
                    .fExtruderVacuum = getNext("fExtruderVacuum" & vLineId, 0, 1000, 3)
                    .fSaveTime = Date.Now
                End With
                ' A new data agent is created and disposed for each row, and each insert is
                ' submitted on its own.
                Using vDbAgent As New DAPMAII_PLC_Data(vLineId, mConnectionManager.currentConnectionString)
                    vDbAgent.insertAndSubmit(vData)
                End Using
            Next
        End With

    End Sub
End Class
