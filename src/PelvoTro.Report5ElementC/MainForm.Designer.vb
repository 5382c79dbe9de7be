<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.xOpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.xDayReport = New DevComponents.DotNetBar.ButtonItem()
        Me.xWeekReport = New DevComponents.DotNetBar.ButtonItem()
        Me.xMonthReport = New DevComponents.DotNetBar.ButtonItem()
        Me.xUDReport = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.xBackup = New DevComponents.DotNetBar.ButtonItem()
        Me.xViewHistory = New DevComponents.DotNetBar.ButtonItem()
        Me.xCreateData = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.xSystemConfigBar = New DevComponents.DotNetBar.RibbonBar()
        Me.xUsers = New DevComponents.DotNetBar.ButtonItem()
        Me.xStopReason = New DevComponents.DotNetBar.ButtonItem()
        Me.xOption = New DevComponents.DotNetBar.ButtonItem()
        Me.Office2007StartButton1 = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.xTabSystem = New DevComponents.DotNetBar.RibbonTabItem()
        Me.xTabReport = New DevComponents.DotNetBar.RibbonTabItem()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.xLabDatabase = New DevComponents.DotNetBar.LabelItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveFileDialog1
        '
        resources.ApplyResources(Me.SaveFileDialog1, "SaveFileDialog1")
        '
        'xOpenFileDialog1
        '
        Me.xOpenFileDialog1.DefaultExt = "mdb"
        Me.xOpenFileDialog1.FileName = "av.mdb"
        resources.ApplyResources(Me.xOpenFileDialog1, "xOpenFileDialog1")
        Me.xOpenFileDialog1.RestoreDirectory = True
        '
        'RibbonControl1
        '
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        '
        '
        '
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CanCustomize = False
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel3)
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Office2007StartButton1, Me.xTabSystem, Me.xTabReport})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonControl1.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl1.SystemText.MaximizeRibbonText")
        Me.RibbonControl1.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl1.SystemText.MinimizeRibbonText")
        Me.RibbonControl1.SystemText.QatAddItemText = resources.GetString("RibbonControl1.SystemText.QatAddItemText")
        Me.RibbonControl1.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl1.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl1.SystemText.QatCustomizeText = resources.GetString("RibbonControl1.SystemText.QatCustomizeText")
        Me.RibbonControl1.SystemText.QatDialogAddButton = resources.GetString("RibbonControl1.SystemText.QatDialogAddButton")
        Me.RibbonControl1.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl1.SystemText.QatDialogCancelButton")
        Me.RibbonControl1.SystemText.QatDialogCaption = resources.GetString("RibbonControl1.SystemText.QatDialogCaption")
        Me.RibbonControl1.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl1.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl1.SystemText.QatDialogOkButton = resources.GetString("RibbonControl1.SystemText.QatDialogOkButton")
        Me.RibbonControl1.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl1.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl1.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl1.SystemText.QatDialogRemoveButton")
        Me.RibbonControl1.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl1.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl1.SystemText.QatRemoveItemText = resources.GetString("RibbonControl1.SystemText.QatRemoveItemText")
        Me.RibbonControl1.TabGroupHeight = 14
        '
        'RibbonPanel3
        '
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar2)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar2
        '
        resources.ApplyResources(Me.RibbonBar2, "RibbonBar2")
        Me.RibbonBar2.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xDayReport, Me.xWeekReport, Me.xMonthReport, Me.xUDReport})
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleVisible = False
        '
        'xDayReport
        '
        resources.ApplyResources(Me.xDayReport, "xDayReport")
        Me.xDayReport.ImagePaddingHorizontal = 20
        Me.xDayReport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xDayReport.Name = "xDayReport"
        Me.xDayReport.SubItemsExpandWidth = 14
        Me.xDayReport.Symbol = ChrW(&HF016)
        Me.xDayReport.SymbolSize = 24.0!
        '
        'xWeekReport
        '
        resources.ApplyResources(Me.xWeekReport, "xWeekReport")
        Me.xWeekReport.ImagePaddingHorizontal = 20
        Me.xWeekReport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xWeekReport.Name = "xWeekReport"
        Me.xWeekReport.SubItemsExpandWidth = 14
        Me.xWeekReport.Symbol = ChrW(&HF016)
        Me.xWeekReport.Visible = False
        '
        'xMonthReport
        '
        resources.ApplyResources(Me.xMonthReport, "xMonthReport")
        Me.xMonthReport.ImagePaddingHorizontal = 20
        Me.xMonthReport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xMonthReport.Name = "xMonthReport"
        Me.xMonthReport.SubItemsExpandWidth = 14
        Me.xMonthReport.Symbol = ChrW(&HF016)
        Me.xMonthReport.Visible = False
        '
        'xUDReport
        '
        resources.ApplyResources(Me.xUDReport, "xUDReport")
        Me.xUDReport.ImagePaddingHorizontal = 20
        Me.xUDReport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xUDReport.Name = "xUDReport"
        Me.xUDReport.SubItemsExpandWidth = 14
        Me.xUDReport.Symbol = ChrW(&HF016)
        Me.xUDReport.Visible = False
        '
        'RibbonPanel2
        '
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar3)
        Me.RibbonPanel2.Controls.Add(Me.xSystemConfigBar)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar3
        '
        resources.ApplyResources(Me.RibbonBar3, "RibbonBar3")
        Me.RibbonBar3.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xBackup, Me.xViewHistory, Me.xCreateData, Me.ButtonItem1})
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        '
        'xBackup
        '
        resources.ApplyResources(Me.xBackup, "xBackup")
        Me.xBackup.ImagePaddingHorizontal = 20
        Me.xBackup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xBackup.Name = "xBackup"
        Me.xBackup.SubItemsExpandWidth = 14
        Me.xBackup.Symbol = ChrW(&HF02F)
        Me.xBackup.SymbolSize = 24.0!
        '
        'xViewHistory
        '
        resources.ApplyResources(Me.xViewHistory, "xViewHistory")
        Me.xViewHistory.AutoCheckOnClick = True
        Me.xViewHistory.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xViewHistory.Name = "xViewHistory"
        Me.xViewHistory.SubItemsExpandWidth = 14
        Me.xViewHistory.Symbol = ChrW(&HF08E)
        Me.xViewHistory.SymbolSize = 24.0!
        '
        'xCreateData
        '
        resources.ApplyResources(Me.xCreateData, "xCreateData")
        Me.xCreateData.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xCreateData.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xCreateData.Name = "xCreateData"
        Me.xCreateData.SubItemsExpandWidth = 14
        Me.xCreateData.Symbol = ChrW(&HF06D)
        '
        'ButtonItem1
        '
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.SubItemsExpandWidth = 14
        '
        'xSystemConfigBar
        '
        resources.ApplyResources(Me.xSystemConfigBar, "xSystemConfigBar")
        Me.xSystemConfigBar.AutoOverflowEnabled = True
        '
        '
        '
        Me.xSystemConfigBar.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.xSystemConfigBar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xSystemConfigBar.ContainerControlProcessDialogKey = True
        Me.xSystemConfigBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.xUsers, Me.xStopReason, Me.xOption})
        Me.xSystemConfigBar.Name = "xSystemConfigBar"
        Me.xSystemConfigBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.xSystemConfigBar.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.xSystemConfigBar.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xSystemConfigBar.TitleVisible = False
        '
        'xUsers
        '
        resources.ApplyResources(Me.xUsers, "xUsers")
        Me.xUsers.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xUsers.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xUsers.Name = "xUsers"
        Me.xUsers.Shortcuts.Add(CType(System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.U, DevComponents.DotNetBar.eShortcut))
        Me.xUsers.SubItemsExpandWidth = 14
        Me.xUsers.Symbol = ChrW(&HF007)
        Me.xUsers.SymbolSize = 24.0!
        '
        'xStopReason
        '
        resources.ApplyResources(Me.xStopReason, "xStopReason")
        Me.xStopReason.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xStopReason.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xStopReason.Name = "xStopReason"
        Me.xStopReason.SubItemsExpandWidth = 14
        Me.xStopReason.Symbol = ChrW(&HF017)
        Me.xStopReason.SymbolSize = 24.0!
        '
        'xOption
        '
        resources.ApplyResources(Me.xOption, "xOption")
        Me.xOption.ImagePaddingHorizontal = 20
        Me.xOption.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.xOption.Name = "xOption"
        Me.xOption.SubItemsExpandWidth = 14
        Me.xOption.Symbol = ChrW(&HF044)
        Me.xOption.SymbolSize = 24.0!
        '
        'Office2007StartButton1
        '
        resources.ApplyResources(Me.Office2007StartButton1, "Office2007StartButton1")
        Me.Office2007StartButton1.AutoCollapseOnClick = False
        Me.Office2007StartButton1.CanCustomize = False
        Me.Office2007StartButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.Office2007StartButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.Office2007StartButton1.ImagePaddingHorizontal = 0
        Me.Office2007StartButton1.ImagePaddingVertical = 0
        Me.Office2007StartButton1.Name = "Office2007StartButton1"
        Me.Office2007StartButton1.ShowSubItems = False
        Me.Office2007StartButton1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ItemContainer1, "ItemContainer1")
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ItemContainer2, "ItemContainer2")
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ItemContainer3, "ItemContainer3")
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem7})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem7
        '
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        '
        'xTabSystem
        '
        resources.ApplyResources(Me.xTabSystem, "xTabSystem")
        Me.xTabSystem.Checked = True
        Me.xTabSystem.Name = "xTabSystem"
        Me.xTabSystem.Panel = Me.RibbonPanel2
        '
        'xTabReport
        '
        resources.ApplyResources(Me.xTabReport, "xTabReport")
        Me.xTabReport.Name = "xTabReport"
        Me.xTabReport.Panel = Me.RibbonPanel3
        '
        'Bar1
        '
        resources.ApplyResources(Me.Bar1, "Bar1")
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.Bar1.CanCustomize = False
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.xLabDatabase})
        Me.Bar1.MenuBar = True
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Bar1.TabStop = False
        '
        'LabelItem1
        '
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        Me.LabelItem1.Name = "LabelItem1"
        '
        'xLabDatabase
        '
        resources.ApplyResources(Me.xLabDatabase, "xLabDatabase")
        Me.xLabDatabase.Name = "xLabDatabase"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer)))
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.IsMdiContainer = True
        Me.Name = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel3.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents xOpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents xTabSystem As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents Office2007StartButton1 As DevComponents.DotNetBar.Office2007StartButton
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xSystemConfigBar As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xUsers As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xStopReason As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xOption As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xViewHistory As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xBackup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel3 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents xTabReport As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xDayReport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xWeekReport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xMonthReport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents xLabDatabase As DevComponents.DotNetBar.LabelItem
    Friend WithEvents RecipeDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreatorDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TheIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents xCreateData As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xUDReport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
