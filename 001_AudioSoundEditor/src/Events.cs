using System;
using System.Windows.Forms;

namespace AudioSoundEditor
{
    #region Events arg definitions
    /// <summary>
    /// Contents for the WaveAnalysisPerc event
    /// </summary>
    public class WaveAnalysisPercEventArgs : EventArgs
    {
        /// <summary>
        /// Percentages in this file are typed short, not int or byte, so values outside 0 to 100
        /// are representable and nothing here enforces that range.
        /// </summary>
        public short nPercentage;
        
        //--------------------------------------------------------------------------------
        public WaveAnalysisPercEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalysisStop event
    /// </summary>
    public class WaveAnalysisStopEventArgs : EventArgs
    {
        public int nTotalPeaksDetected;
        public float fPeakDurationInMs;

        //--------------------------------------------------------------------------------
        public WaveAnalysisStopEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalysisDone event
    /// </summary>
    public class WaveAnalysisDoneEventArgs : WaveAnalysisStopEventArgs
    {
        /// <summary>
        /// WaveAnalysisDoneEventArgs derives from WaveAnalysisStopEventArgs, so a done notification
        /// also carries nTotalPeaksDetected and fPeakDurationInMs and can be passed wherever stop
        /// args are expected.
        /// </summary>
        public int nMaxPeakLeft;
        public int nMaxPeakRight;

        //--------------------------------------------------------------------------------
        public WaveAnalysisDoneEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundEditCommandStarted event
    /// </summary>
    public class SoundEditStartedEventArgs : EventArgs
    {
        /// <summary>
        /// SoundEditStartedEventArgs has no explicit constructor; the compiler supplies a public
        /// parameterless one, so construction is the same as for the classes that declare one.
        /// </summary>
        public enumSoundEditCommands nCommand;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundEditCommandDone event
    /// </summary>
    public class SoundEditDoneEventArgs : EventArgs
    {
        public enumSoundEditCommands nCommand;
        /// <summary>
        /// bResult is only a success flag; the export, join, upload and conversion done args report
        /// an enumErrorCodes value instead.
        /// </summary>
        public bool bResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveSelectionChange event
    /// </summary>
    public class WaveAnalyzerSelectionChangeEventArgs : EventArgs
    {
        /// <summary>
        /// Every field is a public field with no validation, so nBeginPosInMs and nEndPosInMs carry
        /// whatever the raiser writes. Check bSelectionAvailable before trusting them, since their
        /// defaults are 0.
        /// </summary>
        public bool bSelectionAvailable;
        public int nBeginPosInMs;
        public int nEndPosInMs;

        //--------------------------------------------------------------------------------
        public WaveAnalyzerSelectionChangeEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerDisplayRangeChange event
    /// </summary>
    public class WaveAnalyzerDisplayRangeChangeEventArgs : EventArgs
    {
        public int nBeginPosInMs;
        public int nEndPosInMs;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerDisplayWidthChange event
    /// </summary>
    public class WaveAnalyzerDisplayWidthChangeEventArgs : EventArgs
    {
        /// <summary>
        /// Width is reported in both milliseconds and pixels; their ratio gives the time per pixel,
        /// so a width of 10000 ms across 500 pixels gives 20 ms per pixel. If nWidthInPixels is 0
        /// the division must be guarded.
        /// </summary>
        public int nWidthInMs;
        public int nWidthInPixels;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundExportDone event
    /// </summary>
    public class SoundExportDoneEventArgs : EventArgs
    {
        /// <summary>
        /// When the args are created, nResult starts at the enum value 0 until it is assigned.
        /// </summary>
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundExportPerc event
    /// </summary>
    public class SoundExportPercEventArgs : EventArgs
    {
        public short nPercentage;

        //--------------------------------------------------------------------------------
        public SoundExportPercEventArgs()
	    {
	    }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundEditPerc event
    /// </summary>
    public class SoundEditPercEventArgs : EventArgs
    {
        public enumSoundEditCommands nCommand;
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundLoadingPerc event
    /// </summary>
    public class SoundLoadingPercEventArgs : EventArgs
    {
        public short nPercentage;

        //--------------------------------------------------------------------------------
        public SoundLoadingPercEventArgs()
	    {
	    }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundLoadingDone event
    /// </summary>
    public class SoundLoadingDoneEventArgs : EventArgs
    {
        public bool bResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerMouseAction event
    /// </summary>
    public class WaveAnalyzerMouseActionEventArgs : EventArgs
    {
        public enumMouseActions nAction;
        /// <summary>
        /// nFlags is unsigned, unlike the signed position fields beside it.
        /// </summary>
        public uint nFlags;
        /// <summary>
        /// The press position is given both in pixels and in milliseconds; the two share no fixed
        /// ratio in this file.
        /// </summary>
        public int nPressPosInPix;
        public int nPressPosInMs;

        //--------------------------------------------------------------------------------
        public WaveAnalyzerMouseActionEventArgs()
	    {
	    }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerMouseNotification event
    /// </summary>
    public class WaveAnalyzerMouseNotificationEventArgs : EventArgs
    {
        public enumMouseActions nAction;
        public uint nFlags;
        /// <summary>
        /// xPos and yPos exist only on the notification args, not on
        /// WaveAnalyzerMouseActionEventArgs, which otherwise has the same fields.
        /// </summary>
        public int xPos;
        public int yPos;
        public int nPressPosInPix;
        public int nPressPosInMs;

        //--------------------------------------------------------------------------------
        public WaveAnalyzerMouseNotificationEventArgs()
	    {
	    }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the VstParamChanged event
    /// </summary>
    public class VstParamChangedEventArgs : EventArgs
    {
        public int nIdVst;

        //--------------------------------------------------------------------------------
        public VstParamChangedEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the VstEditorResized event
    /// </summary>
    public class VstEditorResizedEventArgs : EventArgs
    {
        public int nIdVst;
        /// <summary>
        /// Editor sizes are short, so values above 32767 cannot be stored.
        /// </summary>
        public short nWidth;
        public short nHeight;

        //--------------------------------------------------------------------------------
        public VstEditorResizedEventArgs()
        {
        }
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the VolumeCurveDesignerChanged event
    /// </summary>
    public class VolumeCurveDesignerChangedEventArgs : EventArgs
    {
        public int nDesignerUniqueId;
        /// <summary>
        /// Curve coordinates are short, like the editor sizes.
        /// </summary>
        public short nLeftX;
        public short nLeftY;
        public short nRightX;
        public short nRightY;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// event WaveAnalyzerLineMoved event
    /// </summary>
    public class WaveAnalyzerLineMovedEventArgs : WaveAnalyzerLineEventArgs
    {
        /// <summary>
        /// WaveAnalyzerLineMovedEventArgs and WaveAnalyzerLineMovingEventArgs each declare their
        /// own bMovedByCode, so a handler taking the shared base type WaveAnalyzerLineEventArgs
        /// cannot read the flag without casting to the derived type.
        /// </summary>
        public bool bMovedByCode;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// event WaveAnalyzerLineMoving event
    /// </summary>
    public class WaveAnalyzerLineMovingEventArgs : WaveAnalyzerLineEventArgs
    {
        public bool bMovedByCode;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerLineMovedEvent event
    /// </summary>
    public class WaveAnalyzerLineEventArgs : EventArgs
    {
        /// <summary>
        /// nUniqueID and nPosInMs are inherited by both line-moved and line-moving args, so adding
        /// a field here changes both events.
        /// </summary>
        public short nUniqueID;
        public int nPosInMs;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerHorzLineEvent event
    /// </summary>
    public class WaveAnalyzerHorzLineEventArgs : EventArgs
    {
        public short nUniqueID;
        public int nStartPosInMs;
        public int nEndPosInMs;
        /// <summary>
        /// The vertical position is an int expressed as a percentage, whereas all progress
        /// percentages in this file are short.
        /// </summary>
        public int nVertPosInPerc;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerWaveRangeEvent event
    /// </summary>
    public class WaveAnalyzerWaveRangeEventArgs : EventArgs
    {
        public short nUniqueID;
        public int nStartPosInMs;
        public int nEndPosInMs;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerHorzLineMovingEventArgs event
    /// </summary>
    public class WaveAnalyzerHorzLineMovingEventArgs : WaveAnalyzerHorzLineEventArgs
    {
        /// <summary>
        /// Only the moving variant of the horizontal line args carries bMovedByCode; the base
        /// WaveAnalyzerHorzLineEventArgs has no such flag.
        /// </summary>
        public bool bMovedByCode;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveAnalyzerPaintDoneEventArgs event
    /// </summary>
    public class WaveAnalyzerPaintDoneEventArgs : EventArgs
    {
        /// <summary>
        /// IntPtr holds a native window handle; the class does not own or release it.
        /// </summary>
        public IntPtr hWnd;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AppendAutomationFilePercEventArgs event
    /// </summary>
    public class AppendAutomationFilePercEventArgs : EventArgs
    {
        /// <summary>
        /// nFileCounter comes paired with a per-file nPercentage; the total progress is reported
        /// separately through AppendAutomationTotalPercEventArgs.
        /// </summary>
        public short nPercentage;
        public short nFileCounter;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AppendAutomationTotalPercEventArgs event
    /// </summary>
    public class AppendAutomationTotalPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AppendAutomationDoneEventArgs event
    /// </summary>
    public class AppendAutomationDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the MixAutomationPercEventArgs event
    /// </summary>
    public class MixAutomationPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the MixAutomationDoneEventArgs event
    /// </summary>
    public class MixAutomationDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SilencePosDetectionDoneEventArgs event
    /// </summary>
    public class SilencePosDetectionDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SilencePosDetectionPercEventArgs event
    /// </summary>
    public class SilencePosDetectionPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AudibleRangeDetectedEventArgs event
    /// </summary>
    public class AudibleRangeDetectedEventArgs : EventArgs
    {
        /// <summary>
        /// The audible range fields carry no unit suffix, unlike the InMs fields elsewhere in this
        /// file.
        /// </summary>
        public int nPosAudibleStart;
        public int nPosAudibleEnd;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the ConvertSoundFileEventArgs event
    /// </summary>
    public class ConvertSoundFileEventArgs : EventArgs
    {
        /// <summary>
        /// The perc and done args for conversion both inherit nFileIndex, so progress and results
        /// can be matched to a file through this one shared field.
        /// </summary>
        public int nFileIndex;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the ConvertSoundFilePercEventArgs event
    /// </summary>
    public class ConvertSoundFilePercEventArgs : ConvertSoundFileEventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the ConvertSoundFileDoneEventArgs event
    /// </summary>
    public class ConvertSoundFileDoneEventArgs : ConvertSoundFileEventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AudioExtractFromVideoPercEventArgs event
    /// </summary>
    public class AudioExtractFromVideoPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the AudioExtractFromVideoDoneEventArgs event
    /// </summary>
    public class AudioExtractFromVideoDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundUploadPercEventArgs event
    /// </summary>
    public class SoundUploadPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundUploadDoneEventArgs event
    /// </summary>
    public class SoundUploadDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundsJoinPercEventArgs event
    /// </summary>
    public class SoundsJoinPercEventArgs : EventArgs
    {
        public short nPercentage;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the SoundsJoinDoneEventArgs event
    /// </summary>
    public class SoundsJoinDoneEventArgs : EventArgs
    {
        public enumErrorCodes nResult;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveScrollerEventArgs event
    /// </summary>
    public class WaveScrollerEventArgs : EventArgs
    {
        /// <summary>
        /// The handle is inherited by both scroller args below, so every scroller notification
        /// carries it. IntPtr.Zero is a valid value for the type, so handlers should not assume a
        /// non-zero handle.
        /// </summary>
        public IntPtr hWndWaveformScroller;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveScrollerManualScrollEventArgs event
    /// </summary>
    public class WaveScrollerManualScrollEventArgs : WaveScrollerEventArgs
    {
        /// <summary>
        /// This position is a long, unlike the int millisecond fields elsewhere in this file, so
        /// copying it into one of those fields needs an explicit cast and can lose range.
        /// </summary>
        public long nNewPosInMs;
    }

    //--------------------------------------------------------------------------------
    /// <summary>
    /// Contents for the WaveScrollerMouseNotificationEventArgs event
    /// </summary>
    public class WaveScrollerMouseNotificationEventArgs : WaveScrollerEventArgs
    {
        /// <summary>
        /// These fields duplicate those of WaveAnalyzerMouseNotificationEventArgs rather than
        /// sharing a base, so a change to one class has to be copied to the other by hand.
        /// </summary>
        public enumMouseActions nAction;
        public uint nFlags;
        public int xPos;
        public int yPos;
        public int nPressPosInPix;
        public int nPressPosInMs;
    }


    #endregion

}
