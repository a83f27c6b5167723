// Stand-in for QWhale.Editor.TextSource, the document behind a SyntaxEdit: holds the text, the
// modified flag, undo and redo of every edit, the caret position and the bookmarked lines.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace QWhale.Editor.TextSource
{
    public class TextSource
    {
        readonly SyntaxEdit owner;
        readonly Stack<Edit> undo = new Stack<Edit>(), redo = new Stack<Edit>();
        bool modified;

        internal TextSource(SyntaxEdit owner)
        {
            this.owner = owner;
            BookMarks = new BookMarks(this);
        }

        internal string Text { get; private set; } = "";

        public BookMarks BookMarks { get; }

        public SyntaxEdit ActiveEdit => owner;

        public bool Modified
        {
            get => modified;
            set
            {
                if (modified == value) return;
                modified = value;
                owner.OnSourceStateChanged();
            }
        }

        // The caret of the active view as (column, line), both from 0.
        public Point Position
        {
            get
            {
                int index = Math.Min(owner.ActiveView.SelectionStart, Text.Length);
                int lineStart = index == 0 ? 0 : Text.LastIndexOf('\n', index - 1) + 1;
                return new Point(index - lineStart, LineOf(index));
            }
        }

        internal int LineOf(int index)
        {
            int line = 0;
            for (int i = 0; i < index; i++) if (Text[i] == '\n') line++;
            return line;
        }

        internal void MoveCaretToLine(int line)
        {
            int index = 0;
            for (int i = 0; i < line && index >= 0; i++) index = Text.IndexOf('\n', index) + 1;
            owner.ActiveView.Select(Math.Max(0, index), 0);
            owner.ActiveView.ScrollToCaret();
            owner.OnSourceStateChanged();
        }

        // New text from a file or the Text property: nothing to undo, no bookmarks, unmodified.
        internal void SetText(string text)
        {
            Text = text;
            undo.Clear();
            redo.Clear();
            BookMarks.ClearAllBookMarks();
            owner.ShowTextInViews(text, 0);
            modified = false;
            owner.OnSourceStateChanged();
        }

        // A view's text was edited: records the changed span for undo.
        internal void Edited(string text)
        {
            int prefix = 0, max = Math.Min(Text.Length, text.Length);
            while (prefix < max && Text[prefix] == text[prefix]) prefix++;
            int suffix = 0;
            while (suffix < max - prefix && Text[Text.Length - 1 - suffix] == text[text.Length - 1 - suffix]) suffix++;
            if (prefix == Text.Length && prefix == text.Length) return;
            var edit = new Edit(prefix, Text.Substring(prefix, Text.Length - prefix - suffix), text.Substring(prefix, text.Length - prefix - suffix));
            BookMarks.Shift(prefix, edit.Removed, edit.Inserted);
            Text = text;
            redo.Clear();
            if (undo.Count == 0 || !undo.Peek().Extend(edit)) undo.Push(edit);
            modified = true;
            owner.OnSourceStateChanged();
        }

        public void Undo()
        {
            if (undo.Count == 0) return;
            Edit edit = undo.Pop();
            Replace(edit.Position, edit.Inserted, edit.Removed);
            redo.Push(edit);
        }

        public void Redo()
        {
            if (redo.Count == 0) return;
            Edit edit = redo.Pop();
            Replace(edit.Position, edit.Removed, edit.Inserted);
            undo.Push(edit);
        }

        void Replace(int position, string removed, string inserted)
        {
            BookMarks.Shift(position, removed, inserted);
            Text = Text.Remove(position, removed.Length).Insert(position, inserted);
            owner.ShowTextInViews(Text, position + inserted.Length);
            modified = true;
            owner.OnSourceStateChanged();
        }

        class Edit
        {
            public readonly int Position;
            public readonly string Removed;
            public string Inserted;

            public Edit(int position, string removed, string inserted) { Position = position; Removed = removed; Inserted = inserted; }

            // Typing on within a word joins the previous typing, so undo takes back a word at a time.
            public bool Extend(Edit next)
            {
                if (Removed.Length > 0 || next.Removed.Length > 0 || next.Position != Position + Inserted.Length
                    || next.Inserted.Length != 1 || char.IsWhiteSpace(next.Inserted[0])) return false;
                Inserted += next.Inserted;
                return true;
            }
        }
    }

    // Bookmarked line numbers; they move with the lines when lines are added or removed above them.
    public class BookMarks
    {
        readonly TextSource source;
        readonly SortedSet<int> lines = new SortedSet<int>();

        internal BookMarks(TextSource source) { this.source = source; }

        public void ToggleBookMark() => Toggle(source.Position.Y);

        public void ToggleBookMark(Point position, int index) => Toggle(position.Y);

        void Toggle(int line)
        {
            if (!lines.Remove(line)) lines.Add(line);
        }

        public void GotoNextBookMark()
        {
            if (lines.Count == 0) return;
            int current = source.Position.Y;
            source.MoveCaretToLine(lines.Where(l => l > current).DefaultIfEmpty(lines.Min).First());
        }

        public void GotoPrevBookMark()
        {
            if (lines.Count == 0) return;
            int current = source.Position.Y;
            source.MoveCaretToLine(lines.Where(l => l < current).DefaultIfEmpty(lines.Max).Last());
        }

        public void ClearAllBookMarks() => lines.Clear();

        // Before the text changes at index: lines above stay, lines below move by the lines added
        // and removed, lines inside the removed span join the line the edit ends on; the edited
        // line itself moves only when the edit starts at its beginning.
        internal void Shift(int index, string removed, string inserted)
        {
            int removedLines = removed.Count(c => c == '\n'), addedLines = inserted.Count(c => c == '\n');
            if (removedLines == 0 && addedLines == 0) return;
            int line = source.LineOf(index);
            bool atStart = index == 0 || source.Text[index - 1] == '\n';
            var moved = lines.Select(l => l < line || (l == line && !atStart) ? l
                : l <= line + removedLines ? line + addedLines : l - removedLines + addedLines).ToList();
            lines.Clear();
            lines.UnionWith(moved);
        }
    }
}
