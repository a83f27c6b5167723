// Stand-in for Atalasoft dotImage's Atalasoft.Imaging.WinControls (the image viewer with its undo list and zoom, the
// crop rubberband, the print document), written from Phoenix's image editor on Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;
using Atalasoft.Imaging.Codec;
using Atalasoft.Imaging.Drawing;
using Atalasoft.Imaging.ImageProcessing;

namespace Atalasoft.Imaging.WinControls
{
    // None shows the image one to one.
    public enum AutoZoomMode { None, FitToWidth, FitToHeight }
    public enum PrintScaleMode { None, FitToPage }

    public class ImagePrintDocument : PrintDocument
    {
        /// <summary>
        /// In this stub ScaleMode is only stored and no page is drawn. dotImage's
        /// ImagePrintDocument instead prints its image, scaled by this mode.
        /// </summary>
        public PrintScaleMode ScaleMode { get; set; }
    }

    // Magnifier settings the designer sets; this stand-in shows no magnifier.
    public class Magnifier
    {
        public Color BackColor { get; set; }
        public Color BorderColor { get; set; }
        public Size Size { get; set; }
    }

    // Images before each change. Images are never changed in place, so the list holds them, not copies.
    public class UndoCollection
    {
        readonly WorkspaceViewer viewer;
        readonly List<AtalaImage> undo = new List<AtalaImage>(), redo = new List<AtalaImage>();

        internal UndoCollection(WorkspaceViewer viewer) { this.viewer = viewer; }

        // Records the viewer's image as it is now; description and snapshot (always True here) are not kept.
        public void Add(string description, bool snapshot)
        {
            if (viewer.Image == null) return;
            undo.Add(viewer.Image);
            redo.Clear();
            if (undo.Count > viewer.UndoLevels) undo.RemoveAt(0);
        }

        public void Undo() => Step(undo, redo);
        public void Redo() => Step(redo, undo);

        public void Clear() { undo.Clear(); redo.Clear(); }

        void Step(List<AtalaImage> from, List<AtalaImage> to)
        {
            if (from.Count == 0) return;
            if (viewer.Image != null) to.Add(viewer.Image);
            viewer.Image = from[from.Count - 1];
            from.RemoveAt(from.Count - 1);
        }
    }

    public class WorkspaceViewer : ScrollableControl
    {
        AtalaImage image;
        AutoZoomMode autoZoom;
        double zoom = 1;

        public WorkspaceViewer()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            AutoScroll = true;
            Undos = new UndoCollection(this);
        }

        public AtalaImage Image { get => image; set { image = value; Rezoom(); } }
        public UndoCollection Undos { get; }
        public int UndoLevels { get; set; } = 50;
        public bool Centered { get; set; }
        public bool MouseWheelScrolling { get; set; }
        public Magnifier Magnifier { get; } = new Magnifier();
        // Colour profiles and selection: the designer clears them; this stand-in has none.
        public object DisplayProfile { get; set; }
        public object OutputProfile { get; set; }
        public object Selection { get; set; }

        public AutoZoomMode AutoZoom
        {
            get => autoZoom;
            set { autoZoom = value; if (value == AutoZoomMode.None) zoom = 1; Rezoom(); }
        }

        public void SetZoomMode(AutoZoomMode mode) => AutoZoom = mode;

        public void ApplyCommand(ImageCommand command) => Image = command.Apply(Image);

        // The file is written only once the encoder has finished.
        public void Save(string fileName, ImageEncoder encoder)
        {
            var ms = new MemoryStream();
            encoder.Save(ms, Image, null);
            File.WriteAllBytes(fileName, ms.ToArray());
        }

        void Rezoom()
        {
            if (image != null)
            {
                Size avail = ClientSize - Padding.Size;
                if (autoZoom == AutoZoomMode.FitToWidth) zoom = Math.Max(avail.Width, 1) / (double)image.Width;
                if (autoZoom == AutoZoomMode.FitToHeight) zoom = Math.Max(avail.Height, 1) / (double)image.Height;
                var s = ImageArea.Size.ToSize();
                AutoScrollMinSize = new Size(autoZoom == AutoZoomMode.FitToWidth ? 0 : s.Width + Padding.Horizontal,
                    autoZoom == AutoZoomMode.FitToHeight ? 0 : s.Height + Padding.Vertical);
            }
            else AutoScrollMinSize = Size.Empty;
            Invalidate();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Rezoom();
        }

        // Where the image is drawn, in control coordinates.
        internal RectangleF ImageArea
        {
            get
            {
                var s = new SizeF((float)(image.Width * zoom), (float)(image.Height * zoom));
                float x = Padding.Left + AutoScrollPosition.X, y = Padding.Top + AutoScrollPosition.Y;
                Size avail = ClientSize - Padding.Size;
                if (Centered && s.Width < avail.Width) x += (avail.Width - s.Width) / 2;
                if (Centered && s.Height < avail.Height) y += (avail.Height - s.Height) / 2;
                return new RectangleF(new PointF(x, y), s);
            }
        }

        internal Point ToImage(Point p)
        {
            var a = ImageArea;
            return new Point((int)Math.Floor((p.X - a.X) / zoom), (int)Math.Floor((p.Y - a.Y) / zoom));
        }

        internal Rectangle ToControl(Rectangle r)
        {
            var a = ImageArea;
            return Rectangle.Round(new RectangleF(a.X + (float)(r.X * zoom), a.Y + (float)(r.Y * zoom), (float)(r.Width * zoom), (float)(r.Height * zoom)));
        }

        // The image first, then Paint handlers (the rubberband) on top.
        protected override void OnPaint(PaintEventArgs e)
        {
            if (image != null)
            {
                e.Graphics.InterpolationMode = zoom < 1 ? System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    : System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                e.Graphics.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.Half;
                e.Graphics.DrawImage(image.Bitmap, ImageArea);
            }
            base.OnPaint(e);
        }
    }

    public class RubberbandEventArgs : EventArgs
    {
        readonly Rectangle bounds;
        public RubberbandEventArgs(Rectangle bounds) { this.bounds = bounds; }
        public Rectangle GetBounds() => bounds;
    }

    // A rectangle of fixed size on the viewer's image that the user drags with ActiveButtons; Changed gives its
    // bounds (image coordinates) when the button is let go.
    public class RectangleRubberband : Component
    {
        WorkspaceViewer parent;
        Rectangle bounds;
        bool visible, dragging;
        Point grab;

        public event EventHandler<RubberbandEventArgs> Changed;

        public bool Active { get; set; }
        public MouseButtons ActiveButtons { get; set; } = MouseButtons.Left;
        public AtalaPen Pen { get; } = new AtalaPen();
        public Cursor MoveCursor { get; set; } = Cursors.SizeAll;
        // Kept for the designer and the editor; the rectangle's size is fixed, so these change nothing here.
        public float AspectRatio { get; set; }
        public Color BackgroundColor { get; set; }
        public Size CornerRadius { get; set; }
        public object Fill { get; set; }
        public bool Persist { get; set; }

        public WorkspaceViewer Parent
        {
            get => parent;
            set
            {
                if (parent == value) return;
                if (parent != null)
                {
                    parent.MouseDown -= Down; parent.MouseMove -= Move; parent.MouseUp -= Up; parent.Paint -= Draw;
                    parent.Invalidate();
                }
                parent = value;
                if (parent != null)
                {
                    parent.MouseDown += Down; parent.MouseMove += Move; parent.MouseUp += Up; parent.Paint += Draw;
                    parent.Invalidate();
                }
            }
        }

        public bool Visible
        {
            get => visible;
            set
            {
                visible = value;
                if (parent == null) return;
                if (!value) parent.Cursor = Cursors.Default;
                parent.Invalidate();
            }
        }

        public Rectangle Bounds { get => bounds; set { bounds = value; parent?.Invalidate(); } }

        bool Live => Active && visible && parent?.Image != null;

        void Down(object sender, MouseEventArgs e)
        {
            if (!Live || (e.Button & ActiveButtons) == 0) return;
            var p = parent.ToImage(e.Location);
            grab = bounds.Contains(p) ? new Point(p.X - bounds.X, p.Y - bounds.Y) : new Point(bounds.Width / 2, bounds.Height / 2);
            dragging = true;
            MoveTo(p);
        }

        void Move(object sender, MouseEventArgs e)
        {
            if (dragging) MoveTo(parent.ToImage(e.Location));
            else if (Live) parent.Cursor = bounds.Contains(parent.ToImage(e.Location)) ? MoveCursor : Cursors.Default;
        }

        void Up(object sender, MouseEventArgs e)
        {
            if (!dragging) return;
            dragging = false;
            Changed?.Invoke(this, new RubberbandEventArgs(bounds));
        }

        // Keeps the rectangle on the image where the image is big enough.
        void MoveTo(Point p)
        {
            var img = parent.Image;
            Bounds = new Rectangle(Math.Max(0, Math.Min(p.X - grab.X, img.Width - bounds.Width)),
                Math.Max(0, Math.Min(p.Y - grab.Y, img.Height - bounds.Height)), bounds.Width, bounds.Height);
        }

        void Draw(object sender, PaintEventArgs e)
        {
            if (!visible || parent.Image == null) return;
            using (var pen = Pen.Create()) e.Graphics.DrawRectangle(pen, parent.ToControl(bounds));
        }
    }
}
