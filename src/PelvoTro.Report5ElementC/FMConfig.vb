' Edits the report settings: the report time and which tagged checkboxes are ticked in the line
' and value panels. On load, loadConfig reads the stored minutes and two comma-separated tag lists
' from My.Settings and ticks the matching checkboxes. On save, saveData writes the same three
' values back through ConfigProxy and then reloads My.Settings. Load and save use the same comma
' format, so tags must not contain commas.
Imports PelvoTro.Report5ElementC.Entitys

Public Class FMConfig


    Private Sub xClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xClose.Click
        ' Close always returns OK, whether or not anything was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FMConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            loadConfig()
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "FMConfig.FMConfig_Load")
            MsgBox("Load data error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        End Try

    End Sub

    Private Sub loadConfig()
        ' The setting holds minutes; TimeSpan carries the overflow, so 90 becomes 1:30.
        Me.xTimeSelector.SelectedTime = New TimeSpan(0, My.Settings.reportTime, 0)
        ' Empty entries are dropped, so "a,,b" gives two names; an empty setting skips the reset
        ' and leaves the designer's default ticks in place.
        Dim lNames() As String = My.Settings.displayLine.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        If lNames.Length > 0 Then
            '先将所有打勾的报表变量的checkbox勾去掉
            For Each lItem As DevComponents.DotNetBar.BaseItem In Me.xItemPanelLine.Items
                If TypeOf lItem Is DevComponents.DotNetBar.CheckBoxItem Then
                    CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Checked = False
                End If
            Next
            '设置该配置的所有报表变量的checkbox勾上
            For Each ln As String In lNames
                ' A name with no matching tag is ignored; a name matching several checkboxes ticks
                ' them all.
                setLineCheckbox(ln)
            Next
        End If
        ' The value panel follows the same rules as the line panel.
        lNames = My.Settings.displayValue.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        If lNames.Length > 0 Then
            '先将所有打勾的报表变量的checkbox勾去掉
            For Each lItem As DevComponents.DotNetBar.BaseItem In Me.xItemPanelValue.Items
                If TypeOf lItem Is DevComponents.DotNetBar.CheckBoxItem Then
                    CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Checked = False
                End If
            Next
            '设置该配置的所有报表变量的checkbox勾上
            For Each ln As String In lNames
                setValueCheckbox(ln)
            Next
        End If
    End Sub

    Private Sub setLineCheckbox(ByVal pLine As String)
        For Each lItem As DevComponents.DotNetBar.BaseItem In Me.xItemPanelLine.Items
            ' Tag is compared as text ignoring case, so a stored "TEMP" ticks a box tagged "Temp".
            If TypeOf lItem Is DevComponents.DotNetBar.CheckBoxItem AndAlso String.Compare(lItem.Tag, pLine, True) = 0 Then
                CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Checked = True
            End If
        Next

    End Sub
    Private Sub setValueCheckbox(ByVal pValue As String)
        For Each lItem As DevComponents.DotNetBar.BaseItem In Me.xItemPanelValue.Items
            If TypeOf lItem Is DevComponents.DotNetBar.CheckBoxItem AndAlso String.Compare(lItem.Tag, pValue, True) = 0 Then
                CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Checked = True
            End If
        Next
    End Sub

    Private Sub saveData()
        With New ConfigProxy
            ' CInt rounds the minutes, so 1:30 is stored as 90; it is written to both the
            ' application setting and the registry.
            .setApplicationSettingValue("reportTime", CInt(Me.xTimeSelector.SelectedTime.TotalMinutes))
            My.MyExtender.mRegistry.saveValue("reportTime", CInt(Me.xTimeSelector.SelectedTime.TotalMinutes))
            '保存当前所有打勾的报表变量
            Dim lLines As New List(Of String)
            ' Only checked CheckBoxItems are collected, in panel order; other item types are
            ' skipped.
            For i As Integer = 0 To Me.xItemPanelLine.Items.Count - 1
                If TypeOf Me.xItemPanelLine.Items(i) Is DevComponents.DotNetBar.CheckBoxItem Then
                    Dim cbItem As DevComponents.DotNetBar.CheckBoxItem = CType(Me.xItemPanelLine.Items(i), DevComponents.DotNetBar.CheckBoxItem)
                    If cbItem.Checked Then
                        lLines.Add(cbItem.Tag)
                    End If

                End If
            Next
            ' Joined with commas to match the split in loadConfig; no ticks saves an empty string,
            ' which on the next load keeps the default ticks.
            .setApplicationSettingValue("displayLine", String.Join(",", lLines.ToArray))

            Dim lValues As New List(Of String)
            For Each lItem As DevComponents.DotNetBar.BaseItem In Me.xItemPanelValue.Items
                If TypeOf lItem Is DevComponents.DotNetBar.CheckBoxItem AndAlso CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Checked Then
                    lValues.Add(CType(lItem, DevComponents.DotNetBar.CheckBoxItem).Tag)
                End If
            Next

            .setApplicationSettingValue("displayValue", String.Join(",", lValues.ToArray))
        End With
        ' Reload makes My.Settings discard its in-memory values and read the stored ones again.
        My.Settings.Reload()
    End Sub

    Private Sub xSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xSave.Click
        Try
            ' DoEvents lets the disabled button repaint before the save runs on the UI thread;
            ' Finally re-enables it even if saving fails.
            Me.xSave.Enabled = False
            Application.DoEvents()
            saveData()
            My.Application.Log.WriteEntry(My.User.Name & "修改了配置信息", TraceEventType.Information, 101)
            MsgBox("Successfully saved", MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "FMConfig.xSave_Click")
            MsgBox("Save error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Finally
            Me.xSave.Enabled = True
        End Try

    End Sub
End Class
