// Stand-in for Be.Windows.Forms.HexBox, written from Phoenix's hex editor on plain Windows Forms:
// shows the provider's bytes as hex (with offsets and a character column), lets the user move the
// caret, select, type hex digits over the bytes (appending at the end), delete, and use the
// clipboard.
using System;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace Be.Windows.Forms
{
    /// <summary>
    /// All edits go through the byte provider. Its Changed event reaches ProviderChanged, which
    /// clamps caret and anchor to the new length, resizes the scroll bar and repaints. The
    /// selection is the span between caret and anchor, and OnPaint reads each visible byte from the
    /// provider. HexCasing only picks how the digits are drawn, offsets included.
    /// </summary>
    public enum HexCasing { Upper, Lower }

    public class HexBox : Control
    {
        // Clipboard format of copied bytes; the text format carries them one char per byte too.
        const string BinaryFormat = "BinaryData";
        static readonly Encoding Latin1 = Encoding.GetEncoding(28591);

        readonly VScrollBar scrollBar = new VScrollBar { Dock = DockStyle.Right };
        IByteProvider provider;
        long caret, anchor;     // caret byte index (0..Length) and the other end of the selection
        bool lowNibble;         // the next digit typed goes into the low half of the caret byte
        int bytesPerLine = 16;
        bool lineInfoVisible, stringViewVisible;
        HexCasing casing = HexCasing.Upper;

        public HexBox()
        {
            SetStyle(ControlStyles.Selectable | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
            BackColor = SystemColors.Window;
            TabStop = true;
            scrollBar.Visible = false;
            scrollBar.ValueChanged += (s, e) => Invalidate();
            Controls.Add(scrollBar);
        }

        public IByteProvider ByteProvider
        {
            get => provider;
            set
            {
                if (provider != null) provider.Changed -= ProviderChanged;
                provider = value;
                if (provider != null) provider.Changed += ProviderChanged;
                caret = anchor = 0;
                lowNibble = false;
                ProviderChanged(this, EventArgs.Empty);
            }
        }

        public int BytesPerLine { get => bytesPerLine; set { bytesPerLine = Math.Max(1, value); ProviderChanged(this, EventArgs.Empty); } }
        /// <summary>
        /// This value is stored but never read, so each row always holds BytesPerLine bytes. In the
        /// library, leaving it false lets the control fit as many bytes per row as its width
        /// allows.
        /// </summary>
        public bool UseFixedBytesPerLine { get; set; }
        public bool LineInfoVisible { get => lineInfoVisible; set { lineInfoVisible = value; Invalidate(); } }
        public bool StringViewVisible { get => stringViewVisible; set { stringViewVisible = value; Invalidate(); } }
        public bool VScrollBarVisible { get => scrollBar.Visible; set => scrollBar.Visible = value; }
        public HexCasing HexCasing { get => casing; set { casing = value; Invalidate(); } }

        long Length => provider == null ? 0 : provider.Length;
        /// <summary>
        /// SelectionStart and SelectionLength can only be read in this stub. In the library both
        /// can also be set, which moves the caret and changes the selection.
        /// </summary>
        public long SelectionStart => Math.Min(caret, anchor);
        public long SelectionLength => Math.Abs(caret - anchor);

        public bool CanCopy() => SelectionLength > 0;
        public bool CanCut() => provider != null && SelectionLength > 0;
        public bool CanPaste() => provider != null && (Clipboard.ContainsData(BinaryFormat) || Clipboard.ContainsText());

        public void SelectAll()
        {
            anchor = 0;
            caret = Length;
            Invalidate();
        }

        public void Copy()
        {
            if (!CanCopy()) return;
            byte[] bs = ReadSelection();
            var data = new DataObject();
            data.SetData(BinaryFormat, new MemoryStream(bs));
            data.SetText(Latin1.GetString(bs));
            Clipboard.SetDataObject(data, true);
        }

        public void Cut()
        {
            if (!CanCut()) return;
            Copy();
            DeleteSelection();
        }

        public void Paste()
        {
            if (!CanPaste()) return;
            byte[] bs = Clipboard.GetData(BinaryFormat) is MemoryStream ms ? ms.ToArray() : Latin1.GetBytes(Clipboard.GetText());
            DeleteSelection();
            provider.InsertBytes(caret, bs);
            MoveCaret(caret + bs.Length, false);
        }

        byte[] ReadSelection()
        {
            var bs = new byte[SelectionLength];
            for (long i = 0; i < bs.Length; i++) bs[i] = provider.ReadByte(SelectionStart + i);
            return bs;
        }

        void DeleteSelection()
        {
            long start = SelectionStart, length = SelectionLength;
            caret = anchor = start;
            lowNibble = false;
            if (length > 0) provider.DeleteBytes(start, length);
        }

        void ProviderChanged(object sender, EventArgs e)
        {
            caret = Math.Min(caret, Length);
            anchor = Math.Min(anchor, Length);
            UpdateScrollBar();
            Invalidate();
        }

        // ---- layout ----

        int LineHeight => Font.Height;
        int VisibleLines => Math.Max(1, ClientSize.Height / LineHeight);
        int TopLine => scrollBar.Value;

        int CharWidth
        {
            get
            {
                int w = 1;
                foreach (char c in "0123456789ABCDEFabcdef")
                    w = Math.Max(w, TextRenderer.MeasureText(c.ToString(), Font, Size.Empty, TextFormatFlags.NoPadding).Width);
                return w;
            }
        }

        int HexX(int cw) => 4 + (lineInfoVisible ? 10 * cw : 0);
        int StringX(int cw) => HexX(cw) + bytesPerLine * 3 * cw + cw;

        void UpdateScrollBar()
        {
            long lines = Length / bytesPerLine + 1;
            scrollBar.LargeChange = VisibleLines;
            scrollBar.Maximum = (int)Math.Max(0, lines - 1);
            scrollBar.Value = Math.Min(scrollBar.Value, Math.Max(0, scrollBar.Maximum - scrollBar.LargeChange + 1));
        }

        void ScrollToCaret()
        {
            long line = caret / bytesPerLine;
            if (line < TopLine) scrollBar.Value = (int)line;
            else if (line >= TopLine + VisibleLines) scrollBar.Value = (int)Math.Min(line - VisibleLines + 1, scrollBar.Maximum);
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
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            int cw = CharWidth, lh = LineHeight, hexX = HexX(cw), strX = StringX(cw);
            string fmt = casing == HexCasing.Lower ? "x2" : "X2";
            const TextFormatFlags flags = TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix;
            long selStart = SelectionStart, selEnd = SelectionStart + SelectionLength;
            for (int row = 0; row <= VisibleLines; row++)
            {
                long lineStart = (long)(TopLine + row) * bytesPerLine;
                if (lineStart > Length) break;
                int y = row * lh;
                if (lineInfoVisible)
                    TextRenderer.DrawText(g, lineStart.ToString(fmt[0] + "8"), Font, new Point(4, y), SystemColors.GrayText, flags);
                for (int col = 0; col < bytesPerLine; col++)
                {
                    long i = lineStart + col;
                    if (i == caret && Focused)
                    {
                        int cx = hexX + col * 3 * cw + (lowNibble ? cw : 0);
                        g.FillRectangle(SystemBrushes.ControlText, cx, y, 2, lh);
                        if (stringViewVisible) g.DrawRectangle(SystemPens.ControlText, strX + col * cw, y, cw, lh - 1);
                    }
                    if (i >= Length) break;
                    byte b = provider.ReadByte(i);
                    bool selected = i >= selStart && i < selEnd;
                    Color fore = selected ? SystemColors.HighlightText : ForeColor;
                    if (selected)
                    {
                        g.FillRectangle(SystemBrushes.Highlight, hexX + col * 3 * cw, y, 3 * cw, lh);
                        if (stringViewVisible) g.FillRectangle(SystemBrushes.Highlight, strX + col * cw, y, cw, lh);
                    }
                    TextRenderer.DrawText(g, b.ToString(fmt), Font, new Point(hexX + col * 3 * cw, y), fore, flags);
                    if (stringViewVisible)
                        TextRenderer.DrawText(g, (b >= 32 && b < 127 ? (char)b : '.').ToString(), Font, new Point(strX + col * cw, y), fore, flags);
                }
            }
        }

        // ---- mouse and keyboard ----

        long IndexAt(Point p, out bool low)
        {
            int cw = CharWidth, hexX = HexX(cw), strX = StringX(cw);
            int col;
            low = false;
            if (stringViewVisible && p.X >= strX) col = (p.X - strX) / cw;
            else
            {
                int x = Math.Max(0, p.X - hexX);
                col = x / (3 * cw);
                low = x % (3 * cw) >= cw;
            }
            col = Math.Min(col, bytesPerLine - 1);
            long index = (long)(TopLine + Math.Max(0, p.Y) / LineHeight) * bytesPerLine + col;
            if (index >= Length) low = false;
            return Math.Min(index, Length);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            if (e.Button != MouseButtons.Left) return;
            MoveCaret(IndexAt(e.Location, out bool low), (ModifierKeys & Keys.Shift) != 0);
            lowNibble = low;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button == MouseButtons.Left) MoveCaret(IndexAt(e.Location, out _), true);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            int top = TopLine - Math.Sign(e.Delta) * 3;
            scrollBar.Value = Math.Max(0, Math.Min(top, Math.Max(0, scrollBar.Maximum - scrollBar.LargeChange + 1)));
        }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Left: case Keys.Right: case Keys.Up: case Keys.Down:
                case Keys.PageUp: case Keys.PageDown: case Keys.Home: case Keys.End:
                    return true;
            }
            return base.IsInputKey(keyData);
        }

        void MoveCaret(long index, bool extend)
        {
            caret = Math.Max(0, Math.Min(index, Length));
            if (!extend) anchor = caret;
            lowNibble = false;
            ScrollToCaret();
            Invalidate();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (provider == null) return;
            bool shift = e.Shift;
            long page = (long)VisibleLines * bytesPerLine;
            switch (e.KeyCode)
            {
                case Keys.Left: MoveCaret(caret - 1, shift); break;
                case Keys.Right: MoveCaret(caret + 1, shift); break;
                case Keys.Up: MoveCaret(caret - bytesPerLine, shift); break;
                case Keys.Down: MoveCaret(caret + bytesPerLine, shift); break;
                case Keys.PageUp: MoveCaret(caret - page, shift); break;
                case Keys.PageDown: MoveCaret(caret + page, shift); break;
                case Keys.Home: MoveCaret(e.Control ? 0 : caret - caret % bytesPerLine, shift); break;
                case Keys.End: MoveCaret(e.Control ? Length : Math.Min(Length, caret - caret % bytesPerLine + bytesPerLine - 1), shift); break;
                case Keys.A when e.Control: SelectAll(); break;
                case Keys.C when e.Control: Copy(); break;
                case Keys.X when e.Control: Cut(); break;
                case Keys.V when e.Control: Paste(); break;
                case Keys.Delete:
                case Keys.Back:
                    if (SelectionLength == 0 && e.KeyCode == Keys.Delete && caret < Length) anchor = caret + 1;
                    else if (SelectionLength == 0 && e.KeyCode == Keys.Back && caret > 0) anchor = caret - 1;
                    DeleteSelection();
                    break;
                default: return;
            }
            e.Handled = true;
        }

        // A hex digit changes the caret byte's high then low half and moves on; at the end of the
        // data, or over a selection, it starts a new byte. The KeyPress event follows the change.
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            int digit = Uri.IsHexDigit(e.KeyChar) ? Uri.FromHex(e.KeyChar) : -1;
            if (provider != null && digit >= 0)
            {
                if (SelectionLength > 0 || caret == Length)
                {
                    DeleteSelection();
                    provider.InsertBytes(caret, new[] { (byte)(digit << 4) });
                    lowNibble = true;
                }
                else if (!lowNibble)
                {
                    provider.WriteByte(caret, (byte)((digit << 4) | (provider.ReadByte(caret) & 0x0F)));
                    lowNibble = true;
                }
                else
                {
                    provider.WriteByte(caret, (byte)((provider.ReadByte(caret) & 0xF0) | digit));
                    MoveCaret(caret + 1, false);
                }
                ScrollToCaret();
                Invalidate();
                e.Handled = true;
            }
            base.OnKeyPress(e);
        }
    }
}
