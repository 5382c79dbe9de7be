<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMStopReason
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMStopReason))
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.xDateTimeInput = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.xComboLineNumber = New DevComponents.DotNetBar.ComboBoxItem()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.xSave = New DevComponents.DotNetBar.ButtonItem()
        Me.xOptions = New DevComponents.DotNetBar.ButtonItem()
        Me.xClose = New DevComponents.DotNetBar.ButtonItem()
        Me.xTest = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.xDataGridView = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.fReasonID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FPLCNumDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FReportDayDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FGradeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FCampaignNumDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FDateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FTimeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FMinutesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FStatus1DataGridViewTextBoxColumn = New DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn()
        Me.FStatus2DataGridViewTextBoxColumn = New DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn()
        Me.FStatus3DataGridViewTextBoxColumn = New DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn()
        Me.FCommentsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FFGProducedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FFaultHandleDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FReworkProducedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FScrapProducedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FProcessReworkUsedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FStockReworkUsedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ETStopReasonBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RibbonBar1.SuspendLayout()
        CType(Me.xDateTimeInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx1.SuspendLayout()
        CType(Me.xDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ETStopReasonBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.xDateTimeInput)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1, Me.ItemContainer2, Me.xSave, Me.xOptions, Me.xClose, Me.xTest})
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(1328, 47)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'xDateTimeInput
        '
        '
        '
        '
        Me.xDateTimeInput.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.xDateTimeInput.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeInput.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.xDateTimeInput.ButtonDropDown.Visible = True
        Me.xDateTimeInput.IsPopupCalendarOpen = False
        Me.xDateTimeInput.Location = New System.Drawing.Point(133, 16)
        Me.xDateTimeInput.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.xDateTimeInput.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.xDateTimeInput.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeInput.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeInput.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.xDateTimeInput.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeInput.MonthCalendar.DisplayMonth = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.xDateTimeInput.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.xDateTimeInput.MonthCalendar.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.xDateTimeInput.MonthCalendar.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.xDateTimeInput.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeInput.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.xDateTimeInput.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeInput.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.xDateTimeInput.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeInput.MonthCalendar.TodayButtonVisible = True
        Me.xDateTimeInput.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.xDateTimeInput.Name = "xDateTimeInput"
        Me.xDateTimeInput.Size = New System.Drawing.Size(148, 21)
        Me.xDateTimeInput.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.xDateTimeInput.TabIndex = 10000
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.xComboLineNumber})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Select a product line"
        '
        'xComboLineNumber
        '
        Me.xComboLineNumber.DropDownHeight = 106
        Me.xComboLineNumber.ItemHeight = 16
        Me.xComboLineNumber.Name = "xComboLineNumber"
        Me.xComboLineNumber.Text = "ComboBoxItem1"
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.ControlContainerItem1})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Text = "Select date of production"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = True
        Me.ControlContainerItem1.Control = Me.xDateTimeInput
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        Me.ControlContainerItem1.Text = "ControlContainerItem1"
        '
        'xSave
        '
        Me.xSave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xSave.Name = "xSave"
        Me.xSave.SubItemsExpandWidth = 14
        Me.xSave.Symbol = ChrW(&HF00C)
        Me.xSave.SymbolSize = 32.0!
        Me.xSave.Text = "Save"
        '
        'xOptions
        '
        Me.xOptions.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xOptions.Name = "xOptions"
        Me.xOptions.SubItemsExpandWidth = 14
        Me.xOptions.Symbol = ChrW(&HF00B)
        Me.xOptions.SymbolSize = 32.0!
        Me.xOptions.Text = "Stop reason options"
        '
        'xClose
        '
        Me.xClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xClose.Name = "xClose"
        Me.xClose.SubItemsExpandWidth = 14
        Me.xClose.Symbol = ChrW(&HF00D)
        Me.xClose.SymbolSize = 32.0!
        Me.xClose.Text = "Close"
        '
        'xTest
        '
        Me.xTest.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xTest.Name = "xTest"
        Me.xTest.SubItemsExpandWidth = 14
        Me.xTest.Symbol = ChrW(&HF000)
        Me.xTest.SymbolSize = 32.0!
        Me.xTest.Text = "生成测试数据"
        Me.xTest.Visible = False
        '
        'PanelEx1
        '
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.PanelEx1.Controls.Add(Me.xDataGridView)
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.Location = New System.Drawing.Point(0, 47)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(1328, 440)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 1
        Me.PanelEx1.Text = "PanelEx1"
        '
        'xDataGridView
        '
        Me.xDataGridView.AllowUserToAddRows = False
        Me.xDataGridView.AllowUserToDeleteRows = False
        Me.xDataGridView.AutoGenerateColumns = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.xDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.xDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.xDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fReasonID, Me.FPLCNumDataGridViewTextBoxColumn, Me.FReportDayDataGridViewTextBoxColumn, Me.FGradeDataGridViewTextBoxColumn, Me.FCampaignNumDataGridViewTextBoxColumn, Me.FDateDataGridViewTextBoxColumn, Me.FTimeDataGridViewTextBoxColumn, Me.FMinutesDataGridViewTextBoxColumn, Me.FStatus1DataGridViewTextBoxColumn, Me.FStatus2DataGridViewTextBoxColumn, Me.FStatus3DataGridViewTextBoxColumn, Me.FCommentsDataGridViewTextBoxColumn, Me.FFGProducedDataGridViewTextBoxColumn, Me.FFaultHandleDataGridViewTextBoxColumn, Me.FReworkProducedDataGridViewTextBoxColumn, Me.FScrapProducedDataGridViewTextBoxColumn, Me.FProcessReworkUsedDataGridViewTextBoxColumn, Me.FStockReworkUsedDataGridViewTextBoxColumn})
        Me.xDataGridView.DataSource = Me.ETStopReasonBindingSource
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.xDataGridView.DefaultCellStyle = DataGridViewCellStyle1
        Me.xDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xDataGridView.EnableHeadersVisualStyles = False
        Me.xDataGridView.GridColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.xDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.xDataGridView.Name = "xDataGridView"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.xDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.xDataGridView.RowTemplate.Height = 23
        Me.xDataGridView.Size = New System.Drawing.Size(1328, 440)
        Me.xDataGridView.TabIndex = 0
        '
        'fReasonID
        '
        Me.fReasonID.DataPropertyName = "fReasonID"
        Me.fReasonID.HeaderText = "fReasonID"
        Me.fReasonID.Name = "fReasonID"
        Me.fReasonID.Visible = False
        '
        'FPLCNumDataGridViewTextBoxColumn
        '
        Me.FPLCNumDataGridViewTextBoxColumn.DataPropertyName = "fPLCNum"
        Me.FPLCNumDataGridViewTextBoxColumn.HeaderText = "fPLCNum"
        Me.FPLCNumDataGridViewTextBoxColumn.Name = "FPLCNumDataGridViewTextBoxColumn"
        Me.FPLCNumDataGridViewTextBoxColumn.Visible = False
        '
        'FReportDayDataGridViewTextBoxColumn
        '
        Me.FReportDayDataGridViewTextBoxColumn.DataPropertyName = "fReportDay"
        Me.FReportDayDataGridViewTextBoxColumn.HeaderText = "fReportDay"
        Me.FReportDayDataGridViewTextBoxColumn.Name = "FReportDayDataGridViewTextBoxColumn"
        Me.FReportDayDataGridViewTextBoxColumn.Visible = False
        '
        'FGradeDataGridViewTextBoxColumn
        '
        Me.FGradeDataGridViewTextBoxColumn.DataPropertyName = "fGrade"
        Me.FGradeDataGridViewTextBoxColumn.HeaderText = "Grade"
        Me.FGradeDataGridViewTextBoxColumn.Name = "FGradeDataGridViewTextBoxColumn"
        '
        'FCampaignNumDataGridViewTextBoxColumn
        '
        Me.FCampaignNumDataGridViewTextBoxColumn.DataPropertyName = "fCampaignNum"
        Me.FCampaignNumDataGridViewTextBoxColumn.HeaderText = "Campaign No."
        Me.FCampaignNumDataGridViewTextBoxColumn.Name = "FCampaignNumDataGridViewTextBoxColumn"
        Me.FCampaignNumDataGridViewTextBoxColumn.Width = 110
        '
        'FDateDataGridViewTextBoxColumn
        '
        Me.FDateDataGridViewTextBoxColumn.DataPropertyName = "fDate"
        Me.FDateDataGridViewTextBoxColumn.HeaderText = "Date"
        Me.FDateDataGridViewTextBoxColumn.Name = "FDateDataGridViewTextBoxColumn"
        Me.FDateDataGridViewTextBoxColumn.ReadOnly = True
        Me.FDateDataGridViewTextBoxColumn.Width = 80
        '
        'FTimeDataGridViewTextBoxColumn
        '
        Me.FTimeDataGridViewTextBoxColumn.DataPropertyName = "fTime"
        Me.FTimeDataGridViewTextBoxColumn.HeaderText = "Time"
        Me.FTimeDataGridViewTextBoxColumn.Name = "FTimeDataGridViewTextBoxColumn"
        Me.FTimeDataGridViewTextBoxColumn.ReadOnly = True
        Me.FTimeDataGridViewTextBoxColumn.Width = 70
        '
        'FMinutesDataGridViewTextBoxColumn
        '
        Me.FMinutesDataGridViewTextBoxColumn.DataPropertyName = "fMinutes"
        Me.FMinutesDataGridViewTextBoxColumn.HeaderText = "Minutes"
        Me.FMinutesDataGridViewTextBoxColumn.Name = "FMinutesDataGridViewTextBoxColumn"
        Me.FMinutesDataGridViewTextBoxColumn.ReadOnly = True
        Me.FMinutesDataGridViewTextBoxColumn.Width = 60
        '
        'FStatus1DataGridViewTextBoxColumn
        '
        Me.FStatus1DataGridViewTextBoxColumn.DataPropertyName = "fStatus1"
        Me.FStatus1DataGridViewTextBoxColumn.DropDownHeight = 106
        Me.FStatus1DataGridViewTextBoxColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FStatus1DataGridViewTextBoxColumn.DropDownWidth = 121
        Me.FStatus1DataGridViewTextBoxColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FStatus1DataGridViewTextBoxColumn.HeaderText = "Status 1st"
        Me.FStatus1DataGridViewTextBoxColumn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FStatus1DataGridViewTextBoxColumn.IntegralHeight = False
        Me.FStatus1DataGridViewTextBoxColumn.ItemHeight = 16
        Me.FStatus1DataGridViewTextBoxColumn.Name = "FStatus1DataGridViewTextBoxColumn"
        Me.FStatus1DataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FStatus1DataGridViewTextBoxColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'FStatus2DataGridViewTextBoxColumn
        '
        Me.FStatus2DataGridViewTextBoxColumn.DataPropertyName = "fStatus2"
        Me.FStatus2DataGridViewTextBoxColumn.DropDownHeight = 106
        Me.FStatus2DataGridViewTextBoxColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FStatus2DataGridViewTextBoxColumn.DropDownWidth = 121
        Me.FStatus2DataGridViewTextBoxColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FStatus2DataGridViewTextBoxColumn.HeaderText = "Status 2nd"
        Me.FStatus2DataGridViewTextBoxColumn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FStatus2DataGridViewTextBoxColumn.IntegralHeight = False
        Me.FStatus2DataGridViewTextBoxColumn.ItemHeight = 16
        Me.FStatus2DataGridViewTextBoxColumn.Name = "FStatus2DataGridViewTextBoxColumn"
        Me.FStatus2DataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FStatus2DataGridViewTextBoxColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'FStatus3DataGridViewTextBoxColumn
        '
        Me.FStatus3DataGridViewTextBoxColumn.DataPropertyName = "fStatus3"
        Me.FStatus3DataGridViewTextBoxColumn.DropDownHeight = 106
        Me.FStatus3DataGridViewTextBoxColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FStatus3DataGridViewTextBoxColumn.DropDownWidth = 121
        Me.FStatus3DataGridViewTextBoxColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FStatus3DataGridViewTextBoxColumn.HeaderText = "Status 3rd"
        Me.FStatus3DataGridViewTextBoxColumn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FStatus3DataGridViewTextBoxColumn.IntegralHeight = False
        Me.FStatus3DataGridViewTextBoxColumn.ItemHeight = 16
        Me.FStatus3DataGridViewTextBoxColumn.Name = "FStatus3DataGridViewTextBoxColumn"
        Me.FStatus3DataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FStatus3DataGridViewTextBoxColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'FCommentsDataGridViewTextBoxColumn
        '
        Me.FCommentsDataGridViewTextBoxColumn.DataPropertyName = "fComments"
        Me.FCommentsDataGridViewTextBoxColumn.HeaderText = "Comments"
        Me.FCommentsDataGridViewTextBoxColumn.Name = "FCommentsDataGridViewTextBoxColumn"
        '
        'FFGProducedDataGridViewTextBoxColumn
        '
        Me.FFGProducedDataGridViewTextBoxColumn.DataPropertyName = "fFGProduced"
        Me.FFGProducedDataGridViewTextBoxColumn.HeaderText = "FG Produced"
        Me.FFGProducedDataGridViewTextBoxColumn.Name = "FFGProducedDataGridViewTextBoxColumn"
        '
        'FFaultHandleDataGridViewTextBoxColumn
        '
        Me.FFaultHandleDataGridViewTextBoxColumn.DataPropertyName = "fFaultHandle"
        Me.FFaultHandleDataGridViewTextBoxColumn.HeaderText = "Fault Handle"
        Me.FFaultHandleDataGridViewTextBoxColumn.Name = "FFaultHandleDataGridViewTextBoxColumn"
        '
        'FReworkProducedDataGridViewTextBoxColumn
        '
        Me.FReworkProducedDataGridViewTextBoxColumn.DataPropertyName = "fReworkProduced"
        Me.FReworkProducedDataGridViewTextBoxColumn.HeaderText = "Rework Produced"
        Me.FReworkProducedDataGridViewTextBoxColumn.Name = "FReworkProducedDataGridViewTextBoxColumn"
        '
        'FScrapProducedDataGridViewTextBoxColumn
        '
        Me.FScrapProducedDataGridViewTextBoxColumn.DataPropertyName = "fScrapProduced"
        Me.FScrapProducedDataGridViewTextBoxColumn.HeaderText = "Scrap Produced"
        Me.FScrapProducedDataGridViewTextBoxColumn.Name = "FScrapProducedDataGridViewTextBoxColumn"
        '
        'FProcessReworkUsedDataGridViewTextBoxColumn
        '
        Me.FProcessReworkUsedDataGridViewTextBoxColumn.DataPropertyName = "fProcessReworkUsed"
        Me.FProcessReworkUsedDataGridViewTextBoxColumn.HeaderText = "Process Rework Used"
        Me.FProcessReworkUsedDataGridViewTextBoxColumn.Name = "FProcessReworkUsedDataGridViewTextBoxColumn"
        '
        'FStockReworkUsedDataGridViewTextBoxColumn
        '
        Me.FStockReworkUsedDataGridViewTextBoxColumn.DataPropertyName = "fStockReworkUsed"
        Me.FStockReworkUsedDataGridViewTextBoxColumn.HeaderText = "Stock Rework Used"
        Me.FStockReworkUsedDataGridViewTextBoxColumn.Name = "FStockReworkUsedDataGridViewTextBoxColumn"
        '
        'ETStopReasonBindingSource
        '
        Me.ETStopReasonBindingSource.DataSource = GetType(Entitys.ETStopReason)
        '
        'FMStopReason
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1328, 487)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.RibbonBar1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FMStopReason"
        Me.Text = "Stop reason config"
        Me.RibbonBar1.ResumeLayout(False)
        CType(Me.xDateTimeInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx1.ResumeLayout(False)
        CType(Me.xDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ETStopReasonBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents xDataGridView As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents FReasonGIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ETStopReasonBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents xTest As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents xOptions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents xComboLineNumber As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents fReasonID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FPLCNumDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FReportDayDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FGradeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FCampaignNumDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FTimeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FMinutesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FStatus1DataGridViewTextBoxColumn As DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn
    Friend WithEvents FStatus2DataGridViewTextBoxColumn As DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn
    Friend WithEvents FStatus3DataGridViewTextBoxColumn As DevComponents.DotNetBar.Controls.DataGridViewComboBoxExColumn
    Friend WithEvents FCommentsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FFGProducedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FFaultHandleDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FReworkProducedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FScrapProducedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FProcessReworkUsedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FStockReworkUsedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents xDateTimeInput As DevComponents.Editors.DateTimeAdv.DateTimeInput
End Class
