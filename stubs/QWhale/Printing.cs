// Stand-in for the printing part of QWhale.Editor.SyntaxEdit: page setup, print and print preview
// dialogs over a PrintDocument that prints the editor's lines in its font, page by page, with line
// and page numbers when the options ask for them.
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace QWhale.Editor
{
    public class Printing
    {
        readonly SyntaxEdit owner;
        readonly PrintDocument document = new PrintDocument();
        string[] lines;
        int nextLine, page;

        internal Printing(SyntaxEdit owner)
        {
            this.owner = owner;
            document.BeginPrint += (s, e) => { lines = owner.Lines.ToArray(); nextLine = 0; page = 0; };
            document.PrintPage += PrintPage;
        }

        public PrintOptions Options { get; set; }

        public PrintDialog PrintDialog { get; } = new PrintDialog();

        public DialogResult ExecutePageSetupDialog()
        {
            using (var dialog = new PageSetupDialog { Document = document })
                return dialog.ShowDialog();
        }

        public DialogResult ExecutePrintDialog()
        {
            PrintDialog.Document = document;
            return PrintDialog.ShowDialog();
        }

        // Mono's preview leaves its own controller on the document; the one before is put back so
        // that printing after a preview still reaches the printer.
        public DialogResult ExecutePrintPreviewDialog()
        {
            var controller = document.PrintController;
            using (var dialog = new PrintPreviewDialog { Document = document })
                try { return dialog.ShowDialog(); } finally { document.PrintController = controller; }
        }

        public void Print() => document.Print();

        void PrintPage(object sender, PrintPageEventArgs e)
        {
            Font font = owner.Font;
            Rectangle area = e.MarginBounds;
            float lineHeight = font.GetHeight(e.Graphics);
            float bottom = area.Bottom - ((Options & PrintOptions.PrintPageNumber) != 0 ? lineHeight : 0);
            int digits = lines.Length.ToString().Length;
            page++;
            using (var brush = new SolidBrush(Color.Black))
            {
                float y = area.Top;
                do
                {
                    string text = lines[nextLine].Replace("\t", "    ");
                    if ((Options & PrintOptions.PrintLineNumbers) != 0) text = (nextLine + 1).ToString().PadLeft(digits) + "  " + text;
                    e.Graphics.DrawString(text, font, brush, area.Left, y);
                    y += lineHeight;
                    nextLine++;
                } while (nextLine < lines.Length && y + lineHeight <= bottom);
                if ((Options & PrintOptions.PrintPageNumber) != 0)
                    e.Graphics.DrawString("Page " + page, font, brush, area.Left + area.Width / 2f, bottom, new StringFormat { Alignment = StringAlignment.Center });
            }
            e.HasMorePages = nextLine < lines.Length;
        }
    }
}
