Imports Mana.ShareModel
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.Runtime
Imports Mana.DBProxy
Imports System.Security
Imports System.Collections.Specialized
Public Class FMStopReasonOptionsConfig
    ''' <summary>
    ''' Fills the grid from the saved stop-reason list each time the form loads.
    ''' </summary>
    Private Sub FMStopReasonOptionsConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadData()
    End Sub
    Private Sub loadData()
        ' Each saved string becomes one row whose first cell holds the reason text.
        For Each stopReasonStr As String In My.Settings.stopReason
            DataGridViewX1.Rows.Add(New Object() {stopReasonStr})
        Next
    End Sub


    Private Sub xSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xSave.Click
        Try
            ' Disabling the button and pumping messages shows it as disabled before the save runs
            ' and blocks repeat clicks; Finally turns it back on after success or error.
            xSave.Enabled = False
            Application.DoEvents()
            Dim configProxy As ConfigProxy = New ConfigProxy
            Dim stopReason As StringCollection = New StringCollection
            Dim row As DataGridViewRow
            For Each row In DataGridViewX1.Rows
                ' The grid's placeholder new row is skipped. An empty cell gives an empty string
                ' through Convert.ToString, and it is kept after trimming.
                If Not row.IsNewRow Then
                    stopReason.Add(Convert.ToString(row.Cells(0).Value).Trim)
                End If
            Next

            configProxy.setApplicationSettingValue("stopReason", stopReason)
            ' Reload drops the cached settings, so later reads such as loadData see the stored
            ' list again.
            My.Settings.Reload()
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "FMStopReasonOptionsConfig.xSave_Click")
            MsgBox("Save error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Finally
            xSave.Enabled = True
        End Try

    End Sub

    Private Sub xClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xClose.Click
        ' Setting DialogResult closes a modal form with OK, whether or not anything was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
