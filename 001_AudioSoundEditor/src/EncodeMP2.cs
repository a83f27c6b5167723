using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the MP2 save options and queries the engine for MP2 modes and for the bitrates allowed
    /// at a sample rate.
    /// </summary>
    public class EncodeMP2
    {
        private AudioSoundEditor m_editor;
        internal enumMp2EncodeModes m_nEncodeMode;
        internal int m_nCBR;
        internal string m_strCustomString;
        internal bool m_bDownmix;

        public EncodeMP2()
        {
            m_nEncodeMode = enumMp2EncodeModes.MP2_ENCODE_CBR;
            // A CBR of -1 is the default until a bitrate is set.
            m_nCBR = -1;
            m_bDownmix = false;
            m_strCustomString = "";
        }
        // Initialize the class.
        internal void Init(AudioSoundEditor sender)
        {
            // Must run before the query methods, which use the editor.
            m_editor = sender;
        }

        //  Speficies the encoding mode to use when saving as MP2 file.
        public enumMp2EncodeModes EncodeMode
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

        //  Forces MP2 encoding to use a certain Constant BitRate value (CBR).
        public int CBR
        {
            get
            {
                return m_nCBR;
            }
            set
            {
                m_nCBR = value;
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


        //  Forces the output to have a single audio channel from stereo input. If used the output is written in mono to disk.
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

        //  Returns the count of MP2 encoding modes available for your OS.
        public short GetEncodeModesCount()
        {
            short nCount = m_editor.DJ.GetEncodeModesCount((short)enumSaveFormats.SAVE_MP2);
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

        //  Returns the string description of the MP2 encoding mode at nEncodeModeIndex.
        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            // Fixed 1024 character buffer, and the same size is passed to the engine.
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.GetEncodeModeDescDotNet((short)enumSaveFormats.SAVE_MP2, nEncodeModeIndex, lpszDesc, 1024);
            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strName = new string(lpszDesc).Split('\0')[0];
                return strName.Trim();
            }
            else
                m_editor.m_errorLast = (enumErrorCodes)nError;
            // Empty on failure; the error code is in the editor's last error.
            return "";
        }

        //  Returns the count of MP2 BitRates that TwoLAME supports based on the Sample Rate of the WAV file.
        public short GetTwoLameEncodingBitratesCountEx(int nFrequency)
        {
            // The bitrate list depends on nFrequency, so query it again whenever the sample rate
            // changes.
            short nCount = m_editor.DJ.GetEncodingMp2BitratesCountEx(nFrequency);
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

        //  Returns the MP2 BitRate that supported by TwoLAME at BitRate index nBitrateIndex based on the Sample Rate of the WAV file. 
        public int GetTwoLameEncodingBitrateEx(int nFrequency, short nBitrateIndex)
        {
            int nBitrate = m_editor.DJ.GetEncodingMp2BitrateEx(nFrequency, nBitrateIndex);
            // Any bitrate of zero or below is an error code, so a valid bitrate is always
            // positive.
            if (nBitrate > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nBitrate;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nBitrate;
                return (int)m_editor.m_errorLast;
            }
        }
    }
}
