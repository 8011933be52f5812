// Stand-in for DevExpress XtraBars.Ribbon (not served), built on Windows Forms: the ribbon is a panel with a
// TabControl of its visible pages; each page shows its groups as group boxes holding one button per item link, so
// every item can be clicked. The status bar is a StatusStrip, galleries and menus open as context menus, and the
// backstage view is a panel laid over the form.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Ribbon
{
    /// <summary>
    /// The ribbon rebuilds all its tabs from its pages, groups and links whenever a page, group,
    /// category or link collection changes. ScheduleBuild merges these changes into one posted
    /// Build, holds it while BeginInit is open or the handle is missing, and OnHandleCreated runs
    /// the first build. Each shown control keeps its link in Tag and the link keeps the control in
    /// Shown, so item changes update text, enabled and visible state without a rebuild, and a group
    /// is re-laid out only when a control's visibility flips. The status bar posts its rebuilds the
    /// same way, and the backstage view rebuilds its button list each time it is shown.
    /// </summary>
    [Flags]
    public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4, All = 7 }
    public enum RibbonControlStyle { Default, Office2007, Office2010, Office2013, MacOffice, TabletOffice, Office2019, OfficeUniversal }
    public enum RibbonPageGroupState { Auto, Expanded, Collapsed }
    public enum GallerySizeMode { None, Vertical, Both }

    // ---------------- galleries ----------------
    public class GalleryItem
    {
        public GalleryItem() { }
        public GalleryItem(Image image, string caption, string description) { ImageOptions.Image = image; Caption = caption; Description = description; }
        public string Caption { get; set; }
        public string Description { get; set; }
        public string Hint { get; set; }
        public object Value { get; set; }
        public object Tag { get; set; }
        public bool Checked { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public GalleryItemGroup GalleryGroup { get; internal set; }
    }

    public class GalleryItemCollection : List<GalleryItem>
    {
        private readonly GalleryItemGroup _group;
        internal GalleryItemCollection(GalleryItemGroup group) { _group = group; }
        public new void Add(GalleryItem item) { item.GalleryGroup = _group; base.Add(item); }
        public void AddRange(GalleryItem[] items) { foreach (var i in items) Add(i); }
    }

    public class GalleryItemGroup
    {
        public GalleryItemGroup() { Items = new GalleryItemCollection(this); }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public GalleryItemCollection Items { get; }
    }

    public class GalleryItemGroupCollection : List<GalleryItemGroup>
    {
        public void AddRange(GalleryItemGroup[] groups) { base.AddRange(groups); }
        public GalleryItemGroup Item(int index) => this[index];
    }

    public class GalleryAppearance
    {
        public AppearanceObject GroupCaption { get; } = new AppearanceObject();
        public StateAppearances ItemCaptionAppearance { get; } = new StateAppearances();
    }

    /// <summary>Groups of items; shown as a menu whose items raise GalleryItemClick.</summary>
    public class Gallery
    {
        public GalleryItemGroupCollection Groups { get; } = new GalleryItemGroupCollection();
        public GalleryAppearance Appearance { get; } = new GalleryAppearance();
        public bool AllowFilter { get; set; }
        public bool AllowHoverImages { get; set; }
        public GallerySizeMode AutoSize { get; set; }
        public GallerySizeMode SizeMode { get; set; }
        /// <summary>
        /// Layout settings such as ColumnCount, RowCount, ImageSize and AllowFilter are stored but
        /// ignored here, because the gallery only opens as a plain menu.
        /// </summary>
        public int ColumnCount { get; set; }
        public int RowCount { get; set; }
        public bool DrawImageBackground { get; set; }
        public bool FixedHoverImageSize { get; set; }
        public Size ImageSize { get; set; }
        public Locations ItemImageLocation { get; set; }
        public bool ShowItemText { get; set; }
        public bool UseMaxImageSize { get; set; }
        public event GalleryItemClickEventHandler ItemClick;
        internal void RaiseItemClick(object sender, GalleryItem item, GalleryItemClickEventHandler extra)
        {
            foreach (var g in Groups) foreach (var i in g.Items) if (i != item && ItemCheckMode) i.Checked = false;
            var e = new GalleryItemClickEventArgs(this, item);
            ItemClick?.Invoke(sender, e);
            extra?.Invoke(sender, e);
        }
        internal bool ItemCheckMode { get; set; }

        internal ContextMenuStrip ToStrip(object sender, GalleryItemClickEventHandler extra = null)
        {
            var strip = new ContextMenuStrip();
            foreach (var g in Groups.Where(g => g.Visible))
            {
                if (!string.IsNullOrEmpty(g.Caption)) strip.Items.Add(new ToolStripLabel(g.Caption) { Font = new Font(strip.Font, FontStyle.Bold) });
                foreach (var item in g.Items.Where(i => i.Visible))
                {
                    var it = item;
                    strip.Items.Add(new ToolStripMenuItem(it.Caption, it.Image, (s, e) => RaiseItemClick(sender, it, extra)) { Checked = it.Checked, Enabled = it.Enabled, ToolTipText = it.Hint });
                }
            }
            return strip;
        }
    }

    public class GalleryItemClickEventArgs : EventArgs
    {
        public GalleryItemClickEventArgs(Gallery gallery, GalleryItem item) { Gallery = gallery; Item = item; }
        public Gallery Gallery { get; }
        public GalleryItem Item { get; }
    }
    public delegate void GalleryItemClickEventHandler(object sender, GalleryItemClickEventArgs e);

    public class GalleryDropDown : PopupMenu
    {
        public GalleryDropDown() { }
        public GalleryDropDown(IContainer container) : base(container) { }
        public Gallery Gallery { get; } = new Gallery();
        public event GalleryItemClickEventHandler GalleryItemClick;
        public new void ShowPopup(Point screenPoint)
        {
            var strip = Gallery.ToStrip(this, (s, e) => GalleryItemClick?.Invoke(s, e));
            if (ItemLinks.Count > 0) { strip.Items.Add(new ToolStripSeparator()); foreach (ToolStripItem i in ItemLinks.ToStrip().Items.Cast<ToolStripItem>().ToList()) strip.Items.Add(i); }
            strip.Show(screenPoint);
        }
    }

    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu() { }
        public ApplicationMenu(IContainer container) : base(container) { }
        /// <summary>
        /// The pane containers are never shown here, so the menu shows only its links; DevExpress
        /// shows them beside and below the menu.
        /// </summary>
        public Control BottomPaneControlContainer { get; set; }
        public Control RightPaneControlContainer { get; set; }
        public bool ShowRightPane { get; set; }
    }

    /// <summary>
    /// A radial menu opens here as an ordinary context menu rather than as the circular menu
    /// DevExpress draws.
    /// </summary>
    public class RadialMenu : PopupMenu
    {
        public RadialMenu() { }
        public RadialMenu(IContainer container) : base(container) { }
        public bool CloseOnOuterMouseClick { get; set; }
        public bool CollapseOnOuterMouseClick { get; set; }
        public Image Glyph { get; set; }
    }

    // ---------------- backstage view ----------------
    public class BackstageViewItemEventArgs : EventArgs
    {
        public BackstageViewItemEventArgs(BackstageViewItemBase item) { Item = item; }
        public BackstageViewItemBase Item { get; }
    }
    public delegate void BackstageViewItemEventHandler(object sender, BackstageViewItemEventArgs e);

    public class BackstageViewItemBase : Component
    {
        private bool _enabled = true;
        private string _caption = "";
        internal event EventHandler Changed;
        public string Name { get; set; }
        public string Caption { get => _caption; set { _caption = value ?? ""; Changed?.Invoke(this, EventArgs.Empty); } }
        public bool Enabled { get => _enabled; set { _enabled = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public event BackstageViewItemEventHandler ItemClick;
        internal virtual void PerformClick(BackstageViewControl owner) => ItemClick?.Invoke(this, new BackstageViewItemEventArgs(this));
    }

    public class BackstageViewButtonItem : BackstageViewItemBase { }

    public class BackstageViewTabItem : BackstageViewItemBase
    {
        public BackstageViewClientControl ContentControl { get; set; }
        public bool Selected { get; set; }
        internal override void PerformClick(BackstageViewControl owner) { base.PerformClick(owner); owner.SelectedTab = this; }
    }

    public class BackstageViewClientControl : Panel { }

    /// <summary>The application button's page: a list of tab and button items at the left, the chosen tab's
    /// content at the right, and a back button. ShowApplicationButtonContentControl lays it over the form.</summary>
    public class BackstageViewControl : Control, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly FlowLayoutPanel _menu = new FlowLayoutPanel { Dock = DockStyle.Left, Width = 180, FlowDirection = FlowDirection.TopDown, WrapContents = false };
        private readonly Panel _content = new Panel { Dock = DockStyle.Fill };
        private BackstageViewTabItem _selected;
        public BackstageViewControl()
        {
            Items = new BackstageViewItemCollection(this);
            Controls.Add(_content);
            Controls.Add(_menu);
            Visible = false;
        }
        public BackstageViewItemCollection Items { get; }
        public Control OwnerControl { get; set; }
        public int SelectedTabIndex { get => Items.OfType<BackstageViewTabItem>().ToList().IndexOf(_selected); set { var tabs = Items.OfType<BackstageViewTabItem>().ToList(); if (value >= 0 && value < tabs.Count) SelectedTab = tabs[value]; } }
        public BackstageViewTabItem SelectedTab
        {
            get => _selected;
            set
            {
                _selected = value;
                foreach (var t in Items.OfType<BackstageViewTabItem>()) t.Selected = t == value;
                _content.Controls.Clear();
                if (value?.ContentControl != null) { value.ContentControl.Dock = DockStyle.Fill; _content.Controls.Add(value.ContentControl); value.ContentControl.Visible = true; }
            }
        }
        public event EventHandler Shown;
        public event EventHandler Hidden;

        internal void Build()
        {
            _menu.Controls.Clear();
            var back = new Button { Text = "←", Width = 170 };
            back.Click += (s, e) => Close();
            _menu.Controls.Add(back);
            foreach (var item in Items.Where(i => i.Visible))
            {
                var it = item;
                var b = new Button { Text = it.Caption, Enabled = it.Enabled, Width = 170, Tag = it };
                it.Changed -= ItemChanged; it.Changed += ItemChanged;
                b.Click += (s, e) => it.PerformClick(this);
                _menu.Controls.Add(b);
            }
        }
        private void ItemChanged(object sender, EventArgs e) { foreach (Control c in _menu.Controls) if (c.Tag == sender) { c.Enabled = ((BackstageViewItemBase)sender).Enabled; c.Text = ((BackstageViewItemBase)sender).Caption; } }

        public void ShowBackstage()
        {
            var form = (OwnerControl ?? this).FindForm();
            if (form != null && Parent != form) form.Controls.Add(this);
            Build();
            if (_selected == null) SelectedTab = Items.OfType<BackstageViewTabItem>().FirstOrDefault(t => t.Selected) ?? Items.OfType<BackstageViewTabItem>().FirstOrDefault();
            else SelectedTab = _selected;
            Dock = DockStyle.Fill;
            Visible = true;
            BringToFront();
            Shown?.Invoke(this, EventArgs.Empty);
        }
        public void Close() { Visible = false; Hidden?.Invoke(this, EventArgs.Empty); }
    }

    public class BackstageViewItemCollection : List<BackstageViewItemBase>
    {
        private readonly BackstageViewControl _owner;
        internal BackstageViewItemCollection(BackstageViewControl owner) { _owner = owner; }
        public void AddRange(BackstageViewItemBase[] items) { base.AddRange(items); }
    }

    // ---------------- ribbon ----------------
    public class RibbonPageGroup : Component
    {
        private string _text = "";
        private bool _visible = true;
        internal RibbonPage Page;
        public RibbonPageGroup() { ItemLinks = new BarItemLinkCollection(this); ItemLinks.Changed += (s, e) => Page?.Ribbon?.ScheduleBuild(); }
        public RibbonPageGroup(string text) : this() { _text = text; }
        public string Name { get; set; }
        public string Text { get => _text; set { _text = value ?? ""; Page?.Ribbon?.ScheduleBuild(); } }
        public bool Visible { get => _visible; set { _visible = value; Page?.Ribbon?.ScheduleBuild(); } }
        public bool Enabled { get; set; } = true;
        public bool AllowTextClipping { get; set; }
        public bool ShowCaptionButton { get; set; }
        public RibbonPageGroupState State { get; set; }
        public object Tag { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public BarItemLinkCollection ItemLinks { get; }
    }

    public class RibbonPageGroupCollection : List<RibbonPageGroup>
    {
        private readonly RibbonPage _page;
        internal RibbonPageGroupCollection(RibbonPage page) { _page = page; }
        public new void Add(RibbonPageGroup g) { g.Page = _page; base.Add(g); _page.Ribbon?.ScheduleBuild(); }
        public void AddRange(RibbonPageGroup[] groups) { foreach (var g in groups) { g.Page = _page; base.Add(g); } _page.Ribbon?.ScheduleBuild(); }
        public new void Remove(RibbonPageGroup g) { base.Remove(g); _page.Ribbon?.ScheduleBuild(); }
    }

    public class RibbonPageViewInfo
    {
        private readonly RibbonPage _page;
        internal RibbonPageViewInfo(RibbonPage page) { _page = page; }
        public Rectangle Bounds => _page.Ribbon?.PageTabBounds(_page) ?? Rectangle.Empty;
    }

    public class RibbonPage : Component
    {
        private string _text = "";
        private bool _visible = true;
        private RibbonControl _ribbon;
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); PageInfo = new RibbonPageViewInfo(this); }
        public RibbonPage(string text) : this() { _text = text; }
        public string Name { get; set; }
        public string Text { get => _text; set { _text = value ?? ""; Ribbon?.ScheduleBuild(); } }
        public bool Visible { get => _visible; set { _visible = value; Ribbon?.ScheduleBuild(); } }
        public object Tag { get; set; }
        public RibbonPageGroupCollection Groups { get; }
        public RibbonPageViewInfo PageInfo { get; }
        public RibbonPageCategory Category { get; internal set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public RibbonControl Ribbon { get => _ribbon ?? Category?.Ribbon; internal set => _ribbon = value; }
    }

    public class RibbonPageCollection : List<RibbonPage>
    {
        private readonly Action<RibbonPage> _attach;
        private readonly Action _changed;
        internal RibbonPageCollection(Action<RibbonPage> attach, Action changed) { _attach = attach; _changed = changed; }
        public new void Add(RibbonPage p) { _attach(p); base.Add(p); _changed(); }
        public void AddRange(RibbonPage[] pages) { foreach (var p in pages) { _attach(p); base.Add(p); } _changed(); }
        public new void Remove(RibbonPage p) { base.Remove(p); _changed(); }
        public new void Insert(int index, RibbonPage p) { _attach(p); base.Insert(index, p); _changed(); }
        public RibbonPage this[string text] => this.FirstOrDefault(p => p.Text == text);
    }

    public class RibbonPageCategory : Component
    {
        private bool _visible = true;
        internal RibbonControl Ribbon;
        public RibbonPageCategory() { Pages = new RibbonPageCollection(p => p.Category = this, () => Ribbon?.ScheduleBuild()); }
        public RibbonPageCategory(string text, Color color) : this() { Text = text; Color = color; }
        public string Name { get; set; }
        public string Text { get; set; }
        public Color Color { get; set; }
        public bool AutoStretchPageHeaders { get; set; }
        public bool Visible { get => _visible; set { _visible = value; Ribbon?.ScheduleBuild(); } }
        public RibbonPageCollection Pages { get; }
    }

    public class RibbonPageCategoryCollection : List<RibbonPageCategory>
    {
        private readonly RibbonControl _ribbon;
        internal RibbonPageCategoryCollection(RibbonControl ribbon) { _ribbon = ribbon; }
        public new void Add(RibbonPageCategory c) { c.Ribbon = _ribbon; base.Add(c); _ribbon.ScheduleBuild(); }
        public void AddRange(RibbonPageCategory[] cats) { foreach (var c in cats) Add(c); }
    }

    public class RibbonQuickAccessToolbar
    {
        public bool ShowCustomizeItem { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection(null);
    }

    public class RibbonBarManager : BarManager
    {
        internal RibbonBarManager(RibbonControl ribbon) { Ribbon = ribbon; }
        public RibbonControl Ribbon { get; }
    }

    public class RibbonItemCollection : List<BarItem>
    {
        private readonly RibbonControl _ribbon;
        internal RibbonItemCollection(RibbonControl ribbon) { _ribbon = ribbon; }
        public new void Add(BarItem item) { item.Ribbon = _ribbon; item.Manager = _ribbon.Manager; base.Add(item); }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
    }

    /// <summary>The ribbon: an application button and a TabControl with one tab per visible page (pages of visible
    /// categories included); a tab shows its page's visible groups, each with one button per item link.</summary>
    public class RibbonControl : Control, ISupportInitialize
    {
        private readonly TabControl _tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly Button _appButton = new Button { Dock = DockStyle.Left, Width = 28, Text = "≡" };
        private RibbonPage _selected;
        private bool _buildPending, _building, _initializing;
        private readonly List<RibbonPage> _shownPages = new List<RibbonPage>();

        public RibbonControl()
        {
            Dock = DockStyle.Top;
            Height = 116;
            Items = new RibbonItemCollection(this);
            Pages = new RibbonPageCollection(p => p.Ribbon = this, ScheduleBuild);
            PageCategories = new RibbonPageCategoryCollection(this);
            Manager = new RibbonBarManager(this);
            ExpandCollapseItem = new BarButtonItem { Name = "ExpandCollapseItem", Visibility = BarItemVisibility.Never };
            SearchEditItem = new BarEditItem { Name = "SearchEditItem", Visibility = BarItemVisibility.Never };
            Controls.Add(_tabs);
            Controls.Add(_appButton);
            _appButton.Click += (s, e) => ShowApplicationButtonContentControl();
            _tabs.SelectedIndexChanged += (s, e) =>
            {
                if (_building) return;
                var page = _tabs.SelectedIndex >= 0 && _tabs.SelectedIndex < _shownPages.Count ? _shownPages[_tabs.SelectedIndex] : null;
                if (page == _selected) return;
                _selected = page;
                // This event is raised only after the page has already changed, and its Cancel
                // flag is never read, so it cannot stop the switch as it can in DevExpress.
                SelectedPageChanging?.Invoke(this, new RibbonPageChangingEventArgs(page));
                SelectedPageChanged?.Invoke(this, EventArgs.Empty);
            };
        }

        public RibbonItemCollection Items { get; }
        public RibbonPageCollection Pages { get; }
        public RibbonPageCategoryCollection PageCategories { get; }
        public RibbonBarManager Manager { get; }
        public BarButtonItem ExpandCollapseItem { get; }
        public BarEditItem SearchEditItem { get; }
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        /// <summary>
        /// The quick access toolbar's links are never shown here, unlike DevExpress, which draws
        /// them as a small toolbar on the ribbon.
        /// </summary>
        public RibbonQuickAccessToolbar Toolbar { get; } = new RibbonQuickAccessToolbar();
        public object ApplicationButtonDropDownControl { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public int MaxItemId { get; set; }
        /// <summary>
        /// Minimized, RibbonStyle and ShowPageHeadersMode are stored, but the tabs never collapse
        /// or hide their headers, whereas DevExpress uses these settings to draw and collapse the
        /// ribbon.
        /// </summary>
        public bool Minimized { get; set; }
        public RibbonControlStyle RibbonStyle { get; set; }
        public DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public DefaultBoolean ShowExpandCollapseButton { get; set; }
        public bool ShowToolbarCustomizeItem { get; set; }
        public ShowPageHeadersMode ShowPageHeadersMode { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public event ItemClickEventHandler ItemClick;
        public event EventHandler SelectedPageChanged;
        public event RibbonPageChangingEventHandler SelectedPageChanging;
        internal void RaiseItemClick(ItemClickEventArgs e) => ItemClick?.Invoke(this, e);

        public RibbonPage SelectedPage
        {
            get => _selected;
            set
            {
                _selected = value;
                // A hidden page of a shown category that the code selects is shown (the next Build selects it).
                if (value != null && !value.Visible && value.Category != null && value.Category.Visible) value.Visible = true;
                int i = _shownPages.IndexOf(value); if (i >= 0 && _tabs.SelectedIndex != i) _tabs.SelectedIndex = i;
            }
        }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; ScheduleBuild(); }

        public void ShowApplicationButtonContentControl()
        {
            if (ApplicationButtonDropDownControl is BackstageViewControl bs) { if (bs.OwnerControl == null) bs.OwnerControl = this; bs.ShowBackstage(); }
            else if (ApplicationButtonDropDownControl is PopupMenu pm) pm.ShowPopup(_appButton.PointToScreen(new Point(0, _appButton.Height)));
        }

        internal Rectangle PageTabBounds(RibbonPage page)
        {
            int i = _shownPages.IndexOf(page);
            if (i < 0 || !_tabs.IsHandleCreated) return Rectangle.Empty;
            var r = _tabs.GetTabRect(i);
            r.Offset(_tabs.Left, _tabs.Top);
            return r;
        }

        internal void ScheduleBuild()
        {
            if (_initializing) return;
            if (!IsHandleCreated) { _buildPending = true; return; }
            if (_buildPending) return;
            _buildPending = true;
            BeginInvoke(new Action(Build));
        }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); _buildPending = false; Build(); }

        private IEnumerable<RibbonPage> VisiblePages() =>
            Pages.Where(p => p.Visible).Concat(PageCategories.Where(c => c.Visible).SelectMany(c => c.Pages.Where(p => p.Visible)));

        private void Build()
        {
            _buildPending = false;
            if (IsDisposed) return;
            _building = true;
            try
            {
                var keep = _selected;
                _tabs.SuspendLayout();
                foreach (TabPage t in _tabs.TabPages) t.Dispose();
                _tabs.TabPages.Clear();
                _shownPages.Clear();
                foreach (var page in VisiblePages())
                {
                    var tab = new TabPage(page.Text);
                    var row = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
                    foreach (var group in page.Groups.Where(g => g.Visible)) row.Controls.Add(BuildGroup(group));
                    tab.Controls.Add(row);
                    _tabs.TabPages.Add(tab);
                    _shownPages.Add(page);
                }
                int i = _shownPages.IndexOf(keep);
                if (i < 0 && _shownPages.Count > 0) i = 0;
                if (i >= 0) _tabs.SelectedIndex = i;
                _selected = i >= 0 ? _shownPages[i] : keep;
                _tabs.ResumeLayout();
            }
            finally { _building = false; }
        }

        private Control BuildGroup(RibbonPageGroup group)
        {
            // Enabled is read only when the group is built and its setter schedules no rebuild, so
            // a later change takes effect only at the next rebuild; DevExpress applies it at once.
            var box = new GroupBox { Text = group.Text, Enabled = group.Enabled };
            var holder = new Panel();
            foreach (var link in group.ItemLinks) AddLink(holder, link);
            box.Controls.Add(holder);
            holder.Location = new Point(4, 16);
            ArrangeGroup(box);
            return box;
        }

        /// <summary>Puts the shown buttons of a group in columns of up to three and sizes the group to them.</summary>
        private static void ArrangeGroup(GroupBox box)
        {
            var holder = box.Controls[0];
            // Each item's RibbonStyle is ignored here: every control keeps its own preferred size
            // in columns of three, while DevExpress draws large or small buttons by each item's
            // RibbonStyle.
            int x = 0, y = 0, colWidth = 0, rows = 0, height = 0;
            foreach (Control c in holder.Controls)
            {
                if (c.Tag is BarItemLink l && !(l.Visible && l.Item.IsVisible)) continue;
                var size = c.GetPreferredSize(Size.Empty);
                if (rows == 3) { x += colWidth + 4; y = 0; colWidth = 0; rows = 0; }
                c.SetBounds(x, y, size.Width, size.Height);
                y += size.Height + 2;
                height = Math.Max(height, y);
                colWidth = Math.Max(colWidth, size.Width);
                rows++;
            }
            holder.Size = new Size(Math.Max(40, x + colWidth), Math.Max(20, height));
            box.Size = new Size(holder.Width + 8, holder.Height + 22);
        }

        private void AddLink(Control parent, BarItemLink link)
        {
            var item = link.Item;
            if (item is BarButtonGroup bg) { foreach (var l in bg.ItemLinks) AddLink(parent, l); return; }
            Control c;
            if (item is BarStaticItem || item is BarHeaderItem) c = new Label { AutoSize = true };
            else if (item is BarCheckItem) { var cb = new CheckBox { AutoSize = true }; cb.Click += (s, e) => item.PerformClick(link); c = cb; }
            else
            {
                // Hint and SuperTip are never shown as tips on these buttons, unlike DevExpress,
                // which shows them when the pointer rests on an item.
                var b = new Button { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, FlatStyle = FlatStyle.Flat, TextImageRelation = TextImageRelation.ImageBeforeText };
                b.FlatAppearance.BorderSize = 0;
                b.Click += (s, e) => ClickLink(link, b);
                b.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) ShowDropDown(link, b); };
                c = b;
            }
            link.Shown = c;
            c.Tag = link;
            item.Changed -= ItemStateChanged;
            item.Changed += ItemStateChanged;
            UpdateShown(link);
            parent.Controls.Add(c);
        }

        private void ClickLink(BarItemLink link, Control shown)
        {
            if (link.Item is BarButtonItem bb && bb.ActAsDropDown && bb.DropDownControl != null) { ShowDropDown(link, shown); return; }
            if (link.Item is BarSubItem || link.Item is RibbonGalleryBarItem) { ShowDropDown(link, shown); return; }
            link.Item.PerformClick(link);
        }

        private void ShowDropDown(BarItemLink link, Control shown)
        {
            var at = shown.PointToScreen(new Point(0, shown.Height));
            if (!link.Item.Enabled) return;
            switch (link.Item)
            {
                case BarButtonItem bb when bb.DropDownControl is GalleryDropDown gd: gd.ShowPopup(at); break;
                case BarButtonItem bb when bb.DropDownControl is PopupMenu pm: pm.ShowPopup(at); break;
                case BarSubItem sub: sub.ItemLinks.ToStrip().Show(at); break;
                case RibbonGalleryBarItem gal: gal.Gallery.ToStrip(gal).Show(at); break;
            }
        }

        private void ItemStateChanged(object sender, EventArgs e)
        {
            var item = (BarItem)sender;
            if (InvokeRequired) { BeginInvoke(new Action(() => ItemStateChanged(sender, e))); return; }
            foreach (var link in item.AllLinks)
            {
                bool wasVisible = link.Shown != null && link.Shown.Visible;
                UpdateShown(link);
                if (link.Shown?.Parent?.Parent is GroupBox box && link.Shown.Visible != wasVisible) ArrangeGroup(box);
            }
        }

        internal static void UpdateShown(BarItemLink link)
        {
            var c = link.Shown;
            if (c == null || c.IsDisposed) return;
            var item = link.Item;
            c.Text = item.Caption;
            c.Enabled = item.Enabled;
            c.Visible = link.Visible && item.IsVisible;
            // Only ImageOptions.Image is drawn; image indexes, large images and SVG images are not
            // shown here, while DevExpress draws them.
            if (c is Button b) b.Image = item.ImageOptions.Image;
            if (c is CheckBox cb) cb.Checked = ((BarCheckItem)item).Checked;
        }

    }

    public enum ShowPageHeadersMode { Default, Show, ShowOnMultiplePages, Hide }

    public class RibbonPageChangingEventArgs : CancelEventArgs
    {
        public RibbonPageChangingEventArgs(RibbonPage page) { Page = page; }
        public RibbonPage Page { get; }
    }
    public delegate void RibbonPageChangingEventHandler(object sender, RibbonPageChangingEventArgs e);

    /// <summary>The status bar: a StatusStrip with a label per static item and a button per other item.</summary>
    public class RibbonStatusBar : StatusStrip
    {
        private bool _pending;
        public RibbonStatusBar()
        {
            ItemLinks = new BarItemLinkCollection(this);
            ItemLinks.Changed += (s, e) => Schedule();
            Dock = DockStyle.Bottom;
        }
        public BarItemLinkCollection ItemLinks { get; }
        public RibbonControl Ribbon { get; set; }
        private void Schedule()
        {
            if (!IsHandleCreated) { _pending = true; return; }
            if (_pending) return;
            _pending = true;
            BeginInvoke(new Action(Build));
        }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }
        private void Build()
        {
            _pending = false;
            Items.Clear();
            foreach (var link in ItemLinks)
            {
                var l = link;
                ToolStripItem ti = l.Item is BarStaticItem || l.Item is BarHeaderItem
                    ? new ToolStripStatusLabel { TextAlign = ContentAlignment.MiddleLeft }
                    : (ToolStripItem)new ToolStripButton(null, null, (s, e) => l.Item.PerformClick(l));
                ti.Tag = l;
                l.Item.Changed -= ItemChanged; l.Item.Changed += ItemChanged;
                Items.Add(ti);
                Update(ti);
            }
        }
        private void ItemChanged(object sender, EventArgs e)
        {
            if (InvokeRequired) { BeginInvoke(new Action(() => ItemChanged(sender, e))); return; }
            foreach (ToolStripItem ti in Items) if (((BarItemLink)ti.Tag).Item == sender) Update(ti);
        }
        private static void Update(ToolStripItem ti)
        {
            var l = (BarItemLink)ti.Tag;
            ti.Text = l.Item.Caption;
            ti.Image = l.Item.ImageOptions.Image;
            ti.Enabled = l.Item.Enabled;
            ti.Visible = l.Visible && l.Item.IsVisible;
        }
    }

    /// <summary>A form holding a ribbon and a status bar.</summary>
    public class RibbonForm : DevExpress.XtraEditors.XtraForm
    {
        private RibbonControl _ribbon;
        private RibbonStatusBar _statusBar;
        /// <summary>
        /// Setting Ribbon here only adds the control to the form, whereas DevExpress also merges
        /// the ribbon into the form's title bar.
        /// </summary>
        public RibbonControl Ribbon { get => _ribbon; set { _ribbon = value; if (value != null && !Controls.Contains(value)) Controls.Add(value); } }
        public RibbonStatusBar StatusBar { get => _statusBar; set { _statusBar = value; if (value != null && !Controls.Contains(value)) Controls.Add(value); } }
    }
}

namespace DevExpress.XtraBars.Helpers
{
    using DevExpress.XtraBars.Ribbon;
    public static class SkinHelper
    {
        /// <summary>Fills the gallery with the one look Windows Forms has; choosing it sets the skin name.</summary>
        public static void InitSkinGallery(RibbonGalleryBarItem gallery, bool useDefaultCustomization = false)
        {
            // The gallery gets a single item for the active skin, while DevExpress lists every
            // registered skin.
            gallery.Gallery.Groups.Clear();
            var g = new GalleryItemGroup { Caption = "Skins" };
            g.Items.Add(new GalleryItem { Caption = DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName, Value = DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName, Checked = true });
            gallery.Gallery.Groups.Add(g);
            gallery.Gallery.ItemClick += (s, e) => DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(Convert.ToString(e.Item.Value));
        }
        public static void InitSkinGallery(RibbonGalleryBarItem gallery, bool useDefaultCustomization, bool useDefaultEventHandler) => InitSkinGallery(gallery, useDefaultCustomization);
    }
}
