Imports Service = PelvoTro.Report5ElementC.StatisticsServices.StatisticsServices

''' <summary>
''' The statistics service's timed jobs, joined as OnStart joins them, against the test database.
''' </summary>
Public Class ServiceTests
    Implements IDisposable

    Private ReadOnly _Registry As New MachineValues
    Private ReadOnly _Service As New Service
    ''' <summary>
    ''' A report time two hours ago, so the whole last hour lies in today's report window.
    ''' </summary>
    Private ReadOnly _ReportTime As Integer = CInt(Date.Now.AddHours(-2).TimeOfDay.TotalMinutes)

    Public Sub New()
        PelvoTro.Report5ElementC.StatisticsServices.My.MySettings.Default("myConnectionString1") = TestConnectionString
        clearTables()
        ' Both programs log here in one process: the service writes a log file of its own.
        PelvoTro.Report5ElementC.StatisticsServices.My.Application.Log.DefaultFileLogWriter.BaseFileName = "service"
        _Registry.saveValue("reportTime", _ReportTime)
        _Registry.saveValue("myConnectionString", TestConnectionString)
        invoke(_Service, "OnStart", New Object() {New String() {}})
        ' The tests run the jobs themselves instead of waiting for the clock.
        _Service.mGlobalTimer.mHalt = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            invoke(_Service, "OnStop")
        Finally
            _Registry.Dispose()
        End Try
        Assert.Null(_Service.mRealDataStatistics)
    End Sub

    Private Function reportDay() As Integer
        Dim vDay As Date = Date.Now.AddMinutes(-_ReportTime)
        Return vDay.Year * 10000 + vDay.Month * 100 + vDay.Day
    End Function

    <Fact>
    Public Sub StopRunGivesOneStopReasonOnceARunningReadingClosesIt()
        Dim vStart As Date = Date.Now.AddMinutes(-50)
        For Each vThroughput As Single In {500, 50, 40, 100, 600, 20, 30}
            addReading(1, vStart, vThroughput)
            vStart = vStart.AddMinutes(1)
        Next
        _Service.mStopReasonStatistics.run(Nothing, EventArgs.Empty)

        ' Three stopped readings of 60 seconds each (100 is at the threshold, so stopped).
        Assert.Equal(1, count("StopReason"))
        Assert.Equal(3, CInt(sql("SELECT fMinutes FROM StopReason WHERE fPLCNum = 1 AND fReportDay = @p0", reportDay())))
        ' The open run at the end is neither counted nor marked.
        Assert.Equal(5, count("PMAII_PLC1_Data", "fStopReasonStatistics = @p0", True))

        addReading(1, vStart, 700)
        _Service.mStopReasonStatistics.run(Nothing, EventArgs.Empty)
        Assert.Equal(2, count("StopReason"))
        Assert.Equal(2, CInt(sql("SELECT fMinutes FROM StopReason WHERE fReasonID = (SELECT MAX(fReasonID) FROM StopReason)")))
        Assert.Equal(0, count("PMAII_PLC1_Data", "fStopReasonStatistics = @p0", False))
    End Sub

    <Fact>
    Public Sub LineTheFirstCycleDidNotLoadIsLoadedLater()
        Dim vSettings = PelvoTro.Report5ElementC.StatisticsServices.My.MySettings.Default
        Dim vLines = vSettings.allLine
        ' The first cycle stops at the bad entry, before line 2.
        vSettings("allLine") = New Specialized.StringCollection From {"1", "x", "2"}
        Try
            _Service.mStopReasonStatistics.run(Nothing, EventArgs.Empty)
            addReading(2, Date.Now.AddMinutes(-10), 10)
            addReading(2, Date.Now.AddMinutes(-9), 500)
            _Service.mStopReasonStatistics.run(Nothing, EventArgs.Empty)

            Assert.Equal(1, count("StopReason", "fPLCNum = @p0", 2))
        Finally
            vSettings("allLine") = vLines
        End Try
    End Sub

    <Fact>
    Public Sub UnreachableDatabaseSkipsTheCycle()
        addReading(2, Date.Now.AddMinutes(-10), 10)
        addReading(2, Date.Now.AddMinutes(-9), 500)
        _Registry.saveValue("myConnectionString", "Data Source=127.0.0.1,1;Initial Catalog=Report5ElementC;User ID=sa;Password=report5;Connect Timeout=3")
        _Service.mStopReasonStatistics.run(Nothing, EventArgs.Empty)

        Assert.Equal(0, count("StopReason"))
        Assert.Equal(0, count("PMAII_PLC2_Data", "fStopReasonStatistics = @p0", True))
    End Sub

    <Fact>
    Public Sub HalfHourRollupWritesOneRowPerLineWithReadings()
        addReading(1, Date.Now.AddMinutes(-20), 200)
        addReading(1, Date.Now.AddMinutes(-10), 400)
        addReading(3, Date.Now.AddMinutes(-5), 90)
        addReading(4, Date.Now.AddMinutes(-45), 800)
        _Service.mRealDataStatistics.run(Nothing, EventArgs.Empty)

        Assert.Equal(300.0, CDbl(sql("SELECT fActualThroughput FROM PMAII_PLC1_Data_Statistics")))
        Assert.Equal(1, count("PMAII_PLC3_Data_Statistics"))
        Assert.Equal(0, count("PMAII_PLC2_Data_Statistics"))
        ' A reading older than the half hour waits for its own window.
        Assert.Equal(0, count("PMAII_PLC4_Data_Statistics"))
        Assert.Equal(2, count("PMAII_PLC1_Data", "fStatistics = @p0", True))
    End Sub
End Class
