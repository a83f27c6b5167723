/*
 * Defines the payloads for progress, completion and interaction notifications raised by the
 * downloader, sound composer, tracks board, wave analyzer and zip operations, and then one
 * delegate for each event. Every args class here is a bag of public fields with no constructor or
 * logic, so the code that raises the event fills the fields and handlers only read them. Several
 * long operations follow one shape: a Perc args with a short nPercentage, and a Done args whose
 * nResult is an enumErrorCodes value, where 0 means success and negative values are errors. The
 * tracks position detection, spectral view and zip operations also have a Start delegate. Several
 * delegates share one args class, so one handler can serve more than one event.
 */
using System;

namespace AudioSoundEditor
{
    #region Events arg definitions not in Events.cs

    public class DownloaderEventArgs : EventArgs
    {
        /// <summary>
        /// nUniqueId identifies the download session an event belongs to, so one handler can tell
        /// sessions apart.
        /// </summary>
        public int nUniqueId;
    }

    public class DownloaderSessionFailedEventArgs : EventArgs
    {
        /// <summary>
        /// A failure carries two separate codes. nDjErrorCode holds this library's negative
        /// enumErrorCodes, and nWinSdkErrorCode is a separate int; nExceptionCause is a short whose
        /// values are not defined here.
        /// </summary>
        public enumErrorCodes nDjErrorCode;
        public short nExceptionCause;
        public int nUniqueId, nWinSdkErrorCode;
    }

    public class DownloaderSessionProgressEventArgs : EventArgs
    {
        /// <summary>
        /// Progress for the session named by nUniqueId, held as a short.
        /// </summary>
        public short nProgressPerc;
        public int nUniqueId;
    }

    public class SoundComposerDoneEventArgs : EventArgs
    {
        /// <summary>
        /// nResult is 0 (ERR_OK) on success and one of the negative enumErrorCodes on failure, so a
        /// handler can test it with less than zero.
        /// </summary>
        public enumErrorCodes nResult;
    }

    public class SoundComposerPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    public class TracksBoardControlEventArgs : EventArgs
    {
        /// <summary>
        /// Both the track index and the item id are shorts here.
        /// </summary>
        public short nTrack, nUniqueID;
    }

    public class TracksBoardDisplayRangeChangeEventArgs : EventArgs
    {
        /// <summary>
        /// The visible span is nEndPosInMs minus nBeginPosInMs; for example, a range from 2000 to
        /// 7000 shows 5000 ms.
        /// </summary>
        public int nBeginPosInMs, nEndPosInMs;
    }

    public class TracksBoardDisplayWidthChangeEventArgs : EventArgs
    {
        /// <summary>
        /// Dividing the two values gives the current scale: 10000 ms across 500 pixels is 20 ms per
        /// pixel. A handler must check that nWidthInPixels is not 0 before it divides.
        /// </summary>
        public int nWidthInMs, nWidthInPixels;
    }

    public class TracksBoardItemClickEventArgs : EventArgs
    {
        /// <summary>
        /// nButton is an enumMouseButtons value, where MOUSE_BUTTON_NONE is 0. nPressPosInMs is the
        /// time position of the press, not a pixel coordinate.
        /// </summary>
        public enumMouseButtons nButton;
        public int nPressPosInMs, nUniqueID;
    }

    public class TracksBoardItemEventArgs : EventArgs
    {
        /// <summary>
        /// The drop-file, move-begin and move-end delegates all use this class, so one handler can
        /// serve all three and can tell items apart only by nUniqueID.
        /// </summary>
        public short nUniqueID;
    }

    public class TracksBoardItemMovingEventArgs : EventArgs
    {
        /// <summary>
        /// bMovedByCode lets a handler separate moves made through code from other moves, for
        /// instance so it does not react to its own repositioning.
        /// </summary>
        public bool bMovedByCode;
        public short nUniqueID;
    }

    public class TracksBoardItemSelectedEventArgs : EventArgs
    {
        /// <summary>
        /// The item-selected and item-volume-changed delegates both use this class, and
        /// nVolumePoint travels with the id in both.
        /// </summary>
        public short nUniqueID;
        public int nVolumePoint;
    }

    public class TracksBoardLineEventArgs : EventArgs
    {
        /// <summary>
        /// The line-moved and line-reached delegates both use this class, so the position in ms and
        /// the line id arrive in the same form for both.
        /// </summary>
        public int nPosInMs;
        public short nUniqueID;
    }

    public class TracksBoardPlayHeadPositionChangeEventArgs : EventArgs
    {
        /// <summary>
        /// The availability flag and the position arrive in one object, so a handler reads both
        /// from the same notification.
        /// </summary>
        public bool bPlayHeadAvailable;
        public int nPosInMs;
    }

    public class TracksPosDetectionDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    public class TracksPosDetectionPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    public class VUMeterValueChangeEventArgs : EventArgs
    {
        /// <summary>
        /// The left and right peaks arrive together, as shorts, in one event.
        /// </summary>
        public short nPeakLeft, nPeakRight;
    }

    public class WaveAnalyzerGraphItemClickEventArgs : EventArgs
    {
        /// <summary>
        /// nGraphicItemType says which kind of graphic item nUniqueID refers to, because vertical
        /// lines, horizontal lines, wave ranges and buddy items all report clicks through this one
        /// class.
        /// </summary>
        public enumMouseButtons nButton;
        public int nFlags, nUniqueID, xPos, yPos;
        public enumGraphicItemType nGraphicItemType;
    }

    public class WaveAnalyzerSpectralViewDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    public class WaveAnalyzerSpectralViewPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    public class ZipOperationDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    public class ZipOperationPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    #endregion

    #region Event handler delegates

    /// <summary>
    /// Every delegate takes the sender as object plus its args, which is the standard .NET event
    /// pattern, so a handler must cast sender to use it as a specific type.
    /// </summary>
    public delegate void AppendAutomationDoneEventHandler(object sender, AppendAutomationDoneEventArgs e);
    public delegate void AppendAutomationFilePercEventHandler(object sender, AppendAutomationFilePercEventArgs e);
    public delegate void AppendAutomationTotalPercEventHandler(object sender, AppendAutomationTotalPercEventArgs e);
    public delegate void AudibleRangeDetectedEventHandler(object sender, AudibleRangeDetectedEventArgs e);
    public delegate void AudioExtractFromVideoDoneEventHandler(object sender, AudioExtractFromVideoDoneEventArgs e);
    public delegate void AudioExtractFromVideoPercEventHandler(object sender, AudioExtractFromVideoPercEventArgs e);
    public delegate void ConvertSoundFileDoneEventHandler(object sender, ConvertSoundFileDoneEventArgs e);
    public delegate void ConvertSoundFilePercEventHandler(object sender, ConvertSoundFilePercEventArgs e);
    public delegate void ConvertSoundFileStartedEventHandler(object sender, ConvertSoundFileEventArgs e);
    public delegate void DownloaderEventHandler(object sender, DownloaderEventArgs e);
    public delegate void DownloaderSessionFailedEventHandler(object sender, DownloaderSessionFailedEventArgs e);
    public delegate void DownloaderSessionProgressEventHandler(object sender, DownloaderSessionProgressEventArgs e);
    public delegate void MixAutomationDoneEventHandler(object sender, MixAutomationDoneEventArgs e);
    public delegate void MixAutomationPercEventHandler(object sender, MixAutomationPercEventArgs e);
    public delegate void SilencePosDetectionDoneEventHandler(object sender, SilencePosDetectionDoneEventArgs e);
    public delegate void SilencePosDetectionPercEventHandler(object sender, SilencePosDetectionPercEventArgs e);
    public delegate void SoundComposerDoneEventHandler(object sender, SoundComposerDoneEventArgs e);
    public delegate void SoundComposerPercEventHandler(object sender, SoundComposerPercEventArgs e);
    public delegate void SoundEditDoneEventHandler(object sender, SoundEditDoneEventArgs e);
    public delegate void SoundEditPercEventHandler(object sender, SoundEditPercEventArgs e);
    public delegate void SoundEditStartedEventHandler(object sender, SoundEditStartedEventArgs e);
    public delegate void SoundExportDoneEventHandler(object sender, SoundExportDoneEventArgs e);
    public delegate void SoundExportPercEventHandler(object sender, SoundExportPercEventArgs e);
    public delegate void SoundLoadingDoneEventHandler(object sender, SoundLoadingDoneEventArgs e);
    public delegate void SoundLoadingPercEventHandler(object sender, SoundLoadingPercEventArgs e);
    public delegate void SoundUploadDoneEventHandler(object sender, SoundUploadDoneEventArgs e);
    public delegate void SoundUploadPercEventHandler(object sender, SoundUploadPercEventArgs e);
    public delegate void SoundsJoinDoneEventHandler(object sender, SoundsJoinDoneEventArgs e);
    public delegate void SoundsJoinPercEventHandler(object sender, SoundsJoinPercEventArgs e);
    public delegate void TracksBoardControlPressedEventHandler(object sender, TracksBoardControlEventArgs e);
    public delegate void TracksBoardDisplayRangeChangeEventHandler(object sender, TracksBoardDisplayRangeChangeEventArgs e);
    public delegate void TracksBoardDisplayWidthChangeEventHandler(object sender, TracksBoardDisplayWidthChangeEventArgs e);
    public delegate void TracksBoardDropFileEventHandler(object sender, TracksBoardItemEventArgs e);
    public delegate void TracksBoardItemClickEventHandler(object sender, TracksBoardItemClickEventArgs e);
    public delegate void TracksBoardItemMoveBeginEventHandler(object sender, TracksBoardItemEventArgs e);
    public delegate void TracksBoardItemMoveEndEventHandler(object sender, TracksBoardItemEventArgs e);
    public delegate void TracksBoardItemMovingEventHandler(object sender, TracksBoardItemMovingEventArgs e);
    public delegate void TracksBoardItemSelectedEventHandler(object sender, TracksBoardItemSelectedEventArgs e);
    /// <summary>
    /// The volume-change event reuses the selection args, so its handler reads nVolumePoint from
    /// TracksBoardItemSelectedEventArgs.
    /// </summary>
    public delegate void TracksBoardItemVolumeChangedEventHandler(object sender, TracksBoardItemSelectedEventArgs e);
    public delegate void TracksBoardLineMovedEventHandler(object sender, TracksBoardLineEventArgs e);
    public delegate void TracksBoardLineReachedEventHandler(object sender, TracksBoardLineEventArgs e);
    /// <summary>
    /// The tracks board's mouse and paint notifications reuse the wave analyzer's args classes, so
    /// their handlers take the same parameters as the analyzer's handlers.
    /// </summary>
    public delegate void TracksBoardMouseNotificationEventHandler(object sender, WaveAnalyzerMouseNotificationEventArgs e);
    public delegate void TracksBoardPaintDoneEventHandler(object sender, WaveAnalyzerPaintDoneEventArgs e);
    public delegate void TracksBoardPlayHeadPositionChangeEventHandler(object sender, TracksBoardPlayHeadPositionChangeEventArgs e);
    public delegate void TracksPosDetectionDoneEventHandler(object sender, TracksPosDetectionDoneEventArgs e);
    public delegate void TracksPosDetectionPercEventHandler(object sender, TracksPosDetectionPercEventArgs e);
    /// <summary>
    /// This start event carries no data, so it takes plain EventArgs; progress and result arrive
    /// later through the matching Perc and Done events.
    /// </summary>
    public delegate void TracksPosDetectionStartedEventHandler(object sender, EventArgs e);
    public delegate void VUMeterValueChangeEventHandler(object sender, VUMeterValueChangeEventArgs e);
    public delegate void VolumeCurveDesignerChangedEventHandler(object sender, VolumeCurveDesignerChangedEventArgs e);
    public delegate void VstEditorResizedEventHandler(object sender, VstEditorResizedEventArgs e);
    public delegate void VstParamChangedEventHandler(object sender, VstParamChangedEventArgs e);
    public delegate void WaveAnalysisDoneEventHandler(object sender, WaveAnalysisDoneEventArgs e);
    public delegate void WaveAnalysisPercEventHandler(object sender, WaveAnalysisPercEventArgs e);
    public delegate void WaveAnalysisStopEventHandler(object sender, WaveAnalysisStopEventArgs e);
    public delegate void WaveAnalyzerDisplayRangeChangeEventHandler(object sender, WaveAnalyzerDisplayRangeChangeEventArgs e);
    public delegate void WaveAnalyzerDisplayWidthChangeEventHandler(object sender, WaveAnalyzerDisplayWidthChangeEventArgs e);
    public delegate void WaveAnalyzerGraphicItemClickEventHandler(object sender, WaveAnalyzerGraphItemClickEventArgs e);
    public delegate void WaveAnalyzerHorzLineLeavedEventHandler(object sender, WaveAnalyzerHorzLineEventArgs e);
    public delegate void WaveAnalyzerHorzLineMoveBeginEventHandler(object sender, WaveAnalyzerHorzLineEventArgs e);
    public delegate void WaveAnalyzerHorzLineMoveEndEventHandler(object sender, WaveAnalyzerHorzLineEventArgs e);
    public delegate void WaveAnalyzerHorzLineMovingEventHandler(object sender, WaveAnalyzerHorzLineMovingEventArgs e);
    public delegate void WaveAnalyzerHorzLineReachedEventHandler(object sender, WaveAnalyzerHorzLineEventArgs e);
    public delegate void WaveAnalyzerLineMoveBeginEventHandler(object sender, WaveAnalyzerLineEventArgs e);
    public delegate void WaveAnalyzerLineMoveEndEventHandler(object sender, WaveAnalyzerLineEventArgs e);
    public delegate void WaveAnalyzerLineMovedEventHandler(object sender, WaveAnalyzerLineMovedEventArgs e);
    public delegate void WaveAnalyzerLineMovingEventHandler(object sender, WaveAnalyzerLineMovingEventArgs e);
    public delegate void WaveAnalyzerLineReachedEventHandler(object sender, WaveAnalyzerLineEventArgs e);
    public delegate void WaveAnalyzerMouseActionEventHandler(object sender, WaveAnalyzerMouseActionEventArgs e);
    public delegate void WaveAnalyzerMouseNotificationEventHandler(object sender, WaveAnalyzerMouseNotificationEventArgs e);
    public delegate void WaveAnalyzerPaintDoneEventHandler(object sender, WaveAnalyzerPaintDoneEventArgs e);
    public delegate void WaveAnalyzerSelectionChangeEventHandler(object sender, WaveAnalyzerSelectionChangeEventArgs e);
    public delegate void WaveAnalyzerSpectralViewDoneEventHandler(object sender, WaveAnalyzerSpectralViewDoneEventArgs e);
    public delegate void WaveAnalyzerSpectralViewPercEventHandler(object sender, WaveAnalyzerSpectralViewPercEventArgs e);
    public delegate void WaveAnalyzerSpectralViewStartEventHandler(object sender, EventArgs e);
    public delegate void WaveAnalyzerWaveRangeLeavedEventHandler(object sender, WaveAnalyzerWaveRangeEventArgs e);
    public delegate void WaveAnalyzerWaveRangeReachedEventHandler(object sender, WaveAnalyzerWaveRangeEventArgs e);
    public delegate void WaveScrollerManualScrollEventHandler(object sender, WaveScrollerManualScrollEventArgs e);
    public delegate void WaveScrollerMouseNotificationEventHandler(object sender, WaveScrollerMouseNotificationEventArgs e);
    public delegate void ZipOperationDoneEventHandler(object sender, ZipOperationDoneEventArgs e);
    public delegate void ZipOperationPercEventHandler(object sender, ZipOperationPercEventArgs e);
    public delegate void ZipOperationStartEventHandler(object sender, EventArgs e);

    #endregion
}
