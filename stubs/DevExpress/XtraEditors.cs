// Stand-in for DevExpress XtraEditors (not served), built on Windows Forms: each editor stands on the nearest
// Windows Forms control (TextEdit on TextBox, CheckEdit on CheckBox, ComboBoxEdit on ComboBox, ...), keeps
// EditValue and its settings, and raises EditValueChanged when the control's value changes.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public interface IStyleController { }

    public enum FindPanelBehavior { Default, Filter, Search }

    public static class WindowsFormsSettings
    {
        public static FindPanelBehavior FindPanelBehavior { get; set; }
        public static DevExpress.Data.Filtering.FindPanelParserKind FindPanelParserKind { get; set; }
        /// <summary>
        /// Both methods do nothing in this stub. In DevExpress, SetDPIAware marks the process as
        /// DPI-aware, and EnableFormSkins lets skins paint form title bars and borders.
        /// </summary>
        public static void SetDPIAware() { }
        public static void EnableFormSkins() { }
    }



    internal static class LookUpHelper
    {
        internal static object Member(object item, string member)
        {
            if (item == null || string.IsNullOrEmpty(member)) return item;
            var p = TypeDescriptor.GetProperties(item).Find(member, true);
            return p != null ? p.GetValue(item) : item;
        }
        internal static object Display(RepositoryItemLookUpEditBase props, object keyValue)
        {
            if (props.DataSource is IEnumerable list)
                foreach (var item in list)
                    if (Equals(Member(item, props.ValueMember), keyValue)) return Member(item, props.DisplayMember);
            return keyValue;
        }
    }

    public class XtraForm : Form
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public DefaultBoolean AllowFormGlass { get; set; }
        public FormBorderEffect FormBorderEffect { get; set; }
        public XtraForm() { Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
    }
    public enum FormBorderEffect { Default, None, Shadow, Glow }

    public class XtraUserControl : UserControl
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }



    public class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public IStyleController StyleController { get; set; }
        public LabelAutoSizeMode AutoSizeMode { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
    }
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }

    public class ImageOptions
    {
        internal event EventHandler Changed;
        private Image _image;
        public Image Image { get => _image; set { _image = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public int ImageIndex { get; set; } = -1;
        public object ImageList { get; set; }
        public int ImageToTextIndent { get; set; }
        public Image SvgImage { get; set; }
        public Point Location { get; set; }
    }
    public class SimpleButtonImageOptions : ImageOptions { }

    public class SimpleButton : Button
    {
        public SimpleButton()
        {
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            ImageOptions.Changed += (s, e) => { Image = ImageOptions.Image; if (Image != null) TextImageRelation = TextImageRelation.ImageBeforeText; };
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public SimpleButtonImageOptions ImageOptions { get; } = new SimpleButtonImageOptions();
        public IStyleController StyleController { get; set; }
        public ToolTipController ToolTipController { get; set; }
        private string _toolTip;
        private readonly ToolTip _tip = new ToolTip();
        public string ToolTip { get => _toolTip; set { _toolTip = value; _tip.SetToolTip(this, value); } }
        public string ToolTipTitle { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowHtmlDraw { get; set; }
        public BorderStyles ButtonStyle { get; set; }
        public PaintStyles PaintStyle { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
    }
    public enum PaintStyles { Default, Light }

    /// <summary>A button that opens its drop-down (a PopupMenu or control) when clicked.</summary>
    public class DropDownButton : SimpleButton
    {
        public object DropDownControl { get; set; }
        public object MenuManager { get; set; }
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // Every click on the button opens the drop-down here, after the Click handlers have
            // run. In DevExpress the arrow part opens the drop-down, and the main part only raises
            // Click unless ActAsDropDown is set.
            if (DropDownControl is DevExpress.XtraBars.PopupMenu menu) menu.ShowPopup(PointToScreen(new Point(0, Height)));
            else if (DropDownControl is ContextMenuStrip strip) strip.Show(this, new Point(0, Height));
        }
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public PanelControl() { Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        private BorderStyles _borderStyle;
        public new BorderStyles BorderStyle { get => _borderStyle; set { _borderStyle = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; } }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private bool _showCaption = true;
        private string _caption = "";
        public GroupControl() { Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public bool ShowCaption { get => _showCaption; set { _showCaption = value; base.Text = value ? _caption : ""; } }
        public override string Text { get => _caption; set { _caption = value ?? ""; base.Text = _showCaption ? _caption : ""; } }
        public BorderStyles BorderStyle { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
    }

    public enum SplitFixedPanel { None, Panel1, Panel2 }

    /// <summary>Two panels with a splitter: stands on SplitContainer.</summary>
    public class SplitContainerControl : SplitContainer, ISupportInitialize
    {
        public new void BeginInit() { }
        public new void EndInit() { }
        public SplitContainerControl() { }
        public int SplitterPosition { get => SplitterDistance; set { try { SplitterDistance = value; } catch (Exception) { } } }
        public bool Horizontal { get => Orientation == Orientation.Vertical; set => Orientation = value ? Orientation.Vertical : Orientation.Horizontal; }
        public new SplitFixedPanel FixedPanel { get => (SplitFixedPanel)(int)base.FixedPanel; set => base.FixedPanel = (System.Windows.Forms.FixedPanel)(int)value; }
        public bool ShowCaption { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public SplitPanelVisibility PanelVisibility
        {
            get => Panel1Collapsed ? SplitPanelVisibility.Panel2 : Panel2Collapsed ? SplitPanelVisibility.Panel1 : SplitPanelVisibility.Both;
            set { Panel1Collapsed = value == SplitPanelVisibility.Panel2; Panel2Collapsed = value == SplitPanelVisibility.Panel1; }
        }
    }
    public enum SplitPanelVisibility { Both, Panel1, Panel2 }

    /// <summary>Text editor on TextBox: EditValue is the text; EditValueChanged follows TextChanged.</summary>
    public class TextEdit : TextBox
    {
        private RepositoryItemTextEdit _properties;
        private string _lastText = "";
        private bool _initializing;

        public TextEdit()
        {
            _properties = CreateProperties();
            _properties.Changed += (s, e) => ApplyProperties();
            _properties.Appearance.Changed += (s, e) => _properties.Appearance.ApplyTo(this);
        }

        protected virtual RepositoryItemTextEdit CreateProperties() => new RepositoryItemTextEdit();
        public RepositoryItemTextEdit Properties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
        public string ToolTipTitle { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool IsModified { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText { add => _properties.CustomDisplayText += value; remove => _properties.CustomDisplayText -= value; }

        /// <summary>
        /// EditValue here is always the control's text, so a number or date that is set comes back
        /// as its current-culture string, and null or DBNull comes back as an empty string.
        /// DevExpress's TextEdit keeps the object that was set as EditValue and shows it as text.
        /// </summary>
        public virtual object EditValue { get => Text; set => Text = value == null || value is DBNull ? "" : Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture); }
        public object OldEditValue { get; private set; }

        protected virtual void ApplyProperties()
        {
            ReadOnly = _properties.ReadOnly;
            PasswordChar = _properties.PasswordChar;
            if (_properties.MaxLength > 0) MaxLength = _properties.MaxLength;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            var now = Text;
            if (now != _lastText && !_initializing)
            {
                var args = new ChangingEventArgs(_lastText, now);
                EditValueChanging?.Invoke(this, args);
                _properties.RaiseEditValueChanging(this, args);
                if (args.Cancel) { _initializing = true; Text = _lastText; _initializing = false; return; }
            }
            OldEditValue = _lastText;
            _lastText = now;
            base.OnTextChanged(e);
            OnEditValueChanged();
        }

        protected virtual void OnEditValueChanged()
        {
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        public void Reset() { Text = ""; }
        public void ShowPopup() { }
        public void ClosePopup() { }
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit() { Multiline = true; AcceptsReturn = true; ScrollBars = ScrollBars.Vertical; }
        protected override RepositoryItemTextEdit CreateProperties() => new RepositoryItemMemoEdit();
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        protected override void ApplyProperties() { base.ApplyProperties(); ScrollBars = Properties.ScrollBars; WordWrap = Properties.WordWrap; }
    }

    public class ButtonEdit : TextEdit
    {
        protected override RepositoryItemTextEdit CreateProperties() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;
        public event ButtonPressedEventHandler ButtonClick { add => Properties.ButtonClick += value; remove => Properties.ButtonClick -= value; }
        public void PerformClick(EditorButton button) { Properties.RaiseButtonClick(this, button); }
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); if (Properties.Buttons.Count > 0) PerformClick(Properties.Buttons[0]); }
    }

    /// <summary>Number editor on TextBox: Value is kept between MinValue and MaxValue; up/down keys step it.</summary>
    public class SpinEdit : ButtonEdit
    {
        public SpinEdit() { Text = "0"; }
        protected override RepositoryItemTextEdit CreateProperties() => new RepositoryItemSpinEdit();
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        public decimal Value
        {
            get => decimal.TryParse(Text, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, out var d) ? d : 0m;
            set
            {
                var v = value;
                if (Properties.MaxValue != 0 || Properties.MinValue != 0) { if (v > Properties.MaxValue) v = Properties.MaxValue; if (v < Properties.MinValue) v = Properties.MinValue; }
                Text = v.ToString(System.Globalization.CultureInfo.CurrentCulture);
            }
        }
        public override object EditValue { get => Value; set => Value = value == null || value is DBNull ? 0m : Convert.ToDecimal(value); }
        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Up) { Value += Properties.Increment; e.Handled = true; }
            else if (e.KeyCode == Keys.Down) { Value -= Properties.Increment; e.Handled = true; }
            base.OnKeyDown(e);
        }
    }

    /// <summary>Combo box on ComboBox: Properties.Items fill the list; EditValue is the chosen item or the text.</summary>
    public class ComboBoxEdit : ComboBox
    {
        private readonly RepositoryItemComboBox _properties;
        public ComboBoxEdit() : this(new RepositoryItemComboBox()) { }
        internal ComboBoxEdit(RepositoryItemComboBox properties)
        {
            _properties = properties;
            _properties.Items.Changed += (s, e) => SyncItems();
            _properties.Changed += (s, e) => ApplyProperties();
            _properties.Appearance.Changed += (s, e) => _properties.Appearance.ApplyTo(this);
        }
        public RepositoryItemComboBox Properties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool IsModified { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event ButtonPressedEventHandler ButtonClick { add => _properties.ButtonClick += value; remove => _properties.ButtonClick -= value; }
        public bool ReadOnly { get => _properties.ReadOnly; set => _properties.ReadOnly = value; }

        public object EditValue
        {
            get => SelectedIndex >= 0 ? SelectedItem : Text;
            set
            {
                int i = value == null ? -1 : _properties.Items.IndexOf(value);
                if (i >= 0) SelectedIndex = i;
                else { SelectedIndex = -1; Text = value == null || value is DBNull ? "" : value.ToString(); }
            }
        }

        private void SyncItems()
        {
            var text = Text;
            BeginUpdate();
            Items.Clear();
            Items.AddRange(_properties.Items.ToArray());
            EndUpdate();
            if (SelectedIndex < 0 && !string.IsNullOrEmpty(text)) Text = text;
        }

        private void ApplyProperties()
        {
            Sorted = _properties.Sorted;
            if (_properties.DropDownRows > 0) MaxDropDownItems = _properties.DropDownRows;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (_properties.ReadOnly || _properties.TextEditStyle != TextEditStyles.Standard) e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnDropDown(EventArgs e) { if (_properties.ReadOnly) return; base.OnDropDown(e); }

        private string _lastText = "";
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (Text == _lastText) return;
            // Setting Cancel in an EditValueChanging handler has no effect here, because the text
            // has already changed and the change goes on to EditValueChanged. In DevExpress,
            // Cancel keeps the old value.
            var args = new ChangingEventArgs(_lastText, Text);
            EditValueChanging?.Invoke(this, args);
            _lastText = Text;
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        public void ShowPopup() { DroppedDown = true; }
        public void ClosePopup() { DroppedDown = false; }
        public void Reset() { SelectedIndex = -1; Text = ""; }
    }


    /// <summary>Look-up on ComboBox bound to Properties.DataSource: EditValue is the ValueMember of the chosen row
    /// (the row itself when no ValueMember is set); CustomDisplayText may change the shown text.</summary>
    public class LookUpEditBase : ComboBox
    {
        private readonly RepositoryItemLookUpEditBase _properties;
        private object _editValue;
        private bool _syncing;
        internal LookUpEditBase(RepositoryItemLookUpEditBase properties)
        {
            _properties = properties;
            DropDownStyle = ComboBoxStyle.DropDownList;
            FormattingEnabled = true; // OnFormat (CustomDisplayText) gives each entry's text
            _properties.Changed += (s, e) => Rebind();
        }
        internal RepositoryItemLookUpEditBase BaseProperties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText { add => _properties.CustomDisplayText += value; remove => _properties.CustomDisplayText -= value; }

        private void Rebind()
        {
            _syncing = true;
            try
            {
                Items.Clear();
                if (_properties.DataSource is IEnumerable list) foreach (var item in list) Items.Add(item);
                SelectFromValue();
            }
            finally { _syncing = false; }
        }

        private void SelectFromValue()
        {
            int found = -1;
            for (int i = 0; i < Items.Count; i++)
                if (Equals(LookUpHelper.Member(Items[i], _properties.ValueMember), _editValue)) { found = i; break; }
            SelectedIndex = found;
        }

        protected override void OnFormat(ListControlConvertEventArgs e)
        {
            var text = Convert.ToString(LookUpHelper.Member(e.ListItem, _properties.DisplayMember));
            if (_properties.HasCustomDisplayText) text = _properties.RaiseCustomDisplayText(this, e.ListItem, text).DisplayText;
            e.Value = text;
        }

        public object EditValue
        {
            get => _editValue;
            set
            {
                if (Equals(value, _editValue)) return;
                var args = new ChangingEventArgs(_editValue, value);
                EditValueChanging?.Invoke(this, args);
                if (args.Cancel) return;
                _editValue = value;
                _syncing = true;
                try { SelectFromValue(); } finally { _syncing = false; }
                if (_properties.HasCustomDisplayText) _properties.RaiseCustomDisplayText(this, value, Text);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
                _properties.RaiseEditValueChanged(this);
            }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (_syncing) return;
            EditValue = SelectedIndex >= 0 ? LookUpHelper.Member(SelectedItem, _properties.ValueMember) : null;
        }

        public event CancelEventHandler QueryPopUp;
        public event EventHandler Popup;
        protected override void OnDropDown(EventArgs e)
        {
            var args = new CancelEventArgs();
            QueryPopUp?.Invoke(this, args);
            if (args.Cancel) { BeginInvoke(new Action(() => DroppedDown = false)); return; }
            base.OnDropDown(e);
            Popup?.Invoke(this, EventArgs.Empty);
        }
        public void ShowPopup() { DroppedDown = true; }
        public void ClosePopup() { DroppedDown = false; }
    }



    public class GridLookUpEdit : LookUpEditBase
    {
        public GridLookUpEdit() : base(new RepositoryItemGridLookUpEdit()) { }
        internal GridLookUpEdit(RepositoryItemGridLookUpEdit p) : base(p) { }
        public RepositoryItemGridLookUpEdit Properties => (RepositoryItemGridLookUpEdit)BaseProperties;
    }

    public class SearchLookUpEdit : GridLookUpEdit
    {
        public SearchLookUpEdit() : base(new RepositoryItemSearchLookUpEdit()) { }
        public new RepositoryItemSearchLookUpEdit Properties => (RepositoryItemSearchLookUpEdit)BaseProperties;
    }

    /// <summary>Check box on CheckBox: EditValue is Checked (or Nothing when grey and grey is allowed).</summary>
    public class CheckEdit : CheckBox
    {
        private readonly RepositoryItemCheckEdit _properties = new RepositoryItemCheckEdit();
        public CheckEdit()
        {
            _properties.Changed += (s, e) => { base.Text = _properties.Caption; ThreeState = _properties.AllowGrayed; AutoCheck = !_properties.ReadOnly; };
            _properties.Appearance.Changed += (s, e) => _properties.Appearance.ApplyTo(this);
        }
        public RepositoryItemCheckEdit Properties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool ReadOnly { get => _properties.ReadOnly; set => _properties.ReadOnly = value; }
        public override string Text { get => _properties.Caption; set => _properties.Caption = value ?? ""; }
        public event EventHandler EditValueChanged;
        /// <summary>
        /// This stub never raises EditValueChanging, so its handlers are not called and cannot stop
        /// a toggle. In DevExpress, editors raise it before each change of EditValue.
        /// </summary>
        public event ChangingEventHandler EditValueChanging;

        public object EditValue
        {
            get => CheckState == CheckState.Indeterminate ? _properties.ValueGrayed : Checked ? _properties.ValueChecked : _properties.ValueUnchecked;
            set
            {
                if (value == null || value is DBNull) { if (ThreeState) CheckState = CheckState.Indeterminate; else Checked = false; }
                else if (Equals(value, _properties.ValueChecked)) Checked = true;
                else if (Equals(value, _properties.ValueUnchecked)) Checked = false;
                else Checked = Convert.ToBoolean(value);
            }
        }

        // A CheckEdit raises Click before it toggles (Click handlers read the old state); a CheckBox toggles first.
        protected override void OnClick(EventArgs e)
        {
            if (!AutoCheck || ThreeState) { base.OnClick(e); return; }
            AutoCheck = false;
            try { base.OnClick(e); } finally { AutoCheck = true; }
            Checked = !Checked;
        }

        protected override void OnCheckStateChanged(EventArgs e)
        {
            base.OnCheckStateChanged(e);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }
    }

    /// <summary>Radio buttons on a panel, one per Properties.Items entry: EditValue is the chosen item's value.</summary>
    public class RadioGroup : Panel
    {
        private readonly RepositoryItemRadioGroup _properties = new RepositoryItemRadioGroup();
        private object _editValue;
        private bool _syncing;
        public RadioGroup()
        {
            _properties.Items.Changed += (s, e) => Build();
            _properties.Appearance.Changed += (s, e) => _properties.Appearance.ApplyTo(this);
        }
        public RepositoryItemRadioGroup Properties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public event EventHandler EditValueChanged;
        public event EventHandler SelectedIndexChanged;

        private void Build()
        {
            SuspendLayout();
            Controls.Clear();
            int y = 2;
            foreach (var item in _properties.Items)
            {
                var rb = new RadioButton { Text = item.Description, Tag = item, Enabled = item.Enabled, AutoSize = true, Location = new Point(4, y) };
                rb.CheckedChanged += (s, e) => { if (!_syncing && rb.Checked) EditValue = ((RadioGroupItem)rb.Tag).Value; };
                Controls.Add(rb);
                y += 22;
            }
            ResumeLayout();
            Sync();
        }

        private void Sync()
        {
            _syncing = true;
            foreach (RadioButton rb in Controls.OfType<RadioButton>()) rb.Checked = Equals(((RadioGroupItem)rb.Tag).Value, _editValue);
            _syncing = false;
        }

        public object EditValue
        {
            get => _editValue;
            set
            {
                if (Equals(_editValue, value)) return;
                _editValue = value;
                Sync();
                EditValueChanged?.Invoke(this, EventArgs.Empty);
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                _properties.RaiseEditValueChanged(this);
            }
        }

        public int SelectedIndex
        {
            get => _properties.Items.FindIndex(i => Equals(i.Value, _editValue));
            set => EditValue = value >= 0 && value < _properties.Items.Count ? _properties.Items[value].Value : null;
        }
    }

    /// <summary>Picture editor on PictureBox: Image and EditValue are the picture; EditValueChanging/Changed are raised
    /// when it changes.</summary>
    public class PictureEdit : PictureBox
    {
        private readonly RepositoryItemPictureEdit _properties = new RepositoryItemPictureEdit();
        public PictureEdit()
        {
            SizeMode = PictureBoxSizeMode.Zoom;
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            _properties.Changed += (s, e) =>
            {
                // StretchHorizontal and StretchVertical both stretch the picture on both axes
                // here. Every mode not listed falls to Zoom, which also enlarges pictures smaller
                // than the box. In DevExpress those two modes stretch along one axis only, and its
                // Squeeze mode only shrinks.
                switch (_properties.SizeMode)
                {
                    case PictureSizeMode.Clip: SizeMode = PictureBoxSizeMode.Normal; break;
                    case PictureSizeMode.Stretch: case PictureSizeMode.StretchHorizontal: case PictureSizeMode.StretchVertical: SizeMode = PictureBoxSizeMode.StretchImage; break;
                    default: SizeMode = PictureBoxSizeMode.Zoom; break;
                }
            };
            _properties.Appearance.Changed += (s, e) => _properties.Appearance.ApplyTo(this);
        }
        public RepositoryItemPictureEdit Properties => _properties;
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event EventHandler ImageChanged;

        public new Image Image
        {
            get => base.Image;
            set
            {
                if (ReferenceEquals(base.Image, value)) return;
                var args = new ChangingEventArgs(base.Image, value);
                EditValueChanging?.Invoke(this, args);
                _properties.RaiseEditValueChanging(this, args);
                if (args.Cancel) return;
                base.Image = value;
                ImageChanged?.Invoke(this, EventArgs.Empty);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
                _properties.RaiseEditValueChanged(this);
            }
        }

        public object EditValue
        {
            get => base.Image;
            set
            {
                if (value is Image img) Image = img;
                else if (value is byte[] bytes) Image = Image.FromStream(new System.IO.MemoryStream(bytes));
                else Image = null;
            }
        }

        public void LoadImage() { using (var d = new OpenFileDialog()) if (d.ShowDialog() == DialogResult.OK) Image = Image.FromFile(d.FileName); }
    }

    /// <summary>Barcode and QR drawing are not available on Windows Forms: a plain stand-in that shows its text.</summary>
    public class BarCodeControl : Control
    {
        public BarCodeControl() { SetStyle(ControlStyles.ResizeRedraw, true); }
        public bool AutoModule { get; set; }
        public bool ShowText { get; set; } = true;
        public object Symbology { get; set; }
        public IStyleController StyleController { get; set; }
        public double Module { get; set; }
        public HorzAlignment HorizontalAlignment { get; set; }
        /// <summary>
        /// Only a border and the Text are drawn, whatever Symbology, Module, AutoModule or
        /// HorizontalAlignment hold. DevExpress's BarCodeControl draws the bars of the chosen
        /// symbology.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1);
            if (ShowText) TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
        }
    }

    public enum NavigatorButtonsTextLocation { None, Begin, Center, End }

    public class NavigatorBase : Control
    {
        public DefaultBoolean AllowHtmlTextInToolTip { get; set; }
        public NavigatorButtonsTextLocation TextLocation { get; set; }
        public string ToolTip { get; set; }
        public ToolTipIconType ToolTipIconType { get; set; }
        public string ToolTipTitle { get; set; }
    }
}
