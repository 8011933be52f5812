// Stand-in for DevExpress XtraNavBar (not served), built on Windows Forms: the navigation bar is a panel that
// lists its groups with a header each and one link button per item link; clicking a link selects it and raises
// LinkClicked on the item and on the bar.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraNavBar
{
    public enum LinkSelectionModeType { None, OneInGroup, OneInControl }
    public enum NavBarGroupStyle { Default, LargeIconsText, SmallIconsText, LargeIconsList, SmallIconsList, ControlContainer }
    public enum NavBarViewKind { Default, ExplorerBar, NavigationPane, SideBar }

    public class NavBarLinkEventArgs : EventArgs
    {
        public NavBarLinkEventArgs(NavBarItemLink link) { Link = link; }
        public NavBarItemLink Link { get; }
    }
    public delegate void NavBarLinkEventHandler(object sender, NavBarLinkEventArgs e);

    public class NavBarImageOptions
    {
        public int LargeImageIndex { get; set; } = -1;
        public int SmallImageIndex { get; set; } = -1;
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public Image SmallImage { get; set; }
    }

    public class NavElement : Component
    {
        private string _caption = "";
        private bool _visible = true;
        internal NavBarControl Owner;
        public string Name { get; set; }
        public string Caption { get => _caption; set { _caption = value ?? ""; Owner?.Schedule(); } }
        public bool Visible { get => _visible; set { _visible = value; Owner?.Schedule(); } }
        /// <summary>
        /// Hint is only stored in this stub and no tooltip is ever shown, whereas DevExpress shows
        /// it as a tooltip over the element.
        /// </summary>
        public string Hint { get; set; }
        public object Tag { get; set; }
        public NavBarImageOptions ImageOptions { get; } = new NavBarImageOptions();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class NavBarItem : NavElement
    {
        private bool _enabled = true;
        internal readonly List<NavBarItemLink> AllLinks = new List<NavBarItemLink>();
        public NavBarItem() { }
        public NavBarItem(string caption) { Caption = caption; }
        public bool Enabled { get => _enabled; set { _enabled = value; Owner?.Schedule(); } }
        public Image LargeImage { get => ImageOptions.LargeImage; set => ImageOptions.LargeImage = value; }
        public Image SmallImage { get => ImageOptions.SmallImage; set { ImageOptions.SmallImage = value; Owner?.Schedule(); } }
        public IList<NavBarItemLink> Links => AllLinks;
        public NavBarControl NavBar => Owner;
        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;
        internal void RaiseClicked(NavBarItemLink link) { LinkPressed?.Invoke(this, new NavBarLinkEventArgs(link)); LinkClicked?.Invoke(this, new NavBarLinkEventArgs(link)); }
    }

    public class NavBarItemLink
    {
        public NavBarItemLink(NavBarItem item) { Item = item; item.AllLinks.Add(this); }
        public NavBarItem Item { get; }
        public string ItemName => Item.Name;
        public string Caption => Item.Caption;
        public bool Visible { get; set; } = true;
        public bool Enabled => Item.Enabled;
        public NavBarGroup Group { get; internal set; }
        public NavBarControl NavBar => Item.Owner;
        internal Control Shown;
        public void PerformClick() { NavBar?.ClickLink(this); }
    }

    public class NavLinkCollection : List<NavBarItemLink>
    {
        private readonly NavBarGroup _group;
        internal NavLinkCollection(NavBarGroup group) { _group = group; }
        public NavBarItemLink Add(NavBarItem item) { var l = new NavBarItemLink(item); Add(l); return l; }
        public new void Add(NavBarItemLink link) { link.Group = _group; base.Add(link); _group.Owner?.Schedule(); }
        public void AddRange(NavBarItemLink[] links) { foreach (var l in links) Add(l); }
        public new void Clear() { base.Clear(); _group.Owner?.Schedule(); }
        public new void Remove(NavBarItemLink link) { base.Remove(link); _group.Owner?.Schedule(); }
    }

    public class NavBarGroup : NavElement
    {
        private bool _expanded = true;
        public NavBarGroup() { ItemLinks = new NavLinkCollection(this); }
        public NavBarGroup(string caption) : this() { Caption = caption; }
        public NavLinkCollection ItemLinks { get; }
        public bool Expanded { get => _expanded; set { _expanded = value; Owner?.Schedule(); } }
        /// <summary>
        /// GroupStyle is kept but never read: every group is laid out as a header followed by one
        /// button per link, so a ControlContainer group hosts nothing, unlike DevExpress.
        /// </summary>
        public NavBarGroupStyle GroupStyle { get; set; }
        public bool NavigationPaneVisible { get; set; } = true;
        public NavBarControl NavBar => Owner;
    }

    public class NavGroupCollection : List<NavBarGroup>
    {
        private readonly NavBarControl _owner;
        internal NavGroupCollection(NavBarControl owner) { _owner = owner; }
        public new void Add(NavBarGroup g) { g.Owner = _owner; foreach (var l in g.ItemLinks) l.Item.Owner = _owner; base.Add(g); _owner.Schedule(); }
        public NavBarGroup Add() { var g = new NavBarGroup(); Add(g); return g; }
        public void AddRange(NavBarGroup[] groups) { foreach (var g in groups) Add(g); }
    }

    public class NavItemCollection : List<NavBarItem>
    {
        private readonly NavBarControl _owner;
        internal NavItemCollection(NavBarControl owner) { _owner = owner; }
        public new void Add(NavBarItem i) { i.Owner = _owner; base.Add(i); _owner.Schedule(); }
        public NavBarItem Add() { var i = new NavBarItem(); Add(i); return i; }
        public void AddRange(NavBarItem[] items) { foreach (var i in items) Add(i); }
    }

    public class NavBarAppearances
    {
        public AppearanceObject ItemActive { get; } = new AppearanceObject();
        public AppearanceObject Item { get; } = new AppearanceObject();
    }

    public class OptionsNavPane
    {
        /// <summary>
        /// These options are only stored; the stub builds no splitter, overflow panel or expand
        /// button, unlike the DevExpress navigation pane.
        /// </summary>
        public int ExpandedWidth { get; set; }
        public bool ShowExpandButton { get; set; } = true;
        public bool ShowOverflowButton { get; set; } = true;
        public bool ShowOverflowPanel { get; set; } = true;
        public bool ShowSplitter { get; set; } = true;
    }

    public class NavBarHitInfo
    {
        public NavBarItemLink Link { get; internal set; }
        public NavBarGroup Group { get; internal set; }
        public bool InLink => Link != null;
        public bool InGroupCaption { get; internal set; }
    }

    /// <summary>The navigation bar: group headers and link buttons stacked from the top.</summary>
    public class NavBarControl : Panel, ISupportInitialize
    {
        private bool _pending;
        private int _updating;
        private NavBarItemLink _selected;
        public NavBarControl()
        {
            Groups = new NavGroupCollection(this);
            Items = new NavItemCollection(this);
            AutoScroll = true;
        }
        public NavGroupCollection Groups { get; }
        public NavItemCollection Items { get; }
        public NavBarGroup ActiveGroup { get; set; }
        public NavBarAppearances Appearance { get; } = new NavBarAppearances();
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();
        public LinkSelectionModeType LinkSelectionMode { get; set; }
        /// <summary>
        /// PaintStyleKind and View are only stored; the stub always stacks headers and buttons the
        /// same way, while DevExpress switches between explorer bar, navigation pane and side bar
        /// looks.
        /// </summary>
        public NavBarViewKind PaintStyleKind { get; set; }
        public object View { get; set; }
        public object LargeImages { get; set; }
        public Cursor HotTrackedGroupCursor { get; set; }
        public Cursor HotTrackedItemCursor { get; set; }
        public bool AllowSelectedLink { get; set; } = true;
        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;
        public event NavBarLinkEventHandler SelectedLinkChanged;

        public NavBarItemLink SelectedLink
        {
            get => _selected;
            set { _selected = value; PaintSelection(); SelectedLinkChanged?.Invoke(this, new NavBarLinkEventArgs(value)); }
        }

        public void BeginInit() { _updating++; }
        public void EndInit() { _updating = Math.Max(0, _updating - 1); Schedule(); }
        public void BeginUpdate() { _updating++; }
        public void EndUpdate() { _updating = Math.Max(0, _updating - 1); Schedule(); }

        internal void Schedule()
        {
            if (_updating > 0) return;
            if (!IsHandleCreated) { _pending = true; return; }
            if (_pending) return;
            _pending = true;
            BeginInvoke(new Action(Build));
        }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }

        private void Build()
        {
            _pending = false;
            if (IsDisposed) return;
            SuspendLayout();
            foreach (Control c in Controls.Cast<Control>().ToList()) c.Dispose();
            int y = 0;
            foreach (var g in Groups.Where(g => g.Visible))
            {
                var header = new Label { Text = g.Caption, Font = new Font(Font, FontStyle.Bold), Location = new Point(0, y), Width = ClientSize.Width, Height = 22, Anchor = AnchorStyles.Left | AnchorStyles.Right | AnchorStyles.Top, TextAlign = ContentAlignment.MiddleLeft, Tag = g };
                header.Click += (s, e) => { g.Expanded = !g.Expanded; };
                Controls.Add(header);
                y += 24;
                if (!g.Expanded) continue;
                foreach (var link in g.ItemLinks)
                {
                    if (!link.Visible || !link.Item.Visible) { link.Shown = null; continue; }
                    var l = link;
                    // Only ImageOptions.SmallImage is drawn here; large images and the image
                    // indices are ignored, whereas DevExpress picks among them by group style.
                    var b = new Button { Text = l.Caption, Enabled = l.Enabled, Location = new Point(4, y), Width = Math.Max(20, ClientSize.Width - 8), Height = 28, Anchor = AnchorStyles.Left | AnchorStyles.Right | AnchorStyles.Top, FlatStyle = FlatStyle.Flat, TextAlign = ContentAlignment.MiddleLeft, Tag = l, Image = l.Item.ImageOptions.SmallImage, ImageAlign = ContentAlignment.MiddleLeft, TextImageRelation = TextImageRelation.ImageBeforeText };
                    b.Click += (s, e) => ClickLink(l);
                    l.Shown = b;
                    Controls.Add(b);
                    y += 30;
                }
            }
            ResumeLayout();
            PaintSelection();
        }

        private void PaintSelection()
        {
            foreach (Control c in Controls)
                if (c.Tag is NavBarItemLink l && c is Button b)
                {
                    bool sel = l == _selected;
                    b.BackColor = sel && Appearance.ItemActive.Options.UseBackColor ? Appearance.ItemActive.BackColor : SystemColors.Control;
                    // The selected link's text is fixed to white and ItemActive.ForeColor is never
                    // read, unlike DevExpress, where the appearance's ForeColor sets it.
                    b.ForeColor = sel && Appearance.ItemActive.Options.UseBackColor ? Color.White : SystemColors.ControlText;
                }
        }

        internal void ClickLink(NavBarItemLink link)
        {
            if (!Enabled || !link.Enabled) return;
            if (LinkSelectionMode != LinkSelectionModeType.None && AllowSelectedLink) SelectedLink = link;
            var e = new NavBarLinkEventArgs(link);
            LinkPressed?.Invoke(this, e);
            link.Item.RaiseClicked(link);
            LinkClicked?.Invoke(this, e);
        }

        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); }

        public NavBarHitInfo CalcHitInfo(Point clientPoint)
        {
            var info = new NavBarHitInfo();
            foreach (Control c in Controls)
            {
                if (!c.Visible || !c.Bounds.Contains(clientPoint)) continue;
                if (c.Tag is NavBarItemLink l) { info.Link = l; info.Group = l.Group; }
                else if (c.Tag is NavBarGroup g) { info.Group = g; info.InGroupCaption = true; }
            }
            return info;
        }
    }
}

namespace DevExpress.XtraNavBar.ViewInfo
{
    public class BaseViewInfoRegistrator { }
    public class SkinNavigationPaneViewInfoRegistrator : BaseViewInfoRegistrator { }
}
