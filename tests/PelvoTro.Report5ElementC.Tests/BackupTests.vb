''' <summary>
''' Backing the database up, viewing history restored from the backup, and switching back.
''' </summary>
Public Class BackupTests
    Inherits DesktopTest

    Private Function comments() As String
        Using vStopReason As New DAStopReason(App.mConnectionManager.currentConnectionString)
            vStopReason.mCondition.fPLCNum = 1
            vStopReason.mCondition.fReportDay = 20261201
            Return String.Join(",", vStopReason.mFunctions.getListByCondition("DayByOnePLC").Select(Function(p) p.fComments))
        End Using
    End Function

    ''' <summary>
    ''' Sets the history switch; with a file it also restores that backup and expects the
    ''' confirmation, then the success message, in that order. With no file only the switch changes.
    ''' </summary>
    Private Sub switchHistory(ByVal pOn As Boolean, Optional ByVal pFile As String = Nothing)
        Dim vForm As New FrmDBRestore
        vForm.Show()
        vForm.xUseBackupDatabase.Value = pOn
        If pFile Is Nothing Then Return
        vForm.txtFile.Text = pFile
        Dim vMessages = answering(Sub() click(vForm, "btnRestore_Click"))
        Assert.Equal({App.Resources.confirmToImport, App.Resources.successImportBackupDB}, vMessages)
    End Sub

    <Fact>
    Public Sub HistoryShowsTheRowsAsBackedUpAndSwitchingBackShowsTheLiveRows()
        Dim vFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "report5-tests.bak")
        ' The row exists before the backup, so the backup holds 'at backup'.
        sql("INSERT INTO StopReason (fPLCNum, fReportDay, fComments) VALUES (1, 20261201, 'at backup')")
        Dim vMessages = answering(Sub() click(New MainForm, "xBackup_Click"),
            Sub(pDialog)
                Dim vBack = DirectCast(pDialog, FrmDBBack)
                vBack.txtFile.Text = vFile
                click(vBack, "btnBackup_Click")
            End Sub)
        Assert.Equal({"The database is backed up to " & vFile}, vMessages)
        ' This change reaches only the live database, which makes the two sources tell apart.
        sql("UPDATE StopReason SET fComments = 'changed later'")

        Dim vSwitches As Integer = 0
        AddHandler App.mAppEvents.selectedTempDatabaseFile, Sub() vSwitches += 1
        switchHistory(True, vFile)
        Assert.True(App.mConnectionManager.mUseBackupDatabase)
        Assert.Equal("at backup", comments())
        ' Backing up is refused while the history is shown.
        Assert.Equal({App.Resources.noAccessOnBackupMode}, answering(Sub() click(New MainForm, "xBackup_Click")))

        switchHistory(False)
        Assert.Equal("changed later", comments())
        ' One switch on and one off, so the event was raised twice.
        Assert.Equal(2, vSwitches)
    End Sub
End Class
