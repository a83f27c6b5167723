/*
 * Wraps the W64 encoder queries of the owning editor. It reports how many encode modes exist and
 * the text for one mode, and it keeps the chosen mode. Init must run first, because both queries
 * go through the editor stored there and would otherwise hit a null reference. Each query writes
 * its outcome into the editor's shared m_errorLast.
 */
namespace AudioSoundEditor
{
    using System;

    public class EncodeW64
    {
        private AudioSoundEditor m_editor;
        /// <summary>
        /// Holds the chosen mode only, and starts at the enum's zero value. Neither query in this
        /// class reads it.
        /// </summary>
        internal enumW64EncodeModes m_nEncodeMode;
        
        public EncodeW64()
        {
        }
        
        #region Private methods
        
        internal void Init(AudioSoundEditor sender)
        {
            m_editor = sender;
        }
        
        #endregion // Private methods


        #region Properties

        public enumW64EncodeModes EncodeMode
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
        
        #endregion // Properties

        #region Public methods
        
        public short GetEncodeModesCount()
        {
            short ret = m_editor.DJ.GetEncodeModesCount((short) enumAudioTypes.AUDIO_TYPE_W64);
            // A positive result is the count. Zero or a negative value is stored as the error code
            // and returned as it came, so a caller must treat anything below 1 as failure.
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }

        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            char[] chrDesc = new char[1024];
            // The buffer is 1024 chars and that size is passed along; unused slots stay '\0' and
            // are removed along with surrounding whitespace.
            int ret = m_editor.DJ.GetEncodeModeDescDotNet((short) enumAudioTypes.AUDIO_TYPE_W64, nEncodeModeIndex, chrDesc, 1024);
            if (ret == (int) enumErrorCodes.ERR_NOERROR)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strDesc = new string(chrDesc);
                return strDesc.TrimEnd('\0').Trim();
            }
            // Error
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return "";
        }

        #endregion // Public methods
    }
}
