// Stand-in for DevExpress.XtraNavBar (+ .ViewInfo): a side bar of collapsible groups listing item links, drawn on a
// plain scrollable control. Links can be clicked, selected and dragged onto another group. Written from Phoenix's callers.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraNavBar.ViewInfo;

namespace DevExpress.XtraNavBar
{
    public enum NavBarGroupStyle { Default, SmallIconsText, LargeIconsText, SmallIconsList, LargeIconsList, ControlContainer }
    public enum NavBarHitTest { None, GroupCaption, Link, GroupClient }

    public class NavElement : Component
    {
        string caption;
        internal NavBarControl NavBar;
        public string Caption { get => caption; set { caption = value; NavBar?.LayoutChanged(); } }
    }

    public class NavBarItem : NavElement { }

    public class NavBarItemLink
    {
        internal NavBarItemLink(NavBarItem item, NavBarGroup group) { Item = item; Group = group; }
        public NavBarItem Item { get; }
        public NavBarGroup Group { get; internal set; }
    }

    public class NavLinkCollection : Collection<NavBarItemLink>
    {
        readonly NavBarGroup group;
        internal NavLinkCollection(NavBarGroup group) { this.group = group; }
        public NavBarItemLink Add(NavBarItem item) { var link = new NavBarItemLink(item, group); Add(link); return link; }
        protected override void InsertItem(int index, NavBarItemLink item) { item.Group = group; base.InsertItem(index, item); group.NavBar?.LayoutChanged(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); group.NavBar?.LayoutChanged(); }
        protected override void ClearItems() { base.ClearItems(); group.NavBar?.LayoutChanged(); }
    }

    public class NavBarGroup : NavElement
    {
        bool expanded;
        public NavBarGroup() { ItemLinks = new NavLinkCollection(this); }
        public NavLinkCollection ItemLinks { get; }
        /// <summary>
        /// Stored only: the stub draws every group as a plain list of link captions, whereas
        /// DevExpress lays a group out by this style, with small or large icons or as a control
        /// container.
        /// </summary>
        public NavBarGroupStyle GroupStyle { get; set; }
        public bool Expanded { get => expanded; set { expanded = value; NavBar?.LayoutChanged(); } }
    }

    public class NavGroupCollection : Collection<NavBarGroup>
    {
        readonly NavBarControl owner;
        internal NavGroupCollection(NavBarControl owner) { this.owner = owner; }
        public NavBarGroup Add() { var g = new NavBarGroup(); Add(g); return g; }
        protected override void InsertItem(int index, NavBarGroup item) { item.NavBar = owner; base.InsertItem(index, item); owner.LayoutChanged(); }
        protected override void RemoveItem(int index) { this[index].NavBar = null; base.RemoveItem(index); owner.LayoutChanged(); }
        protected override void ClearItems() { foreach (var g in this) g.NavBar = null; base.ClearItems(); owner.LayoutChanged(); }
    }

    // Removing an item also removes its links from every group.
    public class NavItemCollection : Collection<NavBarItem>
    {
        readonly NavBarControl owner;
        internal NavItemCollection(NavBarControl owner) { this.owner = owner; }
        public NavBarItem Add() { var i = new NavBarItem(); Add(i); return i; }
        protected override void InsertItem(int index, NavBarItem item) { item.NavBar = owner; base.InsertItem(index, item); }
        protected override void RemoveItem(int index) { owner.RemoveLinks(this[index]); base.RemoveItem(index); }
        protected override void ClearItems() { foreach (var i in this) owner.RemoveLinks(i); base.ClearItems(); }
    }

    public class NavBarHitInfo
    {
        public NavBarHitTest HitTest { get; internal set; }
        public NavBarGroup Group { get; internal set; }
        public NavBarItemLink Link { get; internal set; }
    }

    public class OptionsNavPane
    {
        public int ExpandedWidth { get; set; }
    }

    public class NavBarControl : ScrollableControl, ISupportInitialize
    {
        const int GroupHeight = 24, LinkHeight = 20;
        NavBarItemLink selectedLink, pressedLink;
        Point pressedAt;

        public NavBarControl()
        {
            Groups = new NavGroupCollection(this);
            Items = new NavItemCollection(this);
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = SystemColors.Window;
            AutoScroll = true;
            AllowDrop = true;
        }

        public NavGroupCollection Groups { get; }
        public NavItemCollection Items { get; }
        public NavBarGroup ActiveGroup { get; set; }
        public bool AllowSelectedLink { get; set; }
        public bool StoreDefaultPaintStyleName { get; set; }
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();

        public NavBarItemLink SelectedLink
        {
            get => selectedLink;
            set { selectedLink = value; Invalidate(); }
        }

        // Raised while a link is dragged over a group, and when it is dropped there; a drop whose handler leaves
        // Effect other than None moves the link into that group.
        public event NavBarDragDropEventHandler NavDragOver;
        public event NavBarDragDropEventHandler NavDragDrop;

        public void BeginInit() { }
        public void EndInit() { LayoutChanged(); }

        internal void LayoutChanged()
        {
            int h = 0;
            foreach (var e in Rows()) h = e.Bounds.Bottom - AutoScrollPosition.Y;
            AutoScrollMinSize = new Size(0, h);
            Invalidate();
        }

        internal void RemoveLinks(NavBarItem item)
        {
            foreach (var g in Groups)
                for (int i = g.ItemLinks.Count - 1; i >= 0; i--)
                    if (g.ItemLinks[i].Item == item) g.ItemLinks.RemoveAt(i);
            if (selectedLink?.Item == item) SelectedLink = null;
        }

        struct Row { public Rectangle Bounds; public NavBarGroup Group; public NavBarItemLink Link; }

        // Group captions, each followed by its links when expanded, top to bottom in client coordinates.
        IEnumerable<Row> Rows()
        {
            int y = AutoScrollPosition.Y;
            foreach (var g in Groups)
            {
                yield return new Row { Bounds = new Rectangle(0, y, ClientSize.Width, GroupHeight), Group = g };
                y += GroupHeight;
                if (!g.Expanded) continue;
                foreach (var l in g.ItemLinks)
                {
                    yield return new Row { Bounds = new Rectangle(0, y, ClientSize.Width, LinkHeight), Group = g, Link = l };
                    y += LinkHeight;
                }
            }
        }

        public NavBarHitInfo CalcHitInfo(Point pt)
        {
            var hi = new NavBarHitInfo();
            foreach (var r in Rows())
                if (r.Bounds.Contains(pt))
                {
                    hi.Group = r.Group;
                    hi.Link = r.Link;
                    hi.HitTest = r.Link != null ? NavBarHitTest.Link : NavBarHitTest.GroupCaption;
                }
            return hi;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            using (var bold = new Font(Font, FontStyle.Bold))
                foreach (var r in Rows())
                {
                    if (!r.Bounds.IntersectsWith(e.ClipRectangle)) continue;
                    if (r.Link == null)
                    {
                        g.FillRectangle(SystemBrushes.Control, r.Bounds);
                        ControlPaint.DrawBorder3D(g, r.Bounds, Border3DStyle.RaisedInner);
                        var text = (r.Group.Expanded ? "\u25BE " : "\u25B8 ") + r.Group.Caption;
                        TextRenderer.DrawText(g, text, bold, Rectangle.Inflate(r.Bounds, -4, 0), SystemColors.ControlText,
                            TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    }
                    else
                    {
                        bool sel = r.Link == selectedLink;
                        if (sel) g.FillRectangle(SystemBrushes.Highlight, r.Bounds);
                        var tb = new Rectangle(16, r.Bounds.Y, r.Bounds.Width - 18, r.Bounds.Height);
                        TextRenderer.DrawText(g, r.Link.Item.Caption, Font, tb, sel ? SystemColors.HighlightText : ForeColor,
                            TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    }
                }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var hi = CalcHitInfo(e.Location);
            pressedLink = hi.Link;
            pressedAt = e.Location;
            if (hi.HitTest == NavBarHitTest.GroupCaption && e.Button == MouseButtons.Left) hi.Group.Expanded = !hi.Group.Expanded;
            else if (hi.Link != null && AllowSelectedLink) SelectedLink = hi.Link;
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (pressedLink == null || e.Button != MouseButtons.Left) return;
            var drag = SystemInformation.DragSize;
            if (Math.Abs(e.X - pressedAt.X) < drag.Width && Math.Abs(e.Y - pressedAt.Y) < drag.Height) return;
            var link = pressedLink;
            pressedLink = null;
            DoDragDrop(new DataObject(link), DragDropEffects.Move);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            pressedLink = null;
            base.OnMouseUp(e);
        }

        // The group under screen point (x, y) and the position in it a link dropped there takes.
        NavBarGroup DropTarget(int x, int y, out int insertPosition)
        {
            var hi = CalcHitInfo(PointToClient(new Point(x, y)));
            insertPosition = hi.Link != null ? hi.Group.ItemLinks.IndexOf(hi.Link) : -1;
            return hi.Group;
        }

        NavBarDragDropEventArgs DragArgs(DragEventArgs e, DragDropEffects effect)
        {
            var group = DropTarget(e.X, e.Y, out int pos);
            return group == null ? null : new NavBarDragDropEventArgs(group, pos, e.Data, e.KeyState, e.X, e.Y, e.AllowedEffect, effect);
        }

        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);
            if (!e.Data.GetDataPresent(typeof(NavBarItemLink))) return;
            var link = (NavBarItemLink)e.Data.GetData(typeof(NavBarItemLink));
            var args = DragArgs(e, DragDropEffects.Move);
            if (args == null || args.Group == link.Group) { e.Effect = DragDropEffects.None; return; }
            NavDragOver?.Invoke(this, args);
            e.Effect = args.Effect;
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            base.OnDragDrop(e);
            if (!e.Data.GetDataPresent(typeof(NavBarItemLink))) return;
            var link = (NavBarItemLink)e.Data.GetData(typeof(NavBarItemLink));
            var args = DragArgs(e, e.Effect);
            if (args == null || args.Group == link.Group) return;
            NavDragDrop?.Invoke(this, args);
            e.Effect = args.Effect;
            if (args.Effect == DragDropEffects.None) return;
            link.Group.ItemLinks.Remove(link);
            if (args.InsertPosition >= 0) args.Group.ItemLinks.Insert(args.InsertPosition, link); else args.Group.ItemLinks.Add(link);
        }
    }
}

namespace DevExpress.XtraNavBar.ViewInfo
{
    public delegate void NavBarDragDropEventHandler(object sender, NavBarDragDropEventArgs e);

    public class NavBarDragDropEventArgs : DragEventArgs
    {
        public NavBarDragDropEventArgs(NavBarGroup group, int insertPosition, IDataObject data, int keyState, int x, int y,
            DragDropEffects allowedEffect, DragDropEffects effect) : base(data, keyState, x, y, allowedEffect, effect)
        {
            Group = group;
            InsertPosition = insertPosition;
        }
        public NavBarGroup Group { get; }
        public int InsertPosition { get; }
    }
}
