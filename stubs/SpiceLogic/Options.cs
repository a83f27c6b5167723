// Stand-in for the SpiceLogic HTML editor's option and spell-check setting classes and enums that
// Control_HtmlEditor's designer sets (held only).
using System.Drawing;

namespace SpiceLogic.HtmlEditorControl.Domain.BOs
{
    public enum HtmlContentTypes { Document }
}

namespace SpiceLogic.HtmlEditorControl.Domain.BOs.UserOptions
{
    public class UserOption
    {
        public enum ImageStorage { Remote }

        public bool ConvertFileUrlsToLocalPaths { get; set; }
        public string CustomDOCTYPE { get; set; }
        public HtmlContentTypes DefaultHtmlType { get; set; }
        public Font FooterTagNavigatorFont { get; set; }
        public Color FooterTagNavigatorTextColor { get; set; }
        public FTPSettings FTPSettingsForRemoteResources { get; } = new FTPSettings();
        public ImageStorage PasteImageFromClipboardBehavior { get; set; }
    }

    public class FTPSettings
    {
        public enum ConnectionModes { Active }

        public ConnectionModes ConnectionMode { get; set; }
        public string Host { get; set; }
        public string Password { get; set; }
        public int Port { get; set; }
        public string RemoteFolderPath { get; set; }
        public int Timeout { get; set; }
        public string UrlOfTheRemoteFolderPath { get; set; }
        public string UserName { get; set; }
    }
}

namespace SpiceLogic.HtmlEditorControl.Domain.DesignTime
{
    public class DictionaryFileInfo
    {
        public string AffixFilePath { get; set; }
        public string DictionaryFilePath { get; set; }
        public bool EnableUserDictionary { get; set; }
        public string UserDictionaryFilePath { get; set; }
    }

    public class SpellCheckOptions
    {
        public string CurlyUnderlineImageFilePath { get; set; }
        public DictionaryFileInfo DictionaryFile { get; set; }
        public string NHunspellDllFolderPath { get; set; }
        public string WaitAlertMessage { get; set; }
    }
}
