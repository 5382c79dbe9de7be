<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBRestore
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDBRestore))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.progBack = New System.Windows.Forms.ProgressBar
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.fileBack = New System.Windows.Forms.OpenFileDialog
        Me.xUseBackupDatabase = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnCancel, CType(resources.GetObject("btnCancel.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'progBack
        '
        resources.ApplyResources(Me.progBack, "progBack")
        Me.progBack.Name = "progBack"
        Me.SuperTooltip1.SetSuperTooltip(Me.progBack, CType(resources.GetObject("progBack.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        '
        'btnRestore
        '
        resources.ApplyResources(Me.btnRestore, "btnRestore")
        Me.btnRestore.Name = "btnRestore"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnRestore, CType(resources.GetObject("btnRestore.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.Name = "btnBrowse"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnBrowse, CType(resources.GetObject("btnBrowse.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        resources.ApplyResources(Me.txtFile, "txtFile")
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.SuperTooltip1.SetSuperTooltip(Me.txtFile, CType(resources.GetObject("txtFile.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.SuperTooltip1.SetSuperTooltip(Me.Label1, CType(resources.GetObject("Label1.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        '
        'fileBack
        '
        Me.fileBack.DefaultExt = "bak"
        Me.fileBack.FileName = "PMAII_ReportC.bak"
        resources.ApplyResources(Me.fileBack, "fileBack")
        '
        'xUseBackupDatabase
        '
        resources.ApplyResources(Me.xUseBackupDatabase, "xUseBackupDatabase")
        '
        '
        '
        Me.xUseBackupDatabase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xUseBackupDatabase.Name = "xUseBackupDatabase"
        Me.xUseBackupDatabase.OffBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.xUseBackupDatabase.OnBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.xUseBackupDatabase.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.SuperTooltip1.SetSuperTooltip(Me.xUseBackupDatabase, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("xUseBackupDatabase.SuperTooltip"), resources.GetString("xUseBackupDatabase.SuperTooltip1"), resources.GetString("xUseBackupDatabase.SuperTooltip2"), CType(resources.GetObject("xUseBackupDatabase.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("xUseBackupDatabase.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("xUseBackupDatabase.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor), CType(resources.GetObject("xUseBackupDatabase.SuperTooltip6"), Boolean), CType(resources.GetObject("xUseBackupDatabase.SuperTooltip7"), Boolean), resources.GetObject("xUseBackupDatabase.SuperTooltip8")))
        Me.xUseBackupDatabase.SwitchWidth = 50
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        Me.SuperTooltip1.SetSuperTooltip(Me.LabelX1, CType(resources.GetObject("LabelX1.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        '
        'FrmDBRestore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.xUseBackupDatabase)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.progBack)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDBRestore"
        Me.SuperTooltip1.SetSuperTooltip(Me, CType(resources.GetObject("$this.SuperTooltip"), DevComponents.DotNetBar.SuperTooltipInfo))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents progBack As System.Windows.Forms.ProgressBar
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fileBack As System.Windows.Forms.OpenFileDialog
    Friend WithEvents xUseBackupDatabase As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
