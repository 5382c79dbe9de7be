''' <summary>
''' The stop-reason dialog: generating a day from the readings, choosing reasons and saving; the
''' reason list dialog.
''' </summary>
Public Class StopReasonTests
    Inherits DesktopTest

    <Fact>
    Public Sub StopsOfADayAreGeneratedFromTheReadingsAndTheirReasonsSaved()
        Dim vDay As Date = Date.Today.AddDays(-3)
        Dim vTime As Date = vDay.AddMinutes(App.Settings.reportTime + 10)
        ' Starting ten minutes into the report day, one reading a minute: the 20 and 30 form a
        ' two-minute stop and the 10 a one-minute stop.
        For Each vThroughput As Single In {500, 20, 30, 500, 10, 600}
            addReading(2, vTime, vThroughput)
            vTime = vTime.AddMinutes(1)
        Next
        ' A stopped run before the report day starts belongs to the day before.
        addReading(2, vDay.AddMinutes(App.Settings.reportTime - 5), 0)
        ' A stop still open where the report day ends.
        addReading(2, vDay.AddDays(1).AddMinutes(App.Settings.reportTime - 1), 0)
        ' mStopReasonTime picks the report day the dialog works on.
        Dim vForm As New FMStopReason With {.mStopReasonTime = vDay}
        Dim vMessages = answering(
            Sub()
                vForm.Show()
                vForm.xComboLineNumber.SelectedIndex = 1
                click(vForm, "xTest_Click")
                invoke(vForm, "loadData")
                Dim vList = DirectCast(vForm.ETStopReasonBindingSource.DataSource, List(Of ETStopReason))
                ' The stop of 2 minutes, the stop of 1 minute, and the open stop at the day's end
                ' counted as 1; the stopped reading before the day starts is left out.
                Assert.Equal({2, 1, 1}, vList.Select(Function(p) p.fMinutes))
                ' Only the two-minute row gets a reason, and the query below finds it by fMinutes
                ' = 2.
                vList(0).fStatus1 = App.Settings.stopReason(2)
                click(vForm, "xSave_Click")
            End Sub)

        Assert.Equal({App.Resources.rsSuccessfullySaved}, vMessages)
        Assert.Same(App.Settings.stopReason, vForm.FStatus1DataGridViewTextBoxColumn.DataSource)
        Assert.Equal(App.Settings.stopReason(2), sql("SELECT fStatus1 FROM StopReason WHERE fPLCNum = 2 AND fReportDay = @p0 AND fMinutes = 2", reportDay(vDay)))
        Assert.Equal(3, count("StopReason"))
    End Sub

    <Fact>
    Public Sub ReasonListIsEditedAndSaved()
        answering(Sub() click(New FMStopReason, "xOptions_Click"),
            Sub(pDialog)
                Dim vOptions = DirectCast(pDialog, FMStopReasonOptionsConfig)
                vOptions.DataGridViewX1.Rows.Add("Power cut")
                click(vOptions, "xSave_Click")
                click(vOptions, "xClose_Click")
            End Sub)
        useTestConfig(App.MySettings.Default)

        Assert.Equal("Power cut", App.Settings.stopReason(App.Settings.stopReason.Count - 1))
        ' The added reason is last, and five reasons came before it.
        Assert.Equal(6, App.Settings.stopReason.Count)

        ' A list that cannot be written says so.
        Dim vFile As String = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        ' Renaming the setting's key in the config file makes saving fail, and a "Save error"
        ' message is expected instead of an exception.
        IO.File.WriteAllText(vFile, IO.File.ReadAllText(vFile).Replace("""stopReason""", """stopReasons"""))
        Assert.StartsWith("Save error", Assert.Single(answering(Sub() click(New FMStopReasonOptionsConfig, "xSave_Click"))))
    End Sub
End Class
