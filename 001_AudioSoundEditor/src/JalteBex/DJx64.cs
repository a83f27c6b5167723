/*
 * Gives a public, instance-level surface over the members that DJx64 inherits from djWrapper.
 * Every method passes its arguments, in the same order, to an inherited dj- or djv-prefixed member
 * and, unless it is void, returns that member's result unchanged. No state is kept and no argument
 * is checked or converted. No call here depends on another, so any ordering or validity rules lie
 * with the inherited members. Values come back only through ref parameters and caller-supplied
 * char arrays; most methods return a short status, PlayerRequestExportToFile returns an Int32, and
 * six methods return nothing.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteBex
{
    /// <summary>
    /// Declared with no access modifier, so the class is internal to its assembly; it adds no
    /// fields, only forwarding methods over what djWrapper provides.
    /// </summary>
    class DJx64 : djWrapper
    {
        /// <summary>
        /// Lines are addressed by an Int32 unique id, the same type that
        /// TrackBoardVerticalLineUniqueIdGet writes back and that the remove, name and description
        /// methods take; the millisecond position is forwarded with no range check.
        /// </summary>
        public short TrackBoardVerticalLinePositionSet(short nPlayer, Int32 nUniqueId, Int32 nPositionMs)
        {
            return djTrackBoardVerticalLinePositionSet(nPlayer, nUniqueId, nPositionMs);
        }
        /// <summary>
        /// Remove takes only the player and the id, so removing an id twice or removing an unknown
        /// id is handled, if at all, by the inherited member.
        /// </summary>
        public short TrackBoardVerticalLineRemove(short nPlayer, Int32 nUniqueId)
        {
            return djTrackBoardVerticalLineRemove(nPlayer, nUniqueId);
        }
        /// <summary>
        /// Mouse moving of lines is a per-player switch, independent of the line ids used by the
        /// other vertical line methods.
        /// </summary>
        public short TrackBoardVerticalLineEnableMouseMove(short nPlayer, bool bEnable)
        {
            return djTrackBoardVerticalLineEnableMouseMove(nPlayer, bEnable);
        }
        /// <summary>
        /// Count and index are both short, so a loop from this count into
        /// TrackBoardVerticalLineUniqueIdGet needs no casts; nCount must be initialised before the
        /// call, as ref requires, and holds whatever the callee writes back.
        /// </summary>
        public short TrackBoardVerticalLineCountGet(short nPlayer, ref short nCount)
        {
            return djTrackBoardVerticalLineCountGet(nPlayer, ref nCount);
        }
        public short TrackBoardVerticalLineUniqueIdGet(short nPlayer, short nIndex, ref Int32 nUniqueId)
        {
            return djTrackBoardVerticalLineUniqueIdGet(nPlayer, nIndex, ref nUniqueId);
        }
        /// <summary>
        /// Showing or hiding lines is per player and takes no id, so it acts on the player's lines
        /// as a group rather than on one line.
        /// </summary>
        public short TrackBoardVerticalLinesShow(short nPlayer, bool bShow)
        {
            return djTrackBoardVerticalLinesShow(nPlayer, bShow);
        }
        /// <summary>
        /// The caller allocates pBuffer; lenBuffer goes by ref, so the callee can write a length
        /// back into the caller's variable after filling the array.
        /// </summary>
        public short TrackBoardVerticalLineGetDescription(short nPlayer, Int32 nUniqueId, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djTrackBoardVerticalLineGetDescription(nPlayer, nUniqueId, pBuffer, ref lenBuffer);
        }
        /// <summary>
        /// Getters take a char array plus length while setters take a plain string, so names and
        /// descriptions go in and come out in different forms.
        /// </summary>
        public short TrackBoardVerticalLineSetDescription(short nPlayer, Int32 nUniqueId, string strDescription)
        {
            return djTrackBoardVerticalLineSetDescription(nPlayer, nUniqueId, strDescription);
        }
        public short TrackBoardVerticalLineGetName(short nPlayer, Int32 nUniqueId, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djTrackBoardVerticalLineGetName(nPlayer, nUniqueId, pBuffer, ref lenBuffer);
        }
        /// <summary>
        /// The string is forwarded exactly as given, with no trimming or null check in this
        /// wrapper.
        /// </summary>
        public short TrackBoardVerticalLineSetName(short nPlayer, Int32 nUniqueId, string strFriedlyName)
        {
            return djTrackBoardVerticalLineSetName(nPlayer, nUniqueId, strFriedlyName);
        }
        public short TrackBoardItemOffsetMove(short nPlayer, Int32 nUniqueId, Int32 nOffsetMs)
        {
            return djTrackBoardItemOffsetMove(nPlayer, nUniqueId, nOffsetMs);
        }
        /// <summary>
        /// The selected item comes back as an Int32 id through ref, the same id type that
        /// TrackBoardItemOffsetMove takes, so a selection can be read and then moved.
        /// </summary>
        public short TrackBoardItemSelectedGet(short nPlayer, ref Int32 nUniqueId)
        {
            return djTrackBoardItemSelectedGet(nPlayer, ref nUniqueId);
        }
        /// <summary>
        /// Each of the three encoding setters takes its own descriptor type and forwards it
        /// untouched to the matching inherited member, keyed by the short editor number.
        /// </summary>
        public short SetPlayerEncodingParameters(short nEditor, EDITOR_ENCODING_DESC EncodingDesc)
        {
            return djSetPlayerEncodingParameters(nEditor, EncodingDesc);
        }
        public short SetPlayerEncodingParametersOpus(short nEditor, EDITOR_ENCODING_OPUS_DESC descEncoding)
        {
            return djSetPlayerEncodingParametersOpus(nEditor, descEncoding);
        }
        public short SetPlayerEncodingParametersAacPlus(short nEditor, EDITOR_ENCODING_AACP_DESC descEncoding)
        {
            return djSetPlayerEncodingParametersAacPlus(nEditor, descEncoding);
        }
        /// <summary>
        /// The only method returning Int32 rather than short; frequency, channels, bits per sample
        /// and the start and end positions are forwarded unvalidated, so a start beyond the end
        /// reaches the inherited member as is.
        /// </summary>
        public Int32 PlayerRequestExportToFile(short nEditor, Int32 nFrequency, Int32 nChannels, Int32 nBitsPerSample, Int32 nStartPosition, Int32 nEndPosition, string strPathname)
        {
            return djPlayerRequestExportToFile(nEditor, nFrequency, nChannels, nBitsPerSample, nStartPosition, nEndPosition, strPathname);
        }
        /// <summary>
        /// Create and Destroy both take the control handle and return nothing, so no failure can be
        /// observed through this wrapper.
        /// </summary>
        public void CallbackManagerCreate(IntPtr hCtrlHandle)
        {
            djCallbackManagerCreate(hCtrlHandle);
        }
        public void CallbackManagerDestroy(IntPtr hCtrlHandle)
        {
            djCallbackManagerDestroy(hCtrlHandle);
        }
        /// <summary>
        /// Both temp-file methods take a path string and return the inherited short status
        /// unchanged.
        /// </summary>
        public short SetFolderForTempFiles(string strPath)
        {
            return djSetFolderForTempFiles(strPath);
        }
        public short EditorStoreMemoryOnTempFile(string strPathname)
        {
            return djEditorStoreMemoryOnTempFile(strPathname);
        }
        /// <summary>
        /// Returns no status; RecognizeInitInfoWithHost below differs only by the extra host string
        /// in front of the same four arguments.
        /// </summary>
        public void RecognizeInitInfo(string strAccessKey, string strSecretKey, short nSecondsStart, short nSecondsStop)
        {
            djRecognizeInitInfo(strAccessKey, strSecretKey, nSecondsStart, nSecondsStop);
        }
        public void RecognizeInitInfoWithHost(string strHost, string strAccessKey, string strSecretKey, short nSecondsStart, short nSecondsStop)
        {
            djRecognizeInitInfoWithHost(strHost, strAccessKey, strSecretKey, nSecondsStart, nSecondsStop);
        }
        /// <summary>
        /// Each RecognizeBy method writes nUniqueId through ref; that Int32 is the same kind of id
        /// the RecognizeResult getters and RecognizeResultsDelete take as their first argument.
        /// </summary>
        public short RecognizeByFileW(IntPtr hWndTarget, string strPathname, bool bWaitCompletion, ref Int32 nUniqueId)
        {
            return djRecognizeByFileW(hWndTarget, strPathname, bWaitCompletion, ref nUniqueId);
        }
        /// <summary>
        /// The in-memory variant passes a char array with a separate Int32 length, so
        /// nBufferLength, not pBuffer.Length, is what the callee is told; keep the two consistent.
        /// </summary>
        public short RecognizeByFileInMemory(IntPtr hWndTarget, char[] pBuffer, Int32 nBufferLength, bool bWaitCompletion, ref Int32 nUniqueId)
        {
            return djRecognizeByFileInMemory(hWndTarget, pBuffer, nBufferLength, bWaitCompletion, ref nUniqueId);
        }
        public short RecognizeByPlayer(IntPtr hWndTarget, short nPlayer, bool bWaitCompletion, ref Int32 nUniqueId)
        {
            return djRecognizeByPlayer(hWndTarget, nPlayer, bWaitCompletion, ref nUniqueId);
        }
        /// <summary>
        /// Unlike the other RecognizeBy methods this one has no bWaitCompletion flag, and the
        /// device is picked by a short index plus a short device type.
        /// </summary>
        public short RecognizeByWasapiDevice(IntPtr hWndTarget, short nDevice, short nDeviceType, ref Int32 nUniqueId)
        {
            return djRecognizeByWasapiDevice(hWndTarget, nDevice, nDeviceType, ref nUniqueId);
        }
        /// <summary>
        /// hStream is an Int32 rather than an IntPtr, and travels with its length in bytes.
        /// </summary>
        public short RecognizeByStream(IntPtr hWndTarget, Int32 hStream, Int32 nStreamLengthInBytes, bool bWaitCompletion, ref Int32 nUniqueId)
        {
            return djRecognizeByStream(hWndTarget, hStream, nStreamLengthInBytes, bWaitCompletion, ref nUniqueId);
        }
        /// <summary>
        /// Takes only the id, with no result index, so it applies to the whole set of results under
        /// that id.
        /// </summary>
        public short RecognizeResultsDelete(Int32 nUniqueId)
        {
            return djRecognizeResultsDelete(nUniqueId);
        }
        /// <summary>
        /// Results are read through nested indices: result index, then genre or artist index, then
        /// role index, with each count getter giving the short count for the next level down.
        /// </summary>
        public short RecognizeResultsCountGet(Int32 nUniqueId, ref short nCount)
        {
            return djRecognizeResultsCountGet(nUniqueId, ref nCount);
        }
        /// <summary>
        /// nInfo selects which field is read; its values are set by the inherited member, not here.
        /// </summary>
        public short RecognizeResultInfoGet(Int32 nUniqueId, short nResultIndex, short nInfo, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djRecognizeResultInfoGet(nUniqueId, nResultIndex, nInfo, pBuffer, ref lenBuffer);
        }
        /// <summary>
        /// Genre counting and reading take the result index first, then the genre index.
        /// </summary>
        public short RecognizeResultGenresCountGet(Int32 nUniqueId, short nResultIndex, ref short nCount)
        {
            return djRecognizeResultGenresCountGet(nUniqueId, nResultIndex, ref nCount);
        }
        public short RecognizeResultGenreGet(Int32 nUniqueId, short nResultIndex, short nGenreIndex, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djRecognizeResultGenreGet(nUniqueId, nResultIndex, nGenreIndex, pBuffer, ref lenBuffer);
        }
        public short RecognizeResultArtistsCountGet(Int32 nUniqueId, short nResultIndex,  ref short nCount)
        {
            return djRecognizeResultArtistsCountGet(nUniqueId, nResultIndex, ref nCount);
        }
        /// <summary>
        /// Needs both a result index and an artist index, and reuses the nInfo selector and
        /// char-buffer pattern of RecognizeResultInfoGet.
        /// </summary>
        public short RecognizeResultArtistInfoGet(Int32 nUniqueId, short nResultIndex, short nArtistIndex, 
                                                    short nInfo, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djRecognizeResultArtistInfoGet(nUniqueId, nResultIndex, nArtistIndex, nInfo, pBuffer, ref lenBuffer);
        }

        /// <summary>
        /// Adds the artist index to the path, so roles are counted per artist within one result.
        /// </summary>
        public short RecognizeResultArtistRolesCountGet(Int32 nUniqueId, short nResultIndex, short nArtistIndex, ref short nCount)
        {
            return djRecognizeResultArtistRolesCountGet(nUniqueId, nResultIndex, nArtistIndex, ref nCount);
        }
        /// <summary>
        /// The deepest getter: result, artist and role indices together pick one entry.
        /// </summary>
        public short RecognizeResultArtistRoleInfoGet(Int32 nUniqueId, short nResultIndex, short nArtistIndex, short nRoleIndex, char[] pBuffer, ref Int32 lenBuffer)
        {
            return djRecognizeResultArtistRoleInfoGet(nUniqueId, nResultIndex, nArtistIndex, nRoleIndex, pBuffer, ref lenBuffer);
        }

        /// <summary>
        /// Returns nothing, so the flag is set with no status.
        /// </summary>
        public void YoutubeWorksSync(bool bSync)
        {
            djYoutubeWorksSync(bSync);
        }
        /// <summary>
        /// Two values come back at once through ref: an Int32 device type and a loopback flag.
        /// </summary>
        public short GetInputDeviceType(short nInputDevice, ref Int32 nDeviceType, ref bool bLoopbackDevice)
        {
            return djGetInputDeviceType(nInputDevice, ref nDeviceType, ref bLoopbackDevice);
        }

		/// <summary>
		/// Unlike the other session methods it takes no device index and returns no status; both
		/// values come back only through ref.
		/// </summary>
		public void GetSessionVolumeAndMuteLast(ref float fLevel, ref bool bMute)
		{
			djvGetSessionVolumeAndMuteLast(ref fLevel, ref bMute);
		}
		/// <summary>
		/// Session volume and mute are keyed by a short device index; the float level is forwarded
		/// as is, and its scale is defined by the inherited member.
		/// </summary>
		public short GetSessionVolume(short nDeviceIndex, ref float pfLevel)
        {
            return djvGetSessionVolume(nDeviceIndex, ref pfLevel);
        }
        public short SetSessionVolume(short nDeviceIndex, float fNewVolume)
        {
            return djvSetSessionVolume(nDeviceIndex, fNewVolume);
        }
        /// <summary>
        /// Getter and setter for mute take the same device index, so a value read can be written
        /// back with identical arguments.
        /// </summary>
        public short GetSessionMute(short nDeviceIndex, ref bool bMute)
        {
            return djvGetSessionMute(nDeviceIndex, ref bMute);
        }
        public short SetSessionMute(short nDeviceIndex, bool bMute)
        {
            return djvSetSessionMute(nDeviceIndex, bMute);
        }
        /// <summary>
        /// The two fallback URLs, retry count and delay are forwarded as given; as shorts, nRetries
        /// and nRetryDelay cannot exceed 32767.
        /// </summary>
        public short LoadInternetStreamWithFallback(short nPlayer, string szURLMain, string szURLFallback1, string szURLFallback2, short nRetries, short nRetryDelay)
        {
            return djLoadInternetStreamWithFallback(nPlayer, szURLMain, szURLFallback1, szURLFallback2, nRetries, nRetryDelay);
        }
        /// <summary>
        /// Keyed by an Int32 unique id rather than a player or editor number; curve type and the
        /// modified flag both come back through ref.
        /// </summary>
        public short VolumeCurveDesignerDisplayCurveTypeGet(Int32 dwUniqueId, ref short nCurveType, ref bool bPointsModified)
        {
            return djVolumeCurveDesignerDisplayCurveTypeGet(dwUniqueId, ref nCurveType, ref bPointsModified);
        }
        public short VolumeCurveDesignerResetBezierPoints(Int32 dwUniqueId)
        {
            return djVolumeCurveDesignerResetBezierPoints(dwUniqueId);
        }

        /// <summary>
        /// The Vista part methods forward to djv members; nDataFlow, nDeviceIndex and nPartIndex
        /// together address a part, and int here is the same type as Int32 used elsewhere.
        /// </summary>
        public short VistaPartsCountGet(short nDataFlow, int nDeviceIndex, ref int nCount)
        {
            return djvPartsCountGet(nDataFlow, nDeviceIndex, ref nCount);
        }
        /// <summary>
        /// Unlike the other buffer getters, lenBuffer is a UInt32 passed by value, so no length can
        /// come back through it; the caller must size pBuffer beforehand.
        /// </summary>
        public short VistaPartsNameGetDotNet(short nDataFlow, int nDeviceIndex, int nPartIndex, [In, Out, MarshalAs(UnmanagedType.LPArray)] char[] pBuffer, UInt32 lenBuffer)
        {
            return djvPartsNameGetDotNet(nDataFlow, nDeviceIndex, nPartIndex, pBuffer, lenBuffer);
        }
        public short VistaPartsChannelsCountGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref int nCount)
        {
            return djvPartsChannelsCountGet(nDataFlow, nDeviceIndex, nPartIndex, ref nCount);
        }
        /// <summary>
        /// The range comes back as three ref floats: minimum, maximum and step.
        /// </summary>
        public short VistaPartsVolumeRangeGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref float pMinDB, ref float pMaxDB, ref float pStepDB)
        {
            return djvPartsVolumeRangeGet(nDataFlow, nDeviceIndex, nPartIndex, ref pMinDB, ref pMaxDB, ref pStepDB);
        }
        /// <summary>
        /// nScaleUnit selects the unit of fVolume and nChannel the channel; getter and setter take
        /// the same addressing, so a value read can be written back with the same arguments.
        /// </summary>
        public short VistaPartsVolumeGet(short nDataFlow, int nDeviceIndex, int nPartIndex, short nScaleUnit, int nChannel, ref float fVolume)
        {
            return djvPartsVolumeGet(nDataFlow, nDeviceIndex, nPartIndex, nScaleUnit, nChannel, ref fVolume);
        }
        public short VistaPartsVolumeSet(short nDataFlow, int nDeviceIndex, int nPartIndex, short nScaleUnit, int nChannel, float fVolume)
        {
            return djvPartsVolumeSet(nDataFlow, nDeviceIndex, nPartIndex, nScaleUnit, nChannel, fVolume);
        }
        /// <summary>
        /// Two flags come back through ref, bHasbMute and bMute, while the setter below takes only
        /// bMute.
        /// </summary>
        public short VistaPartsMuteGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref bool bHasbMute, ref bool bMute)
        {
            return djvPartsMuteGet(nDataFlow, nDeviceIndex, nPartIndex, ref bHasbMute, ref bMute);
        }
        public short VistaPartsMuteSet(short nDataFlow, int nDeviceIndex, int nPartIndex, bool bMute)
        {
            return djvPartsMuteSet(nDataFlow, nDeviceIndex, nPartIndex, bMute);
        }
        /// <summary>
        /// The scroller is addressed by window handle, not an editor number; the getter below
        /// returns the same three values through ref.
        /// </summary>
        public short WaveformScrollerMouseWheelSensitivitySet(IntPtr hWndScroller, Int32 nMsPerWheelMove,  Int32 nPixelsPerWheelMove,  float fSampleRateMultiplier)
        {
            return djWaveformScrollerMouseWheelSensitivitySet(hWndScroller, nMsPerWheelMove, nPixelsPerWheelMove, fSampleRateMultiplier);
        }

        public short WaveformScrollerMouseWheelSensitivityGet(IntPtr hWndScroller, ref Int32 nMsPerWheelMove, ref Int32 nPixelsPerWheelMove, ref float fSampleRateMultiplier)
        {
            return djWaveformScrollerMouseWheelSensitivityGet(hWndScroller, ref nMsPerWheelMove, ref nPixelsPerWheelMove, ref fSampleRateMultiplier);
        }

        /// <summary>
        /// The three PlaySoundRangeWithRate methods share one parameter list and differ only in
        /// whether a player, recorder or editor number comes first; nSampleRateMultiplier is a
        /// float.
        /// </summary>
        public short PlaySoundRangeWithRate(short nPlayer, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier)
        {
            return djPlaySoundRangeWithRate(nPlayer, fInitialPos, fFinalPos, bUseFinalPosAsOffset, nSampleRateMultiplier);
        }
        public short RecordedSoundPlaySoundRangeWithRate(short nRecorder, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier)
        {
            return djRecordedSoundPlaySoundRangeWithRate(nRecorder, fInitialPos, fFinalPos, bUseFinalPosAsOffset, nSampleRateMultiplier);
        }
        public short EditorPlaySoundRangeWithRate(short nEditor, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier)
        {
            return djEditorPlaySoundRangeWithRate(nEditor, fInitialPos, fFinalPos, bUseFinalPosAsOffset, nSampleRateMultiplier);
        }

        /// <summary>
        /// Rate and tempo each have a float getter and setter, while EditorPlaybackRateRatioGet
        /// below has only a getter.
        /// </summary>
        public short EditorPlaybackRateGet(short nEditor, ref float fRatePerc)
        {
            return djEditorPlaybackRateGet(nEditor, ref fRatePerc);
        }
        public short EditorPlaybackRateSet(short nEditor, float fRatePerc)
        {
            return djEditorPlaybackRateSet(nEditor, fRatePerc);
        }
        public short EditorPlaybackTempoGet(short nEditor, ref float fTempoPerc)
        {
            return djEditorPlaybackTempoGet(nEditor, ref fTempoPerc);
        }
        public short EditorPlaybackTempoSet(short nEditor, float fTempoPerc)
        {
            return djEditorPlaybackTempoSet(nEditor, fTempoPerc);
        }
        public short EditorPlaybackRateRatioGet(short nEditor, ref float fRatio)
        {
            return djEditorPlaybackRateRatioGet(nEditor, ref fRatio);
        }
        /// <summary>
        /// EditorDirectionGet writes an Int32 but EditorDirectionSet takes a short, so a value read
        /// back must be narrowed before it can be set again.
        /// </summary>
        public short EditorDirectionEnable(short nEditor, bool bEnable)
        {
            return djEditorDirectionEnable(nEditor, bEnable);
        }
        public short EditorDirectionIsEnabled(short nEditor, ref bool bEnabled)
        {
            return djEditorDirectionIsEnabled(nEditor, ref bEnabled);
        }
        public short EditorDirectionGet(short nEditor, ref Int32 nDirection)
        {
            return djEditorDirectionGet(nEditor, ref nDirection);
        }
        public short EditorDirectionSet(short nEditor, short nDirection)
        {
            return djEditorDirectionSet(nEditor, nDirection);
        }
        /// <summary>
        /// This method and RecorderStartFromPlayer take identical parameters and differ only in the
        /// inherited member called; nPlayerHandle is an Int32 while nRecorder is a short.
        /// </summary>
        public short RecorderStartFromPlayerW(short nRecorder, Int32 nPlayerHandle,  bool bApplyBeforeEffects, Int32 nInputFormatIndex, string szOutputPathname)
        {
            return djRecorderStartFromPlayerW(nRecorder, nPlayerHandle, bApplyBeforeEffects, nInputFormatIndex, szOutputPathname);
        }
        public short RecorderStartFromPlayer(short nRecorder, Int32 nPlayerHandle, bool bApplyBeforeEffects, Int32 nInputFormatIndex, string szOutputPathname)
        {
            return djRecorderStartFromPlayer(nRecorder, nPlayerHandle, bApplyBeforeEffects, nInputFormatIndex, szOutputPathname);
        }
        /// <summary>
        /// The Param variants replace the input format index with explicit frequency, channel and
        /// bit values, again as a W and a non-W pair with equal signatures.
        /// </summary>
        public short RecorderStartParamFromPlayerW(short nRecorder, Int32 nPlayerHandle, bool bApplyBeforeEffects,
                                                Int32 dwFrequency, Int32 dwChannels, Int32 dwBits,
                                                 string szOutputPathname)
        {
            return djRecorderStartParamFromPlayerW(nRecorder, nPlayerHandle, bApplyBeforeEffects, dwFrequency,
                                                        dwChannels, dwBits, szOutputPathname);
        }
        public short RecorderStartParamFromPlayer(short nRecorder, Int32 nPlayerHandle, bool bApplyBeforeEffects,
                                                Int32 dwFrequency, Int32 dwChannels, Int32 dwBits,
                                                string szOutputPathname)
        {
            return djRecorderStartParamFromPlayer(nRecorder, nPlayerHandle, bApplyBeforeEffects, dwFrequency,
                                                        dwChannels, dwBits, szOutputPathname);
        }

        /// <summary>
        /// Each Callback...Set method hands the delegate straight to the inherited setter; nothing
        /// in this class stores a reference to it, so keeping it reachable for as long as it may be
        /// called is left to the caller and the callee.
        /// </summary>
        public short CallbackSoundDoneSet(short nEditor, AudioSoundEditor.CallbackSoundPlaybackDone function)
        {
            return djCallbackSoundDoneSet(nEditor, function);
        }
        public short CallbackSoundStatusChangedSet(short nEditor, AudioSoundEditor.CallbackSoundPlaybackStatusChanged function)
        {
            return djCallbackSoundStatusChangedSet(nEditor, function);
        }
        public short CallbackPercentageSet(short nEditor, AudioSoundEditor.CallbackPercentage function)
        {
            return djCallbackPercentageSet(nEditor, function);
        }
        public short CallbackEditPercSet(short nEditor, AudioSoundEditor.CallbackEditPerc function)
        {
            return djCallbackEditPercSet(nEditor, function);
        }
        public short CallbackAppendAutomationFilePercSet(short nEditor, AudioSoundEditor.CallbackAppendAutomationFilePerc function)
        {
            return djCallbackAppendAutomationFilePercSet(nEditor, function);
        }
        public short CallbackConvertFilePercSet(short nEditor, AudioSoundEditor.CallbackConvertFilePerc function)
        {
            return djCallbackConvertFilePercSet(nEditor, function);
        }
        public short CallbackConvertFileDoneSet(short nEditor, AudioSoundEditor.CallbackConvertFileDone function)
        {
            return djCallbackConvertFileDoneSet(nEditor, function);
        }
        /// <summary>
        /// The waveform analyzer setters follow, one per event delegate type, all keyed by the same
        /// short editor number.
        /// </summary>
        public short CallbackWaveformAnalyzerSelectionSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerSelection function)
        {
            return djCallbackWaveformAnalyzerSelectionSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerRangeSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerRange function)
        {
            return djCallbackWaveformAnalyzerRangeSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerWidthSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerWidth function)
        {
            return djCallbackWaveformAnalyzerWidthSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerMouseNotifSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerMouseNotif function)
        {
            return djCallbackWaveformAnalyzerMouseNotifSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerLineMovedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerLineMoved function)
        {
            return djCallbackWaveformAnalyzerLineMovedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerLineReachedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerLineReached function)
        {
            return djCallbackWaveformAnalyzerLineReachedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerPaintDoneSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerPaintDone function)
        {
            return djCallbackWaveformAnalyzerPaintDoneSet(nEditor, function);
        }
        public short CallbackCurveDesignerPointsChangeSet(short nEditor, AudioSoundEditor.CallbackCurveDesignerPointsChange function)
        {
            return djCallbackCurveDesignerPointsChangeSet(nEditor, function);
        }
        public short CallbackWaveformScrollerMouseNotifSet(short nEditor, AudioSoundEditor.CallbackWaveformScrollerMouseNotif function)
        {
            return djCallbackWaveformScrollerMouseNotifSet(nEditor, function);
        }
        public short CallbackWaveformScrollerManualScrollSet(short nEditor, AudioSoundEditor.CallbackWaveformScrollerManualScroll function)
        {
            return djCallbackWaveformScrollerManualScrollSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerHorzLineMovedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerHorzLineMoved function)            
        {
            return djCallbackWaveformAnalyzerHorzLineMovedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerHorzLineReachedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerHorzLineReached function)
        {
            return djCallbackWaveformAnalyzerHorzLineReachedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerHorzLineLeavedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerHorzLineLeaved function)
        {
            return djCallbackWaveformAnalyzerHorzLineLeavedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerWaveRangeReachedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerWaveRangeReached function)
        {
            return djCallbackWaveformAnalyzerWaveRangeReachedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerWaveRangeLeavedSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerWaveRangeLeaved function)
        {
            return djCallbackWaveformAnalyzerWaveRangeLeavedSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerGraphItemClickSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerGraphicItemClick function)
        {
            return djCallbackWaveformAnalyzerGraphItemClickSet(nEditor, function);
        }
        public short CallbackWaveformAnalyzerGraphItemDblClickSet(short nEditor, AudioSoundEditor.CallbackWaveformAnalyzerGraphicItemDblClick function)
        {
            return djCallbackWaveformAnalyzerGraphItemDblClickSet(nEditor, function);
        }

        /// <summary>
        /// The sound composer progress delegate is registered like the others, per editor.
        /// </summary>
        public short CallbackSoundComposerPercSet(short nEditor, AudioSoundEditor.CallbackSoundComposerPerc function)
        {
            return djCallbackSoundComposerPercSet(nEditor, function);
        }

        public short CallbackEditorVuMeterValueChangeSet(short nEditor, AudioSoundEditor.CallbackVuMeterValueChange function)
        {
            return djCallbackEditorVuMeterValueChangeSet(nEditor, function);
        }
        public short CallbackForVstParamChangedEventsSet(short nEditor,  AudioSoundEditor.CallbackVstParamChanged function)
        {
            return djCallbackForVstParamChangedEventsSet(nEditor, function);
        }

        public short CallbackForVstEditorResizedEventsSet(short nEditor, AudioSoundEditor.CallbackVstEditorResized function)
        {
            return djCallbackForVstEditorResizedEventsSet(nEditor, function);
        }

        /// <summary>
        /// Start and stop of the spectral view are registered through two separate setters, each
        /// with its own delegate type.
        /// </summary>
        public short CallbackForWAnalyzerSpectralViewStartEventsSet(short nEditor, AudioSoundEditor.CallbackWaveAnalyzerSpectralViewStart function)
        {
            return djCallbackForWAnalyzerSpectralViewStartEventsSet(nEditor, function);
        }


        public short CallbackForWAnalyzerSpectralViewStopEventsSet(short nEditor, AudioSoundEditor.CallbackWaveAnalyzerSpectralViewDone function)
        {
            return djCallbackForWAnalyzerSpectralViewStopEventsSet(nEditor, function);
        }
        /// <summary>
        /// The tracks board setters follow the same pattern, each keyed by the short editor number
        /// like the waveform ones.
        /// </summary>
        public short CallbackTracksBoardPlayHeadPositionSet(short nEditor, AudioSoundEditor.CallbackTracksboardPlayHeadPos function)
        {
            return djCallbackTracksBoardPlayHeadPositionSet(nEditor, function);
        }
        public short CallbackTracksBoardRangeSet(short nEditor, AudioSoundEditor.CallbackTracksboardRange function)
        {
            return djCallbackTracksBoardRangeSet(nEditor, function);
        }
        public short CallbackTracksBoardWidthSet(short nEditor, AudioSoundEditor.CallbackTracksboardWidth function)
        {
            return djCallbackTracksBoardWidthSet(nEditor, function);
        }
        public short CallbackTracksBoardMouseNotifSet(short nEditor, AudioSoundEditor.CallbackTracksboardMouseNotif function)
        {
            return djCallbackTracksBoardMouseNotifSet(nEditor, function);
        }
        public short CallbackTracksBoardItemMovedSet(short nEditor, AudioSoundEditor.CallbackTracksboardItemMoved function)
        {
            return djCallbackTracksBoardItemMovedSet(nEditor, function);
        }
        public short CallbackTracksBoardItemSelectedSet(short nEditor, AudioSoundEditor.CallbackTracksboardItemSelected function)
        {
            return djCallbackTracksBoardItemSelectedSet(nEditor, function);
        }
        public short CallbackTracksBoardItemVolumeChangedSet(short nEditor, AudioSoundEditor.CallbackTracksboardItemVolumeChanged function)
        {
            return djCallbackTracksBoardItemVolumeChangedSet(nEditor, function);
        }
        public short CallbackTracksBoardItemClickedSet(short nEditor, AudioSoundEditor.CallbackTracksboardItemClicked function)
        {
            return djCallbackTracksBoardItemClickedSet(nEditor, function);
        }
        public short CallbackTracksBoardItemDblClickedSet(short nEditor, AudioSoundEditor.CallbackTracksboardItemDblClicked function)
        {
            return djCallbackTracksBoardItemDblClickedSet(nEditor, function);
        }
        public short CallbackTracksBoardPaintDoneSet(short nEditor, AudioSoundEditor.CallbackTracksboardPaintDone function)
        {
            return djCallbackTracksBoardPaintDoneSet(nEditor, function);
        }
        /// <summary>
        /// The only callback setter keyed by a window handle instead of an editor number.
        /// </summary>
        public short CallbackForDownloaderEventsParamSet(IntPtr hHWndCtrl, AudioSoundEditor.CallbackForDownloaderEvents function)
        {
            return djCallbackForDownloaderEventsParamSet(hHWndCtrl, function);
        }
        public short CallbackTracksBoardDropFileSet(short nEditor, AudioSoundEditor.CallbackTracksboardDropFile function)
        {
            return djCallbackTracksBoardDropFileSet(nEditor, function);
        }
        public short CallbackTracksBoardControlSet(short nEditor, AudioSoundEditor.CallbackTracksboardControl function)
        {
            return djCallbackTracksBoardControlSet(nEditor, function);
        }

        /// <summary>
        /// The last two setters register line-reached and line-moved delegates for the tracks
        /// board, matching the pair registered for the waveform analyzer further up.
        /// </summary>
        public short CallbackTracksBoardLineReachedSet(short nEditor, AudioSoundEditor.CallbackTracksboardLineReached function)
        {
            return djCallbackTracksBoardLineReachedSet(nEditor, function);
        }
        public short CallbackTracksBoardLineMovedSet(short nEditor, AudioSoundEditor.CallbackTracksboardLineMoved function)
        {
            return djCallbackTracksBoardLineMovedSet(nEditor, function);
        }
    }
}
