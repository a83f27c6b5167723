using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing.Design;
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace AudioSoundEditor
{
    /// <summary>
    /// Designer of the control: the control keeps its fixed icon size in the designer.
    /// </summary>
    internal class DesignTime : ControlDesigner
    {
        public override SelectionRules SelectionRules
        {
            get { return SelectionRules.Moveable | SelectionRules.Visible; }
        }
    }

    /// <summary>
    /// Opens the about box from the About property in the designer's property grid.
    /// </summary>
    internal class AboutBoxEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            new AboutBoxForm().ShowDialog();
            return value;
        }
    }

    /// <summary>
    /// About box: the library's version and copyright.
    /// </summary>
    public class AboutBoxForm : Form
    {
        public AboutBoxForm()
        {
            FileVersionInfo info = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location);
            Text = "About";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
            Controls.Add(new Label { Text = info.FileDescription + " " + info.FileVersion + "\n" + info.LegalCopyright, Dock = DockStyle.Fill, Padding = new Padding(12) });
            Controls.Add(ok);
            AcceptButton = ok;
        }
    }
}
