Imports System.Reflection
Imports System.Threading

''' <summary>
''' The figures of ReportParameterCalc, the day, week, month and user-defined reports, and the
''' automatic daily export.
''' </summary>
Public Class ReportTests
    Inherits DesktopTest

    ''' <summary>
    ''' The later save time is set first and Today second, so the span is pSpanSecond seconds.
    ''' Uptime and the throughput readings are then added to that span.
    ''' </summary>
    Private Function calc(ByVal pRangeDay As Integer, ByVal pSpanSecond As Integer, ByVal pUpSecond As Integer, ByVal ParamArray pThroughputs() As Single) As ReportParameterCalc
        Dim vCalc As New ReportParameterCalc(1, "1", pRangeDay)
        vCalc.setSaveTime(Date.Today.AddSeconds(pSpanSecond))
        vCalc.setSaveTime(Date.Today)
        vCalc.addUpTimeSecond(pUpSecond)
        For Each vThroughput In pThroughputs
            vCalc.addThroughput(vThroughput)
        Next
        Return vCalc
    End Function

    <Fact>
    Public Sub ReportParameterCalcFigures()
        ' A day report sums readings taken once a minute: 60 of 1000 kg/h make one ton.
        Dim vDay = calc(1, 7200, 3600, Enumerable.Repeat(1000.0F, 60).ToArray())
        ' 60 readings × 1000 kg/h ÷ 60 = 1000 kg, which is 1 ton. Of the 7200 s span, 3600 s are
        ' up, giving 1hr up, 1hr down and 50%; 1000 kg over 1 hr is 1000kg/h.
        Assert.Equal({"1ton", "1hr", "1hr", "50%", "1000kg/h"}, {vDay.mTotalizedFlowShow, vDay.mUpTime, vDay.mDownTime, vDay.mMachineUsePercentShow, vDay.mAvgRateShow})
        ' Other ranges sum half-hour averages.
        Dim vWeek = calc(7, 5400, 5400, 800, 800, 800, 0)
        ' Three half hours at 800 kg/h make 1200 kg (1.2ton), and the 0 adds nothing. The uptime
        ' of 5400 s fills the whole span, so there is 0hr down and 100%, and 1200 kg over 1.5 hr
        ' is 800kg/h.
        Assert.Equal({"1.2ton", "0hr", "100%", "800kg/h"}, {vWeek.mTotalizedFlowShow, vWeek.mDownTime, vWeek.mMachineUsePercentShow, vWeek.mAvgRateShow})
        ' Uptime past the span is capped; no uptime gives no rate.
        Assert.Equal("100%", calc(7, 1800, 3600).mMachineUsePercentShow)
        Dim vStopped = calc(1, 3600, 0, 50)
        ' The reading of 50 is ignored for the rate because the uptime is zero, and the whole 3600
        ' s span counts as down.
        Assert.Equal({"0%", "0kg/h", "1hr"}, {vStopped.mMachineUsePercentShow, vStopped.mAvgRateShow, vStopped.mDownTime})
    End Sub

    <Fact>
    Public Sub DayReportExportWritesYesterdaysFiguresAndStops()
        ' Steps back reportTime minutes to find the current report day, then goes one day earlier
        ' and adds reportTime to reach the start of yesterday's report day. With reportTime 375
        ' and a clock at 03:00 on day D, this gives 20:45 on D-1, then 06:15 on D-2.
        Dim vBegin As Date = Date.Now.AddMinutes(-App.Settings.reportTime).Date.AddDays(-1).AddMinutes(App.Settings.reportTime)
        For i As Integer = 0 To 5
            ' Readings fall at minutes 0 through 50, a span of 50 minutes. Six running minutes at
            ' 600 kg/h give 60 kg (0.06ton), 0.1hr up, about 0.7hr down and 6/50 = 12%.
            addReading(1, vBegin.AddMinutes(10 * i), 600)
        Next
        ' One minute before the start, so it lies outside the report day.
        addReading(1, vBegin.AddMinutes(-1), 600)
        sql("INSERT INTO StopReason (fPLCNum, fReportDay, fMinutes, fComments) VALUES (1, @p0, 7, 'die change')", reportDay(vBegin))
        Dim vResult = New FMDayReport().exportReport()

        Assert.Equal(EMHandleResult.OK, vResult.mResult)
        ' The file path is the part of mValue from its first "/" onward.
        Dim vFile = IO.File.ReadAllText(vResult.mValue.Substring(vResult.mValue.IndexOf("/")))
        ' Six running minutes over a span of fifty.
        For Each vFigure In {"0.1hr", "0.7hr", "12%", "0.06ton", "600kg/h", "die change"}
            Assert.Contains(vFigure, vFile)
        Next
    End Sub

    <Fact>
    Public Sub WeekAndMonthReportsExportTheirLastPeriodFromTheStatistics()
        Dim vToday As Date = Date.Now.AddMinutes(-App.Settings.reportTime).Date
        ' (DayOfWeek + 6) Mod 7 counts the days since Monday: Sunday gives 6 and Monday gives 0.
        ' Going back that many days plus 7 reaches Monday of last week, and the time lands one
        ' hour into that report day.
        Dim vLastWeek As Date = vToday.AddDays(-((vToday.DayOfWeek + 6) Mod 7) - 7).AddMinutes(App.Settings.reportTime + 60)
        Dim vLastMonth As Date = New Date(vToday.Year, vToday.Month, 1).AddMonths(-1).AddMinutes(App.Settings.reportTime + 60)
        For i As Integer = 0 To 3
            sql("INSERT INTO PMAII_PLC3_Data_Statistics (fActualThroughput, fSaveTime) VALUES (@p0, @p1)", If(i = 3, 0, 800), vLastWeek.AddMinutes(30 * i))
            sql("INSERT INTO PMAII_PLC4_Data_Statistics (fActualThroughput, fSaveTime) VALUES (@p0, @p1)", If(i = 0, 0, 400), vLastMonth.AddMinutes(30 * i))
        Next
        ' Not in either period.
        sql("INSERT INTO PMAII_PLC3_Data_Statistics (fActualThroughput, fSaveTime) VALUES (900, @p0)", vToday.AddDays(1))

        Dim vWeek = New FMWeekReport().exportReport().mValue
        Dim vMonth = New FMMonthReport().exportReport().mValue
        Dim vWeekFile = IO.File.ReadAllText(vWeek.Substring(vWeek.IndexOf("/")))
        Dim vMonthFile = IO.File.ReadAllText(vMonth.Substring(vMonth.IndexOf("/")))
        For Each vFigure In {"PLC3_TotalizedFlow", "1.2ton", "1.5hr", "800kg/h"}
            Assert.Contains(vFigure, vWeekFile)
        Next
        For Each vFigure In {"PLC4_TotalizedFlow", "0.6ton", "1.5hr", "400kg/h"}
            Assert.Contains(vFigure, vMonthFile)
        Next
        Assert.DoesNotContain("900", vWeekFile)
    End Sub

    <Fact>
    Public Sub UserDefinedReportGivesEachShownLineItsData()
        ' Two days back; the test expects the form's starting dates to cover this reading.
        sql("INSERT INTO PMAII_PLC1_Data_Statistics (fActualThroughput, fSaveTime) VALUES (700, @p0)", Date.Today.AddDays(-2))
        Dim vForm As New FMUDReport
        Dim vMessages = answering(
            Sub()
                vForm.Show()
                click(vForm, "xLoad_Click")
            End Sub)

        Assert.Empty(vMessages)
        Dim vRows = DirectCast(vForm.ReportViewer1.LocalReport.DataSources("ETPMAII_PLC1_Data").Value, IEnumerable(Of ETPMAII_PLC_Data_Statistics))
        Assert.Equal(700.0F, Assert.Single(vRows).fActualThroughput)
        Assert.NotNull(vForm.ReportViewer1.LocalReport.DataSources("ETPMAII_PLC4_Data").Value)
    End Sub

    <Fact>
    Public Sub UserDefinedReportLoadsTheDatesShownAfterARefusedOne()
        sql("INSERT INTO PMAII_PLC1_Data_Statistics (fActualThroughput, fSaveTime) VALUES (700, @p0)", Date.Today.AddDays(-45).AddHours(12))
        Dim vForm As New FMUDReport
        Dim vRows As Func(Of IEnumerable(Of ETPMAII_PLC_Data_Statistics)) = Function() DirectCast(vForm.ReportViewer1.LocalReport.DataSources("ETPMAII_PLC1_Data").Value, IEnumerable(Of ETPMAII_PLC_Data_Statistics))
        Dim vMessages = answering(
            Sub()
                vForm.Show()
                ' End goes before Begin, so the first refusal comes while Begin is still at its
                ' starting value. The later Begin of -35 lies past End's -40 and is refused as
                ' well. Each load must use the dates as shown: -50 to -40 holds the reading at
                ' -45, and -35 to -30 holds none.
                vForm.xDateTimeEnd.Value = Date.Today.AddDays(-40)
                vForm.xDateTimeBegin.Value = Date.Today.AddDays(-50)
                click(vForm, "xLoad_Click")
                Assert.Equal(700.0F, Assert.Single(vRows()).fActualThroughput)
                vForm.xDateTimeBegin.Value = Date.Today.AddDays(-35)
                vForm.xDateTimeEnd.Value = Date.Today.AddDays(-30)
                click(vForm, "xLoad_Click")
                Assert.Empty(vRows())
            End Sub)

        Assert.Equal({"End date cannot small than begin date", "Begin date cannot big than end date"}, vMessages)
    End Sub

    <Fact>
    Public Sub DailyExportClearsOldReadingsAsksForYesterdaysStopsAndExports()
        addReading(2, Date.Now.AddYears(-1).AddDays(-1), 500)
        ' The year-old reading is cleared by the export and yesterday's reading stays, leaving one
        ' row.
        addReading(2, Date.Now.AddDays(-1), 500)
        Dim vAsked As Date
        Dim vMessages = answering(Sub() Call New ReportExport().exportDayReport(),
            Sub(pDialog)
                vAsked = DirectCast(pDialog, FMStopReason).xDateTimeInput.Value
                pDialog.Close()
            End Sub)

        Assert.Equal(1, count("PMAII_PLC2_Data"))
        Assert.Equal(Date.Today.AddDays(-1), vAsked.Date)
        Assert.StartsWith("Day report is exported to ", Assert.Single(vMessages))

        ' With the database out of reach, the export says so instead of ending the program.
        Call New ConfigProxy().saveConnectionString(ConstDefine.cMainDatabase, "Data Source=127.0.0.1,1;Initial Catalog=Report5ElementC;User ID=sa;Password=report5;Connect Timeout=3")
        ' Made after the bad string is saved, so the export runs against the unreachable database.
        App.mConnectionManager = New ConnectionManager
        Assert.StartsWith("Export error", Assert.Single(answering(Sub() Call New ReportExport().exportDayReport())))
    End Sub

    <Fact>
    Public Sub ClosingAsksWhileAnExportRuns()
        Dim vExport As New ReportExport
        Dim vRunning As New Thread(Sub() Thread.Sleep(3000))
        ' The private export thread is replaced by one that sleeps for three seconds, so the
        ' export looks as if it is running while the form closes.
        GetType(ReportExport).GetField("pDayThread", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(vExport, vRunning)
        vRunning.Start()
        App.mReportExport = vExport
        Dim vForm As New MainForm
        Dim vClosing As New FormClosingEventArgs(CloseReason.UserClosing, False)
        ' Yes stops the exit.
        Dim vMessages = answering(Sub() invoke(vForm, "MainForm_FormClosing", vForm, vClosing))

        Assert.Contains("day report", Assert.Single(vMessages))
        Assert.True(vClosing.Cancel)
        vRunning.Join()
        ' Once the thread has ended, checkThread reports OK.
        Assert.Equal(EMHandleResult.OK, vExport.checkThread().mResult)
    End Sub
End Class
