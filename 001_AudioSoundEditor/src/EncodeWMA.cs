/*
 * Exposes the WMA encoder settings of the owning editor and the queries that list what the encoder
 * offers. The four settings (mode, CBR, quality, profile) are plain stored values with no checks.
 * The queries come in groups: counts and values keyed by input device and format index, the same
 * keyed by frequency and channel count, stock and pro profile listings, and CBR values for a given
 * encode mode. Every call except the two profile counts writes its outcome to the editor's
 * m_errorLast. Init must run before any query, since m_editor is null until then.
 */
namespace AudioSoundEditor
{
    using System;
    using System.ComponentModel;

    public class EncodeWMA
    {
        private AudioSoundEditor m_editor;
        /// <summary>
        /// Starting values are VBR quality mode, CBR -1, quality 100 and profile 0. They stay in
        /// place until the matching setter runs.
        /// </summary>
        internal enumWmaEncodeModes m_nEncodeMode = enumWmaEncodeModes.WMA_ENCODE_VBR_QUALITY;
        internal int m_nCBR = -1;
        internal int m_nQuality = 100;
        internal int m_nProfile = 0;
        
        #region Constructors
        
        public EncodeWMA()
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
        
        #region EncodeMode
        
        public enumWmaEncodeModes EncodeMode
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
        
        #endregion // EncodeMode
        
        #region CBR - WMA
        
        /// <summary>
        /// Stores any int as given. No range is enforced here, and the same holds for Quality and
        /// Profile below.
        /// </summary>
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
        
        #endregion // CBR - WMA
        
        #region Quality - WMA
        
        public int Quality
        {
            get
            {
                return m_nQuality;
            }
            set
            {
                m_nQuality = value;
            }
        }
        
        #endregion // Quality - WMA
        
        #region Profile - WMA
        
        public int Profile
        {
            get
            {
                return m_nProfile;
            }
            set
            {
                m_nProfile = value;
            }
        }
        
        #endregion // Profile - WMA

        #endregion // Properties

        #region Public methods
        
        public short GetEncodeModesCount()
        {
            short ret = m_editor.DJ.GetEncodeModesCount((short) enumAudioTypes.AUDIO_TYPE_WMA);
            // Same rule as the other count queries: a result of 1 or more is the count, and zero
            // or below is stored and returned as an error code.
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
            int ret = m_editor.DJ.GetEncodeModeDescDotNet((short) enumAudioTypes.AUDIO_TYPE_WMA, nEncodeModeIndex, chrDesc, 1024);
            // On exact ERR_NOERROR the description is rebuilt from the 1024-char buffer with '\0'
            // padding and whitespace trimmed. Any other result leaves the error in m_errorLast and
            // yields an empty string.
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

        #region CBR - WMA

        /// <summary>
        /// Looks up how many WMA bitrates exist for one input device and format index. A positive
        /// result is the count; anything else becomes m_errorLast and is returned.
        /// </summary>
        public short GetEncodingBitratesCount(short nInputDevice, short nFormatIndex)
        {
            short ret = m_editor.DJ.GetEncodingWmaBitratesCount(nInputDevice, nFormatIndex);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }

        public int GetEncodingBitrate(short nInputDevice, short nFormatIndex, short nBitrateIndex)
        {
            int ret = m_editor.DJ.GetEncodingWmaBitrate(nInputDevice, nFormatIndex, nBitrateIndex);
            // The bitrate itself comes back as an int. As with the counts, only a value above zero
            // counts as success, so a zero result is returned as an error code, not as a bitrate.
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (int) m_editor.m_errorLast;
        }
        
        #endregion // CBR - WMA
        
        #region VBR - WMA
        
        /// <summary>
        /// VBR quality count for one input device and format index, with the same
        /// positive-means-count rule.
        /// </summary>
        public short GetEncodingVBRQualitiesCount(short nInputDevice, short nFormatIndex)
        {
            short ret = m_editor.DJ.GetEncodingWmaVBRQualitiesCount(nInputDevice, nFormatIndex);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }
        
        public int GetEncodingVBRQuality(short nInputDevice, short nFormatIndex, short nBitrateIndex)
        {
            int ret = m_editor.DJ.GetEncodingWmaVBRQuality(nInputDevice, nFormatIndex, nBitrateIndex);
            // Returns the VBR quality for nBitrateIndex. A value of 1 or more is success; zero or
            // below is recorded in m_errorLast and handed back.
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (int) m_editor.m_errorLast;
        }
        
        #endregion // VBR - WMA
        
        #region Ex - WMA

        /// <summary>
        /// Hidden from editor IntelliSense by EditorBrowsableState.Never, but still public and
        /// callable. It is keyed by sample frequency and channel count instead of device and
        /// format.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public short GetEncodingBitratesCountEx(int nFrequency, short nChannels)
        {
            short ret = m_editor.DJ.GetEncodingWmaBitratesCountEx(nFrequency, nChannels);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public int GetEncodingBitrateEx(int nFrequency, short nChannels, short nBitrateIndex)
        {
            int ret = m_editor.DJ.GetEncodingWmaBitrateEx(nFrequency, nChannels, nBitrateIndex);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (int) m_editor.m_errorLast;
        }


        /// <summary>
        /// Unlike the two bitrate Ex methods above, this one and the next stay visible in the
        /// editor. They follow the same positive-or-error rule.
        /// </summary>
        public short GetEncodingVBRQualitiesCountEx(int nFrequency, short nChannels)
        {
            short ret = m_editor.DJ.GetEncodingWmaVBRQualitiesCountEx(nFrequency, nChannels);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }

        public int GetEncodingVBRQualityEx(int nFrequency, short nChannels, short nBitrateIndex)
        {
            int ret = m_editor.DJ.GetEncodingWmaVBRQualityEx(nFrequency, nChannels, nBitrateIndex);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (int) m_editor.m_errorLast;
        }

        #endregion // Ex - WMA
        
        #region Profile - WMA
        
        /// <summary>
        /// Returns the raw count without touching m_errorLast. That field therefore still holds the
        /// result of whatever call came before.
        /// </summary>
        public short GetEncodingProfileCount()
        {
            return m_editor.DJ.GetEncodingWmaProfileCount();
        }

        /// <summary>
        /// Fills the ref arguments for one stock profile and returns its description. The encode
        /// mode travels through the int nEncode because the call takes an int. It is cast to
        /// enumWmaEncodeModes and written to nEncodeMode only when the call returns ERR_NOERROR, so
        /// on failure nEncodeMode keeps the caller's value and an empty string is returned.
        /// </summary>
        public string GetEncodingProfileInfo(short nIndexProfile, ref int nFrequency, ref short nChannels, ref int nInfo, ref enumWmaEncodeModes nEncodeMode)
        {
            char[] chrDesc = new char[1024];
            int nEncode = 0;
            int ret = m_editor.DJ.GetEncodingWmaProfileInfo(nIndexProfile, ref nFrequency, ref nChannels, ref nInfo, ref nEncode, chrDesc, 1024);
            if (ret == (int) enumErrorCodes.ERR_NOERROR)
            {
                // Encode Mode
                nEncodeMode = (enumWmaEncodeModes) nEncode;

                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strDesc = new string(chrDesc);
                return strDesc.TrimEnd('\0').Trim();
            }
            // Error
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return "";
        }
        
        #endregion // Profile - WMA
        

        #region Profile Pro - WMA
        
        /// <summary>
        /// Like GetEncodingProfileCount, this leaves m_errorLast as it was.
        /// </summary>
        public short GetEncodingProfileProCount()
        {
            return m_editor.DJ.GetEncodingWmaProfileProCount();
        }

        /// <summary>
        /// Pro counterpart of GetEncodingProfileInfo that also reports bits per sample. The same
        /// rules hold for nEncodeMode, the 1024-char description and the empty string on error.
        /// </summary>
        public string GetEncodingProfileProInfo(short nIndexProfile, ref int nFrequency, ref short nChannels, ref short nBitsPerSample, ref int nInfo, ref enumWmaEncodeModes nEncodeMode)
        {
            char[] chrDesc = new char[1024];
            int nEncode = 0;
            int ret = m_editor.DJ.GetEncodingWmaProfileProInfo(nIndexProfile, ref nFrequency, ref nChannels, ref nBitsPerSample, ref nInfo, ref nEncode, chrDesc, 1024);
            if (ret == (int) enumErrorCodes.ERR_NOERROR)
            {
                // Encode Mode
                nEncodeMode = (enumWmaEncodeModes) nEncode;

                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string strDesc = new string(chrDesc);
                return strDesc.TrimEnd('\0').Trim();
            }
            // Error
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return "";
        }
        
        #endregion // Profile Pro - WMA
        
        #region CBR - WMA PRO
        
        /// <summary>
        /// Counts the CBR values for a frequency, channel count and encode mode. The mode is
        /// narrowed to short for the call, and a result of 1 or more is the count.
        /// </summary>
        public short GetEncodingCBRCount(int nFrequency, short nChannels, enumWmaEncodeModes nEncodeMode)
        {
            short ret = m_editor.DJ.GetEncodingWmaCBRCount(nFrequency, nChannels, (short) nEncodeMode);
            if (ret > 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return ret;
            }
            m_editor.m_errorLast = (enumErrorCodes) ret;
            return (short) m_editor.m_errorLast;
        }
        
        public int GetEncodingCBR(int nFrequency, short nChannels, enumWmaEncodeModes nEncodeMode, short nBitrateIndex)
        {
            {
                int ret = m_editor.DJ.GetEncodingWmaCBR(nFrequency, nChannels, (short) nEncodeMode, nBitrateIndex);
                // A positive value is the CBR bitrate for nBitrateIndex. Zero or below is recorded
                // as the error and returned in place of a bitrate.
                if (ret > 0)
                {
                    m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                    return ret;
                }
                m_editor.m_errorLast = (enumErrorCodes) ret;
                return (int) m_editor.m_errorLast;
            }
        }
        
        #endregion // CBR - WMA PRO
        
        #endregion // Public methods
    }
}
