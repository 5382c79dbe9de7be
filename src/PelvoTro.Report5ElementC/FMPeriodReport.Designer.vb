<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMPeriodReport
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
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.xDateTimeInput = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.xLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.TabIndex = 0
        '
        'RibbonBar1
        '
        Me.RibbonBar1.Controls.Add(Me.xDateTimeInput)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.ControlContainerItem1, Me.xLoad})
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(729, 33)
        Me.RibbonBar1.TabIndex = 1
        '
        'xDateTimeInput
        '
        Me.xDateTimeInput.Name = "xDateTimeInput"
        Me.xDateTimeInput.Size = New System.Drawing.Size(116, 21)
        Me.xDateTimeInput.TabIndex = 2
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Date"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.Control = Me.xDateTimeInput
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'xLoad
        '
        Me.xLoad.Name = "xLoad"
        Me.xLoad.Text = "View"
        '
        'FMPeriodReport
        '
        Me.ClientSize = New System.Drawing.Size(729, 442)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Name = "FMPeriodReport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RibbonBar1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xDateTimeInput As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents xLoad As DevComponents.DotNetBar.ButtonItem
End Class
