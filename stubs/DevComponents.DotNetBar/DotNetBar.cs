// Stand-in for DevComponents DotNetBar: plain WinForms types with only the members that the
// program's forms and designers use. Items (BaseItem) are components shown through ordinary
// controls; style, symbol and colour settings are kept but change nothing on screen.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public enum eCornerType { Square, Rounded }
    public enum eDotNetBarStyle { Office2007, Metro, StyleManagerControlled }
    public enum eStyle { Office2010Silver }
    public enum eImagePosition { Left, Top }
    public enum eButtonStyle { Default, ImageAndText }
    public enum eShortcut { None = 0, AltDown = (int)(Keys.Alt | Keys.Down) } // values are Keys
    public enum eHotTrackingStyle { Default, Image }
    public enum eOrientation { Horizontal, Vertical }
    public enum eColorSchemePart { None, PanelBackground, PanelBackground2, PanelBorder, PanelText, BarBackground, BarBackground2, BarDockedBorder }
    public enum eStyleBorderType { None, Solid }
    public enum eStyleTextAlignment { Near, Center }
    public enum eBorderType { None, SingleLine }
    public enum eMenuVisibility { VisibleAlways }
    public enum eTextPosition { Left, Top }
    public enum eTooltipColor { Default }

    /// <summary>Visual style settings; kept only.</summary>
    public class ElementStyle
    {
        public string Class { get; set; } = "";
        public eCornerType CornerType { get; set; }
        public int CornerDiameter { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public int BackColorGradientAngle { get; set; }
        public eColorSchemePart BorderColorSchemePart { get; set; }
        public eColorSchemePart BorderTopColorSchemePart { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public eStyleBorderType BorderBottom { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public int BorderTopWidth { get; set; }
        public int BorderBottomWidth { get; set; }
        public int BorderLeftWidth { get; set; }
        public int BorderRightWidth { get; set; }
        public eColorSchemePart TextColorSchemePart { get; set; }
        public eStyleTextAlignment TextAlignment { get; set; }
        public eStyleTextAlignment TextLineAlignment { get; set; }
    }

    public class ColorEx { public eColorSchemePart ColorSchemePart { get; set; } }

    /// <summary>PanelEx style settings; kept only.</summary>
    public class ItemStyle
    {
        public StringAlignment Alignment { get; set; }
        public ColorEx BackColor1 { get; } = new ColorEx();
        public ColorEx BackColor2 { get; } = new ColorEx();
        public ColorEx BorderColor { get; } = new ColorEx();
        public ColorEx ForeColor { get; } = new ColorEx();
        public eBorderType Border { get; set; }
        public int GradientAngle { get; set; }
    }

    /// <summary>Captions of the ribbon's customize menu and dialog (not shown here).</summary>
    public class RibbonSystemText
    {
        public string MaximizeRibbonText { get; set; }
        public string MinimizeRibbonText { get; set; }
        public string QatAddItemText { get; set; }
        public string QatCustomizeMenuLabel { get; set; }
        public string QatCustomizeText { get; set; }
        public string QatDialogAddButton { get; set; }
        public string QatDialogCancelButton { get; set; }
        public string QatDialogCaption { get; set; }
        public string QatDialogCategoriesLabel { get; set; }
        public string QatDialogOkButton { get; set; }
        public string QatDialogPlacementCheckbox { get; set; }
        public string QatDialogRemoveButton { get; set; }
        public string QatPlaceAboveRibbonText { get; set; }
        public string QatPlaceBelowRibbonText { get; set; }
        public string QatRemoveItemText { get; set; }
    }

    // ---- forms ----

    /// <summary>Form base; runs a ButtonItem whose Shortcuts hold the pressed keys.</summary>
    public class OfficeForm : Form
    {
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            var item = FindShortcut(Controls, (eShortcut)keyData);
            if (item == null) return base.ProcessCmdKey(ref msg, keyData);
            item.Press();
            return true;
        }

        static ButtonItem FindShortcut(Control.ControlCollection controls, eShortcut key)
        {
            foreach (Control c in controls)
            {
                var items = (c as ItemControl)?.Items ?? (c as RibbonControl)?.Items;
                var found = items == null ? null : FindShortcut(items, key);
                if ((found ?? (found = FindShortcut(c.Controls, key))) != null) return found;
            }
            return null;
        }

        static ButtonItem FindShortcut(IEnumerable<BaseItem> items, eShortcut key)
        {
            foreach (var i in items.Where(i => i.Visible && i.Enabled))
                if (i is ButtonItem b && b.Shortcuts.Contains(key)) return b;
                else if (FindShortcut(i.SubItems, key) is ButtonItem s) return s;
            return null;
        }
    }

    public class Office2007Form : OfficeForm { }
    public class Office2007RibbonForm : Office2007Form { }

    // ---- items ----

    /// <summary>Items of a bar, panel, ribbon or container; each item shows as one control of the host.</summary>
    public class SubItemsCollection : Collection<BaseItem>
    {
        readonly Func<Control> host;
        internal SubItemsCollection(Func<Control> host) { this.host = host; }
        internal Control Host => host();

        public void AddRange(BaseItem[] items) { foreach (var i in items) Add(i); }

        protected override void InsertItem(int index, BaseItem item) { base.InsertItem(index, item); item.Owner = this; Arrange(); }
        protected override void SetItem(int index, BaseItem item) { Detach(this[index]); base.SetItem(index, item); item.Owner = this; Arrange(); }
        protected override void RemoveItem(int index) { Detach(this[index]); base.RemoveItem(index); }
        protected override void ClearItems() { foreach (var i in this) Detach(i); base.ClearItems(); }

        static void Detach(BaseItem item)
        {
            item.Owner = null;
            item.view?.Parent?.Controls.Remove(item.view);
        }

        /// <summary>Puts the items' controls into the host in item order.</summary>
        internal void Arrange()
        {
            var c = Host;
            if (c == null) return;
            int n = 0;
            foreach (var i in this)
            {
                var v = i.View;
                if (v == null) continue;
                if (v.Parent != c) c.Controls.Add(v);
                c.Controls.SetChildIndex(v, n++);
            }
        }
    }

    [ToolboxItem(false), DesignTimeVisible(false)]
    public abstract class BaseItem : Component
    {
        string text = "";
        bool visible = true, enabled = true;
        internal Control view;
        internal SubItemsCollection Owner;

        protected BaseItem() { SubItems = new SubItemsCollection(() => SubItemsHost); }

        public string Name { get; set; } = "";
        public virtual string Text { get => text; set { text = value ?? ""; Changed(); } }
        public object Tag { get; set; }
        /// <summary>
        /// This stub only stores Tooltip and never shows it, whereas in DotNetBar an item's Tooltip
        /// text appears when the mouse hovers over the item.
        /// </summary>
        public string Tooltip { get; set; }
        public bool Visible { get => visible; set { visible = value; Changed(); } }
        public bool Enabled { get => enabled; set { enabled = value; Changed(); } }
        public bool BeginGroup { get; set; }
        public bool CanCustomize { get; set; }
        public SubItemsCollection SubItems { get; }
        public event EventHandler Click;

        protected virtual void OnClick(EventArgs e) => Click?.Invoke(this, e);

        internal virtual Control SubItemsHost => null;
        internal abstract Control CreateView();

        internal Control View
        {
            get
            {
                if (view == null && (view = CreateView()) != null) { Sync(view); SubItems.Arrange(); }
                return view;
            }
        }

        /// <summary>Copies the item's state to its control.</summary>
        internal virtual void Sync(Control v) { v.Text = Text; v.Visible = Visible; v.Enabled = Enabled; }

        internal void Changed() { if (view != null) Sync(view); }
    }

    public class ButtonItem : BaseItem
    {
        bool isChecked;
        eImagePosition imagePosition;

        public eButtonStyle ButtonStyle { get; set; }
        public eImagePosition ImagePosition { get => imagePosition; set { imagePosition = value; Changed(); } }
        public int ImagePaddingHorizontal { get; set; }
        public int ImagePaddingVertical { get; set; }
        public Size ImageFixedSize { get; set; }
        public eHotTrackingStyle HotTrackingStyle { get; set; }
        public int SubItemsExpandWidth { get; set; }
        public string Symbol { get; set; } = "";
        public float SymbolSize { get; set; }
        public bool AutoCheckOnClick { get; set; }
        public bool AutoCollapseOnClick { get; set; }
        /// <summary>
        /// In this stub a ButtonItem's sub items are never put on screen, because its SubItemsHost
        /// stays null and Arrange returns early. DotNetBar opens them as a drop-down popup instead.
        /// OfficeForm still searches the visible, enabled ones for shortcuts.
        /// </summary>
        public bool ShowSubItems { get; set; } = true;
        public List<eShortcut> Shortcuts { get; } = new List<eShortcut>();

        public bool Checked { get => isChecked; set { isChecked = value; CheckedChanged(); Changed(); } }

        internal virtual void CheckedChanged() { }
        internal void SetCheckedOnly(bool value) { isChecked = value; Changed(); }

        /// <summary>What a click on the button does.</summary>
        internal virtual void Press()
        {
            if (AutoCheckOnClick) Checked = !Checked;
            OnClick(EventArgs.Empty);
        }

        internal override Control CreateView()
        {
            var b = new Button { AutoSize = true, UseVisualStyleBackColor = true };
            b.Click += (s, e) => Press();
            return b;
        }

        internal override void Sync(Control v)
        {
            base.Sync(v);
            v.MinimumSize = ImagePosition == eImagePosition.Top ? new Size(72, 60) : Size.Empty;
        }
    }

    /// <summary>The ribbon's application button; a double click raises DoubleClick.</summary>
    public class Office2007StartButton : ButtonItem
    {
        public event EventHandler DoubleClick;

        internal override Control CreateView()
        {
            // The start button is a bordered Label in this stub, and its SubItems are never shown.
            // DotNetBar opens them as the application menu when the button is clicked.
            var l = new Label { AutoSize = true, BorderStyle = BorderStyle.FixedSingle, Padding = new Padding(6, 4, 6, 4) };
            l.Click += (s, e) => Press();
            l.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
            return l;
        }
    }

    /// <summary>A ribbon tab; choosing it shows its Panel and hides the other tabs' panels.</summary>
    public class RibbonTabItem : ButtonItem
    {
        RibbonPanel panel;
        public RibbonPanel Panel { get => panel; set { panel = value; Ribbon?.ShowPanels(); } }

        RibbonControl Ribbon => Owner?.Host?.Parent as RibbonControl;

        internal override void CheckedChanged()
        {
            if (Checked && Owner != null)
                foreach (var t in Owner.OfType<RibbonTabItem>().Where(t => t != this && t.Checked)) t.SetCheckedOnly(false);
            Ribbon?.ShowPanels();
        }

        internal override void Press() { Checked = true; base.Press(); }

        internal override Control CreateView()
        {
            var b = new RadioButton { Appearance = Appearance.Button, AutoCheck = false, TextAlign = ContentAlignment.MiddleCenter };
            b.Click += (s, e) => Press();
            return b;
        }

        internal override void Sync(Control v)
        {
            base.Sync(v);
            ((RadioButton)v).Checked = Checked;
            v.Size = new Size(TextRenderer.MeasureText(Text, v.Font).Width + 24, 24);
        }
    }

    public class LabelItem : BaseItem
    {
        internal override Control CreateView() => new Label { AutoSize = true, Margin = new Padding(3, 6, 3, 3) };
    }

    public class CheckBoxItem : BaseItem
    {
        CheckState state;
        Color textColor;

        public bool Checked { get => state != CheckState.Unchecked; set => CheckState = value ? CheckState.Checked : CheckState.Unchecked; }
        public CheckState CheckState { get => state; set { state = value; Changed(); } }
        public Color TextColor { get => textColor; set { textColor = value; Changed(); } }

        internal override Control CreateView()
        {
            var c = new CheckBox { AutoSize = true };
            EventHandler read = (s, e) => state = c.CheckState;
            c.CheckedChanged += read;
            c.CheckStateChanged += read;
            return c;
        }

        internal override void Sync(Control v)
        {
            base.Sync(v);
            ((CheckBox)v).CheckState = state;
            v.ForeColor = textColor;
        }
    }

    /// <summary>A combo box item; its control is ComboBoxEx, whose DataSource fills Items.</summary>
    public class ComboBoxItem : BaseItem
    {
        public ComboBoxItem()
        {
            ComboBoxEx = new ComboBoxEx { DropDownStyle = ComboBoxStyle.DropDownList };
            ComboBoxEx.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e);
        }

        public ComboBoxEx ComboBoxEx { get; }
        public ComboBox.ObjectCollection Items => ComboBoxEx.Items;
        public int SelectedIndex { get => ComboBoxEx.SelectedIndex; set => ComboBoxEx.SelectedIndex = value; }
        public int DropDownHeight { get => ComboBoxEx.DropDownHeight; set => ComboBoxEx.DropDownHeight = value; }
        public int ItemHeight { get => ComboBoxEx.ItemHeight; set => ComboBoxEx.ItemHeight = value; }
        public event EventHandler SelectedIndexChanged;

        internal override Control CreateView() => ComboBoxEx;
        internal override void Sync(Control v) { v.Visible = Visible; v.Enabled = Enabled; }
    }

    public class ComboBoxEx : ComboBox { }

    /// <summary>Shows its Control among the items.</summary>
    public class ControlContainerItem : BaseItem
    {
        public Control Control
        {
            get => view;
            set { view = value; if (view != null) Sync(view); Owner?.Arrange(); }
        }
        public bool AllowItemResize { get; set; }
        public eMenuVisibility MenuVisibility { get; set; }

        internal override Control CreateView() => null;
        internal override void Sync(Control v) { v.Visible = Visible; v.Enabled = Enabled; }
    }

    /// <summary>A busy indicator: a moving bar while started, and its Text when TextVisible.</summary>
    public class CircularProgressItem : BaseItem
    {
        bool running, textVisible;
        readonly Label label = new Label { AutoSize = true, Margin = new Padding(3, 6, 3, 3) };
        readonly ProgressBar bar = new ProgressBar { Style = ProgressBarStyle.Marquee, Size = new Size(60, 16), Margin = new Padding(3, 6, 3, 3) };

        public bool TextVisible { get => textVisible; set { textVisible = value; Changed(); } }
        public eTextPosition TextPosition { get; set; }

        public void Start() { running = true; Changed(); }
        public void Stop() { running = false; Changed(); }

        internal override Control CreateView()
        {
            var p = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = Padding.Empty };
            p.Controls.Add(bar);
            p.Controls.Add(label);
            return p;
        }

        internal override void Sync(Control v)
        {
            v.Visible = Visible;
            bar.Visible = running;
            label.Text = Text;
            label.Visible = textVisible;
            v.Refresh();
        }
    }

    /// <summary>Lays out its SubItems in a row or column.</summary>
    public class ItemContainer : BaseItem
    {
        eOrientation orientation;
        Size minimumSize;

        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();
        public eOrientation LayoutOrientation { get => orientation; set { orientation = value; Changed(); } }
        /// <summary>
        /// ItemSpacing is only stored here, so the FlowLayoutPanel keeps each child's own margin.
        /// In DotNetBar this value sets the gap between the container's items.
        /// </summary>
        public int ItemSpacing { get; set; }
        public Size MinimumSize { get => minimumSize; set { minimumSize = value; Changed(); } }

        internal override Control SubItemsHost => view;
        internal override Control CreateView() => new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = Padding.Empty };

        internal override void Sync(Control v)
        {
            v.Visible = Visible;
            v.Enabled = Enabled;
            v.MinimumSize = minimumSize;
            ((FlowLayoutPanel)v).FlowDirection = orientation == eOrientation.Vertical ? FlowDirection.TopDown : FlowDirection.LeftToRight;
        }
    }

    // ---- item hosts ----

    /// <summary>A control that shows its Items in a row (or a column).</summary>
    public class ItemControl : FlowLayoutPanel
    {
        public ItemControl() { Items = new SubItemsCollection(() => this); }

        public SubItemsCollection Items { get; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
        public bool ContainerControlProcessDialogKey { get; set; }
    }

    public class Bar : ItemControl, ISupportInitialize
    {
        public Bar() { WrapContents = false; }
        protected override Size DefaultSize => new Size(200, 30);
        public bool AntiAlias { get; set; }
        public bool CanCustomize { get; set; }
        public bool MenuBar { get; set; }
        public bool Stretch { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RibbonBar : ItemControl
    {
        public bool AutoOverflowEnabled { get; set; }
        public ElementStyle BackgroundMouseOverStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyleMouseOver { get; } = new ElementStyle();
        public bool TitleVisible { get; set; }
    }

    public class ItemPanel : ItemControl
    {
        eOrientation orientation;
        public eOrientation LayoutOrientation
        {
            get => orientation;
            set
            {
                orientation = value;
                FlowDirection = value == eOrientation.Vertical ? FlowDirection.TopDown : FlowDirection.LeftToRight;
                WrapContents = value != eOrientation.Vertical;
                AutoScroll = value == eOrientation.Vertical;
            }
        }
    }

    /// <summary>Panel with the shared panel style settings.</summary>
    public class PanelControl : Panel
    {
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ElementStyle Style { get; } = new ElementStyle();
        public ElementStyle StyleMouseDown { get; } = new ElementStyle();
        public ElementStyle StyleMouseOver { get; } = new ElementStyle();
    }

    public class RibbonPanel : PanelControl { }

    public class PanelEx : Panel
    {
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();
    }

    /// <summary>A strip of tabs (the RibbonTabItems of Items) over the chosen tab's RibbonPanel.</summary>
    public class RibbonControl : Panel
    {
        readonly FlowLayoutPanel strip = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 30, WrapContents = false };

        public RibbonControl()
        {
            Controls.Add(strip);
            Items = new SubItemsCollection(() => strip);
        }

        public SubItemsCollection Items { get; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool CanCustomize { get; set; }
        /// <summary>
        /// CaptionVisible is only stored in this stub. DotNetBar's ribbon uses it to draw the
        /// form's caption and quick access toolbar inside the ribbon itself.
        /// </summary>
        public bool CaptionVisible { get; set; }
        public Font KeyTipsFont { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public RibbonSystemText SystemText { get; } = new RibbonSystemText();
        public int TabGroupHeight { get; set; }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control != strip) { strip.SendToBack(); ShowPanels(); } // the strip docks first
        }

        internal void ShowPanels()
        {
            var tabs = Items.OfType<RibbonTabItem>().ToList();
            var chosen = tabs.FirstOrDefault(t => t.Checked);
            if (chosen == null && tabs.Count > 0) (chosen = tabs[0]).SetCheckedOnly(true);
            foreach (var t in tabs.Where(t => t.Panel != null)) t.Panel.Visible = t == chosen;
        }
    }

    /// <summary>
    /// This is a plain Label in this stub, so any text-markup tags in Text appear literally.
    /// DotNetBar's LabelX renders them as formatted text.
    /// </summary>
    public class LabelX : Label
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
    }

    public class StyleManager : Component
    {
        public StyleManager() { }
        public StyleManager(IContainer container) { container.Add(this); }
        /// <summary>
        /// Setting ManagerStyle or MetroColorParameters changes no control here. In DotNetBar the
        /// StyleManager applies them to the controls whose style is StyleManagerControlled.
        /// </summary>
        public eStyle ManagerStyle { get; set; }
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    public class SuperTooltipInfo
    {
        public SuperTooltipInfo() { }
        public SuperTooltipInfo(string headerText, string footerText, string bodyText, Image bodyImage, Image footerImage,
            eTooltipColor color, bool headerVisible, bool footerVisible, Size customSize)
        {
            HeaderText = headerText; FooterText = footerText; BodyText = bodyText; BodyImage = bodyImage; FooterImage = footerImage;
            Color = color; HeaderVisible = headerVisible; FooterVisible = footerVisible; CustomSize = customSize;
        }
        public string HeaderText { get; set; }
        public string FooterText { get; set; }
        public string BodyText { get; set; }
        public Image BodyImage { get; set; }
        public Image FooterImage { get; set; }
        public eTooltipColor Color { get; set; }
        public bool HeaderVisible { get; set; }
        public bool FooterVisible { get; set; }
        public Size CustomSize { get; set; }
    }

    /// <summary>Shows a SuperTooltipInfo as a plain tool tip (header, then body).</summary>
    public class SuperTooltip : Component
    {
        readonly ToolTip tip = new ToolTip();

        /// <summary>
        /// FooterText, both images, Color, CustomSize, HeaderVisible and FooterVisible are ignored
        /// here; the header is joined to the body even when HeaderVisible is false. DotNetBar's
        /// super tooltip draws a popup with separate header, body and footer areas.
        /// </summary>
        public void SetSuperTooltip(Control control, SuperTooltipInfo info)
        {
            var text = info == null ? null : string.Join(Environment.NewLine, new[] { info.HeaderText, info.BodyText }.Where(s => !string.IsNullOrEmpty(s)));
            tip.SetToolTip(control, string.IsNullOrEmpty(text) ? null : text);
        }

        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public struct MetroColorGeneratorParameters
    {
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { CanvasColor = canvasColor; BaseColor = baseColor; }
        public Color CanvasColor { get; set; }
        public Color BaseColor { get; set; }
    }
}

namespace DevComponents.DotNetBar.Controls
{
    /// <summary>A panel whose Text is shown as a title above its content.</summary>
    public class GroupPanel : PanelControl
    {
        public GroupPanel()
        {
            ResizeRedraw = true;
            Padding = new Padding(3, Font.Height + 6, 3, 3);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
            TextRenderer.DrawText(e.Graphics, Text, Font, new Rectangle(0, 3, Width, Font.Height), ForeColor, TextFormatFlags.HorizontalCenter);
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
    }

    /// <summary>An on/off switch: Value, ValueChanged, and OnBackColor / OffBackColor for the state.</summary>
    public class SwitchButton : CheckBox
    {
        Color onBackColor, offBackColor;

        public SwitchButton()
        {
            Appearance = Appearance.Button;
            TextAlign = ContentAlignment.MiddleCenter;
            ShowState();
        }

        public bool Value { get => Checked; set => Checked = value; }
        public event EventHandler ValueChanged;
        public Color OnBackColor { get => onBackColor; set { onBackColor = value; ShowState(); } }
        public Color OffBackColor { get => offBackColor; set { offBackColor = value; ShowState(); } }
        /// <summary>
        /// SwitchWidth is only stored in this stub, which is a push-style CheckBox whose text
        /// becomes ON or OFF. DotNetBar's SwitchButton draws a sliding switch whose thumb has this
        /// width.
        /// </summary>
        public int SwitchWidth { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();

        protected override void OnCheckedChanged(EventArgs e)
        {
            base.OnCheckedChanged(e);
            ShowState();
            ValueChanged?.Invoke(this, e);
        }

        void ShowState()
        {
            Text = Checked ? "ON" : "OFF";
            BackColor = Checked ? onBackColor : offBackColor;
        }
    }

    public class DataGridViewX : DataGridView { }

    /// <summary>A combo box column; DataSource gives the choices.</summary>
    public class DataGridViewComboBoxExColumn : DataGridViewComboBoxColumn
    {
        /// <summary>
        /// These column settings are only stored, so the combo box that edits a cell keeps the
        /// defaults of DataGridViewComboBoxColumn. DotNetBar passes such settings on to that
        /// editing control.
        /// </summary>
        public int DropDownHeight { get; set; }
        public ComboBoxStyle DropDownStyle { get; set; }
        public ImeMode ImeMode { get; set; }
        public bool IntegralHeight { get; set; }
        public int ItemHeight { get; set; }
        public RightToLeft RightToLeft { get; set; }
    }
}

namespace DevComponents.Editors.DateTimeAdv
{
    using DevComponents.DotNetBar;

    public enum eDateTimeSelectorVisibility { Default, DateSelector }
    public enum eTimeSelectorType { Default, Custom }

    public class InputButtonSettings
    {
        public eShortcut Shortcut { get; set; }
        public bool Visible { get; set; }
    }

    /// <summary>Settings of the drop-down calendar; kept only.</summary>
    public class MonthCalendarSettings
    {
        public DateTime[] AnnuallyMarkedDates { get; set; }
        public DateTime[] MarkedDates { get; set; }
        public DateTime[] MonthlyMarkedDates { get; set; }
        public DayOfWeek[] WeeklyMarkedDays { get; set; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle CommandsBackgroundStyle { get; } = new ElementStyle();
        public ElementStyle NavigationBackgroundStyle { get; } = new ElementStyle();
        public Size CalendarDimensions { get; set; }
        public bool ClearButtonVisible { get; set; }
        public bool TodayButtonVisible { get; set; }
        public DateTime DisplayMonth { get; set; }
        public DateTime MinDate { get; set; }
        public DateTime MaxDate { get; set; }
    }

    /// <summary>A date input (short date format).</summary>
    public class DateTimeInput : DateTimePicker, ISupportInitialize
    {
        public DateTimeInput() { Format = DateTimePickerFormat.Short; }

        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public InputButtonSettings ButtonDropDown { get; } = new InputButtonSettings();
        public MonthCalendarSettings MonthCalendar { get; } = new MonthCalendarSettings();
        /// <summary>
        /// Setting IsPopupCalendarOpen only stores the flag here and does not follow the
        /// DateTimePicker's own drop-down. In DotNetBar, setting it opens or closes the popup
        /// calendar.
        /// </summary>
        public bool IsPopupCalendarOpen { get; set; }
        public eDateTimeSelectorVisibility DateTimeSelectorVisibility { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A time-of-day input (hours and minutes); SelectedTime is the time as a TimeSpan.</summary>
    public class TimeSelector : DateTimePicker
    {
        public TimeSelector()
        {
            Format = DateTimePickerFormat.Custom;
            CustomFormat = "HH:mm";
            ShowUpDown = true;
        }

        public TimeSpan SelectedTime
        {
            get => new TimeSpan(Value.Hour, Value.Minute, 0);
            set => Value = DateTime.Today.Add(value);
        }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool ContainerControlProcessDialogKey { get; set; }
        public bool OkButtonVisible { get; set; }
        public eTimeSelectorType SelectorType { get; set; }
    }
}
