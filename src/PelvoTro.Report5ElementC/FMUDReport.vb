' Builds a ReportViewer local report of PLC throughput statistics for the configured production
' lines over a chosen date range. On load, the range defaults to the last month, and both ends are
' shifted by My.Settings.reportTime minutes into the _beginTime/_endTime fields, which the two
' date pickers keep updated. Clicking xLoad checks the range, then sets the ShowChart and
' Show-field parameters from settings and calls loadReportData once for each selected line. Each
' call queries that line's rows, adds up up-time, down-time and throughput into a
' ReportParameterCalc, and pushes that line's parameters and data source into the report. Finally
' the summary list is bound and the report is refreshed.
Imports PelvoTro.Report5ElementC.Entitys
Imports Microsoft.Reporting.WinForms
Imports Mana.DBProxy
Imports Mana.ShareModel

Public Class FMUDReport
    ''' <summary>
    ''' Stays False until Load has set both pickers, so the ValueChanged handlers ignore the events
    ''' raised by those first assignments.
    ''' </summary>
    Dim _load As Boolean = False

    ''' <summary>
    ''' Picker values offset by reportTime minutes. The query bounds use these fields, not the raw
    ''' picker values.
    ''' </summary>
    Dim _beginTime As DateTime
    Dim _endTime As DateTime
    

    Private Sub FMUDReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        xDateTimeBegin.Value = DateTime.Today.AddMonths(-1)
        xDateTimeEnd.Value = DateTime.Today

        ' For example, with reportTime at 480 and the begin picker at midnight, the query starts
        ' at 08:00 that day.
        _beginTime = xDateTimeBegin.Value.AddMinutes(My.Settings.reportTime)
        _endTime = xDateTimeEnd.Value.AddMinutes(My.Settings.reportTime)

        _load = True

    End Sub

    Private Sub xLoad_Click(sender As Object, e As EventArgs) Handles xLoad.Click
        Try
            ' Validation failures below Return through Finally, which re-enables the button and
            ' stops the progress indicator.
            xLoad.Enabled = False
            xCircularProgress.Start()
            If Me._beginTime >= Me._endTime Then
                MsgBox("Begin date cannot big than end date", , My.Application.Info.Title)
                Return
            End If
            ' A begin more than one calendar month before the end is rejected. Exactly one month
            ' passes because the comparison is strict.
            If Me._endTime.AddMonths(-1) > Me._beginTime Then
                MsgBox("Time range is no more than a month", , My.Application.Info.Title)
                Return
            End If

            xCircularProgress.TextVisible = True
            xCircularProgress.Text = "Begin load data..."
            ' Work runs on the UI thread, so DoEvents is what lets the progress text repaint.
            Application.DoEvents()

            'Line condition
            Dim lDisplayLine() As String = My.Settings.displayLine.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            ' Empty entries are dropped, so a trailing comma in either setting is harmless.
            Dim lDisplayValue() As String = My.Settings.displayValue.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            If lDisplayLine Is Nothing OrElse lDisplayLine.Length <= 0 Then
                MsgBox("Line No. is empty,Please confirm line selection ", , My.Application.Info.Title)
                Return
            End If

            'Load report parameter
            Dim lReportParameterCalcs As New List(Of ReportParameterCalc)
            ' The position in allLine, counted from 1, becomes the index used in ShowChart{i},
            ' PLC{i}_ parameter names and the ETPMAII_PLC{i}_Data source, so the settings order
            ' must match the report's numbering. Line names are matched exactly, including case.
            For i As Integer = 1 To My.Settings.allLine.Count
                Dim lLineName As String = My.Settings.allLine(i - 1)
                If Array.FindIndex(lDisplayLine, Function(p) p = lLineName) >= 0 Then
                    Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter(String.Format("ShowChart{0}", i), True))
                Else
                    Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter(String.Format("ShowChart{0}", i), False))
                    ' Unselected lines skip the query, and their data source is not reassigned in
                    ' this pass.
                    Continue For
                End If

                Dim lResult = loadReportData(i, lLineName)
                ' Exceptions from loadReportData reach the Catch below and abort the whole load.
                If lResult.mResult = EMHandleResult.Succeed Then
                    lReportParameterCalcs.Add(lResult.mValue)
                End If
            Next

            'Label display setting
            If Array.FindIndex(lDisplayValue, Function(p) p = "fActualThroughput") >= 0 Then
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfActualThroughput", True))
            Else
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfActualThroughput", False))
            End If
            If Array.FindIndex(lDisplayValue, Function(p) p = "fScrewSpeed") >= 0 Then
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfScrewSpeed", True))
            Else
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfScrewSpeed", False))
            End If
            If Array.FindIndex(lDisplayValue, Function(p) p = "fDriveTorque") >= 0 Then
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfDriveTorque", True))
            Else
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfDriveTorque", False))
            End If
            If Array.FindIndex(lDisplayValue, Function(p) p = "fExtruderVacuum") >= 0 Then
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfExtruderVacuum", True))
            Else
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfExtruderVacuum", False))
            End If
            If Array.FindIndex(lDisplayValue, Function(p) p = "fF8Flowrate") >= 0 Then
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfF8Flowrate", True))
            Else
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter("ShowfF8Flowrate", False))
            End If

            ' Bound only after every selected line has been loaded, so the summary holds one entry
            ' per successful line.
            Me.ReportViewer1.LocalReport.DataSources("ReportParameterCalc").Value = lReportParameterCalcs
            Me.ReportViewer1.RefreshReport()

            xCircularProgress.Text = "Begin Show report..."
            Application.DoEvents()


        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "Userdefind report load data")
            MsgBox("Load data error:" & ex.Message, , My.Application.Info.Title)
        Finally
            xLoad.Enabled = True
            xCircularProgress.TextVisible = False
            xCircularProgress.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Queries one line's rows for the current range, tallies stop and run time into a
    ''' ReportParameterCalc, and writes that line's parameters and row data into the report before
    ''' returning the summary.
    ''' </summary>
    Private Function loadReportData(pIndex As Integer, pLineName As String) As HandleResult(Of ReportParameterCalc)
        Dim lStandardStopSpeed As Integer = My.Settings.stopThroughput
        Dim lReportParameterCalc As New ReportParameterCalc(pIndex, pLineName, 7)
        Dim lBeginDate = DateTime.Now
        Using lQuery As New DAPMAII_PLC_Data_Statistics(pIndex, My.MyExtender.mConnectionManager.currentConnectionString)
            lQuery.mCondition.fSaveTime = Me._beginTime
            ' Pulls the upper query bound one second before _endTime.
            lQuery.mCondition2.fSaveTime = Me._endTime.AddSeconds(-1)
            Dim lPLCDatas = lQuery.mFunctions.getListByCondition("fSaveTime")

            Dim lStopSecond As Integer = 0
            ' Each row counts as 1800 seconds, added either to the running stop counter or to
            ' up-time. For example, throughputs 0, 0, 50 against a stopThroughput of 10 give the
            ' rows mStopSecond values of 1800 and 3600; the third row adds 1800 up-time, gets
            ' mShowStopSecond True and mStopSecond 3600, and then resets the counter.
            For Each lETPMAII_PLC_Data As ETPMAII_PLC_Data In lPLCDatas
                lReportParameterCalc.setSaveTime(lETPMAII_PLC_Data.fSaveTime)
                lReportParameterCalc.addThroughput(lETPMAII_PLC_Data.fActualThroughput)
                ' A throughput at or below stopThroughput counts as stopped.
                If lETPMAII_PLC_Data.fActualThroughput <= lStandardStopSpeed Then
                    lStopSecond += 1800
                    lETPMAII_PLC_Data.mStopSecond = lStopSecond
                Else
                    lReportParameterCalc.addUpTimeSecond(1800)
                    If lStopSecond > 0 Then
                        lETPMAII_PLC_Data.mShowStopSecond = True
                        lETPMAII_PLC_Data.mStopSecond = lStopSecond
                    Else
                        lETPMAII_PLC_Data.mStopSecond = 0
                    End If
                    ' A stop run that lasts to the end of the data never sets mShowStopSecond on
                    ' any row.
                    lStopSecond = 0
                End If
            Next

            With ReportViewer1.LocalReport
                .SetParameters(New ReportParameter(String.Format("PLC{0}_AvgRate", pIndex), lReportParameterCalc.mAvgRateShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_DownTime", pIndex), lReportParameterCalc.mDownTime))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_MachineUsePercent", pIndex), lReportParameterCalc.mMachineUsePercentShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_TotalizedFlow", pIndex), lReportParameterCalc.mTotalizedFlowShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_UpTime", pIndex), lReportParameterCalc.mUpTime))

                ' The same row list is bound after the loop, so the mStopSecond values set above
                ' appear in the report.
                .DataSources(String.Format("ETPMAII_PLC{0}_Data", pIndex)).Value = lPLCDatas
            End With
        End Using


        Dim lEndDate = DateTime.Now
        ' Elapsed query-and-tally time is shown, rounded to two decimals.
        xCircularProgress.Text = "Read line" & pIndex & " data,Second：" & Math.Round(lEndDate.Subtract(lBeginDate).TotalSeconds, 2) & ""
        Application.DoEvents()
        Return New HandleResult(Of ReportParameterCalc)(Mana.ShareModel.EMHandleResult.Succeed, lReportParameterCalc)
    End Function

    Private Sub xDateTimeBegin_ValueChanged(sender As Object, e As EventArgs) Handles xDateTimeBegin.ValueChanged
        If Not _load Then
            Return
        End If
        ' On rejection the fields keep their earlier values, so pickers and fields disagree until
        ' a valid change. Equal dates pass here, but xLoad rejects them.
        If xDateTimeBegin.Value > xDateTimeEnd.Value Then
            MsgBox("Begin date cannot big than end date", , My.Application.Info.Title)
            Return
        End If
        Me._beginTime = xDateTimeBegin.Value.AddMinutes(My.Settings.reportTime)
        Me._endTime = xDateTimeEnd.Value.AddMinutes(My.Settings.reportTime)
    End Sub

    ''' <summary>
    ''' Mirrors the begin handler. Either picker changing recomputes both fields.
    ''' </summary>
    Private Sub xDateTimeEnd_ValueChanged(sender As Object, e As EventArgs) Handles xDateTimeEnd.ValueChanged
        If Not _load Then
            Return
        End If
        If xDateTimeBegin.Value > xDateTimeEnd.Value Then
            MsgBox("End date cannot small than begin date", , My.Application.Info.Title)
            Return
        End If
        Me._beginTime = xDateTimeBegin.Value.AddMinutes(My.Settings.reportTime)
        Me._endTime = xDateTimeEnd.Value.AddMinutes(My.Settings.reportTime)
    End Sub
End Class
