// Stand-in for QWhale.Editor.SyntaxEdit, the code and text editor control, written from Phoenix's
// editors on plain Windows Forms: one or two text views (split vertically or horizontally) over a
// shared TextSource, with selection and clipboard commands, load/save by file, the find and
// replace dialog and printing. Gutter, separator, scrolling and hypertext settings are held only.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using QWhale.Editor.Dialogs;

namespace QWhale.Editor
{
    public class SyntaxEdit : UserControl
    {
        readonly SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Panel2Collapsed = true };
        readonly View[] views = new View[2];
        bool splitHorz, splitVert, vertLast, syncing;
        SearchReplaceDialog searchDialog;

        public SyntaxEdit()
        {
            Source = new TextSource.TextSource(this);
            Lines = new Lines(Source);
            Selection = new Selection(this);
            Printing = new Printing(this);
            HorzSplitter = new Splitter(this, Orientation.Horizontal);
            VertSplitter = new Splitter(this, Orientation.Vertical);
            for (int i = 0; i < 2; i++)
            {
                var view = views[i] = new View(this);
                (i == 0 ? split.Panel1 : split.Panel2).Controls.Add(view);
            }
            ActiveView = views[0];
            split.GotFocus += (s, e) => ActiveView.Focus();
            Controls.Add(split);
        }

        public SyntaxEdit(IContainer container) : this() { container.Add(this); }

        public event EventHandler<NotifyEventArgs> SourceStateChanged;

        public TextSource.TextSource Source { get; }
        public Lines Lines { get; }
        public Selection Selection { get; }
        public Printing Printing { get; }
        public Splitter HorzSplitter { get; }
        public Splitter VertSplitter { get; }
        public Gutter Gutter { get; } = new Gutter();
        public LineSeparator LineSeparator { get; } = new LineSeparator();
        public Scrolling Scrolling { get; } = new Scrolling();
        public HyperText HyperText { get; } = new HyperText();
        /// <summary>
        /// The lexer is only held here, and no text is coloured by it, unlike QWhale's SyntaxEdit,
        /// which uses its lexer's scheme to highlight the syntax.
        /// </summary>
        public QWhale.Syntax.Parser Lexer { get; set; }
        /// <summary>
        /// This stub stores the flag and ignores it, so no built-in context menu appears whatever
        /// its value, unlike QWhale's SyntaxEdit, which shows its own default popup menu when it is
        /// true.
        /// </summary>
        public bool UseDefaultMenu { get; set; }

        internal TextBox ActiveView { get; private set; }

        public override string Text
        {
            get => Source == null ? "" : Source.Text;
            set => Source?.SetText(Normalize(value ?? ""));
        }

        public bool Modified { get => Source.Modified; set => Source.Modified = value; }

        public Point Position => Source.Position;

        public void LoadFile(string fileName) => Source.SetText(Normalize(File.ReadAllText(fileName)));

        public void SaveFile(string fileName)
        {
            File.WriteAllText(fileName, Lines.Text);
            Modified = false;
        }

        public void UpdateView()
        {
            foreach (var view in views) view.Invalidate();
        }

        public void DisplayReplaceDialog()
        {
            if (searchDialog == null || searchDialog.IsDisposed) searchDialog = new SearchReplaceDialog(this);
            if (ActiveView.SelectionLength > 0 && !ActiveView.SelectedText.Contains("\n")) searchDialog.FindText = ActiveView.SelectedText;
            if (!searchDialog.Visible) searchDialog.Show(FindForm());
            searchDialog.Activate();
        }

        public void SplitViewHorz() { splitHorz = true; vertLast = false; UpdateSplit(); }
        public void UnsplitViewHorz() { splitHorz = false; UpdateSplit(); }
        public void SplitViewVert() { splitVert = true; vertLast = true; UpdateSplit(); }
        public void UnsplitViewVert() { splitVert = false; UpdateSplit(); }

        // Both views show the text: the second only while split, laid out by the latest split asked for.
        void UpdateSplit()
        {
            if (!splitHorz && !splitVert)
            {
                split.Panel2Collapsed = true;
                if (ActiveView == views[1]) ActiveView = views[0];
                return;
            }
            split.Orientation = splitVert && (vertLast || !splitHorz) ? Orientation.Vertical : Orientation.Horizontal;
            if (split.Panel2Collapsed)
            {
                ShowText(views[1], Source.Text);
                split.Panel2Collapsed = false;
            }
            (split.Orientation == Orientation.Vertical ? VertSplitter : HorzSplitter).Apply();
        }

        internal void ApplySplitPosition(Orientation orientation, int position)
        {
            if (split.Panel2Collapsed || split.Orientation != orientation) return;
            int size = orientation == Orientation.Vertical ? split.Width : split.Height;
            int max = size - split.Panel2MinSize - split.SplitterWidth;
            if (max > split.Panel1MinSize) split.SplitterDistance = Math.Max(split.Panel1MinSize, Math.Min(position, max));
        }

        // Puts the text into every view, the active one's caret at caretIndex.
        internal void ShowTextInViews(string text, int caretIndex)
        {
            foreach (var view in views) ShowText(view, text);
            ActiveView.Select(Math.Min(caretIndex, text.Length), 0);
            ActiveView.ScrollToCaret();
        }

        void ShowText(TextBox view, string text)
        {
            syncing = true;
            int start = view.SelectionStart;
            view.Text = text;
            view.Select(Math.Min(start, text.Length), 0);
            syncing = false;
        }

        void ViewTextChanged(View view)
        {
            if (syncing) return;
            string text = view.Text;
            if (!split.Panel2Collapsed) ShowText(views[view == views[0] ? 1 : 0], text);
            Source.Edited(text);
        }

        internal void OnSourceStateChanged() => SourceStateChanged?.Invoke(this, new NotifyEventArgs());

        static string Normalize(string text) => Regex.Replace(text, "\r\n|\r|\n", "\r\n");

        protected override void Dispose(bool disposing)
        {
            if (disposing) searchDialog?.Dispose();
            base.Dispose(disposing);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            ActiveView.Focus();
        }

        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            foreach (var view in views) view.BackColor = BackColor;
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            foreach (var view in views) view.ForeColor = ForeColor;
        }

        protected override void OnContextMenuStripChanged(EventArgs e)
        {
            base.OnContextMenuStripChanged(e);
            foreach (var view in views) view.ContextMenuStrip = ContextMenuStrip;
        }

        // One text view. Ctrl+Z and Ctrl+Y go to the source's undo and redo.
        class View : TextBox
        {
            readonly SyntaxEdit owner;

            public View(SyntaxEdit owner)
            {
                this.owner = owner;
                Multiline = true;
                WordWrap = false;
                AcceptsTab = true;
                HideSelection = false;
                MaxLength = int.MaxValue;
                ScrollBars = ScrollBars.Both;
                BorderStyle = BorderStyle.None;
                Dock = DockStyle.Fill;
            }

            protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
            {
                if (keyData == (Keys.Control | Keys.Z)) { owner.Source.Undo(); return true; }
                if (keyData == (Keys.Control | Keys.Y)) { owner.Source.Redo(); return true; }
                return base.ProcessCmdKey(ref msg, keyData);
            }

            protected override void OnTextChanged(EventArgs e)
            {
                base.OnTextChanged(e);
                owner.ViewTextChanged(this);
            }

            protected override void OnEnter(EventArgs e)
            {
                base.OnEnter(e);
                owner.ActiveView = this;
                owner.OnSourceStateChanged();
            }

            protected override void OnKeyUp(KeyEventArgs e)
            {
                base.OnKeyUp(e);
                owner.OnSourceStateChanged();
            }

            protected override void OnMouseUp(MouseEventArgs mevent)
            {
                base.OnMouseUp(mevent);
                owner.OnSourceStateChanged();
            }
        }
    }

    // The text as lines, joined by LineTerminator when read back or saved.
    public class Lines
    {
        readonly TextSource.TextSource source;

        internal Lines(TextSource.TextSource source) { this.source = source; }

        public string LineTerminator { get; set; } = "\r\n";

        public int Count
        {
            get
            {
                int count = 1;
                foreach (char c in source.Text) if (c == '\n') count++;
                return count;
            }
        }

        public string Text => string.Join(LineTerminator, ToArray());

        internal string[] ToArray() => source.Text.Split(new[] { "\r\n", "\n" }, StringSplitOptions.None);
    }

    // Clipboard and selection commands on the active view.
    public class Selection
    {
        readonly SyntaxEdit owner;

        internal Selection(SyntaxEdit owner) { this.owner = owner; }

        TextBox View => owner.ActiveView;

        public SelectionOptions Options { get; set; }
        public bool CanCopy => View.SelectionLength > 0;
        public bool CanCut => View.SelectionLength > 0 && !View.ReadOnly;
        public bool CanPaste => !View.ReadOnly && Clipboard.ContainsText();

        public void Copy()
        {
            if (CanCopy) Clipboard.SetText(View.SelectedText);
        }

        public void Cut()
        {
            Copy();
            Delete();
        }

        public void Paste()
        {
            if (CanPaste) View.SelectedText = Clipboard.GetText();
        }

        public void Delete()
        {
            if (CanCut) View.SelectedText = "";
        }

        public void SelectAll() => View.SelectAll();
    }

    public class Splitter
    {
        readonly SyntaxEdit owner;
        readonly Orientation orientation;
        int position = -1;

        internal Splitter(SyntaxEdit owner, Orientation orientation) { this.owner = owner; this.orientation = orientation; }

        public int SplitPosition
        {
            get => position;
            set { position = value; Apply(); }
        }

        internal void Apply()
        {
            if (position >= 0) owner.ApplySplitPosition(orientation, position);
        }
    }

    public class Gutter
    {
        public Color BrushColor { get; set; }
        public StringAlignment LineNumbersAlignment { get; set; }
        public Color LineNumbersBackColor { get; set; }
        public int LineNumbersLeftIndent { get; set; }
        public int LineNumbersRightIndent { get; set; }
        public int LineNumbersStart { get; set; }
        public int MaxLineNumberLength { get; set; }
        public GutterOptions Options { get; set; }
        public bool Visible { get; set; }
    }

    public class LineSeparator
    {
        public Color HighlightBackColor { get; set; }
        public Color LineColor { get; set; }
        public SeparatorOptions Options { get; set; }
    }

    public class Scrolling
    {
        public ScrollingOptions Options { get; set; }
        public int WindowOriginX { get; set; }
        public int WindowOriginY { get; set; }
    }

    public class HyperText
    {
        public Color UrlColor { get; set; }
    }
}
