' Shows one period's readings for each configured line in a ReportViewer, and exports the last
' complete period to an HTML file. loadReport turns a day into a period with the overridable
' periodStart and periodEnd, moves both bounds on by the reportTime setting in minutes, and then
' walks allLine. Each shown line's rows come from loadLine, which passes them through addReadings
' into a ReportParameterCalc. setData registers each data source under its name, and later loads
' replace its value. Subclasses can override the period bounds and loadLine.
Imports PelvoTro.Report5ElementC.Entitys
Imports Microsoft.Reporting.WinForms
Imports Mana.ShareModel

''' <summary>
''' Base of the day, week and month reports: each shown line's readings over one period that
''' starts at reportTime, with the figures ReportParameterCalc computes. This base reads the
''' half-hour statistics tables, as FMUDReport does.
''' </summary>
Public Class FMPeriodReport

    ''' <summary>
    ''' The first day of the period that holds pDay.
    ''' </summary>
    Protected Overridable Function periodStart(ByVal pDay As Date) As Date
        ' For the day report, a period is the day itself.
        Return pDay
    End Function

    ''' <summary>
    ''' The first day of the next period.
    ''' </summary>
    Protected Overridable Function periodEnd(ByVal pStart As Date) As Date
        Return pStart.AddDays(1)
    End Function

    Private Sub FMPeriodReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Before reportTime the report day is still yesterday's.
        xDateTimeInput.Value = Date.Now.AddMinutes(-My.Settings.reportTime).Date
    End Sub

    Private Sub xLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles xLoad.Click
        Try
            ' Keeps a second click from starting another load while this one runs; Finally turns
            ' the button back on even after an error.
            xLoad.Enabled = False
            loadReport(xDateTimeInput.Value)
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, Me.Text & " load data")
            MsgBox("Load data error:" & ex.Message, , My.Application.Info.Title)
        Finally
            xLoad.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Shows the report of the period that holds pDay.
    ''' </summary>
    Public Sub loadReport(ByVal pDay As Date)
        ' Example: with reportTime 480 and pDay a Tuesday, the day report runs from Tuesday 08:00
        ' to Wednesday 08:00; the week report runs from Monday 08:00 to the next Monday 08:00.
        Dim lStart As Date = periodStart(pDay.Date)
        Dim lBegin As Date = lStart.AddMinutes(My.Settings.reportTime)
        Dim lEnd As Date = periodEnd(lStart).AddMinutes(My.Settings.reportTime)
        Dim lDisplayLine() As String = My.Settings.displayLine.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        Dim lDisplayValue() As String = My.Settings.displayValue.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        Dim lReportParameterCalcs As New List(Of ReportParameterCalc)
        With ReportViewer1.LocalReport
            .SetParameters(New ReportParameter("Period", lBegin & " - " & lEnd))
            ' Index i is 1-based to match report names such as ShowChart1 and ETPMAII_PLC1_Data. A
            ' hidden line still gets its ShowChart flag set, as False.
            For i As Integer = 1 To My.Settings.allLine.Count
                Dim lLineName As String = My.Settings.allLine(i - 1)
                Dim lShow As Boolean = Array.IndexOf(lDisplayLine, lLineName) >= 0
                .SetParameters(New ReportParameter(String.Format("ShowChart{0}", i), lShow))
                If Not lShow Then Continue For

                ' The period length in whole days: 1 for the day report and 7 for the week report.
                Dim lCalc As New ReportParameterCalc(i, lLineName, CInt(lEnd.Subtract(lBegin).TotalDays))
                setData(String.Format("ETPMAII_PLC{0}_Data", i), loadLine(i, lBegin, lEnd, lCalc))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_AvgRate", i), lCalc.mAvgRateShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_DownTime", i), lCalc.mDownTime))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_MachineUsePercent", i), lCalc.mMachineUsePercentShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_TotalizedFlow", i), lCalc.mTotalizedFlowShow))
                .SetParameters(New ReportParameter(String.Format("PLC{0}_UpTime", i), lCalc.mUpTime))
                lReportParameterCalcs.Add(lCalc)
            Next
            For Each lValue As String In New String() {"fActualThroughput", "fScrewSpeed", "fDriveTorque", "fExtruderVacuum"}
                .SetParameters(New ReportParameter("Show" & lValue, Array.IndexOf(lDisplayValue, lValue) >= 0))
            Next
        End With
        ' Holds one calculation for each shown line, in allLine order.
        setData("ReportParameterCalc", lReportParameterCalcs)
        ReportViewer1.RefreshReport()
    End Sub

    ''' <summary>
    ''' Reads one line's rows of the period into pCalc and gives them for the report.
    ''' </summary>
    Protected Overridable Function loadLine(ByVal pIndex As Integer, ByVal pBegin As Date, ByVal pEnd As Date, ByVal pCalc As ReportParameterCalc) As Object
        Using lQuery As New DAPMAII_PLC_Data_Statistics(pIndex, My.MyExtender.mConnectionManager.currentConnectionString)
            lQuery.mCondition.fSaveTime = pBegin
            ' Ends one second before pEnd, so a row stamped exactly at the next period's start
            ' stays out of this period.
            lQuery.mCondition2.fSaveTime = pEnd.AddSeconds(-1)
            Dim lPLCDatas = lQuery.mFunctions.getListByCondition("fSaveTime")
            ' Each statistics row stands for half an hour.
            addReadings(lPLCDatas, pCalc, 1800)
            Return lPLCDatas
        End Using
    End Function

    ''' <summary>
    ''' Every row adds its throughput. Up time grows by pSecond only when throughput is strictly
    ''' above stopThroughput, so a row exactly at that value counts as stopped.
    ''' </summary>
    Protected Sub addReadings(ByVal pDatas As IEnumerable(Of ETPMAII_PLC_Data), ByVal pCalc As ReportParameterCalc, ByVal pSecond As Integer)
        For Each lData As ETPMAII_PLC_Data In pDatas
            pCalc.setSaveTime(lData.fSaveTime)
            pCalc.addThroughput(lData.fActualThroughput)
            If lData.fActualThroughput > My.Settings.stopThroughput Then pCalc.addUpTimeSecond(pSecond)
        Next
    End Sub

    Protected Sub setData(ByVal pName As String, ByVal pValue As Object)
        ' Looking the source up by name lets a repeated load replace its rows instead of adding a
        ' second source under the same name.
        If ReportViewer1.LocalReport.DataSources(pName) Is Nothing Then
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource(pName, pValue))
        Else
            ReportViewer1.LocalReport.DataSources(pName).Value = pValue
        End If
    End Sub

    ''' <summary>
    ''' Writes the last complete period's report to a file beside the program.
    ''' </summary>
    Public Function exportReport() As HandleResult(Of String)
        Try
            ' Example for the week report: at Wednesday 10:00 with reportTime 480, the report day
            ' is Wednesday. Its period starts Monday, the day before is Sunday, and that period
            ' starts on the previous Monday, the last complete week. For the day report the same
            ' steps give Tuesday.
            Dim lStart As Date = periodStart(periodStart(Date.Now.AddMinutes(-My.Settings.reportTime).Date).AddDays(-1))
            loadReport(lStart)
            ' The file name joins the form's Name and the period start as yyyyMMdd, so each period
            ' gets its own file.
            Dim lFile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, String.Format("{0}_{1:yyyyMMdd}.html", Me.Name, lStart))
            ReportViewer1.LocalReport.Export(lFile)
            Return New HandleResult(Of String)(EMHandleResult.OK, Me.Text & " is exported to " & lFile)
        Catch ex As Exception
            ' The failure is logged and given back as a result rather than thrown, so the caller
            ' decides how to report it.
            My.Application.Log.WriteException(ex, TraceEventType.Error, Me.Text & " export")
            Return New HandleResult(Of String)(EMHandleResult.failure, Me.Text & " export error: " & ex.Message)
        End Try
    End Function
End Class
