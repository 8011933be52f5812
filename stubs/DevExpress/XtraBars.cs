// Stand-in for DevExpress XtraBars (not served), built on Windows Forms: bar items are
// commands; the ribbon (XtraBarsRibbon.cs) shows its visible pages as tabs, each page's groups as group boxes and their item links as
// buttons, so a user can click every item (ItemClick is raised on the item, the ribbon and the bar manager).
// Pop-up menus and galleries open as context menus; the status bar is a StatusStrip. Alerts are a plain stand-in.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraBars
{
    /// <summary>
    /// Holds the item and menu classes behind the ribbon. An item keeps its caption, enabled state
    /// and visibility and raises an internal change event, and each link adds itself to its item's
    /// list, so a change reaches every control that shows the item. A click goes through
    /// PerformClick: it raises ItemPress, then lets the subclass act (toggling a check or opening a
    /// sub-menu or gallery), then raises ItemClick. Link collections become context menus on demand
    /// and are built fresh each time one opens.
    /// </summary>
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarButtonStyle { Default, Check, DropDown, CheckDropDown }
    public enum MenuDrawMode { Default, SmallImagesText, LargeImagesText, LargeImagesTextDescription }
    public enum BarItemPaintStyle { Standard, Caption, CaptionGlyph, CaptionInMenu }

    public class BarShortcut
    {
        public BarShortcut() { }
        public BarShortcut(Keys key) { Key = key; }
        public BarShortcut(Shortcut shortcut) { Key = (Keys)shortcut; }
        public Keys Key { get; }
        public static BarShortcut Empty { get; } = new BarShortcut();
    }

    public class BarItemImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public int ImageIndex { get; set; } = -1;
        public int LargeImageIndex { get; set; } = -1;
        public bool AllowGlyphSkinning { get; set; }
        public Image SvgImage { get; set; }
    }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    /// <summary>A command shown by links on the ribbon, menus and status bar; every link shows its current state.</summary>
    public class BarItem : Component
    {
        private string _caption = "";
        private bool _enabled = true;
        private BarItemVisibility _visibility;
        internal event EventHandler Changed;
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        public string Name { get; set; }
        public int Id { get; set; }
        public string Caption { get => _caption; set { _caption = value ?? ""; OnChanged(); } }
        public bool Enabled { get => _enabled; set { _enabled = value; OnChanged(); } }
        public BarItemVisibility Visibility { get => _visibility; set { _visibility = value; OnChanged(); } }
        public string Hint { get; set; }
        public string Description { get; set; }
        public object Tag { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public Image LargeGlyph { get => ImageOptions.LargeImage; set => ImageOptions.LargeImage = value; }
        public int ImageIndex { get => ImageOptions.ImageIndex; set => ImageOptions.ImageIndex = value; }
        public int LargeImageIndex { get => ImageOptions.LargeImageIndex; set => ImageOptions.LargeImageIndex = value; }
        public RibbonItemStyles RibbonStyle { get; set; }
        /// <summary>
        /// The shortcut is stored but never bound to a key, so pressing it does nothing here, while
        /// DevExpress runs the item's click on that key.
        /// </summary>
        public BarShortcut ItemShortcut { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public bool AllowHtmlText { get; set; }
        public BarManager Manager { get; set; }
        internal RibbonControl Ribbon { get; set; }
        internal readonly List<BarItemLink> AllLinks = new List<BarItemLink>();
        public IList<BarItemLink> Links => AllLinks;
        /// <summary>
        /// Only Never hides an item in this stub, so OnlyInCustomizing items stay shown while the
        /// form runs, whereas DevExpress hides them outside customization.
        /// </summary>
        public bool IsVisible => _visibility != BarItemVisibility.Never;

        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemPress;

        /// <summary>Runs the item's command as a click on the given link does.</summary>
        public virtual void PerformClick(BarItemLink link = null)
        {
            if (!_enabled) return;
            var e = new ItemClickEventArgs(this, link ?? AllLinks.FirstOrDefault());
            ItemPress?.Invoke(this, e);
            OnClick(e);
            ItemClick?.Invoke(this, e);
            Ribbon?.RaiseItemClick(e);
            Manager?.RaiseItemClick(e);
        }
        protected virtual void OnClick(ItemClickEventArgs e) { }
        public void PerformClick() => PerformClick(null);
        public void Refresh() => OnChanged();
    }

    public class BarButtonItem : BarItem
    {
        private bool _down;
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }
        public BarButtonStyle ButtonStyle { get; set; }
        public bool ActAsDropDown { get; set; }
        public object DropDownControl { get; set; }
        /// <summary>
        /// GroupIndex is ignored here, so each check button toggles on its own; in DevExpress,
        /// check buttons that share a nonzero GroupIndex act as a radio group.
        /// </summary>
        public int GroupIndex { get; set; }
        public bool Down { get => _down; set { _down = value; OnChanged(); DownChanged?.Invoke(this, new ItemClickEventArgs(this, null)); } }
        public event ItemClickEventHandler DownChanged;
        protected override void OnClick(ItemClickEventArgs e)
        {
            if (ButtonStyle == BarButtonStyle.Check || ButtonStyle == BarButtonStyle.CheckDropDown) Down = !Down;
        }
    }

    public class BarCheckItem : BarItem
    {
        private bool _checked;
        public bool Checked { get => _checked; set { _checked = value; OnChanged(); CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); } }
        public event ItemClickEventHandler CheckedChanged;
        protected override void OnClick(ItemClickEventArgs e) { Checked = !Checked; }
    }

    public class BarToggleSwitchItem : BarCheckItem { }

    public class BarStaticItem : BarItem
    {
        public int Width { get; set; }
    }

    public class BarHeaderItem : BarItem { public int MultiColumn { get; set; } }

    public class BarEditItem : BarItem
    {
        private object _editValue;
        public DevExpress.XtraEditors.Repository.RepositoryItem Edit { get; set; }
        public object EditValue { get => _editValue; set { _editValue = value; OnChanged(); EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        public event EventHandler EditValueChanged;
    }

    /// <summary>Item with a sub-menu of links: clicking it opens them as a menu.</summary>
    public class BarSubItem : BarItem
    {
        public BarSubItem() { ItemLinks = new BarItemLinkCollection(this); }
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLinkCollection LinksPersistInfo => ItemLinks;
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public MenuDrawMode MenuDrawMode { get; set; }
        protected override void OnClick(ItemClickEventArgs e)
        {
            var strip = ItemLinks.ToStrip();
            strip.Show(Cursor.Position);
        }
    }

    public class BarButtonGroup : BarItem
    {
        public BarButtonGroup() { ItemLinks = new BarItemLinkCollection(this); }
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLinkCollection LinksPersistInfo => ItemLinks;
        public ButtonGroupsLayout ButtonGroupsLayout { get; set; }
    }
    public enum ButtonGroupsLayout { Default, Auto, TwoRows, ThreeRows }

    /// <summary>Gallery item on the ribbon: clicking it opens the gallery's items as a menu.</summary>
    public class RibbonGalleryBarItem : BarItem
    {
        public Gallery Gallery { get; } = new Gallery();
        protected override void OnClick(ItemClickEventArgs e) { Gallery.ToStrip(this).Show(Cursor.Position); }
    }

    public class BarItemLink
    {
        internal BarItemLink(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; item.AllLinks.Add(this); }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
        public string Caption { get => Item.Caption; set => Item.Caption = value; }
        public bool Visible { get; set; } = true;
        public bool Enabled => Item.Enabled;
        public object Data { get; set; }
        internal Control Shown;
        public Rectangle ScreenBounds => Shown != null && Shown.IsHandleCreated ? Shown.RectangleToScreen(Shown.ClientRectangle) : Rectangle.Empty;
        public Rectangle Bounds => Shown != null ? Shown.Bounds : Rectangle.Empty;
        public void Focus() { Shown?.Focus(); }
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; }
        public bool BeginGroup { get; }
    }

    /// <summary>The links of a page group, menu or status bar; a change tells the owner to show it again.</summary>
    public class BarItemLinkCollection : List<BarItemLink>
    {
        internal readonly object Owner;
        internal event EventHandler Changed;
        internal BarItemLinkCollection(object owner) { Owner = owner; }
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public BarItemLink Add(BarItem item) => Add(item, false);
        public BarItemLink Add(BarItem item, bool beginGroup)
        {
            var link = new BarItemLink(item, beginGroup);
            base.Add(link);
            OnChanged();
            return link;
        }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public void AddRange(LinkPersistInfo[] infos) { foreach (var i in infos) Add(i.Item, i.BeginGroup); }
        public new void Remove(BarItemLink link) { base.Remove(link); link.Item.AllLinks.Remove(link); OnChanged(); }
        public void Remove(BarItem item) { foreach (var l in this.Where(l => l.Item == item).ToList()) Remove(l); }
        public new void Clear() { foreach (var l in this) l.Item.AllLinks.Remove(l); base.Clear(); OnChanged(); }

        internal ContextMenuStrip ToStrip()
        {
            var strip = new ContextMenuStrip();
            foreach (var link in this)
            {
                if (!link.Visible || !link.Item.IsVisible) continue;
                if (link.BeginGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                var l = link;
                if (l.Item is BarSubItem sub)
                {
                    var mi = new ToolStripMenuItem(sub.Caption, sub.ImageOptions.Image) { Enabled = sub.Enabled };
                    foreach (ToolStripItem child in sub.ItemLinks.ToStrip().Items.Cast<ToolStripItem>().ToList()) mi.DropDownItems.Add(child);
                    strip.Items.Add(mi);
                }
                else if (l.Item is BarHeaderItem || l.Item is BarStaticItem)
                    strip.Items.Add(new ToolStripLabel(l.Item.Caption));
                else
                    strip.Items.Add(new ToolStripMenuItem(l.Item.Caption, l.Item.ImageOptions.Image, (s, e) => l.Item.PerformClick(l)) { Enabled = l.Item.Enabled, Checked = (l.Item as BarCheckItem)?.Checked ?? (l.Item as BarButtonItem)?.Down ?? false });
            }
            return strip;
        }
    }

    public class BarManagerItems : List<BarItem>
    {
        private readonly BarManager _manager;
        internal BarManagerItems(BarManager manager) { _manager = manager; }
        public new void Add(BarItem item) { item.Manager = _manager; base.Add(item); }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
    }

    public class BarManager : Component, ISupportInitialize
    {
        public BarManager() { Items = new BarManagerItems(this); }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public Control Form { get; set; }
        public BarManagerItems Items { get; }
        public List<BarDockControl> DockControls { get; } = new List<BarDockControl>();
        public int MaxItemId { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public bool AllowCustomization { get; set; }
        public event ItemClickEventHandler ItemClick;
        internal void RaiseItemClick(ItemClickEventArgs e) => ItemClick?.Invoke(this, e);
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing here, so each change shows at once; in DevExpress
        /// they hold back updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }

    public class BarDockControl : Control
    {
        public BarManager Manager { get; set; }
        public BarDockControl() { Size = Size.Empty; }
    }

    /// <summary>A pop-up menu of item links, shown as a context menu.</summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private ContextMenuStrip _strip;
        public PopupMenu() { ItemLinks = new BarItemLinkCollection(this); }
        public PopupMenu(IContainer container) : this() { container?.Add(this); }
        public PopupMenu(BarManager manager) : this() { Manager = manager; }
        public string Name { get; set; }
        public BarManager Manager { get; set; }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLinkCollection LinksPersistInfo => ItemLinks;
        public MenuDrawMode MenuDrawMode { get; set; }
        /// <summary>
        /// MinWidth and MenuDrawMode are stored but the context menu ignores them, unlike
        /// DevExpress, which uses them to size and draw the menu.
        /// </summary>
        public int MinWidth { get; set; }
        public bool Visible => _strip != null && _strip.Visible;
        public event CancelEventHandler BeforePopup;
        public event EventHandler CloseUp;
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void ShowPopup(Point screenPoint)
        {
            var e = new CancelEventArgs();
            BeforePopup?.Invoke(this, e);
            if (e.Cancel) return;
            _strip = ItemLinks.ToStrip();
            _strip.Closed += (s, a) => CloseUp?.Invoke(this, EventArgs.Empty);
            _strip.Show(screenPoint);
        }
        public void ShowPopup(BarManager manager, Point screenPoint) => ShowPopup(screenPoint);
        public void HidePopup() { _strip?.Close(); }
    }

    /// <summary>A panel shown in a drop-down; here a plain Panel.</summary>
    public class PopupControlContainer : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public PopupControlContainer() { }
        public PopupControlContainer(IContainer container) { container?.Add(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public RibbonControl Ribbon { get; set; }
        public BarManager Manager { get; set; }
        public new DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public bool ShowCloseButton { get; set; }
        /// <summary>
        /// Showing and hiding do nothing in this stub; DevExpress opens the container as a
        /// drop-down at that point and closes it again.
        /// </summary>
        public void ShowPopup(Point p) { }
        public void HidePopup() { }
    }
}

namespace DevExpress.XtraBars.Alerter
{


    /// <summary>Alert windows: a plain stand-in that shows the message in a small window that closes by itself.</summary>
    public class AlertControl : Component
    {
        public AlertControl() { }
        public AlertControl(IContainer container) : this() { container?.Add(this); }
        public int AutoFormDelay { get; set; } = 7000;
        public bool ShowCloseButton { get; set; } = true;
        public bool AllowHtmlText { get; set; }
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public void Show(Form owner, string caption, string text) => Show(owner, caption, text, null);
        /// <summary>
        /// The image argument, ShowCloseButton and AllowHtmlText are ignored here, and the delay is
        /// raised to at least 500 ms, while DevExpress alert windows show the image, a close button
        /// and formatted text.
        /// </summary>
        public void Show(Form owner, string caption, string text, Image image)
        {
            var f = new Form { Text = caption, FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false, StartPosition = FormStartPosition.Manual, Size = new Size(300, 120), TopMost = true };
            f.Controls.Add(new Label { Text = text, Dock = DockStyle.Fill, Padding = new Padding(8) });
            var area = Screen.PrimaryScreen.WorkingArea;
            f.Location = new Point(area.Right - f.Width - 8, area.Bottom - f.Height - 8);
            var t = new Timer { Interval = Math.Max(500, AutoFormDelay) };
            t.Tick += (s, e) => { t.Stop(); t.Dispose(); f.Close(); };
            f.FormClosed += (s, e) => f.Dispose();
            t.Start();
            if (owner != null && !owner.IsDisposed) f.Show(owner); else f.Show();
        }
    }
}
