' Shows, edits and generates stop records for one line and one report day. On load the form picks
' the day, fills the status and line choice lists, and any change of line or date reloads the grid
' through loadData. createStopReason walks every configured line, and createStopReasonSecond first
' deletes that line's records for the day. It then scans the PLC samples in the report window,
' turns runs of low throughput into stop records, and createStopReason inserts them. Saving passes
' the grid's bound list back to the adapter.
Imports PelvoTro.Report5ElementC.Entitys
Imports Mana.DBProxy.DBArmor
Imports Mana.ShareModel
Public Class FMStopReason
    ''' <summary>
    ''' When set, load shows this day and the test button generates for it; when empty, load picks
    ''' the day from the clock.
    ''' </summary>
    Public mStopReasonTime As Nullable(Of DateTime)
    Private Sub FMStopReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Activate()
        Try
            If Not mStopReasonTime.HasValue Then
                ' reportTime is in minutes since midnight: with 480, the form opens on yesterday
                ' at 07:30 (450 minutes) and on today from 08:00.
                If DateTime.Now.TimeOfDay.TotalMinutes < My.MySettings.Default.reportTime Then
                    xDateTimeInput.Value = DateTime.Now.AddDays(-1)
                Else
                    xDateTimeInput.Value = DateTime.Now
                End If
            Else
                xDateTimeInput.Value = mStopReasonTime.GetValueOrDefault(DateTime.Now)
            End If
            ' Setting the date above can reach loadData before a line is selected; loadData then
            ' returns early because SelectedIndex is below zero.
            loadSelect()
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "FMStopReason.FMStopReason_Load", 102)
            MsgBox("Load data error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        End Try
    End Sub
    Private Sub loadSelect()
        ' All three status columns offer the same stopReason list as their choices.
        FStatus1DataGridViewTextBoxColumn.DataSource = My.MySettings.Default.stopReason
        FStatus2DataGridViewTextBoxColumn.DataSource = My.MySettings.Default.stopReason
        FStatus3DataGridViewTextBoxColumn.DataSource = My.MySettings.Default.stopReason
        xComboLineNumber.ComboBoxEx.DataSource = My.MySettings.Default.allLine
        ' Selecting the first line raises SelectedIndexChanged, so the grid is normally loaded
        ' here through loadData.
        If xComboLineNumber.Items.Count > 0 Then
            xComboLineNumber.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' 加载选择的停车原因数据
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadData()
        If xComboLineNumber.SelectedIndex < 0 Then Exit Sub
        ' Line numbers are 1-based positions in allLine, so the first entry is PLC 1;
        ' createStopReason uses the same mapping.
        Dim line As Integer = xComboLineNumber.SelectedIndex + 1
        Using lAdapter As New DAStopReason(My.mConnectionManager.currentConnectionString)
            lAdapter.mCondition.fPLCNum = line
            ' The day is packed as a yyyyMMdd integer, so month 7 and day 4 contribute 700 + 4 to
            ' year × 10000.
            lAdapter.mCondition.fReportDay = xDateTimeInput.Value.Year * 10000 + xDateTimeInput.Value.Month * 100 + xDateTimeInput.Value.Day
            ETStopReasonBindingSource.DataSource = lAdapter.mFunctions.getListByCondition("DayByOnePLC")
        End Using
    End Sub

    Private Sub xTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xTest.Click
        Me.createStopReason(mStopReasonTime.GetValueOrDefault(DateTime.Now.Date))
    End Sub

    Public Sub createStopReason(ByVal pStopReasonDay As Date)
        Using stopReasonTable As New DAStopReason(My.mConnectionManager.currentConnectionString)
            ' li is 1-based to match the PLC number; allLine(li - 1) only supplies the name for
            ' the log.
            For li = 1 To My.MySettings.Default.allLine.Count
                Dim lineName = My.MySettings.Default.allLine(li - 1)
                Dim result = createStopReasonSecond(li, pStopReasonDay)
                ' Records are inserted only on success with at least one stop. The old rows were
                ' already deleted, so a day without stops ends with none, and a failure is logged
                ' while the loop moves on to the next line.
                If result.mResult = EMHandleResult.Success Then
                    If result.mValue.Count > 0 Then
                        stopReasonTable.insertAllAndSubmit(result.mValue)
                    End If
                    My.Application.Log.WriteEntry("Generate " & lineName & " stop reason successful", TraceEventType.Information, 401)
                Else
                    My.Application.Log.WriteEntry("Generate " & lineName & " stop reason failure", TraceEventType.Warning, 401)
                End If
            Next
        End Using
    End Sub

    Private Function createStopReasonSecond(ByVal pIndex As Integer, ByVal pStopReasonDay As Date) As HandleResult(Of List(Of ETStopReason))
        Dim reportDay As Integer = pStopReasonDay.Year * 10000 + pStopReasonDay.Month * 100 + pStopReasonDay.Day
        Dim stopReason As ETStopReason
        Dim stopReasonList As List(Of ETStopReason)
        Dim stopThroughput As Integer = My.MySettings.Default.stopThroughput
        Using stopReasonTable As New DAStopReason(My.mConnectionManager.currentConnectionString)
            stopReasonTable.mCondition.fPLCNum = pIndex
            stopReasonTable.mCondition.fReportDay = reportDay
            ' Deleting first lets generation be rerun for the same line and day without
            ' duplicating records.
            stopReasonTable.mFunctions.deleteByCondition("DayByOnePLC")
        End Using
        stopReasonList = New List(Of ETStopReason)
        stopReason = Nothing
        ' The window runs from reportTime minutes after midnight to the same minute the next day;
        ' with 480 it covers 08:00 to 08:00.
        Dim startTime As Date = pStopReasonDay.Date.AddMinutes(My.MySettings.Default.reportTime)
        Dim endTime As Date = pStopReasonDay.Date.AddDays(1).AddMinutes(My.MySettings.Default.reportTime)
        Using plcTable As New DAPMAII_PLC_Data(pIndex, My.mConnectionManager.currentConnectionString)
            plcTable.mCondition.fSaveTime = startTime
            plcTable.mCondition2.fSaveTime = endTime
            Dim plcList As List(Of ETPMAII_PLC_Data) = plcTable.mFunctions.getListByCondition("fSaveTime")
            Dim stopSecond As Integer = 0
            For Each plcData As ETPMAII_PLC_Data In plcList
                ' A sample at or below stopThroughput counts as stopped. Each stopped sample adds
                ' insertDataIntervalSecond, so a stop's length assumes evenly spaced samples.
                If plcData.fActualThroughput <= stopThroughput Then
                    ' The first stopped sample of a run opens the record and stamps it with that
                    ' sample's date and time.
                    If stopSecond = 0 Then
                        stopReason = New ETStopReason(pIndex, reportDay)
                        stopReason.fDate = plcData.fSaveTime.ToShortDateString()
                        stopReason.fTime = plcData.fSaveTime.ToLongTimeString()
                    End If
                    stopSecond += My.MySettings.Default.insertDataIntervalSecond
                    ' Holds the running stop length up to this sample; running samples reset it to
                    ' 0.
                    plcData.mStopSecond = stopSecond
                Else
                    ' A stop is recorded when a running sample follows it, or at the end of the
                    ' window. fMinutes is floored, so 50 seconds stopped gives 0.
                    If stopReason IsNot Nothing Then
                        stopReason.fMinutes = CInt(Math.Floor(stopSecond / 60))
                        stopReasonList.Add(stopReason)
                        stopReason = Nothing
                    End If
                    plcData.mStopSecond = 0
                    stopSecond = 0
                End If
            Next
            ' A stop still open when the samples end is closed with the seconds counted so far.
            If stopReason IsNot Nothing Then
                stopReason.fMinutes = CInt(Math.Floor(stopSecond / 60))
                stopReasonList.Add(stopReason)
            End If
        End Using
        Return New HandleResult(Of List(Of ETStopReason))(EMHandleResult.Success, stopReasonList)
    End Function

    Private Sub xSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xSave.Click
        Try
            xSave.Enabled = False
            ' Committing the pending cell edit puts the last typed value into the bound list
            ' before saving.
            If xDataGridView.IsCurrentCellDirty Then
                xDataGridView.EndEdit()
            End If
            Application.DoEvents()
            Using adapter As New DAStopReason(My.mConnectionManager.currentConnectionString)
                ' The whole bound list loaded by loadData is passed to the adapter.
                adapter.updateAllAndSubmit(CType(ETStopReasonBindingSource.DataSource, List(Of ETStopReason)))
            End Using
            My.Application.Log.WriteEntry(My.User.Name & "保存了停车原因配置信息", TraceEventType.Information, 102)
            MsgBox(My.Resources.rsSuccessfullySaved, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "FMConfig.xSave_Click")
            MsgBox("Save error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Finally
            ' Re-enables the button even after a failed save.
            xSave.Enabled = True
        End Try

    End Sub
    Private Sub xClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xClose.Click
        Me.Close()
    End Sub
    Private Sub xOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xOptions.Click
        Using fm = FMStopReasonOptionsConfig
            fm.ShowDialog()
            ' Reloads the choice lists, since the options dialog may change them; this also resets
            ' the line to the first entry.
            loadSelect()
            fm.Close()
        End Using
    End Sub
    Private Sub xComboLineNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xComboLineNumber.SelectedIndexChanged
        loadData()
    End Sub

    Private Sub xDateTimeInput_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xDateTimeInput.ValueChanged
        loadData()
    End Sub
End Class
