// Stand-in for System.ComponentModel.Design.ByteViewer, the Binary viewer's control, which Mono's
// System.Design doesn't implement (Phoenix needs the rest of System.Design, so this one has a name of
// its own): a read-only hex dump of the bytes it is given (offset, 16 bytes in hex, the same bytes
// as characters) in its font and colours, with scroll bars when they don't fit; SaveToFile writes
// the bytes it holds.
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace Stubs.Design
{
    public class ByteViewer : TableLayoutPanel
    {
        const int BytesPerLine = 16;
        const TextFormatFlags Flags = TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix;

        readonly VScrollBar scrollBar = new VScrollBar { Visible = false };
        readonly HScrollBar hScrollBar = new HScrollBar { Visible = false };
        byte[] bytes = new byte[0];

        public ByteViewer()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
            scrollBar.ValueChanged += (s, e) => Invalidate();
            hScrollBar.ValueChanged += (s, e) => Invalidate();
            Controls.Add(scrollBar);
            Controls.Add(hScrollBar);
        }

        public void SetBytes(byte[] bytes)
        {
            this.bytes = bytes;
            scrollBar.Value = 0;
            UpdateScrollBar();
            Invalidate();
        }

        public void SaveToFile(string path) => File.WriteAllBytes(path, bytes);

        int Lines => (bytes.Length + BytesPerLine - 1) / BytesPerLine;
        int VisibleLines => Math.Max(1, (ClientSize.Height - 8 - (hScrollBar.Visible ? hScrollBar.Height : 0)) / Font.Height);

        // The widest of the characters given, so the columns line up in any font.
        int Widest(string chars)
        {
            int w = 1;
            foreach (char c in chars)
                w = Math.Max(w, TextRenderer.MeasureText(c.ToString(), Font, Size.Empty, Flags).Width);
            return w;
        }

        // A digit's width, a character's width, and where the hex and character columns start.
        void Columns(out int dw, out int cw, out int hexX, out int charX)
        {
            dw = Widest("0123456789ABCDEF");
            cw = Widest("0123456789ABCDEF@MW");
            hexX = 4 + 9 * dw;
            charX = hexX + BytesPerLine * 3 * dw + dw;
        }

        void UpdateScrollBar()
        {
            Columns(out _, out int cw, out _, out int charX);
            int width = charX + BytesPerLine * cw + 4;
            hScrollBar.Maximum = width;
            hScrollBar.LargeChange = Math.Max(1, ClientSize.Width - scrollBar.Width);
            hScrollBar.Visible = width > ClientSize.Width - scrollBar.Width;
            scrollBar.LargeChange = VisibleLines;
            scrollBar.Maximum = Math.Max(0, Lines - 1);
            scrollBar.Value = Math.Min(scrollBar.Value, Math.Max(0, Lines - VisibleLines));
            scrollBar.Visible = Lines > VisibleLines;
        }

        // The table's cell layout would put the scroll bar at the left: it goes down the right side.
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            scrollBar.SetBounds(ClientSize.Width - scrollBar.Width, 0, scrollBar.Width, ClientSize.Height);
            hScrollBar.SetBounds(0, ClientSize.Height - hScrollBar.Height, ClientSize.Width - scrollBar.Width, hScrollBar.Height);
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            UpdateScrollBar();
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            UpdateScrollBar();
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Columns(out int dw, out int cw, out int hexX, out int charX);
            int lh = Font.Height, x = hScrollBar.Visible ? -hScrollBar.Value : 0;
            hexX += x;
            charX += x;
            for (int row = 0; row <= VisibleLines && scrollBar.Value + row < Lines; row++)
            {
                int start = (scrollBar.Value + row) * BytesPerLine, y = 4 + row * lh;
                TextRenderer.DrawText(e.Graphics, start.ToString("X8"), Font, new Point(4 + x, y), ForeColor, Flags);
                for (int col = 0; col < BytesPerLine && start + col < bytes.Length; col++)
                {
                    byte b = bytes[start + col];
                    TextRenderer.DrawText(e.Graphics, b.ToString("X2"), Font, new Point(hexX + col * 3 * dw, y), ForeColor, Flags);
                    TextRenderer.DrawText(e.Graphics, (b >= 32 && b < 127 ? (char)b : '.').ToString(), Font, new Point(charX + col * cw, y), ForeColor, Flags);
                }
            }
        }
    }
}
