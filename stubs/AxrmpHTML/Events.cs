// Stand-in for AxrmpHTML, the interop wrapper of an ActiveX HTML editor: only the event-argument
// classes Phoenix names in its handlers (no control is ever created).
namespace AxrmpHTML
{
    public class __HTMLed_ASCIIKeyPressEvent
    {
        public bool control;
        public bool shift;
        public int keyCode;
    }

    public class __HTMLed_SpellCheckCompleteEvent
    {
        public bool cancelled;
    }

    public class __HTMLed_FTPErrorEvent { }
    public class __HTMLed_FTPSuccessEvent { }
    public class __HTMLed_FTPTransferProgressEvent { }
    public class __HTMLed_SpellCheckWordEvent { }
    public class __HTMLed_ToolButtonClickEvent { }
}
