using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the SVX encode mode and queries the engine for the SVX modes it offers.
    /// </summary>
    public class EncodeSVX
    {
        private AudioSoundEditor m_editor;
        internal enumSVXEncodeModes m_nEncodeMode;

        public EncodeSVX()
        {
            m_nEncodeMode = enumSVXEncodeModes.SVX_ENCODE_PCM_S16;
        }
        // Initialize the class.
        internal void Init(AudioSoundEditor sender)
        {
            // Must run before the query methods, which use the editor.
            m_editor = sender;
        }

        //  Speficies the encoding mode to use when saving as SVX file.
        public enumSVXEncodeModes EncodeMode
        {
            get
            {
                return m_nEncodeMode;
            }
            set
            {
                m_nEncodeMode = value;
            }
        }

        //  Returns the count of SVX encoding modes available for your OS.
        public short GetEncodeModesCount()
        {
            short nCount = m_editor.DJ.GetEncodeModesCount((short)enumSaveFormats.SAVE_SVX);
            // A positive value is the count; zero or below is an error code, stored and returned
            // as is.
            if (nCount > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nCount;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nCount;
                return (short)m_editor.m_errorLast;
            }
        }

        //  Returns the string description of the SVX encoding mode at nEncodeModeIndex.
        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            // Fixed 1024 character buffer, and the same size is passed to the engine.
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.GetEncodeModeDescDotNet((short)enumSaveFormats.SAVE_SVX, nEncodeModeIndex, lpszDesc, 1024);
            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strName = new string(lpszDesc);
                return strName.TrimEnd('\0').Trim();
            }
            else
                m_editor.m_errorLast = (enumErrorCodes)nError;
            // Empty on failure; the error code is in the editor's last error.
            return "";
        }
    }
}
