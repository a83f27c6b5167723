/*
 * Keeps the chosen WAV encode mode, which starts as WAV_ENCODE_PCM_S16, and asks the owning editor
 * for the number and text of WAV encode modes. Init must be called before either query, because
 * m_editor is null until then. Both queries record their outcome in the editor's m_errorLast.
 */
namespace AudioSoundEditor
{
    using System;

    public class EncodeWAV
    {
        private AudioSoundEditor m_editor;
        internal enumWavEncodeModes m_nEncodeMode = enumWavEncodeModes.WAV_ENCODE_PCM_S16;

        #region Constructors
        
        public EncodeWAV()
        {
        }
        
        #endregion // Constructors

        #region Private methods
        
        internal void Init(AudioSoundEditor sender)
        {
            m_editor = sender;
        }
        
        #endregion // Private methods


        #region Properties
        
        public enumWavEncodeModes EncodeMode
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
            short ret = m_editor.DJ.GetEncodeModesCount((short) enumAudioTypes.AUDIO_TYPE_WAV);
            // Only a result above zero is a count. Anything else is kept as the error code and
            // returned unchanged.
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
            int ret = m_editor.DJ.GetEncodeModeDescDotNet((short) enumAudioTypes.AUDIO_TYPE_WAV, nEncodeModeIndex, chrDesc, 1024);
            // Success is only an exact ERR_NOERROR result. Then the filled 1024-char buffer
            // becomes a string with its trailing '\0' padding and outer whitespace stripped.
            // Otherwise the error is kept and an empty string is returned.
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
