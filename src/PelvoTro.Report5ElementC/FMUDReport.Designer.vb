<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMUDReport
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
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource3 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource4 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource5 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource6 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource7 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource8 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource9 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource10 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource11 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.ETPMAII_PLC_DataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportParameterCalcBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ETStopReasonBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.xDateTimeBegin = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.xDateTimeEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.xDataTimeContainer = New DevComponents.DotNetBar.ControlContainerItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.xLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.xCircularProgress = New DevComponents.DotNetBar.CircularProgressItem()
        CType(Me.ETPMAII_PLC_DataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportParameterCalcBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ETStopReasonBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonBar1.SuspendLayout()
        CType(Me.xDateTimeBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xDateTimeEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ETPMAII_PLC_DataBindingSource
        '
        Me.ETPMAII_PLC_DataBindingSource.DataSource = GetType(PelvoTro.Report5ElementC.Entitys.ETPMAII_PLC_Data)
        '
        'ReportParameterCalcBindingSource
        '
        Me.ReportParameterCalcBindingSource.DataSource = GetType(ReportParameterCalc)
        '
        'ETStopReasonBindingSource
        '
        Me.ETStopReasonBindingSource.DataSource = GetType(PelvoTro.Report5ElementC.Entitys.ETStopReason)
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "ETPMAII_PLC1_Data"
        ReportDataSource1.Value = Me.ETPMAII_PLC_DataBindingSource
        ReportDataSource2.Name = "ETPMAII_PLC2_Data"
        ReportDataSource2.Value = Me.ETPMAII_PLC_DataBindingSource
        ReportDataSource3.Name = "ETPMAII_PLC3_Data"
        ReportDataSource3.Value = Me.ETPMAII_PLC_DataBindingSource
        ReportDataSource4.Name = "ETPMAII_PLC4_Data"
        ReportDataSource4.Value = Me.ETPMAII_PLC_DataBindingSource
        ReportDataSource5.Name = "ETPMAII_PLC9_Data"
        ReportDataSource5.Value = Me.ETPMAII_PLC_DataBindingSource
        ReportDataSource6.Name = "ReportParameterCalc"
        ReportDataSource6.Value = Me.ReportParameterCalcBindingSource
        ReportDataSource7.Name = "ETStopReason5"
        ReportDataSource7.Value = Me.ETStopReasonBindingSource
        ReportDataSource8.Name = "ETStopReason6"
        ReportDataSource8.Value = Me.ETStopReasonBindingSource
        ReportDataSource9.Name = "ETStopReason7"
        ReportDataSource9.Value = Me.ETStopReasonBindingSource
        ReportDataSource10.Name = "ETStopReason8"
        ReportDataSource10.Value = Me.ETStopReasonBindingSource
        ReportDataSource11.Name = "ETStopReason9"
        ReportDataSource11.Value = Me.ETStopReasonBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource3)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource4)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource5)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource6)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource7)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource8)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource9)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource10)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource11)
        Me.ReportViewer1.LocalReport.EnableExternalImages = True
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "PMAII.ReportA.UDReport.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 33)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.PageCountMode = Microsoft.Reporting.WinForms.PageCountMode.Estimate
        Me.ReportViewer1.ShowBackButton = False
        Me.ReportViewer1.ShowDocumentMapButton = False
        Me.ReportViewer1.ShowFindControls = False
        Me.ReportViewer1.ShowPromptAreaButton = False
        Me.ReportViewer1.ShowRefreshButton = False
        Me.ReportViewer1.ShowStopButton = False
        Me.ReportViewer1.Size = New System.Drawing.Size(729, 409)
        Me.ReportViewer1.TabIndex = 0
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.xDateTimeBegin)
        Me.RibbonBar1.Controls.Add(Me.xDateTimeEnd)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.xDataTimeContainer, Me.LabelItem2, Me.ControlContainerItem1, Me.xLoad, Me.xCircularProgress})
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(729, 33)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar1.TabIndex = 1
        Me.RibbonBar1.Text = "RibbonBar1"
        '
        '
        '
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'xDateTimeBegin
        '
        '
        '
        '
        Me.xDateTimeBegin.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.xDateTimeBegin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeBegin.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.xDateTimeBegin.ButtonDropDown.Visible = True
        Me.xDateTimeBegin.DateTimeSelectorVisibility = DevComponents.Editors.DateTimeAdv.eDateTimeSelectorVisibility.DateSelector
        Me.xDateTimeBegin.IsPopupCalendarOpen = False
        Me.xDateTimeBegin.Location = New System.Drawing.Point(73, 5)
        '
        '
        '
        Me.xDateTimeBegin.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeBegin.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeBegin.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.xDateTimeBegin.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.xDateTimeBegin.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeBegin.MonthCalendar.DisplayMonth = New Date(2015, 8, 1, 0, 0, 0, 0)
        Me.xDateTimeBegin.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.xDateTimeBegin.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeBegin.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.xDateTimeBegin.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeBegin.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.xDateTimeBegin.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeBegin.MonthCalendar.TodayButtonVisible = True
        Me.xDateTimeBegin.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.xDateTimeBegin.Name = "xDateTimeBegin"
        Me.xDateTimeBegin.Size = New System.Drawing.Size(116, 21)
        Me.xDateTimeBegin.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.xDateTimeBegin.TabIndex = 2
        '
        'xDateTimeEnd
        '
        '
        '
        '
        Me.xDateTimeEnd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.xDateTimeEnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeEnd.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.xDateTimeEnd.ButtonDropDown.Visible = True
        Me.xDateTimeEnd.IsPopupCalendarOpen = False
        Me.xDateTimeEnd.Location = New System.Drawing.Point(251, 5)
        '
        '
        '
        Me.xDateTimeEnd.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeEnd.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeEnd.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.xDateTimeEnd.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.xDateTimeEnd.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeEnd.MonthCalendar.DisplayMonth = New Date(2015, 9, 1, 0, 0, 0, 0)
        Me.xDateTimeEnd.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.xDateTimeEnd.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.xDateTimeEnd.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.xDateTimeEnd.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.xDateTimeEnd.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.xDateTimeEnd.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.xDateTimeEnd.MonthCalendar.TodayButtonVisible = True
        Me.xDateTimeEnd.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.xDateTimeEnd.Name = "xDateTimeEnd"
        Me.xDateTimeEnd.Size = New System.Drawing.Size(116, 21)
        Me.xDateTimeEnd.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.xDateTimeEnd.TabIndex = 2
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Begin date"
        '
        'xDataTimeContainer
        '
        Me.xDataTimeContainer.AllowItemResize = False
        Me.xDataTimeContainer.Control = Me.xDateTimeBegin
        Me.xDataTimeContainer.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.xDataTimeContainer.Name = "xDataTimeContainer"
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Text = "End date"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.xDateTimeEnd
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'xLoad
        '
        Me.xLoad.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.xLoad.Name = "xLoad"
        Me.xLoad.SubItemsExpandWidth = 14
        Me.xLoad.Symbol = ChrW(&HF002)
        Me.xLoad.Text = "View"
        '
        'xCircularProgress
        '
        Me.xCircularProgress.Name = "xCircularProgress"
        Me.xCircularProgress.TextPosition = DevComponents.DotNetBar.eTextPosition.Top
        '
        'FMUDReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 442)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Controls.Add(Me.RibbonBar1)
        Me.DoubleBuffered = True
        Me.Name = "FMUDReport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User defind report"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ETPMAII_PLC_DataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportParameterCalcBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ETStopReasonBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonBar1.ResumeLayout(False)
        CType(Me.xDateTimeBegin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xDateTimeEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents ETPMAII_PLC_DataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ETStopReasonBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents xLoad As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ReportParameterCalcBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents xDataTimeContainer As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents xDateTimeBegin As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents xCircularProgress As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents xDateTimeEnd As DevComponents.Editors.DateTimeAdv.DateTimeInput
End Class
