using System;
using System.Diagnostics;
using System.ComponentModel;
using System.Windows.Forms;
using System.Reflection;
using JalteBex;
using System.ComponentModel.Design;


namespace AudioSoundEditor
{
    /// <summary>
    /// AudioSoundEditor control for audio editing.
    /// </summary>
    public partial class AudioSoundEditor : System.Windows.Forms.UserControl
    {
        #region Methods


        /// <summary>
        /// Extracts selected audio channels from the source and 
        /// saves the result as a new audio file.
        /// </summary>
        /// <param name="nFirstChannel">The first channel to extract; all the following source channels will 
        /// be extracted until the output buffer is filled with valid data.</param>
        /// <param name="bStereoOut">true if the result should be encoded in stereo</param>
        /// <param name="nStartPosition">Start position for the selection</param>
        /// <param name="nEndPosition">End position for the selection</param>
        /// <param name="strOutputPath">Pathname for the new sound to be created.</param>
        /// <returns>Error code.</returns>
        /// <remarks>Output features are taken from the EncodeFormats settings.</remarks>
        public enumErrorCodes ExportChannelsToFile(int nFirstChannel, bool bStereoOut, int nStartPosition, int nEndPosition, string strOutputPath)
        {
            // build the correct argoument
            strOutputPath = CheckUnicodePathname(strOutputPath, true);

            // set output encoding
            JalteBex.EDITOR_ENCODING_DESC		encodingData = new EDITOR_ENCODING_DESC();

            // The encoder setup from here to the SetCodecACM switch is repeated in ConvertFile. A
            // setting added or changed in one copy must be mirrored in the other, or exports and
            // conversions will encode with different options. Every descriptor is rebuilt from
            // EncodeFormats on each call, so a change to EncodeFormats takes effect on the next
            // export.
            encodingData.nEncodeFormat = (short)this.EncodeFormats.m_nFormatToUse;

            // Enum modes are narrowed to short to fit the descriptor fields. The cast is
            // unchecked, so a value outside the short range would wrap instead of failing.
            encodingData.nEncodeWmaMode = (short)this.EncodeFormats.WMA.m_nEncodeMode;
            encodingData.nEncodeWmaVBRQuality = this.EncodeFormats.WMA.m_nQuality;
            encodingData.nEncodeWmaCBR = this.EncodeFormats.WMA.m_nCBR;
            encodingData.nEncodeOggMode = (short)this.EncodeFormats.OGG.m_nEncodeMode;
            encodingData.fEncodeOggQuality = this.EncodeFormats.OGG.m_fQuality;
            encodingData.nEncodeOggBitrate = this.EncodeFormats.OGG.m_nBitrate;
            encodingData.nEncodeOggResampleFreq = this.EncodeFormats.OGG.m_nResampleFrequency;
            
			// The descriptor holds flags as numbers, so each boolean becomes 1 for true and 0 for
			// false. The MP3, AAC, MP2 and raw endianness flags below follow the same rule.
			if (true == EncodeFormats.OGG.m_bDownmix)
				encodingData.bEncodeOggDownmix = 1;
			else
				encodingData.bEncodeOggDownmix = 0;
           
            encodingData.nEncodeMp3Mode =       (short)this.EncodeFormats.MP3.m_nEncodeMode;
            encodingData.nEncodeMp3Presets =    (short)this.EncodeFormats.MP3.m_nPreset;
            encodingData.nEncodeMp3ABR =        this.EncodeFormats.MP3.m_nABR;
            encodingData.nEncodeMp3CBR =        this.EncodeFormats.MP3.m_nCBR;
            
			if (true == EncodeFormats.MP3.m_bDownmix)
				encodingData.bEncodeMp3Downmix = 1;
			else
				encodingData.bEncodeMp3Downmix = 0;
            
			// Custom strings are copied as they are, with no check for null or empty.
			encodingData.strEncodeOggCustomString =     this.EncodeFormats.OGG.m_strCustomString;
            encodingData.strEncodeMp3CustomString =     this.EncodeFormats.MP3.m_strCustomString;

            encodingData.nEncodeAacMode = (short)this.EncodeFormats.AAC.m_nEncodeMode;
            encodingData.fEncodeAacQuality = this.EncodeFormats.AAC.m_fQuality;
            
			if (true == EncodeFormats.AAC.m_bWrapInMP4)
				encodingData.bEncodeAacWrapMp4 = 1;
			else
				encodingData.bEncodeAacWrapMp4 = 0;
           
            encodingData.strEncodeAacCustomString =     this.EncodeFormats.AAC.m_strCustomString;
           
            encodingData.nEncodeWmaProfile = this.EncodeFormats.WMA.m_nProfile;

            // The main descriptor is sent first, then the MP2, Opus, AAC+ and misc descriptors.
            // All of them are sent before the split request is issued.
            this.DJ.SetEditorEncodingParameters(m_nEditorIndex, encodingData);

			// MP2 settings travel in their own descriptor, separate from EDITOR_ENCODING_DESC.
			JalteBex.EDITOR_ENCODING_MP2_DESC encodingMp2Data = new EDITOR_ENCODING_MP2_DESC();

			encodingMp2Data.nEncodeMp2Mode = (short)EncodeFormats.MP2.m_nEncodeMode;
			encodingMp2Data.nEncodeMp2CBR = EncodeFormats.MP2.m_nCBR;
			if (true == EncodeFormats.MP2.m_bDownmix)
				encodingMp2Data.bEncodeMp2Downmix = 1;
			else
				encodingMp2Data.bEncodeMp2Downmix = 0;
			encodingMp2Data.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;

			this.DJ.SetEditorEncodingParametersMp2(m_nEditorIndex, encodingMp2Data);

			// Opus settings also travel in their own descriptor. Here downmix is a mode value, not
			// a 0/1 flag.
			JalteBex.EDITOR_ENCODING_OPUS_DESC encodingOpusData = new EDITOR_ENCODING_OPUS_DESC();

			encodingOpusData.nEncodeOpusMode = (short)EncodeFormats.OPUS.m_nEncodeMode;
			encodingOpusData.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
			encodingOpusData.nEncodeOpusDownmixMode = (short)EncodeFormats.OPUS.m_nDownmixMode;
			encodingOpusData.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;

			this.DJ.SetEditorEncodingParametersOpus(m_nEditorIndex, encodingOpusData);


            // set other output encodings

            JalteBex.EDITOR_ENCODING_AACP_DESC encodingDataAacPls = new EDITOR_ENCODING_AACP_DESC();

            // The AAC+ bitrate field is filled from m_nEncodeCBR.
            encodingDataAacPls.nEncodeMode = (short)this.EncodeFormats.AACPlus.m_nEncodeMode;
            encodingDataAacPls.nEncodeBitrate = this.EncodeFormats.AACPlus.m_nEncodeCBR;
            encodingDataAacPls.strEncodeCustomString = this.EncodeFormats.AACPlus.m_strCustomString;

            this.DJ.SetEditorEncodingParametersAacPlus(m_nEditorIndex, encodingDataAacPls);

            JalteBex.ENCODING_MODES_DESC encodingMiscData = new ENCODING_MODES_DESC();

            encodingMiscData.nWavMode =   (short)this.EncodeFormats.WAV.m_nEncodeMode;
            encodingMiscData.nW64Mode =   (short)this.EncodeFormats.W64.m_nEncodeMode;
            encodingMiscData.nAIFFMode =  (short)this.EncodeFormats.AIFF.m_nEncodeMode;
            encodingMiscData.nAUMode =    (short)this.EncodeFormats.AU.m_nEncodeMode;
            encodingMiscData.nPAFMode =   (short)this.EncodeFormats.PAF.m_nEncodeMode;
            encodingMiscData.nSVXMode =   (short)this.EncodeFormats.SVX.m_nEncodeMode;
            encodingMiscData.nNISTMode =  (short)this.EncodeFormats.NIST.m_nEncodeMode;
            encodingMiscData.nVOCMode =   (short)this.EncodeFormats.VOC.m_nEncodeMode;
            encodingMiscData.nIRCAMMode = (short)this.EncodeFormats.IRCAM.m_nEncodeMode;
            encodingMiscData.nPVFMode =   (short)this.EncodeFormats.PVF.m_nEncodeMode;
            encodingMiscData.nCAFMode =   (short)this.EncodeFormats.CAF.m_nEncodeMode;
            encodingMiscData.nRAWMode =   (short)this.EncodeFormats.RAW.m_nEncodeMode;
            encodingMiscData.nFLACMode =  (short)this.EncodeFormats.FLAC.m_nEncodeMode;

            // The misc modes, raw endianness and ACM calls take the editor index offset by 2000.
            // The Editor-prefixed calls take m_nEditorIndex unchanged. The playback position and
            // format queries use the same offset, so all of these calls must agree on it.
            this.DJ.SetMiscEncodingModes((short)(m_nEditorIndex + 2000), encodingMiscData);

            // Raw endianness is sent as a short: 1 for big endian, 0 otherwise.
            short nBigEndian = 0;
            if (true == EncodeFormats.RAW.m_bUseBigEndian)
                nBigEndian = 1;

            this.DJ.SetRawEndianness((short)(m_nEditorIndex + 2000), nBigEndian);

            // build the correct codec update command
            switch (EncodeFormats.ACM.m_nEncodeMode)
            {
                // Only the three listed ACM modes reach the engine. For any other value of
                // m_nEncodeMode, no SetCodecACM call is made during this export.
                case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
                    this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), EncodeFormats.ACM.m_nCodecIndex, EncodeFormats.ACM.m_nCodecFormatIndex);
                    break;

                // Both WAV-format modes send the same -2 pair in place of a codec index and a
                // format index, so this call on its own does not tell the two modes apart.
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:
                    this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                    break;

                // Same -2 pair as the previous case.
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
                    this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                    break;
            }

            // select the channels
            m_errorLast = (enumErrorCodes)this.DJ.EditorRequestSplitChannelsToFileW(m_nEditorIndex, (short)nFirstChannel,
                bStereoOut, nStartPosition, nEndPosition, strOutputPath);
            // The engine result is stored in m_errorLast as well as returned, as most wrappers in
            // this class do. This keeps the last error available after the call.
            return m_errorLast;
        }


        /// <summary>
        /// Stops the current ExportChannelsToFile operation.
        /// </summary>
        /// <returns>Error code.</returns>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public enumErrorCodes CancelExportToFile()
        {
            // Stores and returns the engine result for the cancel request.
            m_errorLast = (enumErrorCodes)this.DJ.EditorCancelExportToFile(m_nEditorIndex);
            return m_errorLast;
        }


        /// <summary>
        /// Gets the current position in the audio playback.
        /// </summary>
        /// <returns>Current position, or a negative error code.</returns>
        public int GetPlaybackPosition()
        {
            int dwPosition;

            // GetCurrentPos returns a position and an error code in the same value. Zero or more
            // is a position, including zero itself; a negative value is an error code.
            dwPosition = (int)this.DJ.GetCurrentPos((short)(m_nEditorIndex + 2000));
            if (dwPosition >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwPosition;
            }
            else
            {
                // On failure the negative code is both stored and returned. A caller must treat
                // any negative result as an error: for example, -1 comes back as -1, not as a
                // position.
                m_errorLast = (enumErrorCodes)dwPosition;
                return (int)m_errorLast;
            }
        }


        /// <summary>
        /// Specifies what mode will be used to store loaded sound data.
        /// </summary>
        /// <param name="nMode">Storage mode</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetLoadingMode(enumLoadingModes nMode)
        {
            // The enum is narrowed to short for the engine call.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetLoadingMode(m_nEditorIndex, (short)nMode);
            return m_errorLast;
        }

        /// <summary>
        /// Retrieves the mode used to store loaded sound data for the selected audio editor instance.
        /// </summary>
        /// <param name="nMode">Storage mode</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes GetLoadingMode(ref enumLoadingModes nMode)
        {
            int nLocalMode = 0;

            // The mode arrives as an int and is cast back to enumLoadingModes.
            m_errorLast = (enumErrorCodes)DJ.EditorGetLoadingMode(m_nEditorIndex, ref nLocalMode);
            // nMode is assigned even when the call fails, so check the returned code before using
            // it.
            nMode = (enumLoadingModes)nLocalMode;
            return m_errorLast;
        }

        /// <summary>
        /// Specifies the insert position for the sound to be loaded in cut&amp;paste mode.
        /// </summary>
        /// <param name="nPosition">insert (destination) position</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetInsertPos(int nPosition)
        {
            // Stores and returns the engine result.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetInsertPos(m_nEditorIndex, nPosition);
            return m_errorLast;
        }

        /// <summary>
        /// Sets the current mixing range for mix operations.
        /// </summary>
        /// <param name="nStartPosition">start position</param>
        /// <param name="nEndPosition">end position</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetMixingPos(int nStartPosition, int nEndPosition)
        {
            // Start and end are passed as given. No ordering check is made here.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetMixingPos(m_nEditorIndex, nStartPosition, nEndPosition);
            return m_errorLast;
        }

        /// <summary>
        /// Sets the miscellaneous parameters for the file mix process.
        /// </summary>
        /// <param name="bStopMixOnCompletion">set to true to stop the mix operation if the source file is completely mixed before the destination is filled.</param>
        /// <param name="bLoop">set to true to restart the mix if the original sound is completely mixed before the destination is filled.</param>
        /// <param name="fVolumeOriginalSound">original destination sound volume.</param>
        /// <param name="fVolumeNewSound">new sound volume.</param>
        /// <param name="nScaleType">volume scaling type.</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetMixingParams(bool bStopMixOnCompletion, bool bLoop, float fVolumeOriginalSound,
            float fVolumeNewSound, enumVolumeScales nScaleType)
        {
            // The scale type is narrowed to short. The two volumes are passed unchanged.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetMixingParams(m_nEditorIndex, bStopMixOnCompletion, bLoop,
                fVolumeOriginalSound, fVolumeNewSound, (short)nScaleType);
            return m_errorLast;
        }

        /// <summary>
        /// Sets a range in the currently loaded sound to be overwritten by a sound file selected via the LoadSoundFromEditingSession, 
        /// LoadSoundFromFileToOverwrite or LoadSoundFromRawFileToOverwrite methods.
        ///</summary>
        /// <param name="nStartPosition">start position</param>
        /// <param name="nEndPosition">end position</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetOverwritePos(int nStartPosition, int nEndPosition)
        {
            // Start and end are passed as given. No ordering check is made here.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetOverwritePos(m_nEditorIndex, nStartPosition, nEndPosition);
            return m_errorLast;
        }

        /// <summary>
        /// Gets the frequency of the sound currently loaded in AudioSoundEditor
        /// </summary>
        /// <returns>sound frequency</returns>
        public int GetFrequency()
        {
            int dwFrequency;

            // The second argument selects which numeric property is read. GetChannels,
            // GetFrequency and GetBitsPerSample each pass their own selector and share the same
            // convention: a negative value is an error.
            dwFrequency = (int)this.DJ.GetFileNumericInfo((short)(m_nEditorIndex + 2000), 1);
            if (dwFrequency >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwFrequency;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwFrequency;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Gets the bits per sample value of the sound currently loaded in AudioSoundEditor.
        /// </summary>
        /// <returns>Bits per sample value.</returns>
        public int GetBitsPerSample()
        {
            int dwBits;

            // Same convention as GetFrequency, with a different selector.
            dwBits = (int)this.DJ.GetFileNumericInfo((short)(m_nEditorIndex + 2000), 20);
            if (dwBits >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwBits;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwBits;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Gets the channels value of the sound currently loaded in AudioSoundEditor.
        /// </summary>
        /// <returns>Number of channels.</returns>
        public int GetChannels()
        {
            int dwChannels;

            // Same convention as GetFrequency, with a different selector.
            dwChannels = (int)this.DJ.GetFileNumericInfo((short)(m_nEditorIndex + 2000), 0);
            if (dwChannels >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwChannels;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwChannels;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Gets the current sound storage mode.
        /// </summary>
        public enumStoreModes GetStoreMode()
        {
            // Same convention as the other queries: a negative value is an error.
            short nStoreMode = this.DJ.EditorGetStoreMode(m_nEditorIndex);
            if (nStoreMode >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return (enumStoreModes)nStoreMode;
            }
            else
            {
                m_errorLast = (enumErrorCodes)nStoreMode;
                // On failure the error code is cast into enumStoreModes. Callers can tell a
                // failure from a real mode only by its negative value, or by reading m_errorLast.
                return (enumStoreModes)m_errorLast;
            }
        }

        /// <summary>
        /// Sets a new storage mode for editing operations.
        /// </summary>
        /// <param name="nStoreMode">Storage mode</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes SetStoreMode(enumStoreModes nStoreMode)
        {
            // The enum is narrowed to short for the engine call.
            m_errorLast = (enumErrorCodes)this.DJ.EditorSetStoreMode(m_nEditorIndex, (short)nStoreMode);
            return m_errorLast;
        }

        /// <summary>
        /// Gets the pathname of the temporary file used to store the sound.
        /// </summary>
        /// <returns>Temporary file pathname, or an empty string on error.</returns>
        public string GetTempFilePathname()
        {
            // The capacity passed to the engine matches this array length. Change both together.
            char[] strBuff = new char[1024];
            uint nErrorTmp;
            nErrorTmp = this.DJ.EditorGetTempFileDotNet(m_nEditorIndex, strBuff, 1024);
            // Only zero counts as success. Any other result is stored as the error, and the path
            // comes back as an empty string, so an empty string means the lookup failed.
            if (nErrorTmp == 0)
            {
                string tempString;

                m_errorLast = enumErrorCodes.ERR_NOERROR;
                // The string is built from the whole 1024-character buffer, not only the
                // characters the engine wrote. Trailing nulls are dropped, then Trim removes
                // surrounding white space.
                tempString = new string(strBuff);
                return tempString.TrimEnd('\0').Trim();
            }
            else
            {
                m_errorLast = (enumErrorCodes)nErrorTmp;
                return "";
            }
        }

        /// <summary>
        /// Retrieves the size of the temporary file where the entire sound is currently stored. This method is useful to know the 
        /// amount of disk space consumed by audio editing. You should call this method only after LoadSoundFromEditingSession has 
        /// loaded a sound into the control.
        /// </summary>
        /// <returns>
        /// This function returns the size of the temporary file currently used to store the entire sound in temporary file mode, 
        /// or -1 (ERR_AING_GENERIC_ERROR) if the sound is not stored in temporary file mode.
        /// </returns>
        public int GetTempFileSize()
        {
            int dwTmpFileSize;

            // A negative value is an error code. A size of zero is returned as a success.
            dwTmpFileSize = (int)this.DJ.EditorGetTempFileSize(m_nEditorIndex);
            if (dwTmpFileSize >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwTmpFileSize;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwTmpFileSize;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Gets the size of the temporary file on the ocntrol.
        /// </summary>
        /// <remarks>
        /// This method is useful to know the amount of disk space consumed by audio editing. 
        /// You should call this method only after LoadSoundFromEditingSession has loaded a sound into the control.
        /// </remarks>
        /// <returns>
        /// This function returns the size of the temporary file currently used to store the entire sound in temporary file mode, 
        /// or -1 (ERR_AING_GENERIC_ERROR) if the sound is not stored in temporary file mode.
        /// </returns>
        public int GetTempFileSize32()
        {
            // Same call and result handling as GetTempFileSize.
            int dwTmpFileSize;

            dwTmpFileSize = (int)this.DJ.EditorGetTempFileSize(m_nEditorIndex);
            if (dwTmpFileSize >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwTmpFileSize;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwTmpFileSize;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Gets the size of the temporary file on the ocntrol.
        /// </summary>
        /// <remarks>
        /// This method is useful to know the amount of disk space consumed by audio editing. 
        /// You should call this method only after LoadSoundFromEditingSession has loaded a sound into the control.
        /// </remarks>
        /// <returns>
        /// This function returns the size of the temporary file currently used to store the entire sound in temporary file mode, 
        /// or -1 (ERR_AING_GENERIC_ERROR) if the sound is not stored in temporary file mode.
        /// </returns>
        public Int64 GetTempFileSize64()
        {
            Int64 dwTmpFileSize;

            // The 64-bit query keeps sizes above the int range intact. The 32-bit variants cast
            // the engine result to int.
            dwTmpFileSize = this.DJ.EditorGetTempFileSize64(m_nEditorIndex);
            if (dwTmpFileSize >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return dwTmpFileSize;
            }
            else
            {
                m_errorLast = (enumErrorCodes)dwTmpFileSize;
                // On failure the code is cast through enumErrorCodes and int before widening back
                // to Int64. The caller sees the same negative number the engine gave: -1 stays -1.
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Sets rewind behavior after playback. If enabled, playback position is reset on the first sample after the 
        /// playback complete.
        /// </summary>
        /// <param name="bRewind"></param>
        public void SetRewindOnEndOfPlayback(bool bRewind)
        {
            // No result is read here, so m_errorLast keeps the value from the previous call.
            this.DJ.SetRewindOnEOF((short)(m_nEditorIndex + 2000), bRewind);
        }

        /// <summary>
        /// Loads a sample that was loaded in another AudioSoundEditor control instance.
        /// </summary>
        /// <param name="hWndEditorCtrl">hWnd property of the AudioSoundEditor control you want to retrieve the loaded sound from.</param>
        /// <returns>Error code.</returns>
        /// <remarks>
        /// You can use this method to copy a sound loaded and edited in one instance of the control to another one.
        /// </remarks>
        public enumErrorCodes LoadSoundFromEditingSession(IntPtr hWndEditorCtrl)
        {
            // The window handle is narrowed with ToInt32. In a 64-bit process this throws
            // OverflowException if the handle value does not fit in 32 bits.
            m_errorLast = (enumErrorCodes)this.DJ.EditorLoadSoundFromEditingSession(m_nEditorIndex, hWndEditorCtrl.ToInt32());
            return m_errorLast;
        }
        /// <summary>
        /// Loads a sample that was loaded in another AudioSoundEditor API instance.
        /// This method is to be called in conjuntion with the Api editor one.
        /// </summary>
        /// <param name="nEditorInstanceId">Id of the API instance to load from.</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes LoadSoundFromApiEditingSession(Int16 nEditorInstanceId)
        {
            // The instance id is passed unchanged. No handle conversion is involved.
            m_errorLast = (enumErrorCodes)this.DJ.EditorLoadSoundFromApiEditingSession(m_nEditorIndex, nEditorInstanceId);
            return m_errorLast;
        }

        /// <summary>
        /// Enables or disables Undo for subsequent editing actions. 
        /// </summary>
        /// <param name="bEnable">Set to true to enable Undo.</param>
        public void UndoEnable(bool bEnable)
        {
            // Unlike the other Undo calls, this one takes no editor index and returns nothing, so
            // m_errorLast is left unchanged.
            DJ.EditorUndoEnable(bEnable);
        }
        /// <summary>
        /// Gets the current Undo availability.
        /// </summary>
        public bool UndoIsAvailable()
        {
            // Any nonzero engine result means Undo is available. m_errorLast is not updated here.
            if (0 == DJ.EditorUndoIsAvailable(m_nEditorIndex))
                return false;
            else
                return true;
        }
        /// <summary>
        /// Applies the "undo" database, undoing the last action.
        /// </summary>
        public enumErrorCodes UndoApply()
        {
            // Stores and returns the engine result.
            m_errorLast = (enumErrorCodes)DJ.EditorUndoApply(m_nEditorIndex);
            return m_errorLast;
        }

        /// <summary>
        /// Loads a RAW audio file
        /// </summary>
        /// <param name="strPathname">Pathname</param>
        /// <param name="nEncodeMode">RAW encoding mode</param>
        /// <param name="bIsBigEndian">Set to true for big endian encoding.</param>
        /// <param name="nFrequency">Sample rate, also when loading the audio file.</param>
        /// <param name="nChannels">Number of channels in the audio file.</param>
        /// <returns>Error code.</returns>
        /// <remarks>If RAW samples are encoded as 0...255 (INT8 U or INT16 U mode) it's best to use the LoadSoundFromRawFileToOverwrite method. 
        /// It will convert the samples to the internal format saving you from invalid signals.</remarks>
        public enumErrorCodes LoadSoundFromRawFile(string strPathname, enumRAWEncodeModes nEncodeMode, bool bIsBigEndian,
            int nFrequency, int nChannels)
        {
            // Source paths in this class go through CheckUnicodePathname with false. Only the
            // export output path passes true.
            strPathname = CheckUnicodePathname(strPathname, false);
            // The encode mode is narrowed to short. Frequency and channels are passed unchanged.
            m_errorLast = (enumErrorCodes)DJ.EditorLoadFileRawFromDisk(m_nEditorIndex, strPathname, (short)nEncodeMode,
                bIsBigEndian, nFrequency, nChannels);
            return m_errorLast;
        }

        /// <summary>
        /// Similar to the LoadSoundFromRawFile method, but it loads the RAW sound from a buffer in RAM instead of from a file.
        /// </summary>
        /// <param name="pBuffer"></param>
        /// <param name="nBufferLength"></param>
        /// <param name="nEncodeMode"></param>
        /// <param name="bIsBigEndian"></param>
        /// <param name="nFrequency"></param>
        /// <param name="nChannels"></param>
        /// <returns></returns>
        /// <remarks>
        /// Input buffer is duplicated internally, so you may change or deallocate it right after this routine used.
        /// </remarks>
        public enumErrorCodes LoadSoundFromRawMemory(byte[] pBuffer, int nBufferLength, enumRAWEncodeModes nEncodeMode,
            bool bIsBigEndian, int nFrequency, int nChannels)
        {
            // nBufferLength is passed as given and is not compared with pBuffer.Length here. Keep
            // it within the array.
            m_errorLast = (enumErrorCodes)DJ.EditorLoadFileRawFromMemory(m_nEditorIndex, pBuffer, nBufferLength,
                (short)nEncodeMode, bIsBigEndian, nFrequency, nChannels);
            return m_errorLast;
        }

        /// <summary>
        /// Specifies what portion of the sound to load for an incoming sound. Used by all loading and input license manger 
        /// methods except EditorLoadSoundFromEditingSession.
        /// </summary>
        /// <param name="nStartPosition">start position</param>
        /// <param name="nEndPosition">end position</param>
        /// <returns></returns>
        public enumErrorCodes SetLoadingRange(int nStartPosition, int nEndPosition)
        {
            // Start and end are passed as given. No ordering check is made here.
            m_errorLast = (enumErrorCodes)DJ.EditorSetLoadingRange(m_nEditorIndex, nStartPosition, nEndPosition);
            return m_errorLast;
        }


        /// <summary>
        /// Enables or disables the audio playback on the selected output device.
        /// </summary>
        /// <param name="nOutputIndex">the selected output device index.</param>
        /// <param name="bEnable">Set to true to enable the output.</param>
        /// <returns>Error code.</returns>
        /// <remarks>By default all output devices are enabled.</remarks>
        public enumErrorCodes EnableOutputDevice(Int16 nOutputIndex, bool bEnable)
        {
            // This call takes only the output device index, not the editor index.
            m_errorLast = (enumErrorCodes)DJ.EnableOutputDevice(nOutputIndex, bEnable);
            return m_errorLast;
        }

        /// <summary>
        /// Do not use this method, it was introduced by an obsolete branch of the product and no longer supported in the current builds.
        /// </summary>
        /// <param name="nSilenceThreshold"></param>
        /// <param name="nSilenceMinLength"></param>
        /// <param name="bIgnoreInitAndFinal"></param>
        /// <returns></returns>
        public enumErrorCodes SilencePositionsDetect(Int16 nSilenceThreshold, int nSilenceMinLength, bool bIgnoreInitAndFinal)
        {
            // Stores and returns the engine result for the detection request.
            m_errorLast = (enumErrorCodes)DJ.EditorSilenceDetectionStart(m_nEditorIndex, nSilenceThreshold, nSilenceMinLength,
                bIgnoreInitAndFinal);
            return m_errorLast;
        }

        /// <summary>
        /// Do not use this method, it was introduced by an obsolete branch of the product and no longer supported in the current builds.
        /// </summary>
        public void SilencePositionsCancelDetect()
        {
            // No result is read, so m_errorLast keeps its previous value.
            DJ.EditorSilenceDetectionCancel(m_nEditorIndex);
        }

        /// <summary>
        /// Do not use this method, it was introduced by an obsolete branch of the product and no longer supported in the current builds.
        /// </summary>
        /// <returns></returns>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public int SilencePositionsGetNum()
        {
            // A count of zero or more is a success. A negative value is an error code.
            int nTmp = DJ.EditorSilenceDetectionGetPortionsNum(m_nEditorIndex);

            if (nTmp >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nTmp;
            }
            else
            {
                // The negative code is returned in place of a count. The caller has to check the
                // sign.
                m_errorLast = (enumErrorCodes)nTmp;
                return (int)m_errorLast;
            }
        }

        /// <summary>
        /// Do not use this method, it was introduced by an obsolete branch of the product and no longer supported in the current builds.
        /// </summary> 
        /// <returns></returns>
        public enumErrorCodes SilencePositionsNumGet(ref int nPositionsCount)
        {
            // Like SilencePositionsGetNum, this reads the count and error from one value.
            nPositionsCount = DJ.EditorSilenceDetectionGetPortionsNum(m_nEditorIndex);
            // Unlike SilencePositionsGetNum, a failure is reported only through the return value,
            // and the count is reset to 0. The count is never negative after this call.
            if (nPositionsCount < 0)
            {
                m_errorLast = (enumErrorCodes)nPositionsCount;
                nPositionsCount = 0;
            }
            else
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
            }
            return m_errorLast;
        }

        /// <summary>
        /// Do not use this method, it was introduced by an obsolete branch of the product and no longer supported in the current builds.
        /// </summary>
        public enumErrorCodes SilencePositionsGetRange(int nPositionIndex, ref int nRangeStart, ref int nRangeEnd)
        {
            // nRangeStart and nRangeEnd hold whatever the engine wrote. Check the returned code
            // before using them.
            m_errorLast = (enumErrorCodes)DJ.EditorSilenceDetectionGetPortion(m_nEditorIndex, nPositionIndex, ref nRangeStart, ref nRangeEnd);
            return m_errorLast;
        }

        /// <summary>
        /// Sets the algorithm quality for downmix filter. Note this setting does not apply to a custom command line for powerful encoders.
        /// </summary>
        /// <param name="nQuality">Quality value: 0 - Optimize for speed; 1 - Optimize for quality.</param>
        /// <returns></returns>
        public enumErrorCodes SetDownmixFilterQuality(Int16 nQuality)
        {
            // The quality value is passed unchanged. No range check is made here.
            m_errorLast = (enumErrorCodes)DJ.EditorSetDownmixFilterQuality(m_nEditorIndex, nQuality);
            return m_errorLast;
        }


        /// <summary>
        /// Loads an encrypted sound file, decrypting it with the given key.
        /// </summary>
        /// <param name="strPathname">Path to an encrypted sound file.</param>
        /// <param name="strDecryptionKey">Private decryption key.</param>
        /// <returns>Error code.</returns>
        public enumErrorCodes LoadSoundEncrypted(string strPathname, string strDecryptionKey)
        {
			// Only the pathname goes through CheckUnicodePathname.
			strPathname = CheckUnicodePathname(strPathname, false);
			// The decryption key is passed unchanged.
			m_errorLast = (enumErrorCodes)DJ.EditorLoadFileEncryptedFromDisk(m_nEditorIndex, strPathname, strDecryptionKey);
            return m_errorLast;
        }

		/// <summary>
		/// Adds a file (MP3, WAV, W64...) to the list of items to be appended to the currently loaded sound.
		/// </summary>
		/// <param name="strPathname">Pathname</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this file in the list, where 1.0 corresponds to the original volume level.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationItemAddFromFile(string strPathname, int nStartPosition, int nEndPosition, float fVolume)
		{
			// The path goes through CheckUnicodePathname with false, as every source path does.
			strPathname = CheckUnicodePathname(strPathname, false);
			// This engine entry point also serves the RAW variant. Here false, with zeros for the
			// encode mode, endianness, frequency and channels, marks a non-RAW file;
			// AppendAutomationItemAddFromFileRaw passes true with real values in those places.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationItemAddFromFile(m_nEditorIndex, strPathname, false, 0, false, 0, 0, nStartPosition, nEndPosition, fVolume);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a RAW file to the list of items to be appended to the currently loaded sound.
		/// </summary>
		/// <param name="strPathname">Pathname</param>
		/// <param name="nRawEncodeMode">RAW encoding mode to be used for loading the file.</param>
		/// <param name="bRawIsBigEndian">Set to true if this is a RAW big endian file</param>
		/// <param name="nRawFrequency">Sample rate.</param>
		/// <param name="nRawChannels">Number of channels.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this file in the list, where 1.0 corresponds to the original volume level.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationItemAddFromFileRaw(string strPathname, enumRAWEncodeModes nRawEncodeMode, bool bRawIsBigEndian, int nRawFrequency,
			int nRawChannels, int nStartPosition, int nEndPosition, float fVolume)
		{
			// Same path conversion as the non-RAW variant.
			strPathname = CheckUnicodePathname(strPathname, false);
			// true marks a RAW source. Its encode mode is narrowed to short.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationItemAddFromFile(m_nEditorIndex, strPathname, true, (short)nRawEncodeMode,
				bRawIsBigEndian, nRawFrequency, nRawChannels, nStartPosition, nEndPosition, fVolume);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a custom AudioSoundEditor control instance to existing list of items.
		/// </summary>
		/// <param name="hWndEditorCtrl">Handle of the editor control instance containing the source sound.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this sound in the list, where 1.0 corresponds to the original volume level.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationItemAddFromEditor(IntPtr hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume)
		{
			// The explicit cast to int throws OverflowException in a 64-bit process when the
			// handle does not fit in 32 bits.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationItemAddFromEditingSession(m_nEditorIndex, (int)hWndEditorCtrl,
				nStartPosition, nEndPosition, fVolume);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a custom AudioSoundRecorder control instance to existing list of items.
		/// </summary>
		/// <param name="hWndRecorderCtrl">Handle of the recorder control instance containing the source sound.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this sound in the list, where 1.0 corresponds to the original volume level.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationItemAddFromRecorder(IntPtr hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume)
		{
			// Same handle narrowing as AppendAutomationItemAddFromEditor, with the same overflow
			// behaviour.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationItemAddFromRecordingSession(m_nEditorIndex, (int)hWndRecorderCtrl,
				nStartPosition, nEndPosition, fVolume);
			return m_errorLast;
		}

		/// <summary>
		/// Executes an automated list of items to be appended. Call this method after the AppendAutomationItemAddFromFile,
		/// AppendAutomationItemAddFromFileRaw, AppendAutomationItemAddFromEditor and AppendAutomationItemAddFromRecorder methods
		/// to add all the items required to the list.
		/// </summary>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationExecute()
		{
			// Items added through the AppendAutomationItemAdd methods are acted on only when this
			// runs.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationExecute(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Cancels an automated list of items to be appended. Used if the operation must be stopped for some reason.
		/// </summary>
		/// <returns>Error code.</returns>
		public enumErrorCodes AppendAutomationCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.AppendAutomationCancel(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a file (MP3, WAV, W64...) to the list of items to be mixed with the currently loaded sound.
		/// </summary>
		/// <param name="strPathname">Pathname</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this file in the list, where 1.0 corresponds to the original volume level.</param>
		/// <param name="nMixPosition">The position to start mixing files in the list are mixed, works like the SetInsertPos method.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationItemAddFromFile(string strPathname, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
		{
			// Same path conversion as the append methods.
			strPathname = CheckUnicodePathname(strPathname, false);
			// Same non-RAW placeholders as AppendAutomationItemAddFromFile, with nMixPosition as
			// the last argument.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationItemAddFromFile(m_nEditorIndex, strPathname, false, 0, false, 0, 0,
				nStartPosition, nEndPosition, fVolume, nMixPosition);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a RAW file to the list of items to be mixed with the currently loaded sound.
		/// </summary>
		/// <param name="strPathname">Pathname</param>
		/// <param name="nRawEncodeMode">RAW encoding mode to be used for loading the file.</param>
		/// <param name="bRawIsBigEndian">Set to true if this is a RAW big endian file</param>
		/// <param name="nRawFrequency">Sample rate.</param>
		/// <param name="nRawChannels">Number of channels.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this file in the list, where 1.0 corresponds to the original volume level.</param>
		/// <param name="nMixPosition">The position to start mixing files in the list are mixed, works like the SetInsertPos method.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationItemAddFromFileRaw(string strPathname, enumRAWEncodeModes nRawEncodeMode, bool bRawIsBigEndian, int nRawFrequency,
			int nRawChannels, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
		{
			// Same path conversion as the other RAW variant.
			strPathname = CheckUnicodePathname(strPathname, false);
			// true marks a RAW source. Its encode mode is narrowed to short, and nMixPosition
			// comes last.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationItemAddFromFile(m_nEditorIndex, strPathname, true, (short)nRawEncodeMode,
				bRawIsBigEndian, nRawFrequency, nRawChannels, nStartPosition, nEndPosition, fVolume, nMixPosition);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a custom AudioSoundEditor control instance to existing list of items to be mixed with the currently loaded sound.
		/// </summary>
		/// <param name="hWndEditorCtrl">Handle of the editor control instance containing the source sound.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this sound in the list, where 1.0 corresponds to the original volume level.</param>
		/// <param name="nMixPosition">The position to start mixing files in the list are mixed, works like the SetInsertPos method.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationItemAddFromEditor(IntPtr hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
		{
			// Same handle narrowing and overflow behaviour as the append editor variant.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationItemAddFromEditingSession(m_nEditorIndex, (int)hWndEditorCtrl,
				nStartPosition, nEndPosition, fVolume, nMixPosition);
			return m_errorLast;
		}

		/// <summary>
		/// Adds a custom AudioSoundRecorder control instance to existing list of items.
		/// </summary>
		/// <param name="hWndRecorderCtrl">Handle of the recorder control instance containing the source sound.</param>
		/// <param name="nStartPosition">Start sample of this file in the list (use zero for the very beginning).</param>
		/// <param name="nEndPosition">End sample of this file in the list. Specify -1 to add the entire file.</param>
		/// <param name="fVolume">Volume of this sound in the list, where 1.0 corresponds to the original volume level.</param>
		/// <param name="nMixPosition">The position to start mixing files in the list are mixed, works like the SetInsertPos method.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationItemAddFromRecorder(IntPtr hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
		{
			// Same handle narrowing and overflow behaviour as the append recorder variant.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationItemAddFromRecordingSession(m_nEditorIndex, (int)hWndRecorderCtrl,
				nStartPosition, nEndPosition, fVolume, nMixPosition);
			return m_errorLast;
		}

		/// <summary>
		/// Executes an automated list of items to be mixed. Call this method after the MixAutomationItemAddFromFile,
		/// MixAutomationItemAddFromFileRaw, MixAutomationItemAddFromEditor and MixAutomationItemAddFromRecorder methods
		/// to add all the items required to the list.
		/// </summary>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationExecute()
		{
			// Items added through the MixAutomationItemAdd methods are acted on only when this
			// runs.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationExecute(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Cancels an automated list of items to be mixed. Used if the operation must be stopped for some reason.
		/// </summary>
		/// <returns>Error code.</returns>
		public enumErrorCodes MixAutomationCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.MixAutomationCancel(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Stops the current load process. This method is used to stop sound loadings from files, URLs or devices.
		/// </summary>
		/// <returns>Error code.</returns>
		public enumErrorCodes LoadSoundCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.EditorLoadSoundCancel(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Stops the current editing process (like a noise removal process, for example)
		/// </summary>
		/// <returns></returns>
		public enumErrorCodes EditSoundCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.EditorEditSoundCancel(m_nEditorIndex);
			return m_errorLast;
		}
		
		/// <summary>
		/// Stops a current export to file, stream or device operation. This method is used to cancel write operations to file,
		/// broadcast encoding or ASX packets set saving.
		/// </summary>
		/// <returns></returns>
		public enumErrorCodes ExportSoundCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.EditorExportSoundCancel(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Gets a string whith the control version, like "1.0"
		/// </summary>
		public string GetControlVersion()
		{
			// Reads the file version of the assembly that holds this control, not that of the host
			// application. FileVersion is null when the file carries no version resource.
			return FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion;
		}

		/// <summary>
		/// Gets the string whith the driver version, like "1.0.1.28"
		/// </summary>
		public string GetEngineVersion()
		{
			return DJ.GetVersion().Replace(",", ".").Replace(" ", "");
		}

		/// <summary>
		/// For the internal use only. This method enables or disables the audio editor mode to process the audio stream as floating point values 
		/// when adding some effects during editing (such as normalization, for example). Processing audio in floating point is much slower,
		/// but when sound samples are obtained from the playback callback - they are also received in the same format, thus enabling you to 
		/// process the sound stream on the fly and so on.
		/// </summary>
		/// <param name="bEnable">Set to true to enable floating point math in the component.</param>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool EnableFloatingPointQuality(bool bEnable)
		{
			// Engine-wide setting with no editor index. The result is passed straight through, and
			// m_errorLast is left unchanged.
			return DJ.EnableFloatingPointQuality(bEnable);
		}

		/// <summary>
		/// Converts an audio file to another format and/or resapmpling options.
		/// </summary>
		/// <param name="strSourcePathname">Source file pathname.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes ConvertFile(string strSourcePathname)
		{
			// The source path goes through CheckUnicodePathname with false, as in the loading
			// methods.
			strSourcePathname = CheckUnicodePathname(strSourcePathname, false);

			// set output encoding
			JalteBex.EDITOR_ENCODING_DESC encodingData = new EDITOR_ENCODING_DESC();

			// This block must stay identical to the encoder setup in ExportChannelsToFile, so both
			// operations encode from the same EncodeFormats values.
			encodingData.nEncodeFormat = (short)this.EncodeFormats.m_nFormatToUse;

			encodingData.nEncodeWmaMode = (short)this.EncodeFormats.WMA.m_nEncodeMode;
			encodingData.nEncodeWmaVBRQuality = this.EncodeFormats.WMA.m_nQuality;
			encodingData.nEncodeWmaCBR = this.EncodeFormats.WMA.m_nCBR;
			encodingData.nEncodeOggMode = (short)this.EncodeFormats.OGG.m_nEncodeMode;
			encodingData.fEncodeOggQuality = this.EncodeFormats.OGG.m_fQuality;
			encodingData.nEncodeOggBitrate = this.EncodeFormats.OGG.m_nBitrate;
			encodingData.nEncodeOggResampleFreq = this.EncodeFormats.OGG.m_nResampleFrequency;

			// Booleans become 1 or 0 for the numeric descriptor field, as in ExportChannelsToFile.
			if (true == EncodeFormats.OGG.m_bDownmix)
				encodingData.bEncodeOggDownmix = 1;
			else
				encodingData.bEncodeOggDownmix = 0;

			encodingData.nEncodeMp3Mode = (short)this.EncodeFormats.MP3.m_nEncodeMode;
			encodingData.nEncodeMp3Presets = (short)this.EncodeFormats.MP3.m_nPreset;
			encodingData.nEncodeMp3ABR = this.EncodeFormats.MP3.m_nABR;
			encodingData.nEncodeMp3CBR = this.EncodeFormats.MP3.m_nCBR;

			if (true == EncodeFormats.MP3.m_bDownmix)
				encodingData.bEncodeMp3Downmix = 1;
			else
				encodingData.bEncodeMp3Downmix = 0;

			encodingData.strEncodeOggCustomString = this.EncodeFormats.OGG.m_strCustomString;
			encodingData.strEncodeMp3CustomString = this.EncodeFormats.MP3.m_strCustomString;

			encodingData.nEncodeAacMode = (short)this.EncodeFormats.AAC.m_nEncodeMode;
			encodingData.fEncodeAacQuality = this.EncodeFormats.AAC.m_fQuality;

			if (true == EncodeFormats.AAC.m_bWrapInMP4)
				encodingData.bEncodeAacWrapMp4 = 1;
			else
				encodingData.bEncodeAacWrapMp4 = 0;

			encodingData.strEncodeAacCustomString = this.EncodeFormats.AAC.m_strCustomString;

			encodingData.nEncodeWmaProfile = this.EncodeFormats.WMA.m_nProfile;

			// Every descriptor is sent before the conversion request below.
			this.DJ.SetEditorEncodingParameters(m_nEditorIndex, encodingData);

			JalteBex.EDITOR_ENCODING_MP2_DESC encodingMp2Data = new EDITOR_ENCODING_MP2_DESC();

			encodingMp2Data.nEncodeMp2Mode = (short)EncodeFormats.MP2.m_nEncodeMode;
			encodingMp2Data.nEncodeMp2CBR = EncodeFormats.MP2.m_nCBR;
			if (true == EncodeFormats.MP2.m_bDownmix)
				encodingMp2Data.bEncodeMp2Downmix = 1;
			else
				encodingMp2Data.bEncodeMp2Downmix = 0;
			encodingMp2Data.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;

			this.DJ.SetEditorEncodingParametersMp2(m_nEditorIndex, encodingMp2Data);

			JalteBex.EDITOR_ENCODING_OPUS_DESC encodingOpusData = new EDITOR_ENCODING_OPUS_DESC();

			encodingOpusData.nEncodeOpusMode = (short)EncodeFormats.OPUS.m_nEncodeMode;
			encodingOpusData.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
			encodingOpusData.nEncodeOpusDownmixMode = (short)EncodeFormats.OPUS.m_nDownmixMode;
			encodingOpusData.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;

			this.DJ.SetEditorEncodingParametersOpus(m_nEditorIndex, encodingOpusData);

			// set other output encodings

			JalteBex.EDITOR_ENCODING_AACP_DESC encodingDataAacPls = new EDITOR_ENCODING_AACP_DESC();

			encodingDataAacPls.nEncodeMode = (short)this.EncodeFormats.AACPlus.m_nEncodeMode;
			encodingDataAacPls.nEncodeBitrate = this.EncodeFormats.AACPlus.m_nEncodeCBR;
			encodingDataAacPls.strEncodeCustomString = this.EncodeFormats.AACPlus.m_strCustomString;

			this.DJ.SetEditorEncodingParametersAacPlus(m_nEditorIndex, encodingDataAacPls);

			JalteBex.ENCODING_MODES_DESC encodingMiscData = new ENCODING_MODES_DESC();

			encodingMiscData.nWavMode = (short)this.EncodeFormats.WAV.m_nEncodeMode;
			encodingMiscData.nW64Mode = (short)this.EncodeFormats.W64.m_nEncodeMode;
			encodingMiscData.nAIFFMode = (short)this.EncodeFormats.AIFF.m_nEncodeMode;
			encodingMiscData.nAUMode = (short)this.EncodeFormats.AU.m_nEncodeMode;
			encodingMiscData.nPAFMode = (short)this.EncodeFormats.PAF.m_nEncodeMode;
			encodingMiscData.nSVXMode = (short)this.EncodeFormats.SVX.m_nEncodeMode;
			encodingMiscData.nNISTMode = (short)this.EncodeFormats.NIST.m_nEncodeMode;
			encodingMiscData.nVOCMode = (short)this.EncodeFormats.VOC.m_nEncodeMode;
			encodingMiscData.nIRCAMMode = (short)this.EncodeFormats.IRCAM.m_nEncodeMode;
			encodingMiscData.nPVFMode = (short)this.EncodeFormats.PVF.m_nEncodeMode;
			encodingMiscData.nCAFMode = (short)this.EncodeFormats.CAF.m_nEncodeMode;
			encodingMiscData.nRAWMode = (short)this.EncodeFormats.RAW.m_nEncodeMode;
			encodingMiscData.nFLACMode = (short)this.EncodeFormats.FLAC.m_nEncodeMode;

			// Same 2000 offset as in ExportChannelsToFile. It must agree with the other offset
			// calls.
			this.DJ.SetMiscEncodingModes((short)(m_nEditorIndex + 2000), encodingMiscData);

			short nBigEndian = 0;
			if (true == EncodeFormats.RAW.m_bUseBigEndian)
				nBigEndian = 1;

			this.DJ.SetRawEndianness((short)(m_nEditorIndex + 2000), nBigEndian);

			// build the correct codec update command
			switch (EncodeFormats.ACM.m_nEncodeMode)
			{
				// Only the three listed ACM modes reach the engine. Any other mode makes no
				// SetCodecACM call.
				case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
					this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), EncodeFormats.ACM.m_nCodecIndex, 
						EncodeFormats.ACM.m_nCodecFormatIndex);
					break;

				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:
					// Both WAV-format modes send the same -2 pair, as in ExportChannelsToFile.
					this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, 
						-2);
					break;

				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
					this.DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, 
						-2);
					break;
			}

			// start the conversion
			m_errorLast = (enumErrorCodes)this.DJ.EditorRequestConvertToFile(m_nEditorIndex, strSourcePathname, false, 0, false, 0, 0, 0, -1);
			// The request above passes false, 0, false, 0, 0 in the places
			// AppendAutomationItemAddFromFile uses for a non-RAW file. The trailing 0 and -1 sit
			// where the append methods take their start and end positions.
			return m_errorLast;
		}

		/// <summary>
		/// Stops an ongoing sound conversion in progress started with the ConvertFile method or by the internal batch convert thread.
		/// </summary>
		/// <returns>Error code</returns>
		public enumErrorCodes ConvertFileCancel()
		{
			// Stores and returns the engine result for the cancel request.
			m_errorLast = (enumErrorCodes)DJ.EditorCancelConvertToFile(m_nEditorIndex);
			return m_errorLast;
		}

		/// <summary>
		/// Use this method for amended control over the sound conversion process.
		/// </summary>
		/// <param name="strFilenamePrefix">If set, the component will use this prefix to create new files.</param>
		/// <param name="strCustomExtension">If set, the output files will use this extension and not a default extension for compression format</param>
		/// <param name="strDestFolder">This folder will be used to save the new sound files</param>
		/// <param name="bKeepTagInfo">Set to true to keep the tag information for the source sound file</param>
		/// <returns>Error code</returns>
		public enumErrorCodes ConvertFileDestOptionsSet(string strFilenamePrefix, string strCustomExtension, string strDestFolder, bool bKeepTagInfo)
		{
			// The prefix, extension and folder are passed as given. They do not go through
			// CheckUnicodePathname as the source paths do.
			m_errorLast = (enumErrorCodes)DJ.EditorConvertFileOptionsSet(m_nEditorIndex, strFilenamePrefix, strCustomExtension, strDestFolder, bKeepTagInfo);
			return m_errorLast;
		}

		/// <summary>
		/// If a new sample rate or a number of channels is specified here, resampling will occur.
		/// This method can be used in conjunction with the ConvertFile method or a convert batch file processor.
		/// </summary>
		/// <param name="nFrequency">A positive number to set a destination sample rate value.</param>
		/// <param name="nChannels">A positive number to set the nubmer of the destination channels.</param>
		/// <param name="nBitsPerSample">This value can be used to specify the bit rate for uncompressed WAV output only.</param>
		/// <returns>Error code</returns>
		public enumErrorCodes ConvertFileDestResamplingSet(int nFrequency, int nChannels, int nBitsPerSample)
		{
			// The three values are passed unchanged. No sign or range check is made here.
			m_errorLast = (enumErrorCodes)DJ.EditorConvertFileResamplingSet(m_nEditorIndex, nFrequency, nChannels, nBitsPerSample);
			return m_errorLast;
		}

		/// <summary>
		/// This method allows specifying normalization, DC offset removal and other operations to be peformed for each source file to be converted
		/// with the ConvertFile method or the convert batch file processor/:
		/// </summary>
		/// <param name="bApplyNormalization">Set to true if you want the converter to normalize each source file when converting.</param>
		/// <param name="fTargetLevelPerc">Use this value to specify the normalization target: 1.0 = 100% = 0db.</param>
		/// <param name="bApplyDCOffsetRemoval">Set to true if you want the converter to perform DC offset removal when converting.</param>
		/// <returns>Error code.</returns>
		public enumErrorCodes ConvertFileDestEffectsSet(bool bApplyNormalization, float fTargetLevelPerc, bool bApplyDCOffsetRemoval)
		{
			// The target level is passed unchanged. No range check is made here.
			m_errorLast = (enumErrorCodes)DJ.EditorConvertEnableEffects(m_nEditorIndex, bApplyNormalization, fTargetLevelPerc, bApplyDCOffsetRemoval);
			return m_errorLast;
		}

        #endregion Methods
    }
}
