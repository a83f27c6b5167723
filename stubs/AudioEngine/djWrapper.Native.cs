// Stands in for the native audio engine's entry points that JalteBex.DJx64 forwards to (dj*/djv*).
using System;
using AudioSoundEditor;

namespace JalteBex
{
    internal partial class djWrapper
    {
        // native
        protected short djCallbackAppendAutomationFilePercSet(short nEditor, CallbackAppendAutomationFilePerc function) => NA;
        protected short djCallbackConvertFileDoneSet(short nEditor, CallbackConvertFileDone function) => NA;
        protected short djCallbackConvertFilePercSet(short nEditor, CallbackConvertFilePerc function) => NA;
        protected short djCallbackCurveDesignerPointsChangeSet(short nEditor, CallbackCurveDesignerPointsChange function) => NA;
        protected short djCallbackEditPercSet(short nEditor, CallbackEditPerc function) => NA;
        protected short djCallbackEditorVuMeterValueChangeSet(short nEditor, CallbackVuMeterValueChange function) => NA;
        protected short djCallbackForDownloaderEventsParamSet(IntPtr hHWndCtrl, CallbackForDownloaderEvents function) => NA;
        protected short djCallbackForVstEditorResizedEventsSet(short nEditor, CallbackVstEditorResized function) => NA;
        protected short djCallbackForVstParamChangedEventsSet(short nEditor, CallbackVstParamChanged function) => NA;
        protected short djCallbackForWAnalyzerSpectralViewStartEventsSet(short nEditor, CallbackWaveAnalyzerSpectralViewStart function) => NA;
        protected short djCallbackForWAnalyzerSpectralViewStopEventsSet(short nEditor, CallbackWaveAnalyzerSpectralViewDone function) => NA;
        protected void djCallbackManagerCreate(IntPtr hCtrlHandle) { }
        protected void djCallbackManagerDestroy(IntPtr hCtrlHandle) { }
        protected short djCallbackPercentageSet(short nEditor, CallbackPercentage function) => NA;
        protected short djCallbackSoundComposerPercSet(short nEditor, CallbackSoundComposerPerc function) => NA;
        protected short djCallbackSoundDoneSet(short nEditor, CallbackSoundPlaybackDone function) => NA;
        protected short djCallbackSoundStatusChangedSet(short nEditor, CallbackSoundPlaybackStatusChanged function) => NA;
        protected short djCallbackTracksBoardControlSet(short nEditor, CallbackTracksboardControl function) => NA;
        protected short djCallbackTracksBoardDropFileSet(short nEditor, CallbackTracksboardDropFile function) => NA;
        protected short djCallbackTracksBoardItemClickedSet(short nEditor, CallbackTracksboardItemClicked function) => NA;
        protected short djCallbackTracksBoardItemDblClickedSet(short nEditor, CallbackTracksboardItemDblClicked function) => NA;
        protected short djCallbackTracksBoardItemMovedSet(short nEditor, CallbackTracksboardItemMoved function) => NA;
        protected short djCallbackTracksBoardItemSelectedSet(short nEditor, CallbackTracksboardItemSelected function) => NA;
        protected short djCallbackTracksBoardItemVolumeChangedSet(short nEditor, CallbackTracksboardItemVolumeChanged function) => NA;
        protected short djCallbackTracksBoardLineMovedSet(short nEditor, CallbackTracksboardLineMoved function) => NA;
        protected short djCallbackTracksBoardLineReachedSet(short nEditor, CallbackTracksboardLineReached function) => NA;
        protected short djCallbackTracksBoardMouseNotifSet(short nEditor, CallbackTracksboardMouseNotif function) => NA;
        protected short djCallbackTracksBoardPaintDoneSet(short nEditor, CallbackTracksboardPaintDone function) => NA;
        protected short djCallbackTracksBoardPlayHeadPositionSet(short nEditor, CallbackTracksboardPlayHeadPos function) => NA;
        protected short djCallbackTracksBoardRangeSet(short nEditor, CallbackTracksboardRange function) => NA;
        protected short djCallbackTracksBoardWidthSet(short nEditor, CallbackTracksboardWidth function) => NA;
        protected short djCallbackWaveformAnalyzerGraphItemClickSet(short nEditor, CallbackWaveformAnalyzerGraphicItemClick function) => NA;
        protected short djCallbackWaveformAnalyzerGraphItemDblClickSet(short nEditor, CallbackWaveformAnalyzerGraphicItemDblClick function) => NA;
        protected short djCallbackWaveformAnalyzerHorzLineLeavedSet(short nEditor, CallbackWaveformAnalyzerHorzLineLeaved function) => NA;
        protected short djCallbackWaveformAnalyzerHorzLineMovedSet(short nEditor, CallbackWaveformAnalyzerHorzLineMoved function) => NA;
        protected short djCallbackWaveformAnalyzerHorzLineReachedSet(short nEditor, CallbackWaveformAnalyzerHorzLineReached function) => NA;
        protected short djCallbackWaveformAnalyzerLineMovedSet(short nEditor, CallbackWaveformAnalyzerLineMoved function) => NA;
        protected short djCallbackWaveformAnalyzerLineReachedSet(short nEditor, CallbackWaveformAnalyzerLineReached function) => NA;
        protected short djCallbackWaveformAnalyzerMouseNotifSet(short nEditor, CallbackWaveformAnalyzerMouseNotif function) => NA;
        protected short djCallbackWaveformAnalyzerPaintDoneSet(short nEditor, CallbackWaveformAnalyzerPaintDone function) => NA;
        protected short djCallbackWaveformAnalyzerRangeSet(short nEditor, CallbackWaveformAnalyzerRange function) => NA;
        protected short djCallbackWaveformAnalyzerSelectionSet(short nEditor, CallbackWaveformAnalyzerSelection function) => NA;
        protected short djCallbackWaveformAnalyzerWaveRangeLeavedSet(short nEditor, CallbackWaveformAnalyzerWaveRangeLeaved function) => NA;
        protected short djCallbackWaveformAnalyzerWaveRangeReachedSet(short nEditor, CallbackWaveformAnalyzerWaveRangeReached function) => NA;
        protected short djCallbackWaveformAnalyzerWidthSet(short nEditor, CallbackWaveformAnalyzerWidth function) => NA;
        protected short djCallbackWaveformScrollerManualScrollSet(short nEditor, CallbackWaveformScrollerManualScroll function) => NA;
        protected short djCallbackWaveformScrollerMouseNotifSet(short nEditor, CallbackWaveformScrollerMouseNotif function) => NA;
        protected short djEditorDirectionEnable(short nEditor, bool bEnable) => NA;
        protected short djEditorDirectionGet(short nEditor, ref int nDirection) => NA;
        protected short djEditorDirectionIsEnabled(short nEditor, ref bool bEnabled) => NA;
        protected short djEditorDirectionSet(short nEditor, short nDirection) => NA;
        protected short djEditorPlaySoundRangeWithRate(short nEditor, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier) => NA;
        protected short djEditorPlaybackRateGet(short nEditor, ref float fRatePerc) => NA;
        protected short djEditorPlaybackRateRatioGet(short nEditor, ref float fRatio) => NA;
        protected short djEditorPlaybackRateSet(short nEditor, float fRatePerc) => NA;
        protected short djEditorPlaybackTempoGet(short nEditor, ref float fTempoPerc) => NA;
        protected short djEditorPlaybackTempoSet(short nEditor, float fTempoPerc) => NA;
        protected short djEditorStoreMemoryOnTempFile(string strPathname) => NA;
        protected short djGetInputDeviceType(short nInputDevice, ref int nDeviceType, ref bool bLoopbackDevice) => NA;
        protected short djLoadInternetStreamWithFallback(short nPlayer, string szURLMain, string szURLFallback1, string szURLFallback2, short nRetries, short nRetryDelay) => NA;
        protected short djPlaySoundRangeWithRate(short nPlayer, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier) => NA;
        protected int djPlayerRequestExportToFile(short nEditor, int nFrequency, int nChannels, int nBitsPerSample, int nStartPosition, int nEndPosition, string strPathname) => NA;
        protected short djRecognizeByFileInMemory(IntPtr hWndTarget, char[] pBuffer, int nBufferLength, bool bWaitCompletion, ref int nUniqueId) => NA;
        protected short djRecognizeByFileW(IntPtr hWndTarget, string strPathname, bool bWaitCompletion, ref int nUniqueId) => NA;
        protected short djRecognizeByPlayer(IntPtr hWndTarget, short nPlayer, bool bWaitCompletion, ref int nUniqueId) => NA;
        protected short djRecognizeByStream(IntPtr hWndTarget, int hStream, int nStreamLengthInBytes, bool bWaitCompletion, ref int nUniqueId) => NA;
        protected short djRecognizeByWasapiDevice(IntPtr hWndTarget, short nDevice, short nDeviceType, ref int nUniqueId) => NA;
        protected void djRecognizeInitInfo(string strAccessKey, string strSecretKey, short nSecondsStart, short nSecondsStop) { }
        protected void djRecognizeInitInfoWithHost(string strHost, string strAccessKey, string strSecretKey, short nSecondsStart, short nSecondsStop) { }
        protected short djRecognizeResultArtistInfoGet(int nUniqueId, short nResultIndex, short nArtistIndex, short nInfo, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djRecognizeResultArtistRoleInfoGet(int nUniqueId, short nResultIndex, short nArtistIndex, short nRoleIndex, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djRecognizeResultArtistRolesCountGet(int nUniqueId, short nResultIndex, short nArtistIndex, ref short nCount) => NA;
        protected short djRecognizeResultArtistsCountGet(int nUniqueId, short nResultIndex, ref short nCount) => NA;
        protected short djRecognizeResultGenreGet(int nUniqueId, short nResultIndex, short nGenreIndex, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djRecognizeResultGenresCountGet(int nUniqueId, short nResultIndex, ref short nCount) => NA;
        protected short djRecognizeResultInfoGet(int nUniqueId, short nResultIndex, short nInfo, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djRecognizeResultsCountGet(int nUniqueId, ref short nCount) => NA;
        protected short djRecognizeResultsDelete(int nUniqueId) => NA;
        protected short djRecordedSoundPlaySoundRangeWithRate(short nRecorder, float fInitialPos, float fFinalPos, bool bUseFinalPosAsOffset, float nSampleRateMultiplier) => NA;
        protected short djRecorderStartFromPlayer(short nRecorder, int nPlayerHandle, bool bApplyBeforeEffects, int nInputFormatIndex, string szOutputPathname) => NA;
        protected short djRecorderStartFromPlayerW(short nRecorder, int nPlayerHandle, bool bApplyBeforeEffects, int nInputFormatIndex, string szOutputPathname) => NA;
        protected short djRecorderStartParamFromPlayer(short nRecorder, int nPlayerHandle, bool bApplyBeforeEffects, int dwFrequency, int dwChannels, int dwBits, string szOutputPathname) => NA;
        protected short djRecorderStartParamFromPlayerW(short nRecorder, int nPlayerHandle, bool bApplyBeforeEffects, int dwFrequency, int dwChannels, int dwBits, string szOutputPathname) => NA;
        protected short djSetFolderForTempFiles(string strPath) => NA;
        protected short djSetPlayerEncodingParameters(short nEditor, EDITOR_ENCODING_DESC EncodingDesc) => NA;
        protected short djSetPlayerEncodingParametersAacPlus(short nEditor, EDITOR_ENCODING_AACP_DESC descEncoding) => NA;
        protected short djSetPlayerEncodingParametersOpus(short nEditor, EDITOR_ENCODING_OPUS_DESC descEncoding) => NA;
        protected short djTrackBoardItemOffsetMove(short nPlayer, int nUniqueId, int nOffsetMs) => NA;
        protected short djTrackBoardItemSelectedGet(short nPlayer, ref int nUniqueId) => NA;
        protected short djTrackBoardVerticalLineCountGet(short nPlayer, ref short nCount) => NA;
        protected short djTrackBoardVerticalLineEnableMouseMove(short nPlayer, bool bEnable) => NA;
        protected short djTrackBoardVerticalLineGetDescription(short nPlayer, int nUniqueId, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djTrackBoardVerticalLineGetName(short nPlayer, int nUniqueId, char[] pBuffer, ref int lenBuffer) => NA;
        protected short djTrackBoardVerticalLinePositionSet(short nPlayer, int nUniqueId, int nPositionMs) => NA;
        protected short djTrackBoardVerticalLineRemove(short nPlayer, int nUniqueId) => NA;
        protected short djTrackBoardVerticalLineSetDescription(short nPlayer, int nUniqueId, string strDescription) => NA;
        protected short djTrackBoardVerticalLineSetName(short nPlayer, int nUniqueId, string strFriedlyName) => NA;
        protected short djTrackBoardVerticalLineUniqueIdGet(short nPlayer, short nIndex, ref int nUniqueId) => NA;
        protected short djTrackBoardVerticalLinesShow(short nPlayer, bool bShow) => NA;
        protected short djVolumeCurveDesignerDisplayCurveTypeGet(int dwUniqueId, ref short nCurveType, ref bool bPointsModified) => NA;
        protected short djVolumeCurveDesignerResetBezierPoints(int dwUniqueId) => NA;
        protected short djWaveformScrollerMouseWheelSensitivityGet(IntPtr hWndScroller, ref int nMsPerWheelMove, ref int nPixelsPerWheelMove, ref float fSampleRateMultiplier) => NA;
        protected short djWaveformScrollerMouseWheelSensitivitySet(IntPtr hWndScroller, int nMsPerWheelMove, int nPixelsPerWheelMove, float fSampleRateMultiplier) => NA;
        protected void djYoutubeWorksSync(bool bSync) { }
        protected short djvGetSessionMute(short nDeviceIndex, ref bool bMute) => NA;
        protected short djvGetSessionVolume(short nDeviceIndex, ref float pfLevel) => NA;
        protected void djvGetSessionVolumeAndMuteLast(ref float fLevel, ref bool bMute) { }
        protected short djvPartsChannelsCountGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref int nCount) => NA;
        protected short djvPartsCountGet(short nDataFlow, int nDeviceIndex, ref int nCount) => NA;
        protected short djvPartsMuteGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref bool bHasbMute, ref bool bMute) => NA;
        protected short djvPartsMuteSet(short nDataFlow, int nDeviceIndex, int nPartIndex, bool bMute) => NA;
        protected short djvPartsNameGetDotNet(short nDataFlow, int nDeviceIndex, int nPartIndex, char[] pBuffer, uint lenBuffer) => NA;
        protected short djvPartsVolumeGet(short nDataFlow, int nDeviceIndex, int nPartIndex, short nScaleUnit, int nChannel, ref float fVolume) => NA;
        protected short djvPartsVolumeRangeGet(short nDataFlow, int nDeviceIndex, int nPartIndex, ref float pMinDB, ref float pMaxDB, ref float pStepDB) => NA;
        protected short djvPartsVolumeSet(short nDataFlow, int nDeviceIndex, int nPartIndex, short nScaleUnit, int nChannel, float fVolume) => NA;
        protected short djvSetSessionMute(short nDeviceIndex, bool bMute) => NA;
        protected short djvSetSessionVolume(short nDeviceIndex, float fNewVolume) => NA;
    }
}
