using System.Windows.Forms;
using Xunit;

namespace AudioSoundEditor.Tests
{
    public class ControlTests
    {
        [Fact]
        public void InitEditor_OnAFormsControl_Succeeds()
        {
            using (Form form = new Form())
            {
                AudioSoundEditor editor = new AudioSoundEditor();
                form.Controls.Add(editor);
                form.Show();

                Assert.Equal(enumErrorCodes.ERR_NOERROR, editor.InitEditor());
                Assert.Equal(enumErrorCodes.ERR_ALREADY_INITIALIZED, editor.InitEditor());
            }
        }
    }
}
