using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the AAC save options and queries the engine for the AAC encode modes, recording each
    /// query's result in the editor's last error.
    /// </summary>
    public class EncodeAAC
    {
        private AudioSoundEditor m_editor;
        internal enumAacEncodeModes m_nEncodeMode;
        internal string m_strCustomString;
        internal float m_fQuality;
        internal bool m_bWrapInMP4;

        public EncodeAAC()
        {
            m_nEncodeMode = enumAacEncodeModes.AAC_ENCODE_VBR_QUALITY;
            m_fQuality = 100.0f;
            m_strCustomString = "";
            m_bWrapInMP4 = false;
        }
        // Initialize the class.
        internal void Init(AudioSoundEditor sender)
        {
            // Every method that queries the engine goes through this editor, so Init must run
            // before any of them or they dereference null.
            m_editor = sender;
        }

        //  Speficies the encoding mode to use when saving as AAC file.
        public enumAacEncodeModes EncodeMode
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

        //  Specifies the AAC encoding quality setting if encodes with quality mode is chosen.
        public float Quality
        {
            get
            {
                return m_fQuality;
            }
            set
            {
                m_fQuality = value;
            }
        }

        //  Specifies a user defined custom encoding options string.
        public string CustomString
        {
            get
            {
                return m_strCustomString;
            }
            set
            {
                m_strCustomString = value;
            }
        }

        //  Specifies whether the encoded file should be wrapped in an mp4 container (.m4a).
        public bool WrapInMP4
        {
            get
            {
                return m_bWrapInMP4;
            }
            set
            {
                m_bWrapInMP4 = value;
            }
        }

        //  Returns the count of AAC encoding modes available for your OS.
        public short GetEncodeModesCount()
        {
            // The engine returns a count when positive and an error code when zero or negative.
            short nCount = m_editor.DJ.GetEncodeModesCount((short)enumSaveFormats.SAVE_AAC);
            if (nCount > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nCount;
            }
            else
            {
                // A zero or negative count is stored as the last error and returned unchanged, so
                // callers must check for a value above zero before looping.
                m_editor.m_errorLast = (enumErrorCodes)nCount;
                return (short)m_editor.m_errorLast;
            }
        }

        //  Returns the string description of the AAC encoding mode at nEncodeModeIndex.
        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            // Fixed 1024 character buffer; the same length is passed so the engine knows how much
            // it may fill.
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.GetEncodeModeDescDotNet((short)enumSaveFormats.SAVE_AAC, nEncodeModeIndex, lpszDesc, 1024);
            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                // The string keeps every char of the buffer, so the trailing null chars are removed
                // before the whitespace is trimmed.
                string strName = new string(lpszDesc);
                return strName.TrimEnd('\0').Trim();
            }
            else
                m_editor.m_errorLast = (enumErrorCodes)nError;
            // An empty string is returned on failure; the error is in the editor's last error.
            return "";
        }
    }
}
