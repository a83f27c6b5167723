// Stand-in for SpiceLogic.WinHTMLEditor.WinForm.WinFormHtmlEditor, written from Phoenix's HTML
// editor on plain Windows Forms. With no browser engine under Mono the document is edited as HTML
// text; DocumentTitle is the text of its <title>. The two toolbars and the footer are real
// ToolStrips holding the items the designer puts there; the clipboard, undo and the inline
// format buttons act on the HTML text.
using System.ComponentModel;
using System.Drawing;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using SpiceLogic.HtmlEditorControl.Domain.BOs.UserOptions;
using SpiceLogic.HtmlEditorControl.Domain.DesignTime;

namespace SpiceLogic.WinHTMLEditor.WinForm
{
    public class WinFormHtmlEditor : UserControl, ISupportInitialize
    {
        static readonly Regex TitleTag = new Regex(@"(<title[^>]*>)(.*?)(</title\s*>)", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        static readonly Regex HeadTag = new Regex(@"<head(\s[^>]*)?>", RegexOptions.IgnoreCase);
        static readonly Regex HtmlTag = new Regex(@"<html(\s[^>]*)?>", RegexOptions.IgnoreCase);

        /// <summary>
        /// MaxLength of int.MaxValue lifts the TextBox default of 32767 characters, which a long
        /// HTML document could exceed.
        /// </summary>
        readonly TextBox html = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, WordWrap = false, AcceptsTab = true, MaxLength = int.MaxValue, Dock = DockStyle.Fill };

        public WinFormHtmlEditor()
        {
            Toolbar1.Dock = Toolbar2.Dock = DockStyle.Top;
            ToolbarFooter.Dock = DockStyle.Bottom;
            Controls.AddRange(new Control[] { html, ToolbarFooter, Toolbar2, Toolbar1 });
            // Only these cut, copy, paste, undo and horizontal-rule buttons and the six Wrap
            // buttons get a Click handler; every other button and combo box, redo included, does
            // nothing here.
            BtnCut.Click += (s, e) => html.Cut();
            BtnCopy.Click += (s, e) => html.Copy();
            BtnPaste.Click += (s, e) => html.Paste();
            BtnFormatUndo.Click += (s, e) => html.Undo();
            Wrap(BtnBold, "b");
            Wrap(BtnItalic, "i");
            Wrap(BtnUnderline, "u");
            Wrap(BtnStrikeThrough, "s");
            Wrap(BtnSuperScript, "sup");
            Wrap(BtnSubscript, "sub");
            BtnHorizontalRule.Click += (s, e) => html.SelectedText = "<hr>";
        }

        // The button puts the selected text between <tag> and </tag>.
        void Wrap(ToolStripButton button, string tag) =>
            button.Click += (s, e) => html.SelectedText = "<" + tag + ">" + html.SelectedText + "</" + tag + ">";

        public string DocumentHtml
        {
            get => html.Text;
            set => html.Text = value;
        }

        public string DocumentTitle
        {
            get
            {
                Match match = TitleTag.Match(html.Text);
                return match.Success ? WebUtility.HtmlDecode(match.Groups[2].Value) : "";
            }
            set
            {
                string text = html.Text, title = (value ?? "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;");
                // The first title's text is replaced. With no title, a title goes into the first
                // head; with no head, it goes into a new head after the html tag; with neither, it
                // goes in front of the whole text. Only &, < and > are escaped.
                if (TitleTag.IsMatch(text)) text = TitleTag.Replace(text, m => m.Groups[1].Value + title + m.Groups[3].Value, 1);
                else if (HeadTag.IsMatch(text)) text = HeadTag.Replace(text, m => m.Value + "<title>" + title + "</title>", 1);
                else if (HtmlTag.IsMatch(text)) text = HtmlTag.Replace(text, m => m.Value + "<head><title>" + title + "</title></head>", 1);
                else text = "<title>" + title + "</title>" + text;
                html.Text = text;
            }
        }

        public ToolStrip Toolbar1 { get; } = new ToolStrip();
        public ToolStrip Toolbar2 { get; } = new ToolStrip();
        public ToolStrip ToolbarFooter { get; } = new ToolStrip();

        /// <summary>
        /// Only EditorContextMenuStrip is attached to the text box; ToolbarContextMenuStrip is held
        /// and shown nowhere.
        /// </summary>
        public ContextMenuStrip EditorContextMenuStrip { get => html.ContextMenuStrip; set => html.ContextMenuStrip = value; }
        public ContextMenuStrip ToolbarContextMenuStrip { get; set; }
        public string HeaderStyleContentElementID { get; set; }
        public UserOption Options { get; } = new UserOption();
        public SpellCheckOptions SpellCheckOptions { get; } = new SpellCheckOptions();
        public bool z__ignore { get; set; }

        // The designer assigns Nothing to these; the base's scroll settings stay in use.
        public new HScrollProperties HorizontalScroll { get => base.HorizontalScroll; set { } }
        public new VScrollProperties VerticalScroll { get => base.VerticalScroll; set { } }

        public ToolStripButton BtnAlignCenter { get; } = new ToolStripButton();
        public ToolStripButton BtnAlignLeft { get; } = new ToolStripButton();
        public ToolStripButton BtnAlignRight { get; } = new ToolStripButton();
        public ToolStripButton BtnBodyStyle { get; } = new ToolStripButton();
        public ToolStripButton BtnBold { get; } = new ToolStripButton();
        public ToolStripButton BtnCopy { get; } = new ToolStripButton();
        public ToolStripButton BtnCut { get; } = new ToolStripButton();
        public ToolStripButton BtnFontColor { get; } = new ToolStripButton();
        public ToolStripButton BtnFormatRedo { get; } = new ToolStripButton();
        public ToolStripButton BtnFormatReset { get; } = new ToolStripButton();
        public ToolStripButton BtnFormatUndo { get; } = new ToolStripButton();
        public ToolStripButton BtnHighlightColor { get; } = new ToolStripButton();
        public ToolStripButton BtnHorizontalRule { get; } = new ToolStripButton();
        public ToolStripButton BtnHyperlink { get; } = new ToolStripButton();
        public ToolStripButton BtnImage { get; } = new ToolStripButton();
        public ToolStripButton BtnIndent { get; } = new ToolStripButton();
        public ToolStripButton BtnInsertYouTubeVideo { get; } = new ToolStripButton();
        public ToolStripButton BtnItalic { get; } = new ToolStripButton();
        public ToolStripButton BtnNew { get; } = new ToolStripButton();
        public ToolStripButton BtnOpen { get; } = new ToolStripButton();
        public ToolStripButton BtnOrderedList { get; } = new ToolStripButton();
        public ToolStripButton BtnOutdent { get; } = new ToolStripButton();
        public ToolStripButton BtnPaste { get; } = new ToolStripButton();
        public ToolStripButton BtnPasteFromMSWord { get; } = new ToolStripButton();
        public ToolStripButton BtnPrint { get; } = new ToolStripButton();
        public ToolStripButton BtnSave { get; } = new ToolStripButton();
        public ToolStripButton BtnSearch { get; } = new ToolStripButton();
        public ToolStripButton BtnSpellCheck { get; } = new ToolStripButton();
        public ToolStripButton BtnStrikeThrough { get; } = new ToolStripButton();
        public ToolStripButton BtnSubscript { get; } = new ToolStripButton();
        public ToolStripButton BtnSuperScript { get; } = new ToolStripButton();
        public ToolStripButton BtnSymbol { get; } = new ToolStripButton();
        public ToolStripButton BtnTable { get; } = new ToolStripButton();
        public ToolStripButton BtnUnderline { get; } = new ToolStripButton();
        public ToolStripButton BtnUnOrderedList { get; } = new ToolStripButton();
        public FontNameComboBox CmbFontName { get; } = new FontNameComboBox();
        public ToolStripComboBox CmbFontSize { get; } = new ToolStripComboBox();
        public ToolStripComboBox CmbTitleInsert { get; } = new ToolStripComboBox();
        public ToolStripSeparator TlstrpSeparator1 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator2 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator3 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator4 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator5 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator6 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator7 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator8 { get; } = new ToolStripSeparator();
        public ToolStripSeparator TlstrpSeparator9 { get; } = new ToolStripSeparator();

        public void BeginInit() { }
        public void EndInit() { }
    }

    // Font name box; AddSystemFonts lists the installed font families.
    public class FontNameComboBox : ToolStripComboBox
    {
        bool addSystemFonts;

        public bool AddSystemFonts
        {
            get => addSystemFonts;
            set
            {
                addSystemFonts = value;
                Items.Clear();
                if (value) foreach (FontFamily family in FontFamily.Families) Items.Add(family.Name);
            }
        }
    }
}
