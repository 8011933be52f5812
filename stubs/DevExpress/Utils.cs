// Stand-in for DevExpress Utils, Images, LookAndFeel, Skins and Data (not served), built on Windows Forms and
// System.Drawing: appearance settings kept as plain values, image collections on ImageList, tool tips on ToolTip.
// Skins and look-and-feel are plain stand-ins (Windows Forms draws its own look).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False = 1, Default = 2 }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum Locations { Default, Left, Top, Right, Bottom }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum ToolTipIconType { None, Application, Asterisk, Error, Exclamation, Hand, Information, Question, Warning, WindLogo }
    public enum ToolTipType { Default, Standard, SuperTip, Flyout }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
    }

    public class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseTextOptions { get; set; }
    }

    /// <summary>Colours and font of an element; a control that owns it applies them when they are set.</summary>
    public class AppearanceObject
    {
        private Color _backColor, _foreColor;
        private Font _font;
        internal event EventHandler Changed;
        public Color BackColor { get => _backColor; set { _backColor = value; Options.UseBackColor = true; Changed?.Invoke(this, EventArgs.Empty); } }
        public Color BackColor2 { get; set; }
        public Color ForeColor { get => _foreColor; set { _foreColor = value; Options.UseForeColor = true; Changed?.Invoke(this, EventArgs.Empty); } }
        public Font Font { get => _font ?? Control.DefaultFont; set { _font = value; Options.UseFont = true; Changed?.Invoke(this, EventArgs.Empty); } }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public Image Image { get; set; }
        internal Font FontOrNull => _font;
        /// <summary>
        /// Only the colours and font are copied; the Use flags, TextOptions and Image stay as they
        /// were. DevExpress Assign copies all of these.
        /// </summary>
        public void Assign(AppearanceObject other)
        {
            if (other == null) return;
            _backColor = other._backColor; _foreColor = other._foreColor; _font = other._font; BackColor2 = other.BackColor2;
            Changed?.Invoke(this, EventArgs.Empty);
        }
        public void Reset() { _backColor = Color.Empty; _foreColor = Color.Empty; _font = null; Changed?.Invoke(this, EventArgs.Empty); }

        /// <summary>Applies the colours and font that were set to a Windows Forms control.</summary>
        internal void ApplyTo(Control c)
        {
            if (c == null) return;
            if (Options.UseBackColor && !_backColor.IsEmpty) { try { c.BackColor = _backColor; } catch (ArgumentException) { } }
            if (Options.UseForeColor && !_foreColor.IsEmpty) c.ForeColor = _foreColor;
            if (Options.UseFont && _font != null) c.Font = _font;
        }
    }


    public class StateAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
        public AppearanceObject Disabled { get; } = new AppearanceObject();
    }

    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
    }

    public class ImageCollectionStreamer { }

    public class ImageCollectionImageOptions
    {
        public Image Image { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object Images { get; set; }
    }

    /// <summary>Images by index and key, kept in a Windows Forms ImageList.</summary>
    public class ImageCollection : Component, ISupportInitialize
    {
        private readonly ImageList _list = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
        public ImageCollection() { }
        public ImageCollection(IContainer container) : this() { container?.Add(this); }
        public ImageCollectionImages Images => new ImageCollectionImages(_list);
        public Size ImageSize { get => _list.ImageSize; set => _list.ImageSize = value; }
        /// <summary>
        /// The stream is only kept and no images are loaded from it, so a collection that a
        /// designer stream fills stays empty here, unlike in DevExpress.
        /// </summary>
        public ImageCollectionStreamer ImageStream { get; set; }
        public ImageList ImageList => _list;
        public void BeginInit() { }
        public void EndInit() { }
        public void AddImage(Image image) { _list.Images.Add(image ?? new Bitmap(1, 1)); }
        public void AddImage(Image image, string key) { _list.Images.Add(key, image ?? new Bitmap(1, 1)); }
        public void InsertGalleryImage(string name, string galleryPath, Image image, int index)
        {
            var img = image ?? new Bitmap(Math.Max(1, _list.ImageSize.Width), Math.Max(1, _list.ImageSize.Height));
            if (index >= 0 && index < _list.Images.Count) { _list.Images[index] = img; _list.Images.SetKeyName(index, name); }
            else _list.Images.Add(name, img);
        }
        public static implicit operator ImageList(ImageCollection c) => c?._list;
    }

    /// <summary>The images of an ImageCollection; naming an index not yet filled adds blank images up to it.</summary>
    public class ImageCollectionImages : IEnumerable<Image>
    {
        private readonly ImageList _list;
        internal ImageCollectionImages(ImageList list) { _list = list; }
        public int Count => _list.Images.Count;
        public Image this[int index] { get => _list.Images[index]; set => _list.Images[index] = value; }
        public Image this[string key] => _list.Images[key];
        public IList<string> Keys => _list.Images.Keys.Cast<string>().ToList();
        public void Add(Image image) { _list.Images.Add(image); }
        public void Add(Image image, string key) { _list.Images.Add(key, image); }
        public void AddRange(Image[] images) { _list.Images.AddRange(images); }
        public void Clear() { _list.Images.Clear(); }
        public int IndexOfKey(string key) => _list.Images.IndexOfKey(key);
        public void SetKeyName(int index, string name)
        {
            var size = _list.ImageSize;
            while (_list.Images.Count <= index) _list.Images.Add(new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height)));
            _list.Images.SetKeyName(index, name);
        }
        public IEnumerator<Image> GetEnumerator() => _list.Images.Cast<Image>().GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class SuperToolTip
    {
        public List<object> Items { get; } = new List<object>();
        internal SuperToolTipSetupArgs Args { get; private set; }
        public bool AllowHtmlText { get; set; }
        public int MaxWidth { get; set; }
    }

    public class ToolTipTitleItem { public string Text { get; set; } }
    public class ToolTipItem { public string Text { get; set; } public Image Image { get; set; } }

    public class SuperToolTipSetupArgs
    {
        public ToolTipTitleItem Title { get; } = new ToolTipTitleItem();
        public ToolTipItem Contents { get; } = new ToolTipItem();
        public ToolTipTitleItem Footer { get; } = new ToolTipTitleItem();
        public bool AllowHtmlText { get; set; }
    }

    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public ToolTipControllerShowEventArgs() { }
        public string ToolTip { get; set; }
        public string Title { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public Control SelectedControl { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public ToolTipLocation ToolTipLocation { get; set; }
        public bool Show { get; set; } = true;
        public bool AllowHtmlText { get; set; }
        public int Interval { get; set; }
    }
    public enum ToolTipLocation { Default, BottomLeft, BottomCenter, BottomRight, TopLeft, TopCenter, TopRight, LeftTop, RightTop, Fixed }

    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);

    /// <summary>Tool tips for controls, shown through a Windows Forms ToolTip.</summary>
    public class ToolTipController : Component
    {
        private readonly ToolTip _tip = new ToolTip();
        private static ToolTipController _default;
        public ToolTipController() { }
        public ToolTipController(IContainer container) : this() { container?.Add(this); }
        public int AutoPopDelay { get => _tip.AutoPopDelay; set => _tip.AutoPopDelay = Math.Min(value, 32767); }
        public int InitialDelay { get => _tip.InitialDelay; set => _tip.InitialDelay = value; }
        public int ReshowDelay { get => _tip.ReshowDelay; set => _tip.ReshowDelay = value; }
        /// <summary>
        /// CloseOnClick, AllowHtmlText, ToolTipType and Appearance are kept but never reach the
        /// Windows Forms tip. Tips therefore keep its own look and show HTML tags as text, where
        /// DevExpress applies them.
        /// </summary>
        public DefaultBoolean CloseOnClick { get; set; }
        public bool AllowHtmlText { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public event ToolTipControllerBeforeShowEventHandler BeforeShow;

        public void SetToolTip(Control control, string text) { _tip.SetToolTip(control, text); }
        public string GetToolTip(Control control) => _tip.GetToolTip(control);
        public void ShowHint(ToolTipControllerShowEventArgs e)
        {
            OnBeforeShow(e);
            // Only the plain ToolTip text is shown, at the selected control. A SuperTip adds no
            // text because its Args are never set, and the Title, ToolTipType, location and
            // Interval are ignored; DevExpress draws them.
            if (e.Show && e.SelectedControl != null) _tip.Show(e.ToolTip ?? e.SuperTip?.Args?.Contents.Text ?? "", e.SelectedControl);
        }
        /// <summary>
        /// Nothing is shown when the application has no active form, and the tip is placed on that
        /// form. DevExpress shows the hint at the screen point either way.
        /// </summary>
        public void ShowHint(string text, Point location) { var f = Form.ActiveForm; if (f != null) _tip.Show(text, f, f.PointToClient(location)); }
        public void ShowHint(string text) { ShowHint(text, Cursor.Position); }
        protected virtual void OnBeforeShow(ToolTipControllerShowEventArgs e) { BeforeShow?.Invoke(this, e); }
        /// <summary>
        /// Neither this nor ActiveObjectChanged is called anywhere here, so overriding them has no
        /// effect. DevExpress calls them as it shows tips.
        /// </summary>
        protected virtual DevExpress.Utils.Win.ToolTipControllerBaseWindow CreateToolWindow() => new DevExpress.Utils.Win.ToolTipControllerBaseWindow();
        protected virtual void ActiveObjectChanged(Control prevControl, object prevObject) { }
        protected override void Dispose(bool disposing) { if (disposing) _tip.Dispose(); base.Dispose(disposing); }
    }

    /// <summary>Swaps the target control's look with a transition: a plain stand-in that only keeps its settings.</summary>
    public class WorkspaceManager : Component
    {
        public WorkspaceManager() { }
        public WorkspaceManager(IContainer container) : this() { container?.Add(this); }
        public Control TargetControl { get; set; }
        public DevExpress.Utils.Animation.Transition TransitionType { get; set; }
    }
}

namespace DevExpress.Utils.Win
{
    public class ToolTipControllerBaseWindow : Form { }
}

namespace DevExpress.Utils.Animation
{
    public enum WaitingAnimatorType { Default, Bar, Ring, Line }
    public abstract class Transition { }
    public class PushTransition : Transition { }
}

namespace DevExpress.Utils.Behaviors
{
    public class BehaviorManager : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) : this() { container?.Add(this); }
    }
}

namespace DevExpress.Utils.VisualEffects
{
    public class AdornerElement : Component
    {
        public Control TargetElement { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class BadgeProperties
    {
        public Point Offset { get; set; }
        public string Text { get; set; }
        public Padding? TextMargin { get; set; }
        public ContentAlignment Location { get; set; }
        public bool AllowGlyphSkinning { get; set; }
        public Image Image { get; set; }
        public Size? PaintStyle { get; set; }
    }

    /// <summary>A badge drawn over a target control: stands on a small Label placed on the owner form.</summary>
    public class Badge : AdornerElement
    {
        public Badge() { Appearance.Changed += (s, e) => Sync(); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// Changing Properties does not update the label. Only setting Owner or Visible, an
        /// Appearance change, adding the badge or EndUpdate runs Sync, while DevExpress redraws on
        /// property changes.
        /// </summary>
        public BadgeProperties Properties { get; } = new BadgeProperties();
        internal Label Label;
        internal Control Owner;
        public new bool Visible { get => base.Visible; set { base.Visible = value; Sync(); } }
        internal void Sync()
        {
            if (Owner == null) return;
            if (Label == null) { Label = new Label { AutoSize = true, BorderStyle = BorderStyle.FixedSingle }; Owner.Controls.Add(Label); }
            Label.Text = Properties.Text ?? "";
            Appearance.ApplyTo(Label);
            if (Properties.TextMargin.HasValue) Label.Padding = Properties.TextMargin.Value;
            // The place is worked out only when Sync runs, so the label stays put if the target
            // later moves. For example, a target at screen (300, 200), an owner client area at
            // screen (100, 50) and an Offset of (5, -3) put the label at (205, 147).
            var origin = TargetElement != null && TargetElement != Owner ? Owner.PointToClient(TargetElement.PointToScreen(Point.Empty)) : Point.Empty;
            Label.Location = new Point(origin.X + Properties.Offset.X, origin.Y + Properties.Offset.Y);
            Label.Visible = base.Visible;
            if (base.Visible) Label.BringToFront();
        }
    }

    public class AdornerElementCollection : List<AdornerElement>
    {
        private readonly AdornerUIManager _owner;
        internal AdornerElementCollection(AdornerUIManager owner) { _owner = owner; }
        /// <summary>
        /// Only this Add gives a badge its owner. Badges put in through AddRange, Insert or a
        /// List&lt;AdornerElement&gt; reference get no owner and are never shown.
        /// </summary>
        public new void Add(AdornerElement e) { base.Add(e); if (e is Badge b) { b.Owner = _owner.Owner; b.Sync(); } }
    }

    public class AdornerUIManager : Component, ISupportInitialize
    {
        private Control _owner;
        public AdornerUIManager() { Elements = new AdornerElementCollection(this); }
        public AdornerUIManager(IContainer container) : this() { container?.Add(this); }
        public AdornerElementCollection Elements { get; }
        public Control Owner { get => _owner; set { _owner = value; foreach (var b in Elements) if (b is Badge badge) { badge.Owner = value; badge.Sync(); } } }
        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate() { }
        public void EndUpdate() { foreach (var b in Elements) (b as Badge)?.Sync(); }
        public void Hide() { foreach (var b in Elements) if (b is Badge badge) badge.Visible = false; }
        public void Show() { foreach (var b in Elements) if (b is Badge badge) badge.Visible = true; }
    }
}

namespace DevExpress.Images
{
    /// <summary>The vendor's built-in icon gallery can't be had: every image is a blank placeholder of the named size.</summary>
    public class ImageResourceCache
    {
        public static ImageResourceCache Default { get; } = new ImageResourceCache();
        public Image GetImage(string path)
        {
            // A path containing 32x32 gives a 32-pixel blank, and any other path or null gives a
            // 16-pixel one, whatever size the path names.
            int size = path != null && path.Contains("32x32") ? 32 : 16;
            return new Bitmap(size, size);
        }
    }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, WindowsXP, Skin }

    /// <summary>Skins are not drawn by Windows Forms: the chosen skin name is kept and reported back.</summary>
    public class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
        private string _skin = "DevExpress Style";
        public string ActiveSkinName => _skin;
        public string SkinName { get => _skin; set { _skin = value; StyleChanged?.Invoke(this, EventArgs.Empty); } }
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public event EventHandler StyleChanged;
        public void SetSkinStyle(string skinName) { SkinName = skinName; }
    }
}

namespace DevExpress.Skins
{
    public static class SkinManager
    {
        public static void EnableFormSkins() { }
    }
}

namespace DevExpress.UserSkins
{
    public static class BonusSkins { public static void Register() { } }
}

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
    public enum SummaryItemType { Sum, Min, Max, Count, Average, Custom, None }
    public enum CollectionChangeAction { Add, Remove, Refresh }

    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs() { }
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}

namespace DevExpress.Data.Filtering
{
    public enum FindPanelParserKind { Default, And, Or, Exact, Custom }
}

namespace DevExpress.XtraPrinting.Native
{
    public static class FontStyleHelper
    {
        public static bool IsBold(Font font) => font != null && font.Bold;
        public static bool IsBold(FontStyle style) => (style & FontStyle.Bold) != 0;
    }
}

namespace DevExpress.Utils
{
    public class LayoutAllowEventArgs : EventArgs
    {
        public bool Allow { get; set; } = true;
    }
    public class LayoutUpgradeEventArgs : LayoutAllowEventArgs
    {
        public LayoutUpgradeEventArgs(string previousVersion) { PreviousVersion = previousVersion; }
        public string PreviousVersion { get; }
    }
    public delegate void LayoutAllowEventHandler(object sender, LayoutAllowEventArgs e);
}

namespace DevExpress.Utils.Menu
{
    public class DXMenuItem
    {
        public DXMenuItem() { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) { Caption = caption; Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; }
        public Image Image { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        public object Tag { get; set; }
        public event EventHandler Click;
        internal void RaiseClick() => Click?.Invoke(this, EventArgs.Empty);
    }

    public class DXPopupMenu : DXMenuItem
    {
        public List<DXMenuItem> Items { get; } = new List<DXMenuItem>();
        internal ContextMenuStrip ToStrip()
        {
            var strip = new ContextMenuStrip();
            foreach (var i in Items)
            {
                if (!i.Visible) continue;
                if (i.BeginGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                strip.Items.Add(new ToolStripMenuItem(i.Caption, i.Image, (s, e) => i.RaiseClick()) { Enabled = i.Enabled });
            }
            return strip;
        }
    }
}
