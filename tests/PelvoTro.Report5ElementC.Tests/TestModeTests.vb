''' <summary>
''' The test-mode buttons that MainForm_Load hides: simulated readings and rebuilding today's
''' statistics.
''' </summary>
Public Class TestModeTests
    Inherits DesktopTest

    <Fact>
    Public Sub SimulatedReadingsGoToEveryLineAndTodaysStatisticsAreRebuilt()
        Dim vForm As New MainForm
        ' One direct tick of the timer handler puts exactly one simulated reading into each of the
        ' four lines' data tables.
        invoke(vForm, "Timer1_Tick", vForm, EventArgs.Empty)
        For i As Integer = 1 To 4
            Assert.Equal(1, count("PMAII_PLC" & i & "_Data"))
        Next

        clearTables()
        ' The report day starts reportTime minutes after midnight, and every reading below is
        ' placed relative to it.
        Dim vStart As Date = Date.Today.AddMinutes(App.Settings.reportTime)
        addReading(3, vStart.AddMinutes(5), 200)
        addReading(3, vStart.AddMinutes(10), 400)
        addReading(3, vStart.AddMinutes(40), 900)
        sql("INSERT INTO PMAII_PLC3_Data_Statistics (fActualThroughput, fSaveTime) VALUES (1, @p0)", vStart)
        Assert.Equal({"OK"}, answering(Sub() click(vForm, "ButtonItem1_Click")))

        Assert.Equal(2, count("PMAII_PLC3_Data_Statistics"))
        ' The 200 and 400 readings average to 300 in the row stamped at start plus five minutes,
        ' and the 900 at forty minutes stays out of it.
        Assert.Equal(300.0, CDbl(sql("SELECT fActualThroughput FROM PMAII_PLC3_Data_Statistics WHERE fSaveTime = @p0", vStart.AddMinutes(5))))
        Assert.Equal(0, count("PMAII_PLC1_Data_Statistics"))
    End Sub
End Class
