<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBBack
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.progBack = New System.Windows.Forms.ProgressBar
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.fileBack = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Text = "Backup file"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(96, 12)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(270, 20)
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(372, 10)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 25)
        Me.btnBrowse.Text = "Browse..."
        '
        'progBack
        '
        Me.progBack.Location = New System.Drawing.Point(12, 45)
        Me.progBack.Name = "progBack"
        Me.progBack.Size = New System.Drawing.Size(435, 18)
        Me.progBack.Visible = False
        '
        'btnBackup
        '
        Me.btnBackup.Enabled = False
        Me.btnBackup.Location = New System.Drawing.Point(291, 75)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(75, 25)
        Me.btnBackup.Text = "Backup"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(372, 75)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Close"
        '
        'fileBack
        '
        Me.fileBack.DefaultExt = "bak"
        Me.fileBack.FileName = "PMAII_ReportC.bak"
        Me.fileBack.Filter = "Backup files (*.bak)|*.bak|All files|*.*"
        '
        'FrmDBBack
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 112)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.progBack)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDBBack"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents progBack As System.Windows.Forms.ProgressBar
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fileBack As System.Windows.Forms.SaveFileDialog
End Class
