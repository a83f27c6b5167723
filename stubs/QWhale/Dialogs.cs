// Stand-in for QWhale.Editor.Dialogs: SyntaxSettings (editor settings taken from and applied to a
// SyntaxEdit, read from and written to an XML file) and the find and replace dialog that
// SyntaxEdit.DisplayReplaceDialog shows.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace QWhale.Editor.Dialogs
{
    public class SyntaxSettings
    {
        // What the file holds: colours and font as text, option flags as numbers.
        public class Settings
        {
            public string Font, ForeColor, BackColor;
            public bool GutterVisible;
            public int GutterOptions, LineNumbersStart, SeparatorOptions, ScrollingOptions, SelectionOptions, PrintOptions;
        }

        static readonly XmlSerializer serializer = new XmlSerializer(typeof(Settings));
        static readonly TypeConverter fontConverter = TypeDescriptor.GetConverter(typeof(Font));
        Settings values = new Settings();

        public void LoadFile(string fileName)
        {
            using (var stream = File.OpenRead(fileName))
                values = (Settings)serializer.Deserialize(stream);
        }

        public void SaveFile(string fileName)
        {
            using (var stream = File.Create(fileName))
                serializer.Serialize(stream, values);
        }

        public void LoadFromEdit(SyntaxEdit edit)
        {
            values = new Settings
            {
                Font = fontConverter.ConvertToInvariantString(edit.Font),
                ForeColor = ColorTranslator.ToHtml(edit.ForeColor),
                BackColor = ColorTranslator.ToHtml(edit.BackColor),
                GutterVisible = edit.Gutter.Visible,
                GutterOptions = (int)edit.Gutter.Options,
                LineNumbersStart = edit.Gutter.LineNumbersStart,
                SeparatorOptions = (int)edit.LineSeparator.Options,
                ScrollingOptions = (int)edit.Scrolling.Options,
                SelectionOptions = (int)edit.Selection.Options,
                PrintOptions = (int)edit.Printing.Options,
            };
        }

        public void ApplyToEdit(SyntaxEdit edit)
        {
            if (!string.IsNullOrEmpty(values.Font)) edit.Font = (Font)fontConverter.ConvertFromInvariantString(values.Font);
            edit.ForeColor = ColorTranslator.FromHtml(values.ForeColor ?? "");
            edit.BackColor = ColorTranslator.FromHtml(values.BackColor ?? "");
            edit.Gutter.Visible = values.GutterVisible;
            edit.Gutter.Options = (GutterOptions)values.GutterOptions;
            edit.Gutter.LineNumbersStart = values.LineNumbersStart;
            edit.LineSeparator.Options = (SeparatorOptions)values.SeparatorOptions;
            edit.Scrolling.Options = (ScrollingOptions)values.ScrollingOptions;
            edit.Selection.Options = (SelectionOptions)values.SelectionOptions;
            edit.Printing.Options = (PrintOptions)values.PrintOptions;
        }
    }

    // Finds and replaces in the active view of a SyntaxEdit; searching wraps round the end.
    public class SearchReplaceDialog : Form
    {
        readonly SyntaxEdit edit;
        readonly TextBox findBox = new TextBox(), replaceBox = new TextBox();
        readonly CheckBox matchCase = new CheckBox { Text = "Match case", AutoSize = true };
        readonly Label status = new Label { AutoSize = true };

        public SearchReplaceDialog(SyntaxEdit edit)
        {
            this.edit = edit;
            Text = "Find and Replace";
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            ShowInTaskbar = false;
            ClientSize = new Size(360, 150);
            var layout = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, Padding = new Padding(6) };
            layout.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            layout.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            findBox.Dock = replaceBox.Dock = DockStyle.Fill;
            layout.Controls.Add(new Label { Text = "Find what:", AutoSize = true, Anchor = AnchorStyles.Left });
            layout.Controls.Add(findBox);
            layout.Controls.Add(new Label { Text = "Replace with:", AutoSize = true, Anchor = AnchorStyles.Left });
            layout.Controls.Add(replaceBox);
            layout.Controls.Add(matchCase);
            layout.Controls.Add(status);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoSize = true };
            AddButton(buttons, "Find Next", () => FindNext());
            AddButton(buttons, "Replace", Replace);
            AddButton(buttons, "Replace All", ReplaceAll);
            AddButton(buttons, "Close", Hide);
            layout.Controls.Add(buttons);
            layout.SetColumnSpan(buttons, 2);
            Controls.Add(layout);
            AcceptButton = (Button)buttons.Controls[0];
        }

        public string FindText { get => findBox.Text; set => findBox.Text = value; }
        public string ReplaceText { get => replaceBox.Text; set => replaceBox.Text = value; }
        public bool MatchCase { get => matchCase.Checked; set => matchCase.Checked = value; }

        StringComparison Comparison => MatchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
        TextBox View => edit.ActiveView;

        static void AddButton(Control parent, string text, Action click)
        {
            var button = new Button { Text = text, AutoSize = true };
            button.Click += (s, e) => click();
            parent.Controls.Add(button);
        }

        // Selects the next match after the selection; False (and a note) when there is none.
        public bool FindNext()
        {
            status.Text = "";
            if (FindText.Length == 0) return false;
            string text = View.Text;
            int index = text.IndexOf(FindText, Math.Min(View.SelectionStart + View.SelectedText.Length, text.Length), Comparison);
            if (index < 0) index = text.IndexOf(FindText, Comparison);
            if (index < 0)
            {
                status.Text = "Text not found.";
                return false;
            }
            View.Select(index, FindText.Length);
            View.ScrollToCaret();
            edit.OnSourceStateChanged();
            return true;
        }

        // Replaces the selected match, if the selection is one, then finds the next.
        public void Replace()
        {
            if (FindText.Length > 0 && string.Equals(View.SelectedText, FindText, Comparison))
                View.SelectedText = ReplaceText;
            FindNext();
        }

        public void ReplaceAll()
        {
            if (FindText.Length == 0) return;
            string text = View.Text;
            var result = new System.Text.StringBuilder();
            int count = 0, start = 0, index;
            while ((index = text.IndexOf(FindText, start, Comparison)) >= 0)
            {
                result.Append(text, start, index - start).Append(ReplaceText);
                start = index + FindText.Length;
                count++;
            }
            if (count > 0) View.Text = result.Append(text, start, text.Length - start).ToString();
            status.Text = count + " replaced.";
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            base.OnFormClosing(e);
            if (e.CloseReason == CloseReason.UserClosing)
            {
                e.Cancel = true;
                Hide();
            }
        }
    }
}
