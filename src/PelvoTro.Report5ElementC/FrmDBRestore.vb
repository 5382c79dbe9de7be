' Restores a SQL Server backup picked by the user into the database named by the connection
' manager's backup view name, and places its data and log files under the application's Database
' folder. The restore button opens the main connection and reads the backup's file list. It then
' runs a RESTORE with MOVE and REPLACE while holding the connection manager's lock, advancing a
' progress bar as it goes. The browse and restore buttons enable only after the form has loaded
' and the backup-database switch is on; restore also needs an existing file. Toggling the switch
' writes its value back to the connection manager.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class FrmDBRestore
    Inherits DevComponents.DotNetBar.Office2007Form
    ''' <summary>
    ''' Set only at the end of Load, so any ValueChanged raised while the switch is first filled in
    ''' leaves both buttons disabled.
    ''' </summary>
    Private mLoaded As Boolean = False
    ''' <summary>
    ''' Progress steps add up to 20+10+20+10+30 = 90 before the Finally block jumps the bar to its
    ''' maximum. On any failure a message is shown and the form stays open; only a completed restore
    ''' closes it and reports success.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        If MsgBox(My.Resources.confirmToImport, MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
        progBack.Visible = True
        progBack.Value = progBack.Minimum
        ' The Using block disposes whatever connection mainConnection returns once the restore
        ' ends.
        Using tmpConnection As SqlConnection = My.mConnectionManager.mainConnection
            Dim cmd As New SqlCommand
            Try
                tmpConnection.Open()
                cmd.Connection = tmpConnection
                ' Ten minutes, since restoring a large backup can outlast the default command
                ' timeout.
                cmd.CommandTimeout = 600
                progBack.Increment(20)
            Catch ex As Exception
                MsgBox(My.Resources.canNotOpenConnection & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Exit Sub
            End Try
            ' Held for the whole file-list read and restore, so code taking the same lock waits
            ' until the restore has finished.
            SyncLock (My.mConnectionManager.mLockConnection)

                Try
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "RESTORE FILELISTONLY " & vbCrLf
                    cmd.CommandText &= "FROM DISK = @backupFile"
                    cmd.Parameters.AddWithValue("@backupFile", txtFile.Text)
                    Dim tmpReader As SqlDataReader = cmd.ExecuteReader
                    Dim tmpDBFileName As String
                    Dim tmpLogFileName As String
                    progBack.Increment(10)
                    ' FILELISTONLY returns one row per file in the backup with the logical name in
                    ' the first column; the first row is taken as the data file and the second as
                    ' the log file. A backup with fewer rows makes GetString throw, which the
                    ' Catch below reports.
                    tmpReader.Read()
                    tmpDBFileName = tmpReader.GetString(0)
                    tmpReader.Read()
                    tmpLogFileName = tmpReader.GetString(0)
                    tmpReader.Close()
                    progBack.Increment(20)
                    cmd.CommandType = CommandType.Text
                    ' WITH REPLACE 指出在创建数据库时，如果有相同名称的数据库存在，Microsoft SQL Server 会删除现存的数据库。
                    cmd.CommandText = "RESTORE DATABASE [" & My.mConnectionManager.backupViewName & "]"
                    cmd.CommandText &= " FROM DISK = @backupFile"
                    ' MOVE relocates each logical file to <app folder>\Database\<name>.mdf and
                    ' <name>_log.ldf, so the paths stored inside the backup are not reused.
                    cmd.CommandText &= " WITH MOVE @dataFileName TO @dataFilePath,"
                    cmd.Parameters.AddWithValue("@dataFileName", tmpDBFileName)
                    cmd.Parameters.AddWithValue("@dataFilePath", My.Application.Info.DirectoryPath & "\Database\" & My.mConnectionManager.backupViewName & ".mdf")
                    cmd.CommandText &= " MOVE @logFileName TO @logFilePath,"
                    cmd.Parameters.AddWithValue("@logFileName", tmpLogFileName)
                    cmd.Parameters.AddWithValue("@logFilePath", My.Application.Info.DirectoryPath & "\Database\" & My.mConnectionManager.backupViewName & "_log.ldf")
                    cmd.CommandText &= " REPLACE; "

                    progBack.Increment(10)
                    cmd.ExecuteNonQuery()
                    progBack.Increment(30)
                Catch ex As Exception
                    MsgBox(My.Resources.errorOnImportDBBack & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                    Exit Sub
                Finally
                    ' Also runs after the Exit Sub in the Catch, so the connection is closed and
                    ' the bar hidden on failure too; DoEvents lets the full bar repaint before it
                    ' is hidden.
                    cmd.Connection.Close()
                    progBack.Value = progBack.Maximum
                    Application.DoEvents()
                    progBack.Visible = False
                End Try
            End SyncLock
            If tmpConnection.State = ConnectionState.Open Then
                tmpConnection.Close()
            End If

        End Using
        ' Reached only after a successful restore, because both Catch blocks leave the Sub first.
        Me.Close()

        MsgBox(My.Resources.successImportBackupDB, MsgBoxStyle.OkOnly, My.Application.Info.Title)
    End Sub

    Private Sub killDBProcess(ByVal conn As SqlConnection, ByVal dbName As String)
        Dim cmd As New SqlCommand
        ' get an array list of process ids for the given db
        cmd.CommandText = "SELECT spid FROM sysprocesses ,sysdatabases WHERE sysprocesses.dbid=sysdatabases.dbid AND sysdatabases.Name=@dbName"
        cmd.Parameters.AddWithValue("@dbName", dbName)
        cmd.Connection = conn
        Dim reader As SqlDataReader = cmd.ExecuteReader
        Dim spIds As New ArrayList
        While reader.Read
            spIds.Add(reader.GetInt16(0))
        End While
        reader.Close()

        For i As Integer = 0 To spIds.Count - 1
            cmd.CommandText = String.Format("KILL {0}", spIds(i))
            cmd.ExecuteNonQuery()
        Next
    End Sub


    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If fileBack.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFile.Text = fileBack.FileName
        End If
        ' Re-evaluates with a predicate that is always true, so the buttons follow the switch and
        ' the chosen path even when the dialog is cancelled.
        checkControl(Function() True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FrmDBRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        xUseBackupDatabase.Value = My.mConnectionManager.mUseBackupDatabase
        mLoaded = True
        ' Called with no predicate, so both buttons start disabled until the switch changes or
        ' Browse is used.
        checkControl()
    End Sub

    Private Sub xUseBackupDatabase_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xUseBackupDatabase.ValueChanged
        ' Writes back only on a real change, so setting the same value again does not touch the
        ' connection manager.
        If xUseBackupDatabase.Value <> My.mConnectionManager.mUseBackupDatabase Then
            My.mConnectionManager.mUseBackupDatabase = xUseBackupDatabase.Value
        End If
        checkControl(Function() mLoaded)
    End Sub

    ''' <summary>
    ''' Disables both buttons, then re-enables them only when a predicate is given and returns True:
    ''' Browse follows the switch, and Restore also needs txtFile to name an existing file. For
    ''' example, with the switch on and a missing path, Browse is enabled and Restore stays
    ''' disabled.
    ''' </summary>
    Private Sub checkControl(Optional ByVal pIsChanged As Func(Of Boolean) = Nothing)
        btnBrowse.Enabled = False
        btnRestore.Enabled = False
        If pIsChanged Is Nothing OrElse Not pIsChanged.Invoke Then Exit Sub

        btnBrowse.Enabled = xUseBackupDatabase.Value
        If File.Exists(txtFile.Text) Then
            btnRestore.Enabled = xUseBackupDatabase.Value
        Else
            btnRestore.Enabled = False
        End If
    End Sub

End Class
