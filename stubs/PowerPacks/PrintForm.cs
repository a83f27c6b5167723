// Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm: holds the settings Main's
// designer gives it (the code never prints with it).
using System.ComponentModel;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks.Printing
{
    public class PrintForm : Component
    {
        public PrintForm(IContainer container) { container.Add(this); }

        public string DocumentName { get; set; }
        public Form Form { get; set; }
        public PrintAction PrintAction { get; set; }
        public PrinterSettings PrinterSettings { get; set; }
        public string PrintFileName { get; set; }
    }
}
