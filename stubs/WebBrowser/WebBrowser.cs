// Stand-in for System.Windows.Forms.WebBrowser, whose browser engine Mono lacks here, written from
// Phoenix's browser tab on a read-only RichTextBox. It fetches file: and http: pages itself, off the
// UI thread, and shows each plainly: its text, with each link (<a href>) blue and underlined; a
// click resolves the link against the page's URL and navigates. Navigating (which can cancel) comes
// before the fetch and Navigated after it; a page that can't be fetched shows the error as its text.
// Back and forward keep a history. Setting Url only names the page: the designer's start page is not
// fetched. Save As writes the page's HTML; printing prints its text through the system's print path.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Stubs.Browser
{
    public class WebBrowser : RichTextBox
    {
        static readonly Regex TitleTag = new Regex(@"<title\b[^>]*>(.*?)</title\s*>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        static readonly Regex Hidden = new Regex(@"<(head|script|style|title)\b.*?</\1\s*>|<!--.*?-->", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        static readonly Regex Piece = new Regex(@"<(/?)(\w*)([^>]*)>|[^<]+");
        static readonly Regex Href = new Regex(@"\bhref\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase);
        static readonly Regex Block = new Regex(@"^(br|p|div|h[1-6]|li|tr|ul|ol|table|pre|hr|blockquote)$", RegexOptions.IgnoreCase);
        static readonly StringFormat WholeLines = new StringFormat(StringFormatFlags.LineLimit);

        readonly List<(int Start, int Length, string Href)> links = new List<(int, int, string)>();
        readonly List<Uri> history = new List<Uri>();
        readonly Timer poll = new Timer { Interval = 20 };
        readonly PrintDocument printDocument = new PrintDocument();
        int current = -1;
        Task<string> fetching;
        Uri fetched;
        string html = "", printing;

        public WebBrowser()
        {
            ReadOnly = true;
            DetectUrls = false;
            BackColor = SystemColors.Window;
            Document = new HtmlDocument(this);
            poll.Tick += (s, e) => { if (fetching?.IsCompleted == true) ShowPage(); };
            printDocument.BeginPrint += (s, e) => printing = Text;
            printDocument.PrintPage += PrintPage;
        }

        public event WebBrowserNavigatingEventHandler Navigating;
        public event WebBrowserNavigatedEventHandler Navigated;

        public Uri Url { get; set; }
        public HtmlDocument Document { get; }

        public void Navigate(Uri url) => Go(url, current + 1, true);
        public bool GoBack() => current > 0 && Go(history[current - 1], current - 1, false);
        public bool GoForward() => current < history.Count - 1 && Go(history[current + 1], current + 1, false);

        public void Stop()
        {
            poll.Stop();
            fetching = null;
        }

        bool Go(Uri url, int place, bool fresh)
        {
            var e = new WebBrowserNavigatingEventArgs(url, "");
            Navigating?.Invoke(this, e);
            if (e.Cancel) return false;
            if (fresh)
            {
                history.RemoveRange(place, history.Count - place);
                history.Add(url);
            }
            current = place;
            fetched = url;
            fetching = Task.Run(() => Fetch(url));
            poll.Start();
            return true;
        }

        // Mono reads file:////path (the editor's file:/// and a full path) as a URL whose host is the
        // path's first folder.
        static string Fetch(Uri url)
        {
            if (url.IsFile) return File.ReadAllText(url.Host == "" ? url.LocalPath : "/" + url.Host + Uri.UnescapeDataString(url.AbsolutePath));
            var request = WebRequest.Create(url);
            request.Timeout = 15000;
            using (var response = request.GetResponse())
            using (var reader = new StreamReader(response.GetResponseStream()))
                return reader.ReadToEnd();
        }

        void ShowPage()
        {
            poll.Stop();
            links.Clear();
            Url = fetched;
            if (fetching.IsFaulted)
            {
                html = Document.Title = "";
                Text = "The page can't be shown: " + Url + "\n\n" + fetching.Exception.GetBaseException().Message;
            }
            else
            {
                html = fetching.Result;
                Match title = TitleTag.Match(html);
                Document.Title = title.Success ? Regex.Replace(WebUtility.HtmlDecode(title.Groups[1].Value), @"\s+", " ").Trim() : "";
                Text = PlainText(html);
                // The text keeps the font it is given: it is not disposed here.
                var underlined = new Font(Font, FontStyle.Underline);
                foreach (var link in links)
                {
                    Select(link.Start, link.Length);
                    SelectionColor = Color.Blue;
                    SelectionFont = underlined;
                }
                Select(0, 0);
            }
            fetching = null;
            Navigated?.Invoke(this, new WebBrowserNavigatedEventArgs(Url));
        }

        // The page's text: runs of white space become one space, block tags break the line (with at
        // most one blank line), and each link's place in the text is kept.
        string PlainText(string page)
        {
            var text = new StringBuilder();
            int start = 0;
            string href = null;
            foreach (Match m in Piece.Matches(Hidden.Replace(page, "")))
            {
                string tag = m.Groups[2].Value;
                if (!m.Value.StartsWith("<"))
                {
                    string words = Regex.Replace(WebUtility.HtmlDecode(m.Value), @"\s+", " ");
                    text.Append(text.Length == 0 || text[text.Length - 1] == '\n' ? words.TrimStart() : words);
                }
                else if (tag.Equals("a", StringComparison.OrdinalIgnoreCase))
                {
                    if (m.Groups[1].Value == "/" && href != null) links.Add((start, text.Length - start, href));
                    Match h = Href.Match(m.Groups[3].Value);
                    href = m.Groups[1].Value == "" && h.Success ? WebUtility.HtmlDecode(h.Groups[1].Value + h.Groups[2].Value + h.Groups[3].Value) : null;
                    start = text.Length;
                }
                else if (Block.IsMatch(tag) && text.Length > 0 && !(text.Length > 1 && text[text.Length - 1] == '\n' && text[text.Length - 2] == '\n'))
                    text.Append('\n');
            }
            return text.ToString().TrimEnd();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Left || SelectionLength > 0) return;
            int at = GetCharIndexFromPosition(e.Location);
            foreach (var link in links)
                if (at >= link.Start && at < link.Start + link.Length)
                {
                    if (Uri.TryCreate(Url, link.Href, out Uri target)) Navigate(target);
                    return;
                }
        }

        public void ShowSaveAsDialog()
        {
            string name = Url == null ? "" : Path.GetFileName(Url.AbsolutePath);
            using (var dialog = new SaveFileDialog { InitialDirectory = Directory.GetCurrentDirectory(), FileName = name, Filter = "Web page (*.htm;*.html)|*.htm;*.html|Any files|*.*" })
                if (dialog.ShowDialog() == DialogResult.OK) File.WriteAllText(dialog.FileName, html);
        }

        public void ShowPageSetupDialog()
        {
            using (var dialog = new PageSetupDialog { Document = printDocument })
                dialog.ShowDialog();
        }

        public void ShowPrintDialog()
        {
            using (var dialog = new PrintDialog { Document = printDocument })
                if (dialog.ShowDialog() == DialogResult.OK) printDocument.Print();
        }

        // Mono's preview leaves its own controller on the document; the one before is put back so
        // that printing after a preview still reaches the printer.
        public void ShowPrintPreviewDialog()
        {
            var controller = printDocument.PrintController;
            using (var dialog = new PrintPreviewDialog { Document = printDocument })
                try { dialog.ShowDialog(); } finally { printDocument.PrintController = controller; }
        }

        // As much of the text as fits the page's margins, word-wrapped; the rest goes on the next page.
        void PrintPage(object sender, PrintPageEventArgs e)
        {
            e.Graphics.MeasureString(printing, Font, e.MarginBounds.Size, WholeLines, out int fits, out int lines);
            e.Graphics.DrawString(printing.Substring(0, fits), Font, Brushes.Black, e.MarginBounds, WholeLines);
            printing = printing.Substring(fits);
            e.HasMorePages = fits > 0 && printing.Length > 0;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                poll.Dispose();
                printDocument.Dispose();
            }
            base.Dispose(disposing);
        }
    }

    // Stand-in for the browser's HtmlDocument: the page's title and the two commands the tab sends.
    public class HtmlDocument
    {
        readonly WebBrowser owner;

        internal HtmlDocument(WebBrowser owner) { this.owner = owner; }

        public string Title { get; internal set; } = "";

        public void ExecCommand(string command, bool showUI, object value)
        {
            if (command == "SelectAll") owner.SelectAll();
            else if (command == "Copy") owner.Copy();
        }
    }
}
