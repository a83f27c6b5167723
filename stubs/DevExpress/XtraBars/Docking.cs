// Stand-in for DevExpress.XtraBars.Docking (dock manager, dock panels, auto-hide containers), written from
// Phoenix's callers on plain Windows Forms: panels are docked Panels with a caption, a tabbed panel shows
// one child at a time, an auto-hide container is a strip that opens its panel; the layout is kept in XML.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using System.Xml;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
    public enum DockVisibility { Visible, Hidden, AutoHide }

    public class DockPanelOptions { public bool ShowCloseButton { get; set; } = true; }
    public class DockingOptions { public bool ShowCloseButton { get; set; } = true; }
    public class DockManagerSerializationOptions { public bool RestoreDockPanelsText { get; set; } = true; }

    // The content area of a dock panel.
    public class ControlContainer : Panel
    {
        public ControlContainer() { Dock = DockStyle.Fill; }
    }

    // A panel with its Text in a caption bar. A tabbed panel has no caption; it shows one of its child
    // panels (ActiveChild) and tabs along its bottom edge to choose another.
    public class DockPanel : Panel
    {
        const int CaptionHeight = 20, TabHeight = 22;
        DockingStyle dock;
        DockVisibility visibility;
        DockPanel activeChild;
        bool tabbed;

        public DockPanel()
        {
            ResizeRedraw = true;
            Padding = new Padding(0, CaptionHeight, 0, 0);
        }

        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// Options.ShowCloseButton, like DockingOptions.ShowCloseButton, is never read. The caption
        /// bar draws only the text and has no close button, whereas a DevExpress panel shows one
        /// when the option is on.
        /// </summary>
        public DockPanelOptions Options { get; } = new DockPanelOptions();
        public Guid ID { get; set; }
        public Point FloatLocation { get; set; }
        public Size FloatSize { get; set; }
        public bool FloatVertical { get; set; }
        public Size OriginalSize { get; set; }
        public DockingStyle SavedDock { get; set; }
        public int SavedIndex { get; set; }
        public bool SavedMdiDocument { get; set; }
        public bool SavedTabbed { get; set; }

        public new DockingStyle Dock
        {
            get => dock;
            set
            {
                dock = value;
                switch (value)
                {
                    case DockingStyle.Top: base.Dock = DockStyle.Top; break;
                    case DockingStyle.Bottom: base.Dock = DockStyle.Bottom; break;
                    case DockingStyle.Left: base.Dock = DockStyle.Left; break;
                    case DockingStyle.Right: base.Dock = DockStyle.Right; break;
                    case DockingStyle.Fill: base.Dock = DockStyle.Fill; break;
                    // Float only undocks the panel where it stands (DockStyle.None). No floating
                    // window is made, and FloatLocation and FloatSize go unused; DevExpress moves
                    // a floating panel into a form of its own.
                    default: base.Dock = DockStyle.None; break;
                }
            }
        }

        public DockVisibility Visibility
        {
            get => visibility;
            set
            {
                // AutoHide changes neither the visibility nor the parent here, so the panel stays
                // where it is. DevExpress moves a panel set to AutoHide into an auto-hide
                // container on its dock side.
                visibility = value;
                if (value == DockVisibility.Hidden) Visible = false;
                else if (value == DockVisibility.Visible && !(Parent is AutoHideContainer) && !(Parent is DockPanel)) Visible = true;
            }
        }

        public bool Tabbed
        {
            get => tabbed;
            set
            {
                tabbed = value;
                Padding = value ? new Padding(0, 0, 0, TabHeight) : new Padding(0, CaptionHeight, 0, 0);
                ShowActiveChild();
            }
        }

        public DockPanel ActiveChild
        {
            get
            {
                var children = ChildPanels();
                return children.Contains(activeChild) ? activeChild : children.Count > 0 ? children[0] : null;
            }
            set { activeChild = value; ShowActiveChild(); }
        }

        // Makes the panel visible: opens it from its auto-hide strip, or brings its tab to the front.
        public new void Show()
        {
            if (Parent is AutoHideContainer strip) { strip.Open(this, true); return; }
            base.Show();
            if (Parent is DockPanel owner && owner.Tabbed) owner.ActiveChild = this;
        }

        List<DockPanel> ChildPanels()
        {
            var list = new List<DockPanel>();
            foreach (Control c in Controls) if (c is DockPanel p) list.Add(p);
            return list;
        }

        void ShowActiveChild()
        {
            if (!tabbed) return;
            var active = ActiveChild;
            foreach (var p in ChildPanels()) p.Visible = p == active;
            Invalidate();
        }

        List<KeyValuePair<Rectangle, DockPanel>> Tabs()
        {
            var tabs = new List<KeyValuePair<Rectangle, DockPanel>>();
            int x = 0;
            foreach (var p in ChildPanels())
            {
                int w = TextRenderer.MeasureText(p.Text ?? "", Font).Width + 12;
                tabs.Add(new KeyValuePair<Rectangle, DockPanel>(new Rectangle(x, Height - TabHeight, w, TabHeight), p));
                x += w;
            }
            return tabs;
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (!(e.Control is DockPanel)) return;
            e.Control.TextChanged += (s, a) => Invalidate();
            ShowActiveChild();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            if (!tabbed)
            {
                var bar = new Rectangle(0, 0, Width, CaptionHeight);
                g.FillRectangle(SystemBrushes.InactiveCaption, bar);
                TextRenderer.DrawText(g, Text, Font, bar, SystemColors.InactiveCaptionText, TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                return;
            }
            var active = ActiveChild;
            foreach (var t in Tabs())
            {
                g.FillRectangle(t.Value == active ? SystemBrushes.Window : SystemBrushes.Control, t.Key);
                g.DrawRectangle(SystemPens.ControlDark, t.Key.X, t.Key.Y, t.Key.Width - 1, t.Key.Height - 1);
                TextRenderer.DrawText(g, t.Value.Text, Font, t.Key, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (tabbed)
                foreach (var t in Tabs())
                    if (t.Key.Contains(e.Location)) ActiveChild = t.Value;
        }
    }

    // A strip along an edge of the form holding panels that are hidden until their tab is clicked.
    public class AutoHideContainer : Panel
    {
        const int Strip = 23;

        public AutoHideContainer() { ResizeRedraw = true; }

        bool Vertical => Dock == DockStyle.Left || Dock == DockStyle.Right;

        protected override void OnDockChanged(EventArgs e)
        {
            base.OnDockChanged(e);
            switch (Dock)
            {
                case DockStyle.Left: Padding = new Padding(Strip, 0, 0, 0); break;
                case DockStyle.Right: Padding = new Padding(0, 0, Strip, 0); break;
                case DockStyle.Top: Padding = new Padding(0, Strip, 0, 0); break;
                default: Padding = new Padding(0, 0, 0, Strip); break;
            }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            e.Control.Visible = false;
            e.Control.TextChanged += (s, a) => Invalidate();
            Invalidate();
        }

        // Opens one panel beside the strip (the container grows by the panel's width or height) or closes it.
        internal void Open(DockPanel panel, bool open)
        {
            // The opened panel takes room by enlarging the container, which pushes the form's
            // other docked content aside. DevExpress instead slides an auto-hide panel out over
            // that content.
            foreach (Control c in Controls) c.Visible = open && c == panel;
            int extent = open ? (Vertical ? panel.Width : panel.Height) : 0;
            if (Vertical) Width = Strip + extent; else Height = Strip + extent;
        }

        List<KeyValuePair<Rectangle, DockPanel>> Tabs()
        {
            var tabs = new List<KeyValuePair<Rectangle, DockPanel>>();
            int at = 0;
            foreach (Control c in Controls)
            {
                if (!(c is DockPanel p)) continue;
                int length = TextRenderer.MeasureText(p.Text ?? "", Font).Width + 16;
                var r = Vertical
                    ? new Rectangle(Dock == DockStyle.Right ? Width - Strip : 0, at, Strip, length)
                    : new Rectangle(at, Dock == DockStyle.Bottom ? Height - Strip : 0, length, Strip);
                tabs.Add(new KeyValuePair<Rectangle, DockPanel>(r, p));
                at += length;
            }
            return tabs;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
            using (var brush = new SolidBrush(ForeColor))
            {
                if (Vertical) format.FormatFlags = StringFormatFlags.DirectionVertical;
                foreach (var t in Tabs())
                {
                    e.Graphics.FillRectangle(t.Value.Visible ? SystemBrushes.Window : SystemBrushes.Control, t.Key);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, t.Key.X, t.Key.Y, t.Key.Width - 1, t.Key.Height - 1);
                    e.Graphics.DrawString(t.Value.Text, Font, brush, t.Key, format);
                }
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            foreach (var t in Tabs())
                if (t.Key.Contains(e.Location)) Open(t.Value, !t.Value.Visible);
        }
    }

    // Keeps the form's dock panels: puts a splitter beside each docked root panel so it can be resized,
    // and saves or restores each panel's dock, visibility and size, by panel name, as XML.
    public class DockManager : Component, ISupportInitialize
    {
        public DockManager() { }
        public DockManager(IContainer container) { container?.Add(this); }

        public ContainerControl Form { get; set; }
        public List<DockPanel> RootPanels { get; } = new List<DockPanel>();
        public List<AutoHideContainer> AutoHideContainers { get; } = new List<AutoHideContainer>();
        public List<string> TopZIndexControls { get; } = new List<string>();
        public DockingOptions DockingOptions { get; } = new DockingOptions();
        public DockManagerSerializationOptions SerializationOptions { get; } = new DockManagerSerializationOptions();

        public void BeginInit() { }

        public void EndInit()
        {
            foreach (var p in RootPanels)
            {
                var parent = p.Parent;
                if (parent == null || p.Dock == DockingStyle.Fill || p.Dock == DockingStyle.Float) continue;
                var splitter = new Splitter { Dock = ((Control)p).Dock };
                parent.Controls.Add(splitter);
                parent.Controls.SetChildIndex(splitter, parent.Controls.GetChildIndex(p));
            }
        }

        public void ForceInitialize() { }

        List<DockPanel> Panels()
        {
            var all = new List<DockPanel>();
            void Walk(Control c)
            {
                foreach (Control child in c.Controls)
                    if (child is DockPanel p) { all.Add(p); Walk(p); }
            }
            foreach (var p in RootPanels) { all.Add(p); Walk(p); }
            foreach (var h in AutoHideContainers) Walk(h);
            return all;
        }

        /// <summary>
        /// The file holds one Panel element per panel, with its name, dock, visibility, width and
        /// height, rather than the DevExpress layout format. RestoreLayoutFromXml can therefore
        /// read only files written here, and float positions, tab order and panel texts are not
        /// kept.
        /// </summary>
        public void SaveLayoutToXml(string path)
        {
            var doc = new XmlDocument();
            var root = doc.AppendChild(doc.CreateElement("DockLayout"));
            foreach (var p in Panels())
            {
                var e = doc.CreateElement("Panel");
                e.SetAttribute("Name", p.Name);
                e.SetAttribute("Dock", p.Dock.ToString());
                e.SetAttribute("Visibility", p.Visibility.ToString());
                e.SetAttribute("Width", p.Width.ToString(CultureInfo.InvariantCulture));
                e.SetAttribute("Height", p.Height.ToString(CultureInfo.InvariantCulture));
                root.AppendChild(e);
            }
            doc.Save(path);
        }

        public void RestoreLayoutFromXml(string path)
        {
            var doc = new XmlDocument();
            doc.Load(path);
            var panels = Panels();
            foreach (XmlElement e in doc.DocumentElement.SelectNodes("Panel"))
            {
                var p = panels.Find(x => x.Name == e.GetAttribute("Name"));
                if (p == null) continue;
                p.Dock = (DockingStyle)Enum.Parse(typeof(DockingStyle), e.GetAttribute("Dock"));
                p.Size = new Size(int.Parse(e.GetAttribute("Width"), CultureInfo.InvariantCulture), int.Parse(e.GetAttribute("Height"), CultureInfo.InvariantCulture));
                p.Visibility = (DockVisibility)Enum.Parse(typeof(DockVisibility), e.GetAttribute("Visibility"));
            }
        }
    }
}
