// Stand-in for DevExpress.XtraTabbedMdi, DevExpress.XtraTab and DevExpress.XtraTab.ViewInfo, written from
// Phoenix's callers on plain Windows Forms: a strip of tabs docked over the MDI client area of the parent
// form, one tab per MDI child (shown maximised); clicking a tab activates its child.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTab;
using DevExpress.XtraTab.ViewInfo;

namespace DevExpress.XtraTab
{
    [Flags]
    public enum TabButtons { None = 0, Prev = 1, Next = 2, Close = 4, Default = 8 }

    public enum XtraTabHitTest { None, PageHeader, PageClient }
}

namespace DevExpress.XtraTab.ViewInfo
{
    public class BaseTabHitInfo
    {
        public XtraTabHitTest HitTest { get; internal set; }
    }
}

namespace DevExpress.XtraTabbedMdi
{
    public enum CloseTabOnMiddleClick { Never, OnMouseDown, OnMouseUp }
    public enum FloatPageDragMode { Default, Preview, FullWindow }
    public enum SetNextMdiChildMode { Default, TabControl, Windows }

    public class XtraMdiTabPage
    {
        internal XtraMdiTabPage(Form child) { MdiChild = child; }
        public Form MdiChild { get; }
        public string Text => MdiChild.Text;
    }

    /// <summary>
    /// Carries no page here, whereas the DevExpress MdiTabPageEventArgs has a Page property naming
    /// the page added or removed.
    /// </summary>
    public class MdiTabPageEventArgs : EventArgs { }

    public delegate void MdiTabPageEventHandler(object sender, MdiTabPageEventArgs e);

    public class XtraTabbedMdiManager : Component, ISupportInitialize
    {
        readonly TabStrip strip;
        Form mdiParent;
        MdiClient client;
        XtraMdiTabPage selected;
        DefaultBoolean multiLine;

        public XtraTabbedMdiManager() { strip = new TabStrip(this); }
        public XtraTabbedMdiManager(IContainer container) : this() { container?.Add(this); }

        public DefaultBoolean AllowDragDrop { get; set; }
        /// <summary>
        /// Stored only: a middle click does nothing here, whereas DevExpress closes the page on
        /// middle mouse down or up as this value says.
        /// </summary>
        public CloseTabOnMiddleClick CloseTabOnMiddleClick { get; set; }
        /// <summary>
        /// FloatOnDoubleClick, FloatOnDrag and AllowDragDrop are stored only: tabs here can't be
        /// floated out or dragged, as DevExpress allows when they are True.
        /// </summary>
        public DefaultBoolean FloatOnDoubleClick { get; set; }
        public DefaultBoolean FloatOnDrag { get; set; }
        public FloatPageDragMode FloatPageDragMode { get; set; }
        /// <summary>
        /// Stored only: the strip draws no header buttons, whereas DevExpress shows close and
        /// scroll buttons from these flags.
        /// </summary>
        public TabButtons HeaderButtons { get; set; }
        public SetNextMdiChildMode SetNextMdiChildMode { get; set; }
        public DefaultBoolean ShowFloatingDropHint { get; set; }
        public DefaultBoolean UseDocumentSelector { get; set; }
        /// <summary>
        /// Stored only: tabs show text alone, whereas DevExpress draws the child form's icon on its
        /// tab when this is True.
        /// </summary>
        public DefaultBoolean UseFormIconAsPageImage { get; set; }

        public List<XtraMdiTabPage> Pages { get; } = new List<XtraMdiTabPage>();

        public event EventHandler SelectedPageChanged;
        public event MdiTabPageEventHandler PageAdded;
        public event MdiTabPageEventHandler PageRemoved;
        public event MouseEventHandler MouseUp;

        // With MultiLine the tabs wrap onto more rows; otherwise they stay on one row.
        public DefaultBoolean MultiLine
        {
            get => multiLine;
            set { multiLine = value; strip.Arrange(); }
        }

        public Form MdiParent
        {
            get => mdiParent;
            set { mdiParent = value; Attach(); }
        }

        public void BeginInit() { }
        public void EndInit() { Attach(); }

        public BaseTabHitInfo CalcHitInfo(Point point)
        {
            return new BaseTabHitInfo { HitTest = strip.PageAt(point) != null ? XtraTabHitTest.PageHeader : XtraTabHitTest.None };
        }

        // Finds the parent's MDI client (it appears once the parent becomes an MDI container) and puts
        // the tab strip at the front of the parent's controls, so it docks last, just above the client.
        void Attach()
        {
            if (mdiParent == null || client != null) return;
            foreach (Control c in mdiParent.Controls) if (c is MdiClient m) client = m;
            if (client == null)
            {
                mdiParent.ControlAdded -= ParentControlAdded;
                mdiParent.ControlAdded += ParentControlAdded;
                return;
            }
            mdiParent.ControlAdded -= ParentControlAdded;
            client.ControlAdded += (s, e) => { if (e.Control is Form f) AddPage(f); };
            client.ControlRemoved += (s, e) => { if (e.Control is Form f) RemovePage(f); };
            mdiParent.MdiChildActivate += (s, e) => Select(mdiParent.ActiveMdiChild);
            mdiParent.Controls.Add(strip);
            mdiParent.Controls.SetChildIndex(strip, 0);
            foreach (var f in mdiParent.MdiChildren) AddPage(f);
        }

        void ParentControlAdded(object sender, ControlEventArgs e) { if (e.Control is MdiClient) Attach(); }

        void AddPage(Form child)
        {
            if (Pages.Exists(p => p.MdiChild == child)) return;
            var page = new XtraMdiTabPage(child);
            Pages.Add(page);
            child.WindowState = FormWindowState.Maximized;
            child.TextChanged += ChildTextChanged;
            strip.Arrange();
            PageAdded?.Invoke(this, new MdiTabPageEventArgs());
        }

        void RemovePage(Form child)
        {
            var page = Pages.Find(p => p.MdiChild == child);
            if (page == null) return;
            Pages.Remove(page);
            child.TextChanged -= ChildTextChanged;
            strip.Arrange();
            PageRemoved?.Invoke(this, new MdiTabPageEventArgs());
            if (page == selected) Select(Pages.Count > 0 ? mdiParent.ActiveMdiChild : null);
        }

        void ChildTextChanged(object sender, EventArgs e) { strip.Arrange(); }

        void Select(Form child)
        {
            var page = child == null ? null : Pages.Find(p => p.MdiChild == child);
            if (page == selected) return;
            selected = page;
            strip.Invalidate();
            SelectedPageChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) strip.Dispose();
            base.Dispose(disposing);
        }

        // The row(s) of tabs; hidden while there are no pages.
        sealed class TabStrip : Control
        {
            const int TabHeight = 24;
            readonly XtraTabbedMdiManager owner;
            readonly List<KeyValuePair<Rectangle, XtraMdiTabPage>> tabs = new List<KeyValuePair<Rectangle, XtraMdiTabPage>>();

            public TabStrip(XtraTabbedMdiManager owner)
            {
                this.owner = owner;
                Dock = DockStyle.Top;
                Height = TabHeight;
                Visible = false;
                DoubleBuffered = true;
                ResizeRedraw = true;
            }

            internal void Arrange()
            {
                tabs.Clear();
                int x = 0, y = 0;
                foreach (var page in owner.Pages)
                {
                    int w = Math.Min(TextRenderer.MeasureText(page.Text ?? "", Font).Width + 16, 240);
                    if (x > 0 && x + w > Width && owner.multiLine == DefaultBoolean.True) { x = 0; y += TabHeight; }
                    tabs.Add(new KeyValuePair<Rectangle, XtraMdiTabPage>(new Rectangle(x, y, w, TabHeight), page));
                    x += w;
                }
                Visible = tabs.Count > 0;
                if (Height != y + TabHeight) Height = y + TabHeight;
                Invalidate();
            }

            internal XtraMdiTabPage PageAt(Point point)
            {
                foreach (var t in tabs) if (t.Key.Contains(point)) return t.Value;
                return null;
            }

            protected override void OnResize(EventArgs e)
            {
                base.OnResize(e);
                if (owner.multiLine == DefaultBoolean.True) Arrange();
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                base.OnPaint(e);
                foreach (var t in tabs)
                {
                    bool active = t.Value == owner.selected;
                    e.Graphics.FillRectangle(active ? SystemBrushes.Window : SystemBrushes.Control, t.Key);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, t.Key.X, t.Key.Y, t.Key.Width - 1, t.Key.Height - 1);
                    TextRenderer.DrawText(e.Graphics, t.Value.Text, Font, t.Key, ForeColor,
                        TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                }
            }

            protected override void OnMouseDown(MouseEventArgs e)
            {
                base.OnMouseDown(e);
                PageAt(e.Location)?.MdiChild.Activate();
            }

            protected override void OnMouseUp(MouseEventArgs e)
            {
                base.OnMouseUp(e);
                owner.MouseUp?.Invoke(owner, e);
            }
        }
    }
}
