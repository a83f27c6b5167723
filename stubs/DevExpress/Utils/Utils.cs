// Stand-in for DevExpress.Utils (tooltips, image collection, appearance settings, alignment enums),
// written from Phoenix's callers on plain Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }

    // Flags saying which of an appearance's settings apply.
    public class AppearanceOptions
    {
        readonly Action changed;
        bool useBackColor, useForeColor, useFont, useImage, useTextOptions;
        internal AppearanceOptions(Action changed) { this.changed = changed; }
        public bool UseBackColor { get => useBackColor; set { useBackColor = value; changed(); } }
        public bool UseForeColor { get => useForeColor; set { useForeColor = value; changed(); } }
        public bool UseFont { get => useFont; set { useFont = value; changed(); } }
        public bool UseImage { get => useImage; set { useImage = value; changed(); } }
        public bool UseTextOptions { get => useTextOptions; set { useTextOptions = value; changed(); } }
    }

    // Colours, font and image a designer sets on a control, item or tooltip; a control owning one
    // takes up the settings whose Use… option is on (see Attach).
    public class AppearanceObject
    {
        Color backColor, backColor2, foreColor;
        Font font;
        Image image;
        public AppearanceObject() { Options = new AppearanceOptions(OnChanged); }

        public Color BackColor { get => backColor; set { backColor = value; OnChanged(); } }
        public Color BackColor2 { get => backColor2; set { backColor2 = value; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; OnChanged(); } }
        public Font Font { get => font; set { font = value; OnChanged(); } }
        public Image Image { get => image; set { image = value; OnChanged(); } }
        public AppearanceOptions Options { get; }
        public event EventHandler Changed;
        void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }

        // Makes control c show the settings that are in use whenever they change.
        internal void Attach(Control c)
        {
            Changed += (s, e) =>
            {
                if (Options.UseBackColor) c.BackColor = BackColor;
                if (Options.UseForeColor) c.ForeColor = ForeColor;
                if (Options.UseFont && Font != null) c.Font = Font;
            };
        }
    }

    // Shows a control's SuperToolTip as a plain tooltip.
    internal static class SuperTips
    {
        static ToolTip tip;
        internal static void Set(Control c, SuperToolTip t)
        {
            if (tip == null) tip = new ToolTip();
            tip.SetToolTip(c, t?.ToString());
        }
    }

    public abstract class BaseToolTipItem
    {
        public string Text { get; set; }
    }

    public class ToolTipItem : BaseToolTipItem
    {
        public int LeftIndent { get; set; }
    }

    public class ToolTipTitleItem : ToolTipItem
    {
        public Image Image { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class ToolTipItemCollection : List<BaseToolTipItem>
    {
        public new BaseToolTipItem Add(BaseToolTipItem item) { base.Add(item); return item; }
    }

    // A rich tooltip: its items' texts, joined, are what a WinForms ToolTip shows.
    public class SuperToolTip
    {
        public ToolTipItemCollection Items { get; } = new ToolTipItemCollection();

        public override string ToString()
        {
            var lines = new List<string>();
            foreach (var i in Items) if (!string.IsNullOrEmpty(i.Text)) lines.Add(i.Text);
            return string.Join("\n", lines);
        }
    }

    // The designer's serialised image list; no stored list can be read back here, so it carries nothing.
    public class ImageCollectionStreamer { }

    public class ImageCollection : Component, ISupportInitialize
    {
        public ImageCollection() { }
        public ImageCollection(IContainer container) { container?.Add(this); }

        public List<Image> Images { get; } = new List<Image>();
        public Size ImageSize { get; set; } = new Size(16, 16);
        public ImageCollectionStreamer ImageStream { get; set; }

        public void AddImage(Image image) { Images.Add(image); }
        public void Clear() { Images.Clear(); }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.Utils.Drawing
{
    public enum ImageLayoutMode { Default, Stretch, ZoomInside, Squeeze }
}
