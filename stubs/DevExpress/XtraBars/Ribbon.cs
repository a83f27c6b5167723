// Stand-in for DevExpress.XtraBars.Ribbon (ribbon form, ribbon control, pages, groups, application menu,
// status bar), written from Phoenix's callers on plain Windows Forms: the ribbon is a header strip
// (application button, quick-access items, page tabs) over the selected page's groups as ToolStrips.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars.Ribbon
{
    public enum RibbonControlColorScheme { Default, Blue, Yellow, Green, Orange, Purple }
    public enum RibbonControlStyle { Default, Office2007, Office2010 }
    public enum ShowPageHeadersMode { Default, Show, Hide, ShowOnMultiplePages }

    [Flags]
    public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4, All = 7 }

    public class RibbonForm : Form
    {
        /// <summary>
        /// AllowFormGlass and AllowMdiBar are only stored in this stub: the form keeps the standard
        /// Windows frame and shows no MDI bar, unlike DevExpress's RibbonForm, which draws its own
        /// skinned title bar.
        /// </summary>
        public DefaultBoolean AllowFormGlass { get; set; }
        public bool AllowMdiBar { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public RibbonControl Ribbon { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
    }

    public class RibbonCustomizationMenuEventArgs : EventArgs
    {
        public RibbonCustomizationMenuEventArgs(BarItemLink link) { Link = link; }
        public BarItemLink Link { get; }
        public bool ShowCustomizationMenu { get; set; } = true;
    }

    public delegate void RibbonCustomizationMenuEventHandler(object sender, RibbonCustomizationMenuEventArgs e);

    public class RibbonExpandCollapseItem : BarItem { }

    public class RibbonBarItems : List<BarItem> { }

    public class RibbonQuickAccessToolbar
    {
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
    }

    public class RibbonPage : Component
    {
        string text;

        public RibbonPage() { Groups = new RibbonPageGroupCollection(); }

        public string Name { get; set; }
        public string Text { get => text; set { text = value; BarChanges.Raise(); } }
        public RibbonPageGroupCollection Groups { get; }
    }

    public class RibbonPageCollection : IEnumerable<RibbonPage>
    {
        readonly List<RibbonPage> pages = new List<RibbonPage>();

        public int Count => pages.Count;
        public RibbonPage this[int index] => pages[index];
        public void AddRange(RibbonPage[] items) { pages.AddRange(items); BarChanges.Raise(); }
        public IEnumerator<RibbonPage> GetEnumerator() => pages.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => pages.GetEnumerator();
    }

    // A page's groups. A group may be added to another page as well (Main shows an editor's groups
    // in its Work page); it stays in its own page.
    public class RibbonPageGroupCollection : IEnumerable<RibbonPageGroup>
    {
        readonly List<RibbonPageGroup> groups = new List<RibbonPageGroup>();

        public void Add(RibbonPageGroup group) { groups.Add(group); BarChanges.Raise(); }
        public void AddRange(RibbonPageGroup[] items) { groups.AddRange(items); BarChanges.Raise(); }
        public void Clear() { groups.Clear(); BarChanges.Raise(); }
        public IEnumerator<RibbonPageGroup> GetEnumerator() => groups.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => groups.GetEnumerator();
    }

    public class RibbonPageGroup : Component
    {
        string text;
        bool visible = true;

        public string Name { get; set; }
        public string Text { get => text; set { text = value; BarChanges.Raise(); } }
        public bool Visible { get => visible; set { visible = value; BarChanges.Raise(); } }
        public bool AllowTextClipping { get; set; }
        /// <summary>
        /// ShowCaptionButton is only stored in this stub, so no caption button is drawn on a group,
        /// unlike DevExpress.
        /// </summary>
        public bool ShowCaptionButton { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
    }

    public class RibbonStatusBar : Panel
    {
        public RibbonStatusBar() { Dock = DockStyle.Bottom; Height = 24; }
        public RibbonControl Ribbon { get; set; }
    }

    public class MenuStateAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
    }

    public class ApplicationMenuAppearances
    {
        public MenuStateAppearances AppearanceMenu { get; } = new MenuStateAppearances();
        public AppearanceObject MenuBar { get; } = new AppearanceObject();
    }

    // The menu of the ribbon's application button.
    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu() { }
        public ApplicationMenu(IContainer container) : base(container) { }

        public ApplicationMenuAppearances MenuAppearance { get; } = new ApplicationMenuAppearances();
        /// <summary>
        /// MenuDrawMode and MenuAppearance are only stored in this stub; the menu opens as a plain
        /// PopupMenu.
        /// </summary>
        public MenuDrawMode MenuDrawMode { get; set; }
    }

    // The ribbon: page tabs with the quick-access items, and under them the selected page's groups,
    // each a ToolStrip of its items with the group's caption below. It redraws itself after changes.
    public class RibbonControl : Control, ISupportInitialize
    {
        internal const int GroupHeight = 72;
        const int CaptionHeight = 18;

        readonly ToolStrip header = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top };
        readonly FlowLayoutPanel body = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
        RibbonPage selectedPage;
        bool minimized, pending;
        string applicationCaption;
        ContextMenuStrip customizationMenu;

        public RibbonControl()
        {
            Dock = DockStyle.Top;
            Controls.Add(body);
            Controls.Add(header);
            header.MouseUp += StripMouseUp;
            BarChanges.Changed += OnBarsChanged;
        }

        public object ApplicationButtonDropDownControl { get; set; }
        public SuperToolTip ApplicationButtonSuperTip { get; set; }
        public string ApplicationButtonText { get; set; }
        public Image ApplicationIcon { get; set; }
        public bool AutoSizeItems { get; set; }
        public VertAlignment ButtonGroupsVertAlign { get; set; }
        public VertAlignment ItemsVertAlign { get; set; }
        /// <summary>
        /// ColorScheme and RibbonStyle are only stored in this stub: the ribbon looks the same for
        /// every value, while DevExpress changes its colors and layout.
        /// </summary>
        public RibbonControlColorScheme ColorScheme { get; set; }
        public RibbonControlStyle RibbonStyle { get; set; }
        public int MaxItemId { get; set; }
        public DefaultBoolean ShowApplicationButton { get; set; }
        public bool ShowCategoryInCaption { get; set; }
        /// <summary>
        /// ShowExpandCollapseButton is only stored in this stub, so no expand/collapse button is
        /// shown; minimizing works only through a double-click on a tab or the right-click menu.
        /// </summary>
        public DefaultBoolean ShowExpandCollapseButton { get; set; }
        /// <summary>
        /// ShowPageHeadersMode is only stored in this stub: a tab is shown for every page even with
        /// Hide, unlike DevExpress, which hides the page headers then.
        /// </summary>
        public ShowPageHeadersMode ShowPageHeadersMode { get; set; }
        public RibbonStatusBar StatusBar { get; set; }

        public RibbonExpandCollapseItem ExpandCollapseItem { get; } = new RibbonExpandCollapseItem();
        public RibbonBarItems Items { get; } = new RibbonBarItems();
        public RibbonPageCollection Pages { get; } = new RibbonPageCollection();
        public List<RepositoryItem> RepositoryItems { get; } = new List<RepositoryItem>();
        public RibbonQuickAccessToolbar Toolbar { get; } = new RibbonQuickAccessToolbar();

        public event RibbonCustomizationMenuEventHandler ShowCustomizationMenu;

        // The caption of the form the ribbon heads.
        public string ApplicationCaption
        {
            get => applicationCaption;
            set { applicationCaption = value; var f = FindForm(); if (f != null) f.Text = value; }
        }

        public bool Minimized
        {
            get => minimized;
            set { minimized = value; RequestRebuild(); }
        }

        public RibbonPage SelectedPage
        {
            get
            {
                foreach (var p in Pages) if (p == selectedPage) return p;
                return Pages.Count > 0 ? Pages[0] : null;
            }
            set { selectedPage = value; RequestRebuild(); }
        }

        public void BeginInit() { }
        public void EndInit() { RequestRebuild(); }

        void OnBarsChanged(object sender, EventArgs e) { RequestRebuild(); }

        void RequestRebuild()
        {
            if (!IsHandleCreated || pending) return;
            pending = true;
            BeginInvoke((Action)Rebuild);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Rebuild();
        }

        void Rebuild()
        {
            pending = false;
            if (IsDisposed) return;
            SuspendLayout();
            var oldItems = new List<ToolStripItem>();
            foreach (ToolStripItem t in header.Items) oldItems.Add(t);
            header.Items.Clear();
            foreach (var t in oldItems) t.Dispose();
            var oldGroups = new List<Control>();
            foreach (Control c in body.Controls) oldGroups.Add(c);
            body.Controls.Clear();
            foreach (var c in oldGroups) c.Dispose();

            // This stub shows the application button only when its drop-down control is a
            // PopupMenu; with any other kind of control, or none, no button appears.
            if (ApplicationButtonDropDownControl is PopupMenu menu && ShowApplicationButton != DefaultBoolean.False)
            {
                var app = new ToolStripButton(ApplicationButtonText ?? "Menu", ApplicationIcon)
                {
                    DisplayStyle = ToolStripItemDisplayStyle.ImageAndText,
                    AutoToolTip = false,
                    ToolTipText = ApplicationButtonSuperTip?.ToString()
                };
                app.Click += (s, e) => menu.ShowPopup(header.PointToScreen(new Point(app.Bounds.Left, app.Bounds.Bottom)));
                header.Items.Add(app);
            }
            // The page tabs come before the quick-access items, so a narrow window cuts quick-access items, not tabs.
            var selected = SelectedPage;
            foreach (var page in Pages)
            {
                var p = page;
                var tab = new ToolStripButton(p.Text) { Checked = p == selected, DoubleClickEnabled = true };
                tab.Click += (s, e) => { selectedPage = p; if (minimized) minimized = false; RequestRebuild(); };
                tab.DoubleClick += (s, e) => Minimized = !minimized;
                header.Items.Add(tab);
            }
            header.Items.Add(new ToolStripSeparator());
            foreach (var link in Toolbar.ItemLinks)
            {
                var t = link.Item.CreateToolItem(link);
                if (!(t is ToolStripControlHost))
                {
                    t.Image = link.Item.Glyph ?? link.Item.LargeGlyph;
                    t.ImageScaling = ToolStripItemImageScaling.SizeToFit;
                }
                header.Items.Add(t);
            }

            if (!minimized && selected != null)
                foreach (var g in selected.Groups)
                    if (g.Visible) body.Controls.Add(CreateGroup(g));
            body.Visible = !minimized;
            int width = 0;
            foreach (Control c in body.Controls) width += c.Width + c.Margin.Horizontal;
            Height = header.PreferredSize.Height + (minimized ? 0 : GroupHeight + CaptionHeight + 8)
                + (!minimized && width > ClientSize.Width ? SystemInformation.HorizontalScrollBarHeight : 0);
            ResumeLayout(true);
        }

        Control CreateGroup(RibbonPageGroup group)
        {
            var strip = new ToolStrip
            {
                GripStyle = ToolStripGripStyle.Hidden,
                LayoutStyle = ToolStripLayoutStyle.Flow,
                Dock = DockStyle.Fill,
                CanOverflow = false,
                AutoSize = false
            };
            var flow = (FlowLayoutSettings)strip.LayoutSettings;
            flow.FlowDirection = FlowDirection.TopDown;
            flow.WrapContents = true;
            foreach (var link in group.ItemLinks) strip.Items.Add(link.Item.CreateToolItem(link));
            strip.MouseUp += StripMouseUp;
            var caption = new Label { Text = group.Text, Dock = DockStyle.Bottom, Height = CaptionHeight, TextAlign = ContentAlignment.MiddleCenter, ForeColor = SystemColors.GrayText };
            var panel = new Panel { Height = GroupHeight + CaptionHeight, Margin = new Padding(2, 2, 2, 0), BorderStyle = BorderStyle.FixedSingle };
            panel.Controls.Add(strip);
            panel.Controls.Add(caption);
            panel.Width = Math.Max(ColumnsWidth(strip.Items), TextRenderer.MeasureText(group.Text ?? "", Font).Width + 8) + 4;
            return panel;
        }

        // Items are stacked top-down in columns as high as a group; the columns' widths add up.
        static int ColumnsWidth(ToolStripItemCollection items)
        {
            int x = 0, y = 0, column = 0;
            foreach (ToolStripItem t in items)
            {
                var size = t.AutoSize ? t.GetPreferredSize(Size.Empty) : t.Size;
                size += t.Margin.Size;
                if (y > 0 && y + size.Height > GroupHeight) { x += column; column = 0; y = 0; }
                y += size.Height;
                column = Math.Max(column, size.Width);
            }
            return x + column;
        }

        void StripMouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right) return;
            var strip = (ToolStrip)sender;
            OnCustomizationMenu(strip.GetItemAt(e.Location)?.Tag as BarItemLink, strip.PointToScreen(e.Location));
        }

        // A right-click on the ribbon: the program may take it over; otherwise a menu offers to minimize.
        internal void OnCustomizationMenu(BarItemLink link, Point screenPoint)
        {
            var args = new RibbonCustomizationMenuEventArgs(link);
            ShowCustomizationMenu?.Invoke(this, args);
            if (!args.ShowCustomizationMenu) return;
            customizationMenu?.Dispose();
            customizationMenu = new ContextMenuStrip();
            // This stub's right-click menu holds only the minimize entry, while DevExpress's also
            // offers entries for the quick access toolbar.
            var m = new ToolStripMenuItem("Minimize the Ribbon") { Checked = minimized };
            m.Click += (s, e) => Minimized = !minimized;
            customizationMenu.Items.Add(m);
            customizationMenu.Show(screenPoint);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                BarChanges.Changed -= OnBarsChanged;
                customizationMenu?.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
