<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMConfig
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMConfig))
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.xTimeSelector = New DevComponents.Editors.DateTimeAdv.TimeSelector
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.xItemPanelLine = New DevComponents.DotNetBar.ItemPanel
        Me.xLine1 = New DevComponents.DotNetBar.CheckBoxItem
        Me.xLine2 = New DevComponents.DotNetBar.CheckBoxItem
        Me.xLine3 = New DevComponents.DotNetBar.CheckBoxItem
        Me.xLine9 = New DevComponents.DotNetBar.CheckBoxItem
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.xSave = New DevComponents.DotNetBar.ButtonItem
        Me.xClose = New DevComponents.DotNetBar.ButtonItem
        Me.GroupPanel3 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.xItemPanelValue = New DevComponents.DotNetBar.ItemPanel
        Me.xActualThroughput = New DevComponents.DotNetBar.CheckBoxItem
        Me.xScrewSpeed = New DevComponents.DotNetBar.CheckBoxItem
        Me.xDriveTorque = New DevComponents.DotNetBar.CheckBoxItem
        Me.xExtruderVacuum = New DevComponents.DotNetBar.CheckBoxItem
        Me.xAD = New DevComponents.DotNetBar.CheckBoxItem
        Me.GroupPanel1.SuspendLayout()
        Me.GroupPanel2.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupPanel1
        '
        resources.ApplyResources(Me.GroupPanel1, "GroupPanel1")
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.xTimeSelector)
        Me.GroupPanel1.Name = "GroupPanel1"
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'xTimeSelector
        '
        resources.ApplyResources(Me.xTimeSelector, "xTimeSelector")
        '
        '
        '
        Me.xTimeSelector.BackgroundStyle.Class = "ItemPanel"
        Me.xTimeSelector.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xTimeSelector.ContainerControlProcessDialogKey = True
        Me.xTimeSelector.Name = "xTimeSelector"
        Me.xTimeSelector.OkButtonVisible = False
        Me.xTimeSelector.SelectorType = DevComponents.Editors.DateTimeAdv.eTimeSelectorType.Custom
        '
        'GroupPanel2
        '
        resources.ApplyResources(Me.GroupPanel2, "GroupPanel2")
        Me.GroupPanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel2.Controls.Add(Me.xItemPanelLine)
        Me.GroupPanel2.Name = "GroupPanel2"
        '
        '
        '
        Me.GroupPanel2.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
        Me.GroupPanel2.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel2.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderBottomWidth = 1
        Me.GroupPanel2.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel2.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderLeftWidth = 1
        Me.GroupPanel2.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderRightWidth = 1
        Me.GroupPanel2.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderTopWidth = 1
        Me.GroupPanel2.Style.CornerDiameter = 4
        Me.GroupPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel2.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel2.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel2.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'xItemPanelLine
        '
        resources.ApplyResources(Me.xItemPanelLine, "xItemPanelLine")
        '
        '
        '
        Me.xItemPanelLine.BackgroundStyle.Class = "ItemPanel"
        Me.xItemPanelLine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xItemPanelLine.ContainerControlProcessDialogKey = True
        Me.xItemPanelLine.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xLine1, Me.xLine2, Me.xLine3, Me.xLine9, Me.xAD})
        Me.xItemPanelLine.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.xItemPanelLine.Name = "xItemPanelLine"
        '
        'xLine1
        '
        resources.ApplyResources(Me.xLine1, "xLine1")
        Me.xLine1.Checked = True
        Me.xLine1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xLine1.Name = "xLine1"
        '
        'xLine2
        '
        resources.ApplyResources(Me.xLine2, "xLine2")
        Me.xLine2.Checked = True
        Me.xLine2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xLine2.Name = "xLine2"
        '
        'xLine3
        '
        resources.ApplyResources(Me.xLine3, "xLine3")
        Me.xLine3.Checked = True
        Me.xLine3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xLine3.Name = "xLine3"
        '
        'xLine9
        '
        resources.ApplyResources(Me.xLine9, "xLine9")
        Me.xLine9.Checked = True
        Me.xLine9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xLine9.Name = "xLine9"
        '
        'Bar1
        '
        resources.ApplyResources(Me.Bar1, "Bar1")
        Me.Bar1.AntiAlias = True
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xSave, Me.xClose})
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Bar1.TabStop = False
        '
        'xSave
        '
        resources.ApplyResources(Me.xSave, "xSave")
        Me.xSave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xSave.Name = "xSave"
        Me.xSave.Symbol = ChrW(&HF00C)
        Me.xSave.SymbolSize = 24.0!
        '
        'xClose
        '
        resources.ApplyResources(Me.xClose, "xClose")
        Me.xClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xClose.Name = "xClose"
        Me.xClose.Symbol = ChrW(&HF00D)
        Me.xClose.SymbolSize = 24.0!
        '
        'GroupPanel3
        '
        resources.ApplyResources(Me.GroupPanel3, "GroupPanel3")
        Me.GroupPanel3.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel3.Controls.Add(Me.xItemPanelValue)
        Me.GroupPanel3.Name = "GroupPanel3"
        '
        '
        '
        Me.GroupPanel3.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel3.Style.BackColorGradientAngle = 90
        Me.GroupPanel3.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel3.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderBottomWidth = 1
        Me.GroupPanel3.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel3.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderLeftWidth = 1
        Me.GroupPanel3.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderRightWidth = 1
        Me.GroupPanel3.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderTopWidth = 1
        Me.GroupPanel3.Style.CornerDiameter = 4
        Me.GroupPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel3.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel3.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel3.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'xItemPanelValue
        '
        resources.ApplyResources(Me.xItemPanelValue, "xItemPanelValue")
        '
        '
        '
        Me.xItemPanelValue.BackgroundStyle.Class = "ItemPanel"
        Me.xItemPanelValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xItemPanelValue.ContainerControlProcessDialogKey = True
        Me.xItemPanelValue.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xActualThroughput, Me.xScrewSpeed, Me.xDriveTorque, Me.xExtruderVacuum})
        Me.xItemPanelValue.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.xItemPanelValue.Name = "xItemPanelValue"
        '
        'xActualThroughput
        '
        resources.ApplyResources(Me.xActualThroughput, "xActualThroughput")
        Me.xActualThroughput.Checked = True
        Me.xActualThroughput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xActualThroughput.Name = "xActualThroughput"
        Me.xActualThroughput.TextColor = System.Drawing.Color.Black
        '
        'xScrewSpeed
        '
        resources.ApplyResources(Me.xScrewSpeed, "xScrewSpeed")
        Me.xScrewSpeed.Checked = True
        Me.xScrewSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xScrewSpeed.Name = "xScrewSpeed"
        Me.xScrewSpeed.TextColor = System.Drawing.Color.Green
        '
        'xDriveTorque
        '
        resources.ApplyResources(Me.xDriveTorque, "xDriveTorque")
        Me.xDriveTorque.Checked = True
        Me.xDriveTorque.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xDriveTorque.Name = "xDriveTorque"
        Me.xDriveTorque.TextColor = System.Drawing.Color.Red
        '
        'xExtruderVacuum
        '
        resources.ApplyResources(Me.xExtruderVacuum, "xExtruderVacuum")
        Me.xExtruderVacuum.Checked = True
        Me.xExtruderVacuum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xExtruderVacuum.Name = "xExtruderVacuum"
        Me.xExtruderVacuum.TextColor = System.Drawing.Color.Blue
        '
        'xAD
        '
        resources.ApplyResources(Me.xAD, "xAD")
        Me.xAD.Checked = True
        Me.xAD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.xAD.Name = "xAD"
        '
        'FMConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupPanel3)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.GroupPanel2)
        Me.Controls.Add(Me.GroupPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupPanel1.ResumeLayout(False)
        Me.GroupPanel2.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents xTimeSelector As DevComponents.Editors.DateTimeAdv.TimeSelector
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents xSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xItemPanelLine As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents xLine1 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xLine2 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xLine3 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents GroupPanel3 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents xItemPanelValue As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents xActualThroughput As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xScrewSpeed As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xDriveTorque As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xExtruderVacuum As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xLine9 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents xAD As DevComponents.DotNetBar.CheckBoxItem
End Class
