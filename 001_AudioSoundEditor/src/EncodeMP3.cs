using System;

namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the MP3 save options and queries the engine for MP3 modes and for the LAME bitrates
    /// allowed per input format or sample rate.
    /// </summary>
    public class EncodeMP3
    {
        private AudioSoundEditor m_editor;
        internal enumMp3EncodeModes m_nEncodeMode;
        internal enumMp3EncodePresets m_nPreset;
        internal int m_nCBR;
        internal int m_nABR;
        internal string m_strCustomString;
        internal bool m_bDownmix;

        public EncodeMP3()
        {
            m_nEncodeMode = enumMp3EncodeModes.MP3_ENCODE_PRESETS;
            m_nPreset = enumMp3EncodePresets.MP3_PRESET_STANDARD;
            // ABR and CBR start at -1 until a bitrate is set; by default the Standard preset is
            // used.
            m_nABR = -1;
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

        //  Speficies the encoding mode to use when saving as MP3 file.
        public enumMp3EncodeModes EncodeMode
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

        //  Forces MP3 encoding to use a certain Constant BitRate value (CBR).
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

        //  Specifies the MP3 encoding preset to use when MP3 encode mode MP3_ENCODE_PRESETS is selected.
        public enumMp3EncodePresets Preset
        {
            get
            {
                return m_nPreset;
            }
            set
            {
                m_nPreset = value;
            }
        }

        //  Forces MP3 encoding to use a certain Average BitRate value (ABR).
        public int ABR
        {
            get
            {
                return m_nABR;
            }
            set
            {
                m_nABR = value;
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

        //  Returns the count of MP3 encoding modes available for your OS.
        public short GetEncodeModesCount()
        {
            short nCount = m_editor.DJ.GetEncodeModesCount((short)enumSaveFormats.SAVE_MP3);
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

        //  Returns the string description of the MP3 encoding mode at nEncodeModeIndex.
        public string GetEncodeModeDesc(short nEncodeModeIndex)
        {
            // Fixed 1024 character buffer, and the same size is passed to the engine.
            char[] lpszDesc = new char[1024];
            int nError = m_editor.DJ.GetEncodeModeDescDotNet((short)enumSaveFormats.SAVE_MP3, nEncodeModeIndex, lpszDesc, 1024);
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


        //  Returns the count of MP3 BitRates that LAME required based on the BitRates available at input port and its input sample rate format. 
        public short GetLameEncodingBitratesCount(short nInputDevice, short nFormatIndex)
        {
            // The bitrates depend on the chosen input device and its format index; indexes passed
            // to GetLameEncodingBitrate must come from the same pair.
            short nCount = m_editor.DJ.GetEncodingMp3BitratesCount(nInputDevice, nFormatIndex);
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

        //  Returns the MP3 BitRate that supported by LAME at BitRate index nBitrateIndex based on the BitRates available at input port and its input sample rate format. 
        public int GetLameEncodingBitrate( short nInputDevice, short nFormatIndex, short nBitrateIndex)
        {
            int nBitrate = m_editor.DJ.GetEncodingMp3Bitrate(nInputDevice, nFormatIndex, nBitrateIndex);
            // Any value of zero or below is an error code, so a valid bitrate is always positive.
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
        
        //  Returns the count of MP3 BitRates that LAME require based on the BitRates available based on the Sample Rate of the WAV file.
        public short GetLameEncodingBitratesCountEx(int nFrequency)
        {
            // This variant depends only on the sample rate, not on an input device.
            short nCount = m_editor.DJ.GetEncodingMp3BitratesCountEx(nFrequency);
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

        //  Returns the MP3 BitRate that supported by LAME at BitRate index nBitrateIndex based on the Sample Rate of the WAV file. 
        public int GetLameEncodingBitrateEx(int nFrequency, short nBitrateIndex)
        {
            int nBitrate = m_editor.DJ.GetEncodingMp3BitrateEx(nFrequency, nBitrateIndex);
            // Use the same nFrequency as the count call so that nBitrateIndex stays in range.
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
