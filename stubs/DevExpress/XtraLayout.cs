// Stand-in for DevExpress XtraLayout (not served), built on Windows Forms: LayoutControl is a panel that places
// the controls of its layout items where the items lie (groups nest, table groups split their area by their
// column and row definitions), stretched to the panel's width, with each item's caption as a label.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }
    public enum LayoutMode { Regular, Flow, Table }
    public enum InsertType { Left, Right, Top, Bottom }

    public struct Padding
    {
        public Padding(int all) { Left = Right = Top = Bottom = all; }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public int All { set { Left = Right = Top = Bottom = value; } }
    }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }

    public class OptionsTableLayoutItem
    {
        public int ColumnIndex { get; set; }
        public int RowIndex { get; set; }
        public int ColumnSpan { get; set; } = 1;
        public int RowSpan { get; set; } = 1;
    }

    public class ColumnDefinition
    {
        public ColumnDefinition() { }
        public ColumnDefinition(double width, SizeType sizeType) { Width = width; SizeType = sizeType; }
        public double Width { get; set; }
        public SizeType SizeType { get; set; }
    }
    public class RowDefinition
    {
        public RowDefinition() { }
        public RowDefinition(double height, SizeType sizeType) { Height = height; SizeType = sizeType; }
        public double Height { get; set; }
        public SizeType SizeType { get; set; }
    }
    public class ColumnDefinitions : List<ColumnDefinition> { public void AddRange(ColumnDefinition[] d) { base.AddRange(d); } }
    public class RowDefinitions : List<RowDefinition> { public void AddRange(RowDefinition[] d) { base.AddRange(d); } }
    public class OptionsTableLayoutGroup
    {
        public ColumnDefinitions ColumnDefinitions { get; } = new ColumnDefinitions();
        public RowDefinitions RowDefinitions { get; } = new RowDefinitions();
    }

    public class OptionsCustomizationForm
    {
        public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; }
    }
    public class LayoutOptionsView
    {
    }

    /// <summary>Any layout item: where it lies in its group, its caption and whether it shows.</summary>
    public class BaseLayoutItem : Component, ISupportInitialize
    {
        private LayoutVisibility _visibility;
        private string _text = "";
        private bool _textVisible = true;
        private Point _location;
        private Size _size;
        public string Name { get; set; }
        public string Text { get => _text; set { _text = value ?? ""; Relayout(); } }
        public string CustomizationFormText { get; set; }
        public bool TextVisible { get => _textVisible; set { _textVisible = value; Relayout(); } }
        public Point Location { get => _location; set { _location = value; Relayout(); } }
        public Size Size { get => _size; set { _size = value; Relayout(); } }
        public int Width { get => _size.Width; set => Size = new Size(value, _size.Height); }
        public int Height { get => _size.Height; set => Size = new Size(_size.Width, value); }
        public int X => _location.X;
        public int Y => _location.Y;
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Size TextSize { get; set; }
        public int TextToControlDistance { get; set; } = 5;
        public Locations TextLocation { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public LayoutVisibility Visibility { get => _visibility; set { _visibility = value; Relayout(); } }
        public bool AllowHotTrack { get; set; }
        public DevExpress.XtraLayout.Utils.Padding Padding { get; set; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public OptionsTableLayoutItem OptionsTableLayoutItem { get; } = new OptionsTableLayoutItem();
        public ImageCollectionImageOptions ImageOptions { get; } = new ImageCollectionImageOptions();
        public object Tag { get; set; }
        public LayoutGroup Parent { get; internal set; }
        public LayoutControl Owner { get; internal set; }
        public bool IsHidden => _visibility == LayoutVisibility.Never || _visibility == LayoutVisibility.OnlyInCustomization || Owner != null && Owner.HiddenItems.Contains(this);
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        internal LayoutControl Layout => Owner ?? Parent?.Layout;
        protected void Relayout() { Layout?.PerformLayout(); }

        /// <summary>Puts this item beside the target item (below it for InsertType.Bottom) in the target's group.</summary>
        public void Move(BaseLayoutItem target, InsertType type)
        {
            var group = target.Parent ?? Parent;
            if (group == null) return;
            if (Parent != null && Parent != group) Parent.Remove(this);
            var size = Size.IsEmpty ? new Size(target.Width, 24) : Size;
            Point at;
            switch (type)
            {
                case InsertType.Top: at = target.Location; ShiftDown(group, target.Y, size.Height); break;
                case InsertType.Left: at = target.Location; break;
                case InsertType.Right: at = new Point(target.X + target.Width, target.Y); break;
                default: at = new Point(target.X, target.Y + target.Height); ShiftDown(group, at.Y, size.Height); break;
            }
            _location = at;
            _size = new Size(type == InsertType.Left || type == InsertType.Right ? size.Width : target.Width, size.Height);
            if (!group.Items.Contains(this)) group.Add(this);
            Relayout();
        }

        private void ShiftDown(LayoutGroup group, int fromY, int by)
        {
            foreach (var i in group.Items) if (i != this && i.Y >= fromY) i._location = new Point(i.X, i.Y + by);
            group.Size = new Size(group.Width, group.Height + by);
            _shift = (group, fromY, by);
        }

        private (LayoutGroup group, int fromY, int by)? _shift;

        /// <summary>Taking the item out of the group it was moved into closes the gap the move opened.</summary>
        internal void UndoShift(LayoutGroup group)
        {
            if (_shift == null || _shift.Value.group != group) { _shift = null; return; }
            var (g, fromY, by) = _shift.Value;
            foreach (var i in g.Items) if (i != this && i.Y >= fromY + by) i._location = new Point(i.X, i.Y - by);
            g.Size = new Size(g.Width, Math.Max(0, g.Height - by));
            _shift = null;
        }

        /// <summary>An item added to a group without a place in it goes below the group's items.</summary>
        internal void PlaceBelow(LayoutGroup group)
        {
            int w = 0, h = 0;
            foreach (var i in group.Items) if (i != this) { w = Math.Max(w, i.X + i.Width); h = Math.Max(h, i.Y + i.Height); }
            if (w == 0) w = group.Width;
            _location = new Point(0, h);
            _size = new Size(w, _size.Height > 0 ? _size.Height : 24);
            if (group.Height < h + _size.Height + 30) group.Size = new Size(group.Width, group.Height + _size.Height);
        }
    }

    public class EmptySpaceItem : LayoutControlItem
    {
        public EmptySpaceItem() { TextVisible = false; }
        public EmptySpaceItem(LayoutControlGroup parent) : this() { parent?.Add(this); }
    }
    public class SimpleLabelItem : EmptySpaceItem { public SimpleLabelItem() { TextVisible = true; } }
    public class SimpleSeparator : BaseLayoutItem { public SimpleSeparator() { TextVisible = false; } }
    public class SplitterItem : BaseLayoutItem { public SplitterItem() { TextVisible = false; } }

    /// <summary>An item holding one control.</summary>
    public class LayoutItem : BaseLayoutItem
    {
        private Control _control;
        public Control Control
        {
            get => _control;
            set
            {
                if (_control != null) _control.Tag2Item(null);
                _control = value;
                var layout = Layout;
                if (value != null && layout != null && value.Parent != layout) layout.Controls.Add(value);
                Relayout();
            }
        }
        public ContentAlignment ControlAlignment { get; set; }
        public bool FillControlToClientArea { get; set; } = true;
    }

    public class LayoutControlItem : LayoutItem
    {
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layout, Control control) { Owner = layout; Control = control; layout?.Root.Add(this); }
        public LayoutControlItem(LayoutControlGroup parent) { Parent = parent; }
    }

    public class LayoutGroupItemCollection : List<BaseLayoutItem>
    {
        private readonly LayoutGroup _group;
        internal LayoutGroupItemCollection(LayoutGroup group) { _group = group; }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) _group.Add(i); }
        public new void Add(BaseLayoutItem item) { _group.Add(item); }
        internal void AddRaw(BaseLayoutItem item) { base.Add(item); }
    }

    public class LayoutGroup : BaseLayoutItem
    {
        private bool _expanded = true;
        private bool _enabled = true;
        public LayoutGroup() { Items = new LayoutGroupItemCollection(this); }
        public LayoutGroupItemCollection Items { get; }
        public bool GroupBordersVisible { get; set; } = true;
        public bool Expanded { get => _expanded; set { _expanded = value; Relayout(); } }
        public bool ExpandButtonVisible { get; set; }
        public bool Enabled { get => _enabled; set { _enabled = value; Relayout(); } }
        public LayoutMode LayoutMode { get; set; }
        public OptionsTableLayoutGroup OptionsTableLayoutGroup { get; } = new OptionsTableLayoutGroup();
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }

        public BaseLayoutItem Add(BaseLayoutItem item)
        {
            bool moved = item.Parent != null && item.Parent != this && item.Parent.Items.Contains(item);
            if (item.Parent != null && item.Parent != this) item.Parent.Remove(item);
            item.Parent = this;
            if (!Items.Contains(item))
            {
                if (moved) item.PlaceBelow(this);
                Items.AddRaw(item);
            }
            if (item is LayoutItem li && li.Control != null && Layout != null && li.Control.Parent != Layout) Layout.Controls.Add(li.Control);
            Relayout();
            return item;
        }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) Add(i); }
        public bool Remove(BaseLayoutItem item)
        {
            bool removed = Items.Remove(item);
            if (removed)
            {
                item.UndoShift(this);
                item.Parent = null;
                if (item is LayoutItem li && li.Control != null) li.Control.Visible = false;
            }
            Relayout();
            return removed;
        }
        public LayoutControlItem AddItem() { var i = new LayoutControlItem(); Add(i); return i; }
        public LayoutControlItem AddItem(string text, Control control) { var i = new LayoutControlItem { Text = text }; Add(i); i.Control = control; return i; }
        public LayoutControlGroup AddGroup() { var g = new LayoutControlGroup(); Add(g); return g; }
        public LayoutControlGroup AddGroup(string text) { var g = AddGroup(); g.Text = text; return g; }
        /// <summary>
        /// This stub leaves BeginUpdate empty, so every change made before EndUpdate still lays the
        /// panel out at once. In DevExpress, BeginUpdate holds off the group's visual updates until
        /// EndUpdate is called.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { Relayout(); }
    }

    public class LayoutControlGroup : LayoutGroup { }

    public class HiddenItemsCollection : List<BaseLayoutItem>
    {
        public void AddRange(BaseLayoutItem[] items) { base.AddRange(items); }
    }

    /// <summary>A panel that places the controls of its items; positions are scaled to the panel's width.</summary>
    public class LayoutControl : Panel, ISupportInitialize, DevExpress.XtraEditors.IStyleController
    {
        private LayoutControlGroup _root;
        private int _updating;
        private readonly Dictionary<BaseLayoutItem, Label> _captions = new Dictionary<BaseLayoutItem, Label>();

        public LayoutControl() { AutoScroll = true; Root = new LayoutControlGroup { Name = "Root", GroupBordersVisible = false }; }
        public LayoutControlGroup Root { get => _root; set { _root = value; if (value != null) value.Owner = this; PerformLayout(); } }
        public HiddenItemsCollection HiddenItems { get; } = new HiddenItemsCollection();
        public bool AllowCustomization { get; set; }
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public LayoutOptionsView OptionsView { get; } = new LayoutOptionsView();
        public AppearanceObject Appearance2 { get; } = new AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public object MenuManager { get; set; }
        public List<BaseLayoutItem> Items => All(_root).ToList();
        public void BeginInit() { _updating++; }
        public void EndInit() { _updating = Math.Max(0, _updating - 1); PerformLayout(); }
        public void BeginUpdate() { _updating++; }
        public void EndUpdate() { _updating = Math.Max(0, _updating - 1); PerformLayout(); }
        public void BestFit() { PerformLayout(); }

        private static IEnumerable<BaseLayoutItem> All(LayoutGroup g)
        {
            if (g == null) yield break;
            foreach (var i in g.Items)
            {
                yield return i;
                if (i is LayoutGroup sub) foreach (var s in All(sub)) yield return s;
            }
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            if (_updating > 0 || _root == null || IsDisposed) return;
            var bounds = LayoutSize();
            double sx = bounds.Width > 0 && ClientSize.Width > 0 ? ClientSize.Width / (double)bounds.Width : 1;
            double sy = bounds.Height > 0 && ClientSize.Height > 0 ? Math.Max(1, ClientSize.Height / (double)bounds.Height) : 1;
            var seen = new HashSet<Control>();
            Place(_root, new RectangleF(0, 0, (float)(bounds.Width * sx), (float)(bounds.Height * sy)), sx, sy, true, true, seen);
            foreach (Control c in Controls)
                if (!seen.Contains(c) && !_captions.ContainsValue(c as Label)) c.Visible = false;
            foreach (var pair in _captions.ToList())
                if (!All(_root).Contains(pair.Key)) { pair.Value.Dispose(); _captions.Remove(pair.Key); }
        }

        private Size LayoutSize()
        {
            if (_root.Size.Width > 0 && _root.Size.Height > 0) return _root.Size;
            int w = 0, h = 0;
            foreach (var i in _root.Items) { w = Math.Max(w, i.X + i.Width); h = Math.Max(h, i.Y + i.Height); }
            return new Size(w, h);
        }

        private void Place(LayoutGroup group, RectangleF area, double sx, double sy, bool visible, bool enabled, HashSet<Control> seen)
        {
            bool showContent = visible && group.Expanded;
            bool showCaption = group != _root && group.GroupBordersVisible && group.TextVisible && !string.IsNullOrEmpty(group.Text);
            // The items lie inside the group's borders and caption: what the group is larger than its items
            // is split into equal side and bottom borders and the caption on top.
            int contentW = 0, contentH = 0;
            foreach (var i in group.Items) { contentW = Math.Max(contentW, i.X + i.Width); contentH = Math.Max(contentH, i.Y + i.Height); }
            float side = group == _root || group.Width <= contentW ? 0 : (float)((group.Width - contentW) / 2.0 * sx);
            float chromeV = group == _root || group.Height <= contentH ? 0 : (float)((group.Height - contentH) * sy);
            float top = area.Y + Math.Max(0, chromeV - side);
            if (showCaption) ShowCaption(group, new RectangleF(area.X, area.Y, area.Width, Math.Max(16, top - area.Y - 2)), visible, FontStyle.Bold);
            else HideCaption(group);
            var inner = new RectangleF(area.X + side, top, Math.Max(0, area.Width - 2 * side), Math.Max(0, area.Bottom - top - side));
            List<float> cols = null, rows = null;
            if (group.LayoutMode == LayoutMode.Table)
            {
                cols = Split(group.OptionsTableLayoutGroup.ColumnDefinitions.Select(d => (d.Width, d.SizeType)).ToList(), inner.Width, sx);
                rows = Split(group.OptionsTableLayoutGroup.RowDefinitions.Select(d => (d.Height, d.SizeType)).ToList(), inner.Height, sy);
            }
            foreach (var item in group.Items)
            {
                RectangleF r;
                if (cols != null && cols.Count > 0 && rows != null && rows.Count > 0)
                {
                    var t = item.OptionsTableLayoutItem;
                    int c0 = Math.Min(t.ColumnIndex, cols.Count - 1), r0 = Math.Min(t.RowIndex, rows.Count - 1);
                    float x = inner.X + cols.Take(c0).Sum(), y = inner.Y + rows.Take(r0).Sum();
                    r = new RectangleF(x, y, cols.Skip(c0).Take(Math.Max(1, t.ColumnSpan)).Sum(), rows.Skip(r0).Take(Math.Max(1, t.RowSpan)).Sum());
                }
                else r = new RectangleF(inner.X + (float)(item.X * sx), inner.Y + (float)(item.Y * sy), (float)(item.Width * sx), (float)(item.Height * (item is LayoutGroup ? sy : 1)));
                bool itemVisible = showContent && !item.IsHidden;
                if (item is LayoutGroup sub) { Place(sub, r, sx, sy, itemVisible, enabled && sub.Enabled, seen); continue; }
                if (item is LayoutItem li && li.Control != null)
                {
                    var c = li.Control;
                    if (c.Parent != this) Controls.Add(c);
                    seen.Add(c);
                    var cr = Rectangle.Round(r);
                    cr.Inflate(-2, -2);
                    if (li.TextVisible && !string.IsNullOrEmpty(li.Text))
                    {
                        int tw = li.TextSize.Width > 0 ? li.TextSize.Width : TextRenderer.MeasureText(li.Text, Font).Width + 2;
                        if (li.TextLocation == Locations.Top)
                        {
                            ShowCaption(li, new RectangleF(cr.X, cr.Y, cr.Width, 16), itemVisible, FontStyle.Regular);
                            cr = new Rectangle(cr.X, cr.Y + 16, cr.Width, Math.Max(1, cr.Height - 16));
                        }
                        else
                        {
                            ShowCaption(li, new RectangleF(cr.X, cr.Y, tw, Math.Min(cr.Height, 20)), itemVisible, FontStyle.Regular);
                            cr = new Rectangle(cr.X + tw + li.TextToControlDistance, cr.Y, Math.Max(1, cr.Width - tw - li.TextToControlDistance), cr.Height);
                        }
                    }
                    else HideCaption(li);
                    c.Bounds = new Rectangle(cr.X, cr.Y, Math.Max(1, cr.Width), Math.Max(1, cr.Height));
                    c.Visible = itemVisible;
                    if (!enabled) { if (c.Enabled) { c.Enabled = false; _disabledByGroup.Add(c); } }
                    else if (_disabledByGroup.Remove(c)) c.Enabled = true;
                }
                else if (item is SimpleLabelItem && item.TextVisible && itemVisible) ShowCaption(item, r, true, FontStyle.Regular);
                else HideCaption(item);
            }
        }

        private readonly HashSet<Control> _disabledByGroup = new HashSet<Control>();

        private static List<float> Split(List<(double size, SizeType type)> defs, float total, double scale)
        {
            var result = new List<float>();
            if (defs.Count == 0) return result;
            float fixedSum = (float)defs.Where(d => d.type != SizeType.Percent).Sum(d => d.size * scale);
            double pctSum = defs.Where(d => d.type == SizeType.Percent).Sum(d => d.size);
            float rest = Math.Max(0, total - fixedSum);
            foreach (var d in defs) result.Add(d.type == SizeType.Percent ? (float)(pctSum > 0 ? rest * d.size / pctSum : 0) : (float)(d.size * scale));
            return result;
        }

        private void ShowCaption(BaseLayoutItem item, RectangleF r, bool visible, FontStyle style)
        {
            if (!_captions.TryGetValue(item, out var label))
            {
                label = new Label { AutoEllipsis = true, TextAlign = ContentAlignment.MiddleLeft };
                _captions[item] = label;
                Controls.Add(label);
            }
            label.Text = item.Text;
            label.Font = item.AppearanceItemCaption.Options.UseFont && item.AppearanceItemCaption.FontOrNull != null ? item.AppearanceItemCaption.FontOrNull : new Font(Font, style);
            label.Bounds = Rectangle.Round(r);
            label.Visible = visible;
        }

        private void HideCaption(BaseLayoutItem item) { if (_captions.TryGetValue(item, out var l)) l.Visible = false; }
    }

    internal static class ControlLayoutExtensions
    {
        internal static void Tag2Item(this Control c, object item) { }
    }
}
