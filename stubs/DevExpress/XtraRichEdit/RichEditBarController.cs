// Stand-in for DevExpress.XtraRichEdit.UI.RichEditBarController: Phoenix's designer only creates and initialises it.
using System.ComponentModel;

namespace DevExpress.XtraRichEdit.UI
{
    public class RichEditBarController : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}
