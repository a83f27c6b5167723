using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the ACM codec and format selection and wraps the engine's ACM enumeration calls.
    /// </summary>
    public class EncodeACM
    {
        private AudioSoundEditor m_editor;
        internal enumAcmEncodeModes m_nEncodeMode;
        internal short m_nCodecIndex;
        internal short m_nCodecFormatIndex;

        public EncodeACM()
        {
            m_nEncodeMode = enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX;
            m_nCodecIndex = 0;
            m_nCodecFormatIndex = 0;
        }
        // Initialize the class.
        internal void Init(AudioSoundEditor sender)
        {
            // Init must run before any method below, since they all use the editor.
            m_editor = sender;
        }

        //  Speficies the ACM encoding mode to use when saving as a file with the ACM codec.
        public enumAcmEncodeModes EncodeMode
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

        //  The index into the ACM codec encode modes.
        public short CodecIndex
        {
            get
            {
                return m_nCodecIndex;
            }
            set
            {
                m_nCodecIndex = value;
            }
        }

        //  The index into the ACM codec encode format modes.
        public short CodecFormatIndex
        {
            get
            {
                return m_nCodecFormatIndex;
            }
            set
            {
                m_nCodecFormatIndex = value;
            }
        }

        /// <summary>
        /// Creates the engine's ACM codec list; call this before the codec count and description
        /// methods.
        /// </summary>
        public enumErrorCodes InitCodecs()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.ACMCreate();
            return m_editor.m_errorLast;
        }

        //  Returns the count of ACM codecs.
        public int GetCodecsCount()
        {
            // Unlike the other queries, this count leaves the last error unchanged.
            return m_editor.DJ.ACMGetCodecsCount();
        }

        //  Returns the string description of the codec at nCodecIndex.
        public string GetCodecDesc(short nCodecIndex)
        {
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.ACMGetCodecDescDotNet(nCodecIndex, lpszDesc, 1024);
            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strName = new string(lpszDesc);
                return strName.TrimEnd('\0').Trim();
            }
            else
                m_editor.m_errorLast = (enumErrorCodes)nError;
            return "";
        }

        //  Returns the count of formats a codec has. 
        public int GetCodecFormatsCount(short nCodecIndex)
        {
            // The count is passed through and the last error is not updated.
            return m_editor.DJ.ACMGetCodecFormatsCount(nCodecIndex);
        }

        //  Returns the string description of the codec format at nFormatIndex. 
        public string GetCodecFormatDesc(short nCodecIndex, short nCodecFormatIndex)
        {
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.ACMGetCodecFormatDescDotNet(nCodecIndex, nCodecFormatIndex, lpszDesc, 1024);
            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strName = new string(lpszDesc);
                return strName.TrimEnd('\0').Trim();
            }
            else
                m_editor.m_errorLast = (enumErrorCodes)nError;
            return "";
        }

        //  Returns the number of bytes the wav data of an format element of ACM codecs requires. 
        //  This function is used to reserve memory for the function GetCodecFormatWavData that returns the wav data of the format.
        public enumErrorCodes GetCodecFormatWavDataLength(short nCodecIndex, short nFormatIndex, ref int sizeWavData )
        {
            // The engine writes the required byte count into sizeWavData; use it to size the array
            // passed to GetCodecFormatWavData.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.ACMGetCodecFormatWavDataLength(nCodecIndex, nFormatIndex, ref sizeWavData);
            return m_editor.m_errorLast;
        }

        //  Fills in a given block of byte memory with the data for a format element of the ACM codec. 
        public enumErrorCodes GetCodecFormatWavData(short nCodecIndex, short nFormatIndex, byte[] pWavData, int sizeWavData )
        {
            // pWavData must hold at least sizeWavData bytes, as returned by
            // GetCodecFormatWavDataLength.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.ACMGetCodecFormatWavData(nCodecIndex, nFormatIndex, pWavData, sizeWavData);
            return m_editor.m_errorLast;
        }

        //  Sets the format element of ACM codecs. 
        public enumErrorCodes SetCodecFormatWavData( byte[] pWavData, int sizeWavData)
        {
            // The engine is addressed with the editor index offset by 2000, not with the plain
            // index.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.SetCodecFormatWavData((short)(m_editor.m_nEditorIndex + 2000), pWavData, sizeWavData);
            return m_editor.m_errorLast;
        }
    }
}
