// Stand-in for DevExpress galleries (DevExpress.XtraBars.Ribbon gallery types and
// DevExpress.XtraBars.Ribbon.ViewInfo.RibbonHitInfo), written from Phoenix's callers on plain Windows
// Forms: a gallery holds groups of items; GalleryControl draws them as a grid of captioned images.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraBars.Ribbon.ViewInfo;

namespace DevExpress.XtraBars.Ribbon
{
    public class GalleryItemEventArgs : EventArgs
    {
        public GalleryItemEventArgs(GalleryItem item) { Item = item; }
        public GalleryItem Item { get; }
    }

    public class GalleryItemClickEventArgs : GalleryItemEventArgs
    {
        public GalleryItemClickEventArgs(GalleryItem item) : base(item) { }
    }

    public delegate void GalleryItemEventHandler(object sender, GalleryItemEventArgs e);
    public delegate void GalleryItemClickEventHandler(object sender, GalleryItemClickEventArgs e);

    public class GalleryItem : ICloneable
    {
        public string Caption { get; set; }
        public Image Image { get; set; }
        public int ImageIndex { get; set; } = -1;
        public int HoverImageIndex { get; set; } = -1;
        public object Tag { get; set; }
        public GalleryItemGroup GalleryGroup { get; internal set; }
        public BaseGallery Gallery => GalleryGroup?.Gallery;

        public object Clone()
        {
            var copy = (GalleryItem)MemberwiseClone();
            copy.GalleryGroup = null;
            return copy;
        }
    }

    public class GalleryItemCollection : Collection<GalleryItem>
    {
        readonly GalleryItemGroup group;

        internal GalleryItemCollection(GalleryItemGroup group) { this.group = group; }

        protected override void InsertItem(int index, GalleryItem item)
        {
            base.InsertItem(index, item);
            item.GalleryGroup = group;
            group.Gallery?.OnChanged();
        }

        protected override void RemoveItem(int index)
        {
            this[index].GalleryGroup = null;
            base.RemoveItem(index);
            group.Gallery?.OnChanged();
        }

        protected override void ClearItems()
        {
            foreach (var i in this) i.GalleryGroup = null;
            base.ClearItems();
            group.Gallery?.OnChanged();
        }
    }

    public class GalleryItemGroup : IDisposable
    {
        public GalleryItemGroup() { Items = new GalleryItemCollection(this); }

        public string Caption { get; set; }
        public GalleryItemCollection Items { get; }
        public BaseGallery Gallery { get; internal set; }

        // A disposed group leaves its gallery.
        public void Dispose() { Gallery?.Groups.Remove(this); }
    }

    public class GalleryItemGroupCollection : Collection<GalleryItemGroup>
    {
        readonly BaseGallery gallery;

        internal GalleryItemGroupCollection(BaseGallery gallery) { this.gallery = gallery; }

        public new int Add(GalleryItemGroup group) { base.Add(group); return Count - 1; }
        public void AddRange(GalleryItemGroup[] groups) { foreach (var g in groups) base.Add(g); }

        protected override void InsertItem(int index, GalleryItemGroup item)
        {
            base.InsertItem(index, item);
            item.Gallery = gallery;
            gallery.OnChanged();
        }

        protected override void RemoveItem(int index)
        {
            this[index].Gallery = null;
            base.RemoveItem(index);
            gallery.OnChanged();
        }

        protected override void ClearItems()
        {
            foreach (var g in this) g.Gallery = null;
            base.ClearItems();
            gallery.OnChanged();
        }
    }

    // A gallery's groups and how its items are shown.
    public class BaseGallery
    {
        object images;

        public BaseGallery() { Groups = new GalleryItemGroupCollection(this); }

        public GalleryItemGroupCollection Groups { get; }
        public object Images { get => images; set { images = value; OnChanged(); } }
        /// <summary>
        /// Hover images are never drawn in this stub: HoverImages, HoverImageSize, AllowHoverImages
        /// and each item's HoverImageIndex are only stored, unlike DevExpress, which shows an
        /// item's hover image when AllowHoverImages is set.
        /// </summary>
        public object HoverImages { get; set; }
        public Size ImageSize { get; set; } = new Size(32, 32);
        public Size HoverImageSize { get; set; }
        public bool AllowHoverImages { get; set; }
        public bool ShowGroupCaption { get; set; } = true;
        public bool ShowItemText { get; set; }
        /// <summary>
        /// DrawImageBackground is only stored in this stub and changes nothing in the drawing.
        /// </summary>
        public bool DrawImageBackground { get; set; } = true;
        /// <summary>
        /// In this stub ColumnCount only sets the width that InlineSize asks of a ribbon group, and
        /// RowCount is only stored; Arrange fits as many columns as the control's width holds.
        /// DevExpress lays the items out in ColumnCount columns.
        /// </summary>
        public int ColumnCount { get; set; }
        public int RowCount { get; set; }
        /// <summary>
        /// ContentHorzAlignment and ItemImageLayout are only stored in this stub: OnPaint always
        /// centers an item's image and scales it to ImageSize, unlike DevExpress, where these set
        /// the alignment and the image's fit.
        /// </summary>
        public HorzAlignment ContentHorzAlignment { get; set; }
        public ImageLayoutMode ItemImageLayout { get; set; }

        public event GalleryItemClickEventHandler ItemClick;
        internal event EventHandler Changed;

        // Empties every group; the groups stay.
        public void DestroyItems() { foreach (var g in Groups) g.Items.Clear(); }

        internal void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
        internal void OnItemClick(object sender, GalleryItem item) { ItemClick?.Invoke(sender, new GalleryItemClickEventArgs(item)); }

        internal Image ImageOf(GalleryItem item) =>
            item.Image ?? (images is ImageCollection c && item.ImageIndex >= 0 && item.ImageIndex < c.Images.Count ? c.Images[item.ImageIndex] : null);
    }

    // Draws a gallery's groups as a grid of items (image, caption below); hover and click raise the
    // gallery's events. Inside a ribbon it is the view of a RibbonGalleryBarItem.
    public class GalleryControl : ScrollableControl, ISupportInitialize
    {
        readonly RibbonGalleryBarItem owner;
        readonly ToolTip tip = new ToolTip();
        readonly List<KeyValuePair<Rectangle, GalleryItem>> cells = new List<KeyValuePair<Rectangle, GalleryItem>>();
        readonly List<KeyValuePair<Rectangle, GalleryItemGroup>> groupAreas = new List<KeyValuePair<Rectangle, GalleryItemGroup>>();
        GalleryItem hot;

        public GalleryControl() : this(new BaseGallery(), null) { }

        internal GalleryControl(BaseGallery gallery, RibbonGalleryBarItem owner)
        {
            Gallery = gallery;
            this.owner = owner;
            AutoScroll = true;
            DoubleBuffered = true;
            ResizeRedraw = true;
            BackColor = SystemColors.Window;
            gallery.Changed += OnGalleryChanged;
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)] // lets VB code handle Gallery's events
        public BaseGallery Gallery { get; }
        public int DesignGalleryGroupIndex { get; set; }
        public int DesignGalleryItemIndex { get; set; }
        internal BarItemLink Link { get; set; }

        /// <summary>
        /// BeginInit does nothing in this stub, and EndInit only lays the items out again.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { Arrange(); }

        bool ShowText
        {
            get
            {
                if (Gallery.ShowItemText) return true;
                foreach (var g in Gallery.Groups) foreach (var i in g.Items) if (Gallery.ImageOf(i) == null) return true;
                return false;
            }
        }

        // Captions only (no item has an image): as wide as the widest caption; else an image with room for its caption.
        Size Tile
        {
            get
            {
                int widestCaption = 0;
                bool anyImage = false;
                foreach (var g in Gallery.Groups)
                    foreach (var i in g.Items)
                    {
                        anyImage |= Gallery.ImageOf(i) != null;
                        widestCaption = Math.Max(widestCaption, TextRenderer.MeasureText(i.Caption ?? "", Font).Width);
                    }
                if (!anyImage) return new Size(Math.Min(widestCaption, 160) + 12, Font.Height + 10);
                return ShowText
                    ? new Size(Math.Max(Gallery.ImageSize.Width, 64) + 8, Gallery.ImageSize.Height + 10 + Font.Height)
                    : Gallery.ImageSize + new Size(8, 8);
            }
        }

        // The size of the view in a ribbon group: ColumnCount tiles across, at most 420 pixels.
        internal Size InlineSize(int height) => new Size(Math.Min((Gallery.ColumnCount > 0 ? Gallery.ColumnCount : 3) * Math.Max(Tile.Width, 64), 420) + SystemInformation.VerticalScrollBarWidth + 2, height);

        // Lays the groups out (in content coordinates) and sets the scroll range.
        void Arrange()
        {
            cells.Clear();
            groupAreas.Clear();
            var tile = Tile;
            int columns = Math.Max(1, ClientSize.Width / tile.Width), y = 0;
            foreach (var g in Gallery.Groups)
            {
                int top = y;
                if (Gallery.ShowGroupCaption && !string.IsNullOrEmpty(g.Caption)) y += Font.Height + 4;
                for (int i = 0; i < g.Items.Count; i++)
                    cells.Add(new KeyValuePair<Rectangle, GalleryItem>(
                        new Rectangle(i % columns * tile.Width, y + i / columns * tile.Height, tile.Width, tile.Height), g.Items[i]));
                y += (g.Items.Count + columns - 1) / columns * tile.Height;
                groupAreas.Add(new KeyValuePair<Rectangle, GalleryItemGroup>(new Rectangle(0, top, ClientSize.Width, y - top), g));
            }
            if (AutoScrollMinSize.Height != y) AutoScrollMinSize = new Size(0, y);
        }

        void OnGalleryChanged(object sender, EventArgs e)
        {
            if (hot != null && hot.Gallery != Gallery) hot = null;
            Arrange();
            Invalidate();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Arrange();
        }

        public RibbonHitInfo CalcHitInfo(Point point)
        {
            var hit = new RibbonHitInfo { HitPoint = point, Gallery = Gallery };
            var p = new Point(point.X - AutoScrollPosition.X, point.Y - AutoScrollPosition.Y);
            foreach (var c in cells) if (c.Key.Contains(p)) hit.GalleryItem = c.Value;
            foreach (var g in groupAreas) if (g.Key.Contains(p)) hit.GalleryItemGroup = g.Value;
            return hit;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Arrange();
            var g = e.Graphics;
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y);
            bool showText = ShowText;
            if (Gallery.ShowGroupCaption)
                using (var bold = new Font(Font, FontStyle.Bold))
                    foreach (var a in groupAreas)
                        if (!string.IsNullOrEmpty(a.Value.Caption))
                            TextRenderer.DrawText(g, a.Value.Caption, bold, new Point(a.Key.X + 2, a.Key.Y + 2), ForeColor);
            foreach (var c in cells)
            {
                var r = c.Key;
                var item = c.Value;
                if (item == hot) g.FillRectangle(SystemBrushes.GradientInactiveCaption, r);
                var image = Gallery.ImageOf(item);
                var size = Gallery.ImageSize;
                if (image != null) g.DrawImage(image, new Rectangle(r.X + (r.Width - size.Width) / 2, r.Y + 4, size.Width, size.Height));
                if (showText)
                {
                    var textArea = image != null ? new Rectangle(r.X, r.Y + size.Height + 6, r.Width, r.Height - size.Height - 6) : r;
                    TextRenderer.DrawText(g, item.Caption, Font, textArea, Enabled ? ForeColor : SystemColors.GrayText,
                        TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                }
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var item = CalcHitInfo(e.Location).GalleryItem;
            if (item == hot) return;
            hot = item;
            Invalidate();
            // A plain Windows Forms tooltip shows the hovered item's caption here; any SuperTip an
            // item might carry in DevExpress is not shown.
            tip.SetToolTip(this, item?.Caption);
            if (item != null) owner?.OnItemHover(item);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            hot = null;
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var item = CalcHitInfo(e.Location).GalleryItem;
            if (item == null || e.Button != MouseButtons.Left) return;
            Gallery.OnItemClick(this, item);
            owner?.OnItemClick(item);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Right || owner == null) return;
            for (var c = Parent; c != null; c = c.Parent)
                if (c is RibbonControl ribbon) { ribbon.OnCustomizationMenu(Link, PointToScreen(e.Location)); return; }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                Gallery.Changed -= OnGalleryChanged;
                tip.Dispose();
            }
            base.Dispose(disposing);
        }
    }

    // The designer's client area of a GalleryControl.
    public class GalleryControlClient : Control
    {
        public GalleryControl GalleryControl { get; set; }
    }
}

namespace DevExpress.XtraBars.Ribbon.ViewInfo
{
    // What lies under a point of a gallery.
    public class RibbonHitInfo
    {
        public Point HitPoint { get; internal set; }
        public BaseGallery Gallery { get; internal set; }
        public GalleryItem GalleryItem { get; internal set; }
        public GalleryItemGroup GalleryItemGroup { get; internal set; }
        public bool InGalleryItem => GalleryItem != null;
        public bool InGalleryGroup => GalleryItemGroup != null;
    }
}
