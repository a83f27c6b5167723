/*
 * A Windows Forms user control that fronts a native audio engine reached through the DJ wrapper,
 * picking the 64-bit or 32-bit wrapper at construction to match the process. The constructor also
 * creates one instance of each public manager and display object and leaves the control marked
 * uninitialized, with no editor or player index. Dispose tears down the native side only when the
 * initialized flag is set, in a fixed order ending with the engine's exit call, then disposes
 * managed components. The rest of the class declares the events the control exposes for analysis,
 * editing, playback, export, automation, detection, conversion, zip, tracks board and download
 * progress.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.InteropServices;


namespace AudioSoundEditor
{

	[ToolboxItem(true)]
	[ToolboxBitmap(typeof(AudioSoundEditor))]
    [Designer(typeof(DesignTime))]
    public partial class AudioSoundEditor : System.Windows.Forms.UserControl
    {

        /// <summary>
        /// Native window handle kept as an IntPtr, zero until assigned.
        /// </summary>
        internal IntPtr m_hCtrlHandle = IntPtr.Zero;
        /// <summary>
        /// Win32 PostMessage queues the message on the target window's thread and returns without
        /// waiting for it to be handled.
        /// </summary>
        [DllImport("User32.Dll")]
        internal extern static IntPtr PostMessage(IntPtr hWnd, int msg, int wParam, int lParam);
        /// <summary>
        /// Win32 IsWindow returns nonzero when the handle names an existing window and zero
        /// otherwise, so callers test the int against zero.
        /// </summary>
        [DllImport("user32.Dll")]
        internal extern static int IsWindow(IntPtr hwnd);
        /// <summary>
        /// Suspends the calling thread for the given milliseconds; with bAlertable true, the wait
        /// can end early to run queued APCs or I/O completion routines.
        /// </summary>
        [DllImport("kernel32.dll")]
        private extern static uint SleepEx(uint dwMilliseconds, bool bAlertable);
        /// <summary>
        /// Fills shortPath with the 8.3 short form of path; shortPathLength must not exceed the
        /// StringBuilder capacity, and the return is the length copied, the size needed if the
        /// buffer is too small, or zero on failure.
        /// </summary>
        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        internal extern static int GetShortPathName([MarshalAs(UnmanagedType.LPTStr)] String path, [MarshalAs(UnmanagedType.LPTStr)] System.Text.StringBuilder shortPath, int shortPathLength);
        /// <summary>
        /// Builds the wrapper first because the managers created below are exposed as fields while
        /// DJ is already set.
        /// </summary>
        public AudioSoundEditor()
        {

            InitializeComponent();
			// IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one, so a 64-bit host gets
			// DJx64 and a 32-bit host gets DJx86; a native library can only be loaded into a
			// process of the same bitness.
			if (IntPtr.Size == 8)
                DJ = new JalteBex.DJx64();
            else
                DJ = new JalteBex.DJx86();

            // With the flag false, Dispose skips all native teardown, so a control that was never
            // initialized releases nothing through DJ.
            m_bInitialized = false;
            // -1 marks that no editor or player slot is held yet.
            m_nEditorIndex = -1;
            m_nPlayerIndex = -1;
            m_errorLast = enumErrorCodes.ERR_NOERROR;

            // Each manager and display object is created once per control and reached through the
            // public fields declared below.
            DisplayWaveformAnalyzer = new WaveformAnalyzer();
            Effects = new EffectsMan();
            EncodeFormats = new EncodeFormatsMan();
            TagsEditor = new TagsEditorMan();
            DisplayWaveformScroller = new WaveformScroller();
            WASAPI = new WASAPIMan();
            SoundGenerator = new SoundGeneratorMan();
            SoundComposer = new SoundComposerMan();
            GraphicBarsManager = new GraphicBarsMan();
            DisplaySpectrumEnh = new SpectrumEnh();
            ZIP = new ZipMan();
            DisplayTracksBoard = new TracksBoard();
            Downloader = new DownloaderEd();

        }

        /// <summary>
        /// Can run with disposing true from an explicit Dispose or false from the finalizer; the
        /// native teardown runs in both cases, the managed part only in the first.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Clearing the flag before the native calls means a second Dispose call skips this
            // block instead of freeing the same player and editor twice.
            if( m_bInitialized ) {

                m_bInitialized = false;
                // Order matters: the clock and graphic bars are stopped before the player and
                // editor they draw from are removed, and DotNetExit runs last after every
                // per-control resource is gone.
                DJ.StopRealTimeClock();
                // Reading this.Handle creates the window handle if it does not exist yet.
                DJ.GraphicBarsDestroyFromCtrl(this.Handle);
                // Removes one player, starting at the index held in m_nPlayerIndex.
                DJ.RemoveAllocatedPlayers(m_nPlayerIndex, 1);
                DJ.RemoveEditor(m_nEditorIndex);
                DJ.DotNetExit();
                m_errorLast = enumErrorCodes.ERR_NOERROR;
            }
            // Managed components are touched only on explicit disposal, because during
            // finalization they may already have been finalized.
            if( disposing ) {
                if (components != null) {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer container; stays null unless components are added, hence the null check in
        /// Dispose.
        /// </summary>
        private System.ComponentModel.Container components = null;

        /// <summary>
        /// Sets the control name and a default 56 by 56 size inside a Suspend/Resume pair;
        /// ResumeLayout(false) applies the changes without forcing an immediate layout pass.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // AudioSoundEditor
            this.Name = "AudioSoundEditor";
            this.Size = new System.Drawing.Size(56, 56);
            this.ResumeLayout(false);

        }

        /// <summary>
        /// Shared native wrapper; internal so other types in the assembly can call the engine
        /// through the same instance.
        /// </summary>
        internal JalteBex.djWrapper DJ = null;


        /// <summary>
        /// Guards Dispose; set false in the constructor and cleared again at the start of teardown.
        /// </summary>
        private bool m_bInitialized;
        /// <summary>
        /// Slot numbers passed to RemoveAllocatedPlayers and RemoveEditor during teardown; -1 until
        /// assigned.
        /// </summary>
        internal short m_nPlayerIndex, m_nEditorIndex;
        /// <summary>
        /// Last error code, reset to ERR_NOERROR by the constructor and after a completed teardown.
        /// </summary>
        internal enumErrorCodes m_errorLast;

        #region managed class members

        /// <summary>
        /// Public fields rather than properties, so callers can replace these objects as well as
        /// use them.
        /// </summary>
        public WaveformAnalyzer DisplayWaveformAnalyzer;
        public EffectsMan Effects;
        public EncodeFormatsMan EncodeFormats;
        public TagsEditorMan TagsEditor;
        public WaveformScroller DisplayWaveformScroller;
        public WASAPIMan WASAPI;
        public SoundGeneratorMan SoundGenerator;
        public SoundComposerMan SoundComposer;
        public GraphicBarsMan GraphicBarsManager;
        public SpectrumEnh DisplaySpectrumEnh;
        public ZipMan ZIP;
        public TracksBoard DisplayTracksBoard;
        public DownloaderEd Downloader;

        #endregion

        /// <summary>
        /// Start, percentage, stop and done events form the progress sequence of a waveform
        /// analysis.
        /// </summary>
        public event EventHandler WaveAnalysisStart;
        public event WaveAnalysisPercEventHandler WaveAnalysisPerc;

        /// <summary>
        /// Browsable(false) hides the event from the designer property grid and
        /// EditorBrowsable(Never) from IntelliSense, but it stays public and can still be
        /// subscribed in code.
        /// </summary>
        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)] //Hide this events. It should be suscripted from DisplayWaveformAnalyzer class!
        public event WaveAnalysisStopEventHandler WaveAnalysisStop;

        public event WaveAnalysisDoneEventHandler WaveAnalysisDone;
        public event SoundEditStartedEventHandler SoundEditStarted;
        public event SoundEditPercEventHandler SoundEditPerc;
        public event SoundEditDoneEventHandler SoundEditDone;
        public event WaveAnalyzerSelectionChangeEventHandler WaveAnalyzerSelectionChange;
        public event WaveAnalyzerDisplayRangeChangeEventHandler WaveAnalyzerDisplayRangeChange;
        public event WaveAnalyzerDisplayWidthChangeEventHandler WaveAnalyzerDisplayWidthChange;
        public event EventHandler SoundExportStarted;
        public event SoundExportPercEventHandler SoundExportPerc;
        public event SoundExportDoneEventHandler SoundExportDone;
        public event EventHandler SoundPlaybackDone;
        public event EventHandler SoundPlaybackStopped;
        public event EventHandler SoundPlaybackPaused;
        public event EventHandler SoundPlaybackPlaying;
        public event EventHandler SoundLoadingStarted;
        public event SoundLoadingPercEventHandler SoundLoadingPerc;
        public event SoundLoadingDoneEventHandler SoundLoadingDone;
        public event EventHandler WarnNoOutputDevice;

        /// <summary>
        /// Hidden from the designer and IntelliSense in the same way as WaveAnalysisStop above.
        /// </summary>
        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)] //Hide this events. It should be suscripted from DisplayWaveformAnalyzer class!
        public event WaveAnalyzerMouseActionEventHandler WaveAnalyzerMouseAction;

        public event WaveAnalyzerMouseNotificationEventHandler WaveAnalyzerMouseNotification;
        public event VstParamChangedEventHandler VstParamChanged;
        public event VstEditorResizedEventHandler VstEditorResized;
        public event EventHandler SoundClosed;
        public event VolumeCurveDesignerChangedEventHandler VolumeCurveDesignerChanged;

        /// <summary>
        /// Same hiding attributes; the begin, moving, end and reached events that follow remain
        /// visible.
        /// </summary>
        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)] //Hide this events. It should be suscripted from DisplayWaveformAnalyzer class!
        public event WaveAnalyzerLineMovedEventHandler WaveAnalyzerLineMoved;

        public event WaveAnalyzerLineMoveBeginEventHandler WaveAnalyzerLineMoveBegin;
        public event WaveAnalyzerLineMovingEventHandler WaveAnalyzerLineMoving;
        public event WaveAnalyzerLineMoveEndEventHandler WaveAnalyzerLineMoveEnd;
        public event WaveAnalyzerLineReachedEventHandler WaveAnalyzerLineReached;
        public event WaveAnalyzerHorzLineMoveBeginEventHandler WaveAnalyzerHorzLineMoveBegin;
        public event WaveAnalyzerHorzLineMovingEventHandler WaveAnalyzerHorzLineMoving;
        public event WaveAnalyzerHorzLineMoveEndEventHandler WaveAnalyzerHorzLineMoveEnd;
        public event WaveAnalyzerHorzLineReachedEventHandler WaveAnalyzerHorzLineReached;
        public event WaveAnalyzerHorzLineLeavedEventHandler WaveAnalyzerHorzLineLeaved;
        public event WaveAnalyzerWaveRangeReachedEventHandler WaveAnalyzerWaveRangeReached;
        public event WaveAnalyzerWaveRangeLeavedEventHandler WaveAnalyzerWaveRangeLeaved;
        public event WaveAnalyzerPaintDoneEventHandler WaveAnalyzerPaintDone;
        public event EventHandler AppendAutomationStarted;
        public event AppendAutomationFilePercEventHandler AppendAutomationFilePerc;
        public event AppendAutomationTotalPercEventHandler AppendAutomationTotalPerc;
        public event AppendAutomationDoneEventHandler AppendAutomationDone;
        public event EventHandler MixAutomationStarted;
        public event MixAutomationPercEventHandler MixAutomationPerc;
        public event MixAutomationDoneEventHandler MixAutomationDone;
        public event EventHandler SilencePosDetectionStarted;
        public event SilencePosDetectionPercEventHandler SilencePosDetectionPerc;
        public event SilencePosDetectionDoneEventHandler SilencePosDetectionDone;
        public event AudibleRangeDetectedEventHandler AudibleRangeDetected;
        public event ConvertSoundFileStartedEventHandler ConvertSoundFileStarted;
        public event ConvertSoundFilePercEventHandler ConvertSoundFilePerc;
        public event ConvertSoundFileDoneEventHandler ConvertSoundFileDone;
        public event EventHandler AudioExtractFromVideoStart;
        public event AudioExtractFromVideoPercEventHandler AudioExtractFromVideoPerc;
        public event AudioExtractFromVideoDoneEventHandler AudioExtractFromVideoDone;
        public event EventHandler SoundUploadStarted;
        public event SoundUploadPercEventHandler SoundUploadPerc;
        public event SoundUploadDoneEventHandler SoundUploadDone;
        public event EventHandler SoundsJoinStarted;
        public event SoundsJoinPercEventHandler SoundsJoinPerc;
        public event SoundsJoinDoneEventHandler SoundsJoinDone;
        public event WaveScrollerManualScrollEventHandler WaveScrollerManualScroll;
        public event WaveScrollerMouseNotificationEventHandler WaveScrollerMouseNotification;

        /// <summary>
        /// Click and double-click share one delegate type, so one handler method can serve both.
        /// </summary>
        public event WaveAnalyzerGraphicItemClickEventHandler WaveAnalyzerGraphicItemClick;
        public event WaveAnalyzerGraphicItemClickEventHandler WaveAnalyzerGraphicItemDblClick;
        public event EventHandler SoundComposerStarted;
        public event SoundComposerPercEventHandler SoundComposerPerc;
        public event SoundComposerDoneEventHandler SoundComposerDone;
        public event VUMeterValueChangeEventHandler VUMeterValueChange;

        public event WaveAnalyzerSpectralViewStartEventHandler WaveAnalyzerSpectralViewStart;
        public event WaveAnalyzerSpectralViewPercEventHandler WaveAnalyzerSpectralViewPerc;
        public event WaveAnalyzerSpectralViewDoneEventHandler WaveAnalyzerSpectralViewDone;
        public event ZipOperationStartEventHandler ZipOperationStart;
        public event ZipOperationPercEventHandler ZipOperationPerc;
        public event ZipOperationDoneEventHandler ZipOperationDone;

        public event TracksPosDetectionStartedEventHandler TracksPosDetectionStarted;
        public event TracksPosDetectionPercEventHandler TracksPosDetectionPerc;
        public event TracksPosDetectionDoneEventHandler TracksPosDetectionDone;
        public event TracksBoardPlayHeadPositionChangeEventHandler TracksBoardPlayHeadPositionChange;
        public event TracksBoardDisplayRangeChangeEventHandler TracksBoardDisplayRangeChange;
        public event TracksBoardDisplayWidthChangeEventHandler TracksBoardDisplayWidthChange;
        public event TracksBoardItemMoveBeginEventHandler TracksBoardItemMoveBegin;
        public event TracksBoardItemMovingEventHandler TracksBoardItemMoving;
        public event TracksBoardItemMoveEndEventHandler TracksBoardItemMoveEnd;
        public event TracksBoardItemSelectedEventHandler TracksBoardItemSelected;
        public event TracksBoardItemVolumeChangedEventHandler TracksBoardItemVolumeChanged;
        public event TracksBoardMouseNotificationEventHandler TracksBoardMouseNotification;
        public event TracksBoardPaintDoneEventHandler TracksBoardPaintDone;
        /// <summary>
        /// Same pattern as the waveform analyzer item events: one delegate type for click and
        /// double-click.
        /// </summary>
        public event TracksBoardItemClickEventHandler TracksBoardItemClick;
        public event TracksBoardItemClickEventHandler TracksBoardItemDblClick;
        /// <summary>
        /// Started, stopped and completed share DownloaderEventHandler; progress and failure use
        /// their own delegate types.
        /// </summary>
        public event DownloaderEventHandler DownloaderSessionStarted;
        public event DownloaderEventHandler DownloaderSessionStopped;
        public event DownloaderEventHandler DownloaderSessionCompleted;
        public event DownloaderSessionProgressEventHandler DownloaderSessionProgress;
        public event DownloaderSessionFailedEventHandler DownloaderSessionFailed;
        public event TracksBoardDropFileEventHandler TracksBoardDropFile;
        public event TracksBoardControlPressedEventHandler TracksBoardControlPressed;
        public event TracksBoardLineReachedEventHandler TracksBoardLineReached;
        public event TracksBoardLineMovedEventHandler TracksBoardLineMoved;

    }
}
