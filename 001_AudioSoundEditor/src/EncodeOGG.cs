using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the Ogg Vorbis save options and queries the engine for the OGG modes it offers.
    /// </summary>
    public class EncodeOGG
    {
        private AudioSoundEditor m_editor;
        internal enumOggEncodeModes m_nEncodeMode;
        internal float m_fQuality;
        internal int m_nBitrate;
        internal string m_strCustomString;
        internal bool m_bDownmix;
        internal int m_nResampleFrequency;

        public EncodeOGG()
        {
            // The default mode is quality based, as no bitrate is set until the caller sets one.
            m_nEncodeMode = enumOggEncodeModes.OGG_ENCODE_QUALITY;
            m_fQuality = 3.0f;
            // Bitrate and ResampleFrequency start at -1 until a value is set.
            m_nBitrate = -1;
            m_strCustomString = "";
            m_bDownmix = false;
            m_nResampleFrequency = -1;
        }

        // Initialize the class.
        internal void Init(AudioSoundEditor sender)
        {
            // Must run before the query methods, which use the editor.
            m_editor = sender;
        }

        //  Speficies the encoding mode to use when saving as OGG file.
        public enumOggEncodeModes EncodeMode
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

        //  Specifies the OGG bitstream quality rating.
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


        //  Forces Vorbis encoding to use a certain Average BitRate value.
        public int Bitrate
        {
            get
            {
                return m_nBitrate;
            }
            set
            {
                m_nBitrate = value;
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


        //  Forces an output of a single sound channel (mono).
        public bool Downmix
        {
            get
            {
                return m_bDownmix;
            }
            set
            {
                m_bDownmix = value;
            }
        }

        //  Forces the encoded file to be resampled to this sample rate.
        public int ResampleFrequency
        {
            get
            {
                return m_nResampleFrequency;
            }
            set
            {
                m_nResampleFrequency = value;
            }
        }

        //  Returns the count of OGG encoding modes available for your OS.
        public short GetEncodeModesCount()
        {
            short nCount = m_editor.DJ.GetEncodeModesCount((short)enumSaveFormats.SAVE_OGG);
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

        //  Returns the string description of the OGG encoding mode at nEncodeModeIndex.
        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            // Fixed 1024 character buffer, and the same size is passed to the engine.
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.GetEncodeModeDescDotNet((short)enumSaveFormats.SAVE_OGG, nEncodeModeIndex, lpszDesc, 1024);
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
