Imports System.Data.SqlClient

''' <summary>
''' Backs the main database up to a file chosen by the user.
''' </summary>
Public Class FrmDBBack
    ''' <summary>
    ''' The Backup button's state follows the path text, so a cancelled dialog keeps any earlier
    ''' path and leaves the button enabled.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If fileBack.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFile.Text = fileBack.FileName
        End If
        btnBackup.Enabled = txtFile.Text <> ""
    End Sub

    ''' <summary>
    ''' Backs up over a new connection to the main database, even while the backup view is in use.
    ''' The bar moves 30 after the connection opens and 70 after the backup.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        progBack.Visible = True
        progBack.Value = progBack.Minimum
        Using tmpConnection As SqlConnection = My.mConnectionManager.mainConnection
            Dim cmd As New SqlCommand
            Try
                tmpConnection.Open()
                cmd.Connection = tmpConnection
                ' A large database takes well past the 30 second default.
                cmd.CommandTimeout = 600
                progBack.Increment(30)
            Catch ex As Exception
                progBack.Visible = False
                MsgBox(My.Resources.canNotOpenConnection & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Exit Sub
            End Try
            ' Holds the shared connection lock for the whole backup, so other code that takes
            ' mLockConnection waits until it ends.
            SyncLock (My.mConnectionManager.mLockConnection)
                Try
                    ' The database name comes from the open connection and is bracketed, while the
                    ' file path goes in as a parameter.
                    cmd.CommandText = "BACKUP DATABASE [" & tmpConnection.Database & "] TO DISK = @backupFile"
                    cmd.Parameters.AddWithValue("@backupFile", txtFile.Text)
                    cmd.ExecuteNonQuery()
                    progBack.Increment(70)
                Catch ex As Exception
                    MsgBox("The backup failed." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                    ' On failure the form stays open; Finally still fills and hides the bar, and
                    ' Using closes the connection.
                    Exit Sub
                Finally
                    progBack.Value = progBack.Maximum
                    ' DoEvents lets the full bar paint before it is hidden.
                    Application.DoEvents()
                    progBack.Visible = False
                End Try
            End SyncLock
        End Using
        Me.Close()

        MsgBox("The database is backed up to " & txtFile.Text, MsgBoxStyle.OkOnly, My.Application.Info.Title)
    End Sub
End Class
