// Stand-in for DevExpress.XtraBars (bar items, item links, popup menus), written from Phoenix's callers
// on plain Windows Forms: the items are models that the ribbon and the menus render as ToolStrip items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemLinkAlignment { Default, Left, Right }
    public enum BarItemPaintStyle { Standard, Caption, CaptionGlyph, CaptionInMenu }
    public enum BarLinkUserDefines { None, Caption, Glyph, PaintStyle }
    public enum MenuDrawMode { Default, SmallImagesText, LargeImagesText }

    // Any change to what the bars show; every ribbon redraws itself once after a batch of changes.
    internal static class BarChanges
    {
        internal static event EventHandler Changed;
        internal static void Raise() { Changed?.Invoke(null, EventArgs.Empty); }
    }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item) { Item = item; }
        public BarItem Item { get; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    // Common base of the bar items: what an item shows and its click.
    [DefaultEvent("ItemClick")]
    public class BarItem : Component
    {
        string caption;
        bool enabled = true;
        Image glyph, largeGlyph;

        public string Name { get; set; }
        public int Id { get; set; }
        public string Caption { get => caption; set { caption = value; BarChanges.Raise(); } }
        public bool Enabled { get => enabled; set { enabled = value; BarChanges.Raise(); } }
        public Image Glyph { get => glyph; set { glyph = value; BarChanges.Raise(); } }
        public Image LargeGlyph { get => largeGlyph; set { largeGlyph = value; BarChanges.Raise(); } }
        public SuperToolTip SuperTip { get; set; }
        /// <summary>
        /// ImageIndex is stored but never read when the item is drawn, so only Glyph and LargeGlyph
        /// give it an image. DevExpress instead takes the image at this index from the bar
        /// manager's or the ribbon's image list.
        /// </summary>
        public int ImageIndex { get; set; } = -1;
        public int LargeWidth { get; set; }
        public int SmallWithTextWidth { get; set; }
        public RibbonItemStyles RibbonStyle { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }

        public event ItemClickEventHandler ItemClick;

        /// <summary>
        /// The link argument is ignored, and the event args carry only the item; DevExpress's
        /// ItemClickEventArgs also gives the clicked link.
        /// </summary>
        internal void PerformClick(BarItemLink link)
        {
            if (Enabled) ItemClick?.Invoke(this, new ItemClickEventArgs(this));
        }

        internal virtual BarItemLink CreateLink() => new BarItemLink(this);

        internal string ToolTipText => SuperTip?.ToString() is string s && s.Length > 0 ? s : Caption;

        // The item as a button of a ribbon group or of the quick-access toolbar.
        internal virtual ToolStripItem CreateToolItem(BarItemLink link)
        {
            var b = new ToolStripButton();
            Decorate(b, link);
            b.Click += (s, e) => PerformClick(link);
            return b;
        }

        // The item as an entry of a popup menu or drop-down.
        internal virtual ToolStripItem CreateMenuItem(BarItemLink link)
        {
            var m = new ToolStripMenuItem(Caption, Glyph ?? LargeGlyph);
            m.Enabled = Enabled;
            m.ToolTipText = SuperTip?.ToString();
            m.Tag = link;
            m.Click += (s, e) => PerformClick(link);
            return m;
        }

        internal void Decorate(ToolStripItem t, BarItemLink link)
        {
            bool large = LargeGlyph != null || RibbonStyle == RibbonItemStyles.Large;
            // An item with no caption shows its tooltip's title, since its art may be a blank placeholder.
            t.Text = string.IsNullOrEmpty(Caption) ? ToolTipText?.Split('\n')[0] : Caption;
            t.Image = large ? LargeGlyph ?? Glyph : Glyph ?? LargeGlyph;
            t.ImageScaling = large ? ToolStripItemImageScaling.None : ToolStripItemImageScaling.SizeToFit;
            t.TextImageRelation = large ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            t.DisplayStyle = t.Image == null ? ToolStripItemDisplayStyle.Text
                : string.IsNullOrEmpty(t.Text) ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
            t.Enabled = Enabled;
            t.AutoToolTip = false;
            t.ToolTipText = ToolTipText;
            t.Tag = link;
        }

        internal static void AddLinks(ToolStripItemCollection target, IEnumerable<BarItemLink> links)
        {
            foreach (var l in links)
            {
                if (l.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(l.Item.CreateMenuItem(l));
            }
        }
    }

    public class BarButtonItem : BarItem { }

    // A drop-down button that opens the items linked to it.
    public class BarSubItem : BarItem
    {
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public string MenuCaption { get; set; }
        public MenuDrawMode MenuDrawMode { get; set; }

        IEnumerable<BarItemLink> SubLinks()
        {
            foreach (var p in LinksPersistInfo) yield return new BarItemLink(p.Item);
        }

        internal override ToolStripItem CreateToolItem(BarItemLink link)
        {
            var b = new ToolStripDropDownButton();
            Decorate(b, link);
            AddLinks(b.DropDownItems, SubLinks());
            return b;
        }

        internal override ToolStripItem CreateMenuItem(BarItemLink link)
        {
            var m = (ToolStripMenuItem)base.CreateMenuItem(link);
            AddLinks(m.DropDownItems, SubLinks());
            return m;
        }
    }

    // An item holding a value, edited in place with the repository item's list (a lookup) or as text.
    public class BarEditItem : BarItem
    {
        object editValue;

        public RepositoryItem Edit { get; set; }
        public int Width { get; set; }
        public object EditValue { get => editValue; set { editValue = value; BarChanges.Raise(); } }

        static object Field(object row, string member) =>
            string.IsNullOrEmpty(member) ? row : TypeDescriptor.GetProperties(row)[member]?.GetValue(row);

        internal override ToolStripItem CreateToolItem(BarItemLink link)
        {
            var props = Edit == null ? null : TypeDescriptor.GetProperties(Edit);
            ToolStripControlHost host;
            if (props?["DataSource"]?.GetValue(Edit) is IEnumerable rows)
            {
                string display = props["DisplayMember"]?.GetValue(Edit) as string;
                string valueMember = props["ValueMember"]?.GetValue(Edit) as string;
                var cb = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                var values = new List<object>();
                foreach (var row in rows)
                {
                    cb.Items.Add(Convert.ToString(Field(row, display)));
                    values.Add(Field(row, valueMember));
                    if (cb.SelectedIndex < 0 && Equals(values[values.Count - 1], editValue)) cb.SelectedIndex = values.Count - 1;
                }
                cb.SelectedIndexChanged += (s, e) => { if (cb.SelectedIndex >= 0) editValue = values[cb.SelectedIndex]; };
                host = cb;
            }
            else
            {
                var tb = new ToolStripTextBox { Text = Convert.ToString(editValue) };
                tb.TextChanged += (s, e) =>
                {
                    try { editValue = editValue == null || editValue is string ? tb.Text : Convert.ChangeType(tb.Text, editValue.GetType()); }
                    catch (Exception) { }
                };
                host = tb;
            }
            host.AutoSize = false;
            host.Width = Width > 0 ? Width : 80;
            host.Enabled = Enabled;
            host.ToolTipText = ToolTipText;
            host.Tag = link;
            return host;
        }
    }

    public class StringCollectionEx : List<string>
    {
        public void AddRange(object[] items) { foreach (var i in items) Add(Convert.ToString(i)); }
    }

    // A list of strings of which one (ItemIndex) is chosen from a drop-down.
    public class BarListItem : BarItem
    {
        int itemIndex = -1;

        public StringCollectionEx Strings { get; } = new StringCollectionEx();
        public int ItemIndex { get => itemIndex; set { itemIndex = value; BarChanges.Raise(); } }
        /// <summary>
        /// ShowChecks is never read, so Fill always checks the chosen string. In DevExpress the
        /// check mark appears only when ShowChecks is true.
        /// </summary>
        public bool ShowChecks { get; set; }
        public bool ShowMenuCaption { get; set; }

        void Fill(ToolStripDropDownItem owner)
        {
            for (int i = 0; i < Strings.Count; i++)
            {
                int index = i;
                var m = new ToolStripMenuItem(Strings[i]) { Checked = i == itemIndex };
                m.Click += (s, e) => ItemIndex = index;
                owner.DropDownItems.Add(m);
            }
        }

        internal override ToolStripItem CreateToolItem(BarItemLink link)
        {
            var b = new ToolStripDropDownButton();
            Decorate(b, link);
            if (itemIndex >= 0 && itemIndex < Strings.Count) b.Text = Caption + ": " + Strings[itemIndex];
            Fill(b);
            return b;
        }

        internal override ToolStripItem CreateMenuItem(BarItemLink link)
        {
            var m = new ToolStripMenuItem(Caption) { Tag = link, Enabled = Enabled };
            Fill(m);
            return m;
        }
    }

    // A drop-down listing the MDI children of the form that shows it; choosing one activates it.
    public class BarMdiChildrenListItem : BarItem
    {
        internal override ToolStripItem CreateToolItem(BarItemLink link)
        {
            var b = new ToolStripDropDownButton();
            Decorate(b, link);
            b.DropDownItems.Add(new ToolStripMenuItem());
            b.DropDownOpening += (s, e) =>
            {
                b.DropDownItems.Clear();
                var form = b.Owner?.FindForm();
                if (form == null) return;
                foreach (var child in form.MdiChildren)
                {
                    var f = child;
                    b.DropDownItems.Add(new ToolStripMenuItem(f.Text, null, (x, y) => f.Activate()) { Checked = f == form.ActiveMdiChild });
                }
            };
            return b;
        }
    }

    // A gallery shown in a ribbon group.
    public class RibbonGalleryBarItem : BarItem
    {
        public RibbonGalleryBarItem() { Gallery = new BaseGallery(); }

        public BaseGallery Gallery { get; }

        public event GalleryItemClickEventHandler GalleryItemClick;
        public event GalleryItemEventHandler GalleryItemHover;

        internal void OnItemClick(GalleryItem item) { if (Enabled) GalleryItemClick?.Invoke(this, new GalleryItemClickEventArgs(item)); }
        internal void OnItemHover(GalleryItem item) { GalleryItemHover?.Invoke(this, new GalleryItemEventArgs(item)); }

        internal override BarItemLink CreateLink() => new RibbonGalleryBarItemLink(this);

        internal override ToolStripItem CreateToolItem(BarItemLink link)
        {
            var view = new GalleryControl(Gallery, this) { Link = link, Enabled = Enabled };
            var host = new ToolStripControlHost(view) { AutoSize = false, Tag = link, ToolTipText = ToolTipText };
            host.Size = view.InlineSize(RibbonControl.GroupHeight);
            return host;
        }
    }

    public class BarItemLink
    {
        internal BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
    }

    public class RibbonGalleryBarItemLink : BarItemLink
    {
        internal RibbonGalleryBarItemLink(RibbonGalleryBarItem item) : base(item) { }
    }

    public class BarItemLinkCollection : IEnumerable<BarItemLink>
    {
        readonly List<BarItemLink> links = new List<BarItemLink>();

        public BarItemLink Add(BarItem item) => Add(item, false);

        public BarItemLink Add(BarItem item, bool beginGroup)
        {
            var link = item.CreateLink();
            link.BeginGroup = beginGroup;
            links.Add(link);
            BarChanges.Raise();
            return link;
        }

        public void Clear() { links.Clear(); BarChanges.Raise(); }

        public IEnumerator<BarItemLink> GetEnumerator() => links.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => links.GetEnumerator();
    }

    // The designer's record of an item shown in a sub-menu.
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }
        /// <summary>
        /// userDefine and paintStyle are dropped, so a sub-menu entry always shows its item's own
        /// caption and glyph. DevExpress applies them to the link, for example to override its
        /// paint style.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) : this(item) { }

        public BarItem Item { get; }
    }

    public class LinksInfo : List<LinkPersistInfo> { }

    // A context menu of item links, shown at a screen point.
    public class PopupMenu : Component, ISupportInitialize
    {
        ContextMenuStrip menu;

        public PopupMenu() { }
        public PopupMenu(IContainer container) { container?.Add(this); }

        public string Name { get; set; }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();

        public void ShowPopup(Point screenPoint)
        {
            menu?.Dispose();
            menu = new ContextMenuStrip();
            if (Ribbon != null) menu.Font = Ribbon.Font;
            BarItem.AddLinks(menu.Items, ItemLinks);
            menu.Show(screenPoint);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) menu?.Dispose();
            base.Dispose(disposing);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class BarAndDockingController : Component, ISupportInitialize
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public string PaintStyleName { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class DefaultBarAndDockingController : Component
    {
        public DefaultBarAndDockingController() { }
        public DefaultBarAndDockingController(IContainer container) { container?.Add(this); }

        public BarAndDockingController Controller { get; } = new BarAndDockingController();
    }

    // The place a bar docks to; Phoenix's editors have no bars, so it only takes space.
    public class BarDockControl : Control { }
}
