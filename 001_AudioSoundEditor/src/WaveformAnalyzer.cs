/*
 * Wraps a per-editor waveform analyzer as a set of thin methods. Each method forwards its
 * arguments through m_editor.DJ, addressed by the id m_editor.m_nEditorIndex + 2000 narrowed to
 * short, and turns the returned integer into enumErrorCodes. Every public method except the
 * constructor and GetBitmapViewWidth stores a code in m_editor.m_errorLast, which this class
 * shares with its owning editor, so Init has to run before anything else. Settings and
 * graphic-item methods translate between the public structures (Color, bool, enums) and the
 * JalteBex _DLL structures (packed int colors, 1/0 flags, int enums) through the editor's
 * ColorToInt, GetRGB and IntToColor helpers. Methods that return an id, position, width, string or
 * handle report failure in that return value instead: a 0 id, a negative number, an empty string
 * or IntPtr.Zero, with the detail in m_errorLast.
 */
using System;
using System.Drawing;
using System.IO;


namespace AudioSoundEditor
{
    /// <summary>
    /// Keeps no state of its own apart from the editor reference. The analyzer id is computed from
    /// that editor on every call, so two WaveformAnalyzer objects initialised with the same editor
    /// drive the same analyzer and share one m_errorLast.
    /// </summary>
    public class WaveformAnalyzer
    {
        /// <summary>
        /// Assigned only by Init. It is read by every method for DJ, the editor index, the color
        /// helpers, the path check and the shared m_errorLast slot. It is null after construction,
        /// so a call made before Init throws NullReferenceException.
        /// </summary>
        private AudioSoundEditor m_editor;


        /// <summary>
        /// Leaves m_editor null. The object cannot be used until Init has supplied the editor.
        /// </summary>
        public WaveformAnalyzer()
        {
        }

        /// <summary>
        /// Binds this analyzer to its editor. Calling it again with another editor re-targets every
        /// later call, because the id is rebuilt from m_editor on each call and never cached.
        /// </summary>
        internal void Init(AudioSoundEditor sender)
        {
            m_editor = sender;
        }

        /// <summary>
        /// Creates the analyzer window inside hWndParent at the given rectangle. The last argument
        /// is the BackColor of the editor's Parent, packed into an int by ColorToInt.
        /// </summary>
        public enumErrorCodes Create(IntPtr hWndParent, int nLeft, int nTop, int nWidth, int nHeight)
        {
            int color = m_editor.ColorToInt(m_editor.Parent.BackColor);
            // The id is m_nEditorIndex + 2000 narrowed to short, so editor index 3 gives 2003.
            // Every call in this class repeats this expression. In the default unchecked context a
            // sum above 32767 wraps: 30768 + 2000 = 32768 arrives as -32768.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerCreateDotNet((short)(m_editor.m_nEditorIndex + 2000), hWndParent, nLeft, nTop, nWidth, nHeight, color);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The four geometry values go to the call unchanged. Negative or zero sizes are not
        /// checked here.
        /// </summary>
        public enumErrorCodes Move(int nLeft, int nTop, int nWidth, int nHeight)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerMove((short)(m_editor.m_nEditorIndex + 2000), nLeft, nTop, nWidth, nHeight);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// bShow is passed as a bool with no conversion, unlike the settings structures, which
        /// carry their flags as 1 or 0.
        /// </summary>
        public enumErrorCodes Show(bool bShow)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerShow((short)(m_editor.m_nEditorIndex + 2000), bShow);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Nothing on the managed side is cleared. The instance keeps m_editor and still addresses
        /// the same id afterwards.
        /// </summary>
        public enumErrorCodes Destroy()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerDestroy((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }

        public enumErrorCodes Refresh()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerRefresh((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Works on the same id that AnalyzeAbort below targets. The code returned is whatever the
        /// call reported when it returned.
        /// </summary>
        public enumErrorCodes AnalyzeFullSound()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerAnalyzeSound((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// CancelAnalyseSoundWaveform is not named like the other analyzer calls, but it takes the
        /// same m_nEditorIndex + 2000 id and so targets this editor's analyzer.
        /// </summary>
        public enumErrorCodes AnalyzeAbort()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.CancelAnalyseSoundWaveform((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// EditorBrowsableState.Never hides this member from IntelliSense in editors but it stays
        /// callable. Renders nStartPos..nEndPos into a bitmap of the given size and writes it to
        /// strPathname. The path first goes through CheckUnicodePathname with true, the flag this
        /// class uses for the paths it writes.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes CreateFileBitmapView(int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, enumWaveformTypes nWaveformType, string strPathname)
        {

            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            // The waveform type enum is narrowed to short for the call. The positions and bitmap
            // size are passed as ints, unchanged.
            enumErrorCodes eRes = (enumErrorCodes)m_editor.DJ.CreateSoundWaveformOnSizedBitmap((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos,
                nBitmapWidth, nBitmapHeight, (short)nWaveformType, strPathname);
            // Whichever branch runs, m_errorLast ends up equal to eRes, and that value is
            // returned.
            if (eRes == enumErrorCodes.ERR_NOERROR)
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
            else
                m_editor.m_errorLast = eRes;
            return m_editor.m_errorLast;
        }
        
        /// <summary>
        /// Works in two steps: the same render call as CreateFileBitmapView with an empty path
        /// instead of a file name, then GetSoundWaveformBitmap on the same id to obtain the result
        /// as a handle.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public IntPtr CreateMemoryBitmapView(int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, enumWaveformTypes nWaveformType)
        {
            
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.CreateSoundWaveformOnSizedBitmap((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos,
                nBitmapWidth, nBitmapHeight, (short)nWaveformType, "");
            // After a failed render the second call is skipped and IntPtr.Zero is returned.
            // Callers test the handle against zero and read m_errorLast for the reason.
            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
                return (IntPtr)0;

            return (IntPtr)m_editor.DJ.GetSoundWaveformBitmap((short)(m_editor.m_nEditorIndex + 2000));
        }

        /// <summary>
        /// Makes the same call as BitmapViewGetWidth and SnapshotViewGetWidthForWaveform but
        /// returns its value as is and leaves m_errorLast untouched. A negative result from the
        /// call therefore reaches the caller with no code recorded.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public int GetBitmapViewWidth(int nStartPos, int nEndPos)
        {
            return m_editor.DJ.GetSoundWaveformPeaksNumForRange((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos);
        }

        public enumErrorCodes FreeMemory()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerFreeMemory((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }


        /// <summary>
        /// Both ref ints go to the call as they are, and the code is returned without being
        /// inspected. A caller checks for ERR_NOERROR before relying on the values.
        /// </summary>
        public enumErrorCodes GetDisplayRange(ref int nBeginPosInMs, ref int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetDisplayRange((short)(m_editor.m_nEditorIndex + 2000), ref nBeginPosInMs, ref nEndPosInMs);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Millisecond bounds are passed unchanged. No check that begin lies before end is made
        /// here.
        /// </summary>
        public enumErrorCodes SetDisplayRange(int nBeginPosInMs, int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetDisplayRange((short)(m_editor.m_nEditorIndex + 2000), nBeginPosInMs, nEndPosInMs);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// bSelectionAvailable comes back with the bounds, so a caller can tell a missing selection
        /// from one that starts at 0 ms.
        /// </summary>
        public enumErrorCodes GetSelection(ref bool bSelectionAvailable, ref int nBeginPosInMs, ref int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetSelection((short)(m_editor.m_nEditorIndex + 2000),
                ref bSelectionAvailable, ref nBeginPosInMs, ref nEndPosInMs);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The flag and both bounds go through unchanged. Passing false sends the bounds along
        /// anyway; this method does not zero them.
        /// </summary>
        public enumErrorCodes SetSelection(bool bSelectionAvailable, int nBeginPosInMs, int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetSelection((short)(m_editor.m_nEditorIndex + 2000),
                bSelectionAvailable, nBeginPosInMs, nEndPosInMs);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Gives the visible span in milliseconds and in pixels. Their ratio is the scale: 10000 ms
        /// over 500 pixels is 20 ms per pixel, which converts a Scroll distance in pixels into
        /// time.
        /// </summary>
        public enumErrorCodes GetDisplayWidth(ref int nWidthInMs, ref int nWidthInPixels)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetDisplayWidth((short)(m_editor.m_nEditorIndex + 2000), ref nWidthInMs, ref nWidthInPixels);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The pixel count keeps its sign. No clamping is done here.
        /// </summary>
        public enumErrorCodes Scroll(int nPixels)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerScroll((short)(m_editor.m_nEditorIndex + 2000), nPixels);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The bool is passed straight through. Whether a selection exists is not checked on the
        /// managed side first.
        /// </summary>
        public enumErrorCodes ZoomToSelection(bool bRemoveSelectionAfterZoom)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerZoomToSelection((short)(m_editor.m_nEditorIndex + 2000), bRemoveSelectionAfterZoom);
            return m_editor.m_errorLast;
        }

        public enumErrorCodes ZoomToFullSound()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerZoomToFullSound((short)(m_editor.m_nEditorIndex + 2000));
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// ZoomIn and ZoomOut share WaveformAnalyzerZoom. They differ only in the
        /// enumZoomDirections value, cast to int.
        /// </summary>
        public enumErrorCodes ZoomIn()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerZoom((short)(m_editor.m_nEditorIndex + 2000), (int)enumZoomDirections.ZOOM_DIR_IN);
            return m_editor.m_errorLast;
        }

        public enumErrorCodes ZoomOut()
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerZoom((short)(m_editor.m_nEditorIndex + 2000), (int)enumZoomDirections.ZOOM_DIR_OUT);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The cursor mode is narrowed to short. The two cursor handles are passed as IntPtr
        /// unchanged.
        /// </summary>
        public enumErrorCodes SetTrackerCursors(enumTrackerCursorModes nCursorMode, IntPtr hCursorResize, IntPtr hCursorPan)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetCursors((short)(m_editor.m_nEditorIndex + 2000), (short)nCursorMode, hCursorResize, hCursorPan);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Reads the first-generation settings block into a JalteBex _DLL structure and translates
        /// it field by field into settings: 1/0 flags become bools, packed colors become opaque
        /// Colors, and ints become enums. The translation runs whatever code the call returned, so
        /// the returned value is what tells the caller whether settings holds fresh data.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GetGraphicalSettings(ref WAVEFORM_ANALYZER_SETTINGS settings)
        {
            int nRed, nGreen, nBlue;
            // A new structure is filled by the call. Only the fields copied below reach the
            // caller.
            JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL settingsDLL = new JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetSettings((short)(m_editor.m_nEditorIndex + 2000), ref settingsDLL);

            // Only the value 1 maps to true; 0 and any other number give false. Every flag read in
            // this method follows this rule.
            if (settingsDLL.bAppearance3d == 1)
                settings.bAppearance3d = true;
            else
                settings.bAppearance3d = false;

			int color = settingsDLL.colorWaveLine;
            // GetRGB splits the packed int into three components, and FromArgb rebuilds the color
            // with alpha fixed at 255, so a color read here is always fully opaque. FromArgb
            // throws ArgumentException if a component lies outside 0–255.
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWaveLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWaveBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWaveBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWavePositionLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWavePositionLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWavePlaybackLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWavePlaybackLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersLines;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersLines = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersText;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersText = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorScrollbarsBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorScrollbarsBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorScrollbarsThumb;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorScrollbarsThumb = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);


            // The ruler and scrollbar visibility flags follow the same only-1-is-true rule as
            // bAppearance3d.
            if (settingsDLL.bRulerAmplitudeVisibleLeft == 1)
                settings.bRulerAmplitudeVisibleLeft = true;
            else
                settings.bRulerAmplitudeVisibleLeft = false;

            if (settingsDLL.bRulerAmplitudeVisibleRight == 1)
                settings.bRulerAmplitudeVisibleRight = true;
            else
                settings.bRulerAmplitudeVisibleRight = false;

            if (settingsDLL.bRulerTimeVisibleTop == 1)
                settings.bRulerTimeVisibleTop = true;
            else
                settings.bRulerTimeVisibleTop = false;

            if (settingsDLL.bRulerTimeVisibleBottom == 1)
                settings.bRulerTimeVisibleBottom = true;
            else
                settings.bRulerTimeVisibleBottom = false;

            if (settingsDLL.bRulerTimeVisibleBottom == 1)
                settings.bRulerTimeVisibleBottom = true;
            else
                settings.bRulerTimeVisibleBottom = false;

            if (settingsDLL.bScrollbarVisibleTop == 1)
                settings.bScrollbarVisibleTop = true;
            else
                settings.bScrollbarVisibleTop = false;

            if (settingsDLL.bScrollbarVisibleBottom == 1)
                settings.bScrollbarVisibleBottom = true;
            else
                settings.bScrollbarVisibleBottom = false;

            // These are plain casts. An int that matches no enum member becomes an undefined enum
            // value instead of being rejected. fZoomFactor is copied unchanged.
            settings.nResolution = (enumAnalyzerResolutions) settingsDLL.nResolution;
            settings.fZoomFactor = settingsDLL.fZoomFactor;
            settings.nStereoVisualizationMode = (enumWaveformStereoModes) settingsDLL.nStereoVisualizationMode;
            settings.nWavePositionLineType = (enumWaveformLineModes) settingsDLL.nWavePositionLineType;
            settings.nWavePlaybackLineType = (enumWaveformLineModes) settingsDLL.nWavePlaybackLineType;

            // The playback-line flag comes last and, like the others, is true only for 1.
            if (settingsDLL.bWavePlaybackLineVisible == 1)
                settings.bWavePlaybackLineVisible = true;
            else
                settings.bWavePlaybackLineVisible = false;

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Same translation as GetGraphicalSettings for the shared fields, over the _2 structures.
        /// These structures have separate horizontal and vertical zoom factors in place of
        /// fZoomFactor, and add volume-level and time-line colors, the half-colors flag, the scale
        /// type and bInvalidateAll.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GetGraphicalSettings2(ref WAVEFORM_ANALYZER_SETTINGS_2 settings)
        {
            int nRed, nGreen, nBlue;
            JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL_2 settingsDLL = new JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL_2();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetSettings2((short)(m_editor.m_nEditorIndex + 2000), ref settingsDLL);

            if (settingsDLL.bAppearance3d == 1)
                settings.bAppearance3d = true;
            else
                settings.bAppearance3d = false;

			// The nine shared colors are rebuilt opaque through GetRGB and FromArgb(255, …),
			// exactly as in GetGraphicalSettings.
			int color = settingsDLL.colorWaveLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWaveLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWaveBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWaveBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWavePositionLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWavePositionLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorWavePlaybackLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorWavePlaybackLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersLines;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersLines = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorRulersText;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorRulersText = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorScrollbarsBackground;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorScrollbarsBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorScrollbarsThumb;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorScrollbarsThumb = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);


            if (settingsDLL.bRulerAmplitudeVisibleLeft == 1)
                settings.bRulerAmplitudeVisibleLeft = true;
            else
                settings.bRulerAmplitudeVisibleLeft = false;

            if (settingsDLL.bRulerAmplitudeVisibleRight == 1)
                settings.bRulerAmplitudeVisibleRight = true;
            else
                settings.bRulerAmplitudeVisibleRight = false;

            if (settingsDLL.bRulerTimeVisibleTop == 1)
                settings.bRulerTimeVisibleTop = true;
            else
                settings.bRulerTimeVisibleTop = false;

            if (settingsDLL.bRulerTimeVisibleBottom == 1)
                settings.bRulerTimeVisibleBottom = true;
            else
                settings.bRulerTimeVisibleBottom = false;

            if (settingsDLL.bRulerTimeVisibleBottom == 1)
                settings.bRulerTimeVisibleBottom = true;
            else
                settings.bRulerTimeVisibleBottom = false;

            if (settingsDLL.bScrollbarVisibleTop == 1)
                settings.bScrollbarVisibleTop = true;
            else
                settings.bScrollbarVisibleTop = false;

            if (settingsDLL.bScrollbarVisibleBottom == 1)
                settings.bScrollbarVisibleBottom = true;
            else
                settings.bScrollbarVisibleBottom = false;

            // The enums are plain casts with no validation. fHorizontalZoomFactor is copied as a
            // float.
            settings.nResolution = (enumAnalyzerResolutions)settingsDLL.nResolution;
            settings.fHorizontalZoomFactor = settingsDLL.fHorizontalZoomFactor;
            settings.nStereoVisualizationMode = (enumWaveformStereoModes)settingsDLL.nStereoVisualizationMode;
            settings.nWavePositionLineType = (enumWaveformLineModes)settingsDLL.nWavePositionLineType;
            settings.nWavePlaybackLineType = (enumWaveformLineModes)settingsDLL.nWavePlaybackLineType;

            if (settingsDLL.bWavePlaybackLineVisible == 1)
                settings.bWavePlaybackLineVisible = true;
            else
                settings.bWavePlaybackLineVisible = false;

            // From here on the fields exist only in the _2 structures.
            settings.fVerticalZoomFactor = settingsDLL.fVerticalZoomFactor;

			// The two extra colors go through the same GetRGB and alpha-255 path as the earlier
			// ones.
			color = settingsDLL.colorVolumeLevelLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorVolumeLevelLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            color = settingsDLL.colorTimeLine;
            m_editor.GetRGB(color, out nRed, out nGreen, out nBlue);
            settings.colorTimeLine = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            // bUseHalfColorsForPeaks and bInvalidateAll map to true only for 1. nScaleType is cast
            // to enumVolumeScales without validation.
            if (settingsDLL.bUseHalfColorsForPeaks == 1)
                settings.bUseHalfColorsForPeaks = true;
            else
                settings.bUseHalfColorsForPeaks = false;

            settings.nScaleType = (enumVolumeScales)settingsDLL.nScaleType;

            if (settingsDLL.bInvalidateAll == 1)
                settings.bInvalidateAll = true;
            else
                settings.bInvalidateAll = false;

                        
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The inverse of GetGraphicalSettings. Bools become 1 or 0, colors are packed by
        /// ColorToInt, enums are widened to int, and the filled structure goes to the call by ref.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes SetGraphicalSettings(WAVEFORM_ANALYZER_SETTINGS settings)
        {
            JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL settingsDLL = new JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL();

            // Only 1 or 0 is written. Reading the value back through GetGraphicalSettings, which
            // treats only 1 as true, restores the same bool.
            if (settings.bAppearance3d == true)
                settingsDLL.bAppearance3d = 1;
            else
                settingsDLL.bAppearance3d = 0;

            // Whatever alpha a Color had, reading it back through GetGraphicalSettings gives alpha
            // 255, because that path rebuilds colors from three components only.
            settingsDLL.colorWaveLine = m_editor.ColorToInt(settings.colorWaveLine);
            settingsDLL.colorWaveBackground = m_editor.ColorToInt(settings.colorWaveBackground);
            settingsDLL.colorWavePositionLine = m_editor.ColorToInt(settings.colorWavePositionLine);
            settingsDLL.colorWavePlaybackLine = m_editor.ColorToInt(settings.colorWavePlaybackLine);
            settingsDLL.colorRulersBackground = m_editor.ColorToInt(settings.colorRulersBackground);
            settingsDLL.colorRulersLines = m_editor.ColorToInt(settings.colorRulersLines);
            settingsDLL.colorRulersText = m_editor.ColorToInt(settings.colorRulersText);
            settingsDLL.colorScrollbarsBackground = m_editor.ColorToInt(settings.colorScrollbarsBackground);
            settingsDLL.colorScrollbarsThumb = m_editor.ColorToInt(settings.colorScrollbarsThumb);

            if (settings.bRulerAmplitudeVisibleLeft == true)
                settingsDLL.bRulerAmplitudeVisibleLeft = 1;
            else
                settingsDLL.bRulerAmplitudeVisibleLeft = 0;

            if (settings.bRulerAmplitudeVisibleRight == true)
                settingsDLL.bRulerAmplitudeVisibleRight = 1;
            else
                settingsDLL.bRulerAmplitudeVisibleRight = 0;

            if (settings.bRulerTimeVisibleTop == true)
                settingsDLL.bRulerTimeVisibleTop = 1;
            else
                settingsDLL.bRulerTimeVisibleTop = 0;

            if (settings.bRulerTimeVisibleBottom == true)
                settingsDLL.bRulerTimeVisibleBottom = 1;
            else
                settingsDLL.bRulerTimeVisibleBottom = 0;

            if (settings.bScrollbarVisibleTop == true)
                settingsDLL.bScrollbarVisibleTop = 1;
            else
                settingsDLL.bScrollbarVisibleTop = 0;

            if (settings.bScrollbarVisibleBottom == true)
                settingsDLL.bScrollbarVisibleBottom = 1;
            else
                settingsDLL.bScrollbarVisibleBottom = 0;

            // The enums are widened to int. fZoomFactor is copied as a float with no range check.
            settingsDLL.nResolution = (int) settings.nResolution;
            settingsDLL.fZoomFactor = settings.fZoomFactor;
            settingsDLL.nStereoVisualizationMode = (int) settings.nStereoVisualizationMode;
            settingsDLL.nWavePositionLineType = (int) settings.nWavePositionLineType;
            settingsDLL.nWavePlaybackLineType = (int) settings.nWavePlaybackLineType;

            if (settings.bWavePlaybackLineVisible == true)
                settingsDLL.bWavePlaybackLineVisible = 1;
            else
                settingsDLL.bWavePlaybackLineVisible = 0;

            // The structure is passed by ref and is not read again after the call. Only the
            // returned code reaches the caller.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetSettings((short)(m_editor.m_nEditorIndex + 2000), ref settingsDLL);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The inverse of GetGraphicalSettings2. It repeats SetGraphicalSettings for the shared
        /// fields, then fills the _2-only fields before the single call.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes SetGraphicalSettings2(WAVEFORM_ANALYZER_SETTINGS_2 settings)
        {
            JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL_2 settingsDLL = new JalteBex.WAVEFORM_ANALYZER_SETTINGS_DLL_2();

            if (settings.bAppearance3d == true)
                settingsDLL.bAppearance3d = 1;
            else
                settingsDLL.bAppearance3d = 0;

            settingsDLL.colorWaveLine = m_editor.ColorToInt(settings.colorWaveLine);
            settingsDLL.colorWaveBackground = m_editor.ColorToInt(settings.colorWaveBackground);
            settingsDLL.colorWavePositionLine = m_editor.ColorToInt(settings.colorWavePositionLine);
            settingsDLL.colorWavePlaybackLine = m_editor.ColorToInt(settings.colorWavePlaybackLine);
            settingsDLL.colorRulersBackground = m_editor.ColorToInt(settings.colorRulersBackground);
            settingsDLL.colorRulersLines = m_editor.ColorToInt(settings.colorRulersLines);
            settingsDLL.colorRulersText = m_editor.ColorToInt(settings.colorRulersText);
            settingsDLL.colorScrollbarsBackground = m_editor.ColorToInt(settings.colorScrollbarsBackground);
            settingsDLL.colorScrollbarsThumb = m_editor.ColorToInt(settings.colorScrollbarsThumb);

            if (settings.bRulerAmplitudeVisibleLeft == true)
                settingsDLL.bRulerAmplitudeVisibleLeft = 1;
            else
                settingsDLL.bRulerAmplitudeVisibleLeft = 0;

            if (settings.bRulerAmplitudeVisibleRight == true)
                settingsDLL.bRulerAmplitudeVisibleRight = 1;
            else
                settingsDLL.bRulerAmplitudeVisibleRight = 0;

            if (settings.bRulerTimeVisibleTop == true)
                settingsDLL.bRulerTimeVisibleTop = 1;
            else
                settingsDLL.bRulerTimeVisibleTop = 0;

            if (settings.bRulerTimeVisibleBottom == true)
                settingsDLL.bRulerTimeVisibleBottom = 1;
            else
                settingsDLL.bRulerTimeVisibleBottom = 0;

            if (settings.bScrollbarVisibleTop == true)
                settingsDLL.bScrollbarVisibleTop = 1;
            else
                settingsDLL.bScrollbarVisibleTop = 0;

            if (settings.bScrollbarVisibleBottom == true)
                settingsDLL.bScrollbarVisibleBottom = 1;
            else
                settingsDLL.bScrollbarVisibleBottom = 0;

            settingsDLL.nResolution = (int)settings.nResolution;
            settingsDLL.fHorizontalZoomFactor = settings.fHorizontalZoomFactor;
            settingsDLL.nStereoVisualizationMode = (int)settings.nStereoVisualizationMode;
            settingsDLL.nWavePositionLineType = (int)settings.nWavePositionLineType;
            settingsDLL.nWavePlaybackLineType = (int)settings.nWavePlaybackLineType;

            if (settings.bWavePlaybackLineVisible == true)
                settingsDLL.bWavePlaybackLineVisible = 1;
            else
                settingsDLL.bWavePlaybackLineVisible = 0;

            // These are the _2-only fields. The vertical zoom factor is copied unchanged, and the
            // two colors are packed by ColorToInt.
            settingsDLL.fVerticalZoomFactor = settings.fVerticalZoomFactor;
            settingsDLL.colorVolumeLevelLine = m_editor.ColorToInt(settings.colorVolumeLevelLine);
            settingsDLL.colorTimeLine = m_editor.ColorToInt(settings.colorTimeLine);

            if (settings.bUseHalfColorsForPeaks == true)
                settingsDLL.bUseHalfColorsForPeaks = 1;
            else
                settingsDLL.bUseHalfColorsForPeaks = 0;


            // The scale type is widened to int. bInvalidateAll is encoded as 1 or 0 like every
            // other flag here.
            settingsDLL.nScaleType = (int)settings.nScaleType;

            if (settings.bInvalidateAll == true)
                settingsDLL.bInvalidateAll = 1;
            else
                settingsDLL.bInvalidateAll = 0;


            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetSettings2((short)(m_editor.m_nEditorIndex + 2000), ref settingsDLL);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// bEnable is passed as a bool with no conversion.
        /// </summary>
        public enumErrorCodes MouseSelectionEnable(bool bEnable)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerEnableSelection((short)(m_editor.m_nEditorIndex + 2000), bEnable);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Adds a vertical marker whose id, nUniqueId, the caller chooses. The color is packed and
        /// the mode is narrowed to short. Uniqueness of the id is not checked here; the returned
        /// code reflects whatever the call does with a repeated id.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineAdd(short nUniqueId, int nPosition, System.Drawing.Color color, enumWaveformLineModes nMode, short nWidth)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineAdd((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueId, nPosition, colorDot, (short)nMode, nWidth);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Sends only color, mode and width. The position is changed separately through
        /// VerticalLineSetPosition.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineParamsSet(short nUniqueId, System.Drawing.Color color, enumWaveformLineModes nMode, short nWidth)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueId, colorDot, (short)nMode, nWidth);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Makes the same call as BitmapViewVerticalLineRemove.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineRemove(short nUniqueId)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineRemove((short)(m_editor.m_nEditorIndex + 2000), nUniqueId);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns the position on success and a negative error code otherwise, both in the same
        /// int, so the sign is how a caller tells them apart.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public int VerticalLineGetPosition(short nUniqueId)
        {
            int nPosition;

            nPosition = m_editor.DJ.WaveformAnalyzerVerticalLineGetPosition((short)(m_editor.m_nEditorIndex + 2000), nUniqueId);

            // Zero counts as a valid position, so a line at the very start returns 0 together with
            // ERR_NOERROR.
            if (nPosition >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nPosition;
            }
            else
            {
                // The negative value is both stored and returned. A result of -5 leaves
                // (enumErrorCodes)(-5) in m_errorLast and returns -5.
                m_editor.m_errorLast = (enumErrorCodes)nPosition;
                return (int)m_editor.m_errorLast;
            }
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineSetPosition(short nUniqueId, int nPosition)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineSetPosition((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, nPosition);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The line is addressed by the caller's id, and bShow is passed unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineShow(short nUniqueId, bool bShow)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineShow((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, bShow);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Reads a background picture from strPathname. The path goes through CheckUnicodePathname
        /// with false, the flag this class uses for every checked path it reads. nMode is narrowed
        /// to short.
        /// </summary>
        public enumErrorCodes SetBackPictureFromFile(string strPathname, enumBitmapModes nMode)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetBackPictureFromFile((short)(m_editor.m_nEditorIndex + 2000), strPathname, (short)nMode);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The bitmap handle is sent as a 32-bit int through ToInt32. On a 64-bit process, ToInt32
        /// throws OverflowException if the handle's value does not fit in an int.
        /// </summary>
        public enumErrorCodes SetBackPictureFromHandle(IntPtr hBitmap, enumBitmapModes nMode)
        {

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetBackPictureFromHandle((short)(m_editor.m_nEditorIndex + 2000),
                hBitmap.ToInt32(), (short)nMode);
            return m_editor.m_errorLast;
        }



        /// <summary>
        /// The percentage is already a short and is passed unchanged.
        /// </summary>
        public enumErrorCodes SetVerticalZoomFactor(short nZoomPercentage)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetVerticalZoomFactor((short)(m_editor.m_nEditorIndex + 2000), nZoomPercentage);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The rectangle id is narrowed to short. nIdSecondary goes along unchanged, and the four
        /// ref ints receive the geometry from the call.
        /// </summary>
        public enumErrorCodes GetRectangle(enumWaveAnalyzerRectangles nIdRectangle, short nIdSecondary,
            ref int nLeft, ref int nTop, ref int nWidth, ref int nHeight)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetRectangle((short)(m_editor.m_nEditorIndex + 2000),
                (short)nIdRectangle, nIdSecondary, ref nLeft, ref nTop, ref nWidth, ref nHeight);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The minimum and maximum come back through the two ref floats. The waveform type is
        /// narrowed to short.
        /// </summary>
        public enumErrorCodes GetMinMaxPeakLevelsForRange(int nBeginPosInMs, int nEndPosInMs, ref float fPeakMin, ref float fPeakMax, enumWaveformTypes nWaveformType)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetSoundWaveformMinMaxPeakLevelsForRange((short)(m_editor.m_nEditorIndex + 2000), nBeginPosInMs, nEndPosInMs,
                ref fPeakMin, ref fPeakMax, (short)nWaveformType);
            return m_editor.m_errorLast;
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineMouseMoveEnable(bool bEnable)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerEnableVertLineMouseMove((short)(m_editor.m_nEditorIndex + 2000), bEnable);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Same pattern as CreateFileBitmapView, but through CreateSoundWaveformOnSizedBitmap2,
        /// which also takes the graphic format (narrowed to short) and its parameter. As before,
        /// both branches leave m_errorLast equal to eRes.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes BitmapViewSaveToFile(int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, enumWaveformTypes nWaveformType, 
            string strPathname, enumGraphicFormats nFormat, int nFormatParameter)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            enumErrorCodes eRes = (enumErrorCodes)m_editor.DJ.CreateSoundWaveformOnSizedBitmap2((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos,
                nBitmapWidth, nBitmapHeight, (short)nWaveformType, strPathname, (short)nFormat, nFormatParameter);
            if (eRes == enumErrorCodes.ERR_NOERROR)
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
            else
                m_editor.m_errorLast = eRes;
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Has the same steps as CreateMemoryBitmapView: a render with an empty path, then fetching
        /// the bitmap handle. It returns IntPtr.Zero when the render fails.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public IntPtr BitmapViewSaveToMemory(int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, enumWaveformTypes nWaveformType)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.CreateSoundWaveformOnSizedBitmap((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos,
                nBitmapWidth, nBitmapHeight, (short)nWaveformType, "");
            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
                return (IntPtr)0;

            return (IntPtr)m_editor.DJ.GetSoundWaveformBitmap((short)(m_editor.m_nEditorIndex + 2000));
        }

        /// <summary>
        /// The int width is narrowed to short. In the unchecked default a value above 32767 wraps,
        /// so 40000 arrives as -25536.
        /// </summary>
        public enumErrorCodes PositionLineWidthSet(int nWidthInPixels)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetPositionLineWidth((short)(m_editor.m_nEditorIndex + 2000), (short)nWidthInPixels);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Narrows the width to short in the same way as PositionLineWidthSet.
        /// </summary>
        public enumErrorCodes PlaybackLineWidthSet(int nWidthInPixels)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetPlaybackLineWidth((short)(m_editor.m_nEditorIndex + 2000), (short)nWidthInPixels);
            return m_editor.m_errorLast;
        }


        /// <summary>
        /// Behaves like VerticalLineAdd plus a friendly name string passed as is.
        /// VerticalLineNameGet reads the name back.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineAddWithName(short nUniqueId, string strFriendlyName, int nPosition, System.Drawing.Color color, enumWaveformLineModes nMode, short nWidth)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineAddWithName((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueId, strFriendlyName, nPosition, colorDot, (short)nMode, nWidth);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The call fills a 1024-char array. A return of 0 means success; any other short is the
        /// error code.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public string VerticalLineNameGet(short nUniqueId)
        {
            char[] str = new char[1024];

            short sRes;

            // The capacity 1024 is a literal that matches the array size. Changing one without the
            // other gives the call a wrong capacity.
            sRes = m_editor.DJ.WaveformAnalyzerVerticalLineGetName((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, str, 1024);

            if (sRes == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                // The whole array becomes the string, unused '\0' tail included. TrimEnd('\0') has
                // to run before Trim, because Trim does not count '\0' as whitespace.
                string s = new string(str);
                return s.TrimEnd('\0').Trim(); //Remove not used chars
            }
            else
            {
                // On failure an empty string is returned. It looks the same as an empty name, so
                // m_errorLast is the only way to tell them apart.
                m_editor.m_errorLast = (enumErrorCodes)sRes;
                return "";
            }
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLineNameSet(short nUniqueId, string strFriendlyName)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineSetName((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, strFriendlyName);
            return m_editor.m_errorLast;
        }
        #region VerticalLinesSave/Load
        /// <summary>
        /// Writes the vertical lines to a file. The path is checked with true, like every other
        /// save method here.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLinesSave(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLinesSave((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The path is checked with false, matching the other load methods.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes VerticalLinesLoad(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLinesLoad((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }
        #endregion
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes EnableScrollbarsDuringPlayback(bool bEnable)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.EnableScrollbarsDuringPlayback((short)(m_editor.m_nEditorIndex + 2000), bEnable);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Draws nStartPos..nEndPos onto a device context supplied by the caller. hDC goes over
        /// through ToInt32, so on a 64-bit process its value must fit in an int or ToInt32 throws
        /// OverflowException. The stereo mode is narrowed to short, and both bools pass unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes BitmapViewDrawToHdc(IntPtr hDC, int nPosLeft, int nPosTop, int nWidth, int nHeight, enumWaveformStereoModes nWaveformStereoMode,
            bool bUseHalfColorsForPeaks, bool bShowMaskedGraphicItems, int nStartPos, int nEndPos)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.DrawWaveformOnHDC((short)(m_editor.m_nEditorIndex + 2000), hDC.ToInt32(), 
                nPosLeft, nPosTop, nWidth, nHeight, (short)nWaveformStereoMode, bUseHalfColorsForPeaks, bShowMaskedGraphicItems, nStartPos, nEndPos);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Makes the same call as SnapshotViewGraphicItemsMaskSet. The mask enum is cast to int.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes BitmapViewGraphicItemsMaskSet(enumGraphicItemMaskValues nGraphicItemsMask)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsMaskSet((short)(m_editor.m_nEditorIndex + 2000), (int)nGraphicItemsMask);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Makes the same call as VerticalLineAdd but takes id and width as int and narrows them to
        /// short. An id of 40000 reaches the call as -25536.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes BitmapViewVerticalLineAdd(int nUniqueId, int nPosition, System.Drawing.Color color, enumWaveformLineModes nMode, int nWidth)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineAdd((short)(m_editor.m_nEditorIndex + 2000),
                (short)nUniqueId, nPosition, colorDot, (short)nMode, (short)nWidth);
            return m_editor.m_errorLast;
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes BitmapViewVerticalLineRemove(short nUniqueId)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerVerticalLineRemove((short)(m_editor.m_nEditorIndex + 2000), nUniqueId);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Makes the same call as GetBitmapViewWidth but splits the result by sign. A non-negative
        /// count is the width and sets ERR_NOERROR; a negative value is stored as the error and
        /// returned.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public int BitmapViewGetWidth(int nStartPos, int nEndPos)
        {
            int nWidth = m_editor.DJ.GetSoundWaveformPeaksNumForRange((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos);
            if (nWidth >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nWidth;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nWidth;
                return (int)m_editor.m_errorLast;
            }
        }

        #region GRAPHIC ITEM
        #region VERTICAL LINE
        /// <summary>
        /// Adds a vertical-line graphic item and returns the id the call assigns. In
        /// VerticalLineAdd the caller picks the id instead. A result of 0 means failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public short GraphicItemVerticalLineAdd(string strFriendlyName, int nPositionInMs, System.Drawing.Color color, enumWaveformLineModes nMode, short nWidth, short nReserved)
        {
            // Cleared first because the success path below never assigns m_errorLast. Without this
            // line, a stale code from an earlier call would remain after a successful add.
            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            int colorDot = m_editor.ColorToInt(color);

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemVerticalLineAdd((short)(m_editor.m_nEditorIndex + 2000),
                strFriendlyName, nPositionInMs, colorDot, (short)nMode, nWidth, nReserved);

            if (sRes == 0) // Error --> sRes = UniqueID!
            {
                // On failure the returned short is just 0, so the reason is read through a
                // separate DJ.GetLastError() call and cast to enumErrorCodes.
                m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
            }

            return sRes;
        }

        /// <summary>
        /// The extended form, taking a description and a WANALYZER_VERTICAL_LINE structure. Its
        /// fields are copied into the JalteBex _DLL counterpart, with enums widened to int, and the
        /// same reset-then-0-means-failure handling applies.
        /// </summary>
        public short GraphicItemVerticalLineAdd(string strFriendlyName, string strDescription, int nPositionInMs, WANALYZER_VERTICAL_LINE settings)
        {
            JalteBex.WANALYZER_VERTICAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_VERTICAL_LINE_DLL();

	        m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            // Every field is copied explicitly. A field added to one structure and not here never
            // reaches the call.
            settingsDLL.color        = m_editor.ColorToInt(settings.color);
            settingsDLL.nDashStyle   = (int)settings.nDashStyle;
            settingsDLL.nWidth       = settings.nWidth;
            settingsDLL.nTranspFactor= settings.nTranspFactor;
            settingsDLL.nHighCap = (int)settings.nHighCap;
            settingsDLL.nLowCap = (int)settings.nLowCap;
            settingsDLL.nDashCap = (int)settings.nDashCap;

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemVerticalLineAddEx((short)(m_editor.m_nEditorIndex + 2000), strFriendlyName, strDescription, 
                nPositionInMs, ref settingsDLL);

			if (sRes == 0) // Error --> sRes = UniqueID!
			{
		        m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
			}

            return sRes;
        }

        /// <summary>
        /// The legacy form for an existing item: color, mode narrowed to short, width, and
        /// nReserved passed through unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GraphicItemVerticalLineParamsSet(short nUniqueID, System.Drawing.Color color, enumWaveformLineModes nMode, short nWidth, short nReserved)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemVerticalLineSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, colorDot, (short)nMode, nWidth, nReserved);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The structure form. It fills a new _DLL structure from settings the same way the
        /// extended add does, then sends it by ref with the item id.
        /// </summary>
        public enumErrorCodes GraphicItemVerticalLineParamsSet(short nUniqueID, WANALYZER_VERTICAL_LINE settings)
        {
            JalteBex.WANALYZER_VERTICAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_VERTICAL_LINE_DLL();

            settingsDLL.color         = m_editor.ColorToInt(settings.color);
            settingsDLL.nDashStyle    = (int)settings.nDashStyle;
            settingsDLL.nWidth        = settings.nWidth;
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nHighCap      = (int)settings.nHighCap;
            settingsDLL.nLowCap       = (int)settings.nLowCap;
            settingsDLL.nDashCap      = (int)settings.nDashCap;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemVerticalLineSetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Unlike GetGraphicalSettings, it returns before touching settings when the call fails, so
        /// the caller's structure keeps its previous contents on error.
        /// </summary>
        public enumErrorCodes GraphicItemVerticalLineParamsGet(short nUniqueID, ref WANALYZER_VERTICAL_LINE settings)
        {
            JalteBex.WANALYZER_VERTICAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_VERTICAL_LINE_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemVerticalLineGetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
			if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
			{
				return m_editor.m_errorLast;
			}

            // IntToColor writes into settings.color through ref. The other fields are assigned
            // directly, using plain casts that do not validate enum values.
            m_editor.IntToColor(settingsDLL.color, ref settings.color);
            settings.nDashStyle      = (enumWaveformLineDashStyles)settingsDLL.nDashStyle;
            settings.nWidth          = settingsDLL.nWidth;
            settings.nTranspFactor   = settingsDLL.nTranspFactor;
            settings.nHighCap        = (enumLineCaps)settingsDLL.nHighCap;
            settings.nLowCap         = (enumLineCaps)settingsDLL.nLowCap;
            settings.nDashCap        = (enumLineDashCaps)settingsDLL.nDashCap;
            
            return m_editor.m_errorLast;
        }
#endregion // VERTICAL LINE
#region HORIZONTAL LINE
        /// <summary>
        /// Adds a horizontal-line item spanning nStartPosInMs..nEndPosInMs. The headline type and
        /// channel are narrowed to short; height, vertical position and nReserved pass unchanged.
        /// The result is the new id, or 0 on failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public short GraphicItemHorizontalLineAdd(string strFriendlyName, int nStartPosInMs, int nEndPosInMs, System.Drawing.Color color,
            enumHorizontalLineHeadlineType nHeadlineType, enumHorizontalLineChannel nChannel, short nHeightInPix, short nVertPosInPerc,
            short nReserved)
        {
            // Reset for the same reason as in GraphicItemVerticalLineAdd: success leaves
            // ERR_NOERROR rather than an older code.
            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            Int32 colorDot = m_editor.ColorToInt(color);

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemHorizontalLineAdd((short)(m_editor.m_nEditorIndex + 2000), strFriendlyName,
                nStartPosInMs, nEndPosInMs, colorDot, (short)nHeadlineType, (short)nChannel, nHeightInPix, nVertPosInPerc, nReserved);

			if (sRes == 0) // Error --> sRes = UniqueID!
			{
				m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
			}
            
            return sRes;
        }

        /// <summary>
        /// The extended form with a description and a WANALYZER_HORIZONTAL_LINE structure. Channel,
        /// dash style and the three caps are widened to int; height, transparency and vertical
        /// position are copied as they are.
        /// </summary>
        public short GraphicItemHorizontalLineAdd(string strFriendlyName, string strDescription, int nStartPosInMs, int nEndPosInMs, 
            WANALYZER_HORIZONTAL_LINE settings)
        {
            JalteBex.WANALYZER_HORIZONTAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_HORIZONTAL_LINE_DLL();


            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            settingsDLL.color        = m_editor.ColorToInt(settings.color);
            settingsDLL.nChannel     = (int)settings.nChannel;
            settingsDLL.nDashStyle   = (int)settings.nDashStyle;
            settingsDLL.nHeightInPix = settings.nHeightInPix;
            settingsDLL.nTranspFactor= settings.nTranspFactor;
            settingsDLL.nVertPosInPerc = settings.nVertPosInPerc;
            settingsDLL.nLeftCap      = (int)settings.nLeftCap;
            settingsDLL.nRightCap     = (int)settings.nRightCap;
            settingsDLL.nDashCap     = (int)settings.nDashCap;

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemHorizontalLineAddEx((short)(m_editor.m_nEditorIndex + 2000), strFriendlyName,
                strDescription, nStartPosInMs, nEndPosInMs, ref settingsDLL);

			if (sRes == 0) // Error --> sRes = UniqueID!
			{
				m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
			}
	
			return sRes;

        }

        /// <summary>
        /// The legacy parameter form. Headline type and channel are narrowed to short, and
        /// nReserved passes through.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GraphicItemHorizontalLineParamsSet(short nUniqueID, System.Drawing.Color color,
            enumHorizontalLineHeadlineType nHeadlineType, enumHorizontalLineChannel nChannel, short nHeightInPix, short nVertPosInPerc,
            short nReserved)
        {
            Int32 colorDot = m_editor.ColorToInt(color);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemHorizontalLineSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, colorDot, (short)nHeadlineType, (short)nChannel,
                nHeightInPix, nVertPosInPerc, nReserved);
            
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Copies the same nine fields as the extended add, then sends them by ref with the item
        /// id.
        /// </summary>
        public enumErrorCodes GraphicItemHorizontalLineParamsSet(short nUniqueID, WANALYZER_HORIZONTAL_LINE settings)
        {
            JalteBex.WANALYZER_HORIZONTAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_HORIZONTAL_LINE_DLL();

            settingsDLL.color = m_editor.ColorToInt(settings.color);
            settingsDLL.nChannel = (int)settings.nChannel;
            settingsDLL.nDashStyle = (int)settings.nDashStyle;
            settingsDLL.nHeightInPix = settings.nHeightInPix;
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nVertPosInPerc = settings.nVertPosInPerc;
            settingsDLL.nLeftCap = (int)settings.nLeftCap;
            settingsDLL.nRightCap = (int)settings.nRightCap;
            settingsDLL.nDashCap = (int)settings.nDashCap;
            
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemHorizontalLineSetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns early on failure, leaving settings untouched. On success, the color goes through
        /// IntToColor and the enums are plain casts.
        /// </summary>
        public enumErrorCodes GraphicItemHorizontalLineParamsGet(short nUniqueID, ref WANALYZER_HORIZONTAL_LINE settings)
        {
            JalteBex.WANALYZER_HORIZONTAL_LINE_DLL settingsDLL = new JalteBex.WANALYZER_HORIZONTAL_LINE_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemHorizontalLineGetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
			if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
			{
				return m_editor.m_errorLast;
			}

            m_editor.IntToColor(settingsDLL.color, ref settings.color);
            settings.nChannel = (enumHorizontalLineChannel) settingsDLL.nChannel;
            settings.nDashStyle = (enumWaveformLineDashStyles) settingsDLL.nDashStyle;
            settings.nHeightInPix = settingsDLL.nHeightInPix;
            settings.nTranspFactor = settingsDLL.nTranspFactor;
            settings.nVertPosInPerc = settingsDLL.nVertPosInPerc;
            settings.nLeftCap = (enumLineCaps) settingsDLL.nLeftCap;
            settings.nRightCap = (enumLineCaps)settingsDLL.nRightCap;
            settings.nDashCap = (enumLineDashCaps) settingsDLL.nDashCap;

            return m_editor.m_errorLast;
        }
#endregion // HORIZONTAL LINE
#region WAVE RANGE
        /// <summary>
        /// Adds a wave-range item between the two positions. This legacy form takes one back and
        /// one wave color; the structure form below has separate peak and center wave colors.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public short GraphicItemWaveRangeAdd(string strFriendlyName, int nStartPosInMs, int nEndPosInMs, System.Drawing.Color colorBack,
            System.Drawing.Color colorWave, short nReserved)
        {
            // Reset so that a successful add, which never assigns m_errorLast, leaves ERR_NOERROR.
            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            Int32 colorDotBack = m_editor.ColorToInt(colorBack);
            Int32 colorDotWave = m_editor.ColorToInt(colorWave);

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemWaveRangeAdd((short)(m_editor.m_nEditorIndex + 2000), strFriendlyName,
                nStartPosInMs, nEndPosInMs, colorDotBack, colorDotWave, nReserved);

			if (sRes == 0) // Error --> sRes = UniqueID!
			{
				m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
			}
	
            return sRes;
        }

        /// <summary>
        /// Only the three colors of the structure are sent, each packed by ColorToInt. A result of
        /// 0 again means failure, with the reason taken from GetLastError.
        /// </summary>
        public short GraphicItemWaveRangeAdd(string strFriendlyName, string strDescription, int nStartPosInMs, int nEndPosInMs, WANALYZER_WAVE_RANGE settings)
        {
            JalteBex.WANALYZER_WAVE_RANGE_DLL settingsDLL = new JalteBex.WANALYZER_WAVE_RANGE_DLL();

            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

            settingsDLL.colorBack = m_editor.ColorToInt(settings.colorBack);
            settingsDLL.colorWaveLinePeak = m_editor.ColorToInt(settings.colorWaveLinePeak);
            settingsDLL.colorWaveLineCenter = m_editor.ColorToInt(settings.colorWaveLineCenter);

            short sRes = m_editor.DJ.WaveformAnalyzerGraphicItemWaveRangeAddEx((short)(m_editor.m_nEditorIndex + 2000), strFriendlyName,
                strDescription, nStartPosInMs, nEndPosInMs, ref settingsDLL);

			if (sRes == 0) // Error --> sRes = UniqueID!
			{
				m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
			}
	
			return sRes;
        }

        /// <summary>
        /// Sends the two packed colors and nReserved for an existing item.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GraphicItemWaveRangeParamsSet(short nUniqueID, System.Drawing.Color colorBack,
            System.Drawing.Color colorWave, short nReserved)
        {
            Int32 colorDotBack = m_editor.ColorToInt(colorBack);
            Int32 colorDotWave = m_editor.ColorToInt(colorWave);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemWaveRangeSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, colorDotBack, colorDotWave, nReserved);
            
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Packs the three structure colors and sends them by ref.
        /// </summary>
        public enumErrorCodes GraphicItemWaveRangeParamsSet(short nUniqueID, WANALYZER_WAVE_RANGE settings)
        {
            JalteBex.WANALYZER_WAVE_RANGE_DLL settingsDLL = new JalteBex.WANALYZER_WAVE_RANGE_DLL();

            settingsDLL.colorBack = m_editor.ColorToInt(settings.colorBack);
            settingsDLL.colorWaveLinePeak = m_editor.ColorToInt(settings.colorWaveLinePeak);
            settingsDLL.colorWaveLineCenter = m_editor.ColorToInt(settings.colorWaveLineCenter);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemWaveRangeSetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Only the three colors are read back. An early return on failure leaves settings
        /// unchanged.
        /// </summary>
        public enumErrorCodes GraphicItemWaveRangeParamsGet(short nUniqueID, ref WANALYZER_WAVE_RANGE settings)
        {
            JalteBex.WANALYZER_WAVE_RANGE_DLL settingsDLL = new JalteBex.WANALYZER_WAVE_RANGE_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemWaveRangeGetParamsEx((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
			if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
			{
				return m_editor.m_errorLast;
			}

            m_editor.IntToColor(settingsDLL.colorBack, ref settings.colorBack);
            m_editor.IntToColor(settingsDLL.colorWaveLinePeak, ref settings.colorWaveLinePeak);
            m_editor.IntToColor(settingsDLL.colorWaveLineCenter, ref settings.colorWaveLineCenter);

            return m_editor.m_errorLast;
        }

#endregion // WAVE RANGE
#region BUDDY PICTURE
        /// <summary>
        /// Attaches a picture from strPathname to an existing item. The path is checked with false,
        /// as a read path, and bKeepVisible is encoded as a short 1 or 0 by the ternary.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyPictureSetFromFile(short nUniqueID, string strPathname,
			WANALYZER_BUDDY_PICTURE settings)
		{
			strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            JalteBex.WANALYZER_BUDDY_PICTURE_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_PICTURE_DLL();

            settingsDLL.colorTransp = m_editor.ColorToInt(settings.colorTransp);
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment = (int)settings.nAlignment;
            settingsDLL.nResizeWidth = settings.nResizeWidth;
            settingsDLL.nResizeHeight = settings.nResizeHeight;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureSet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, strPathname, ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Has the same settings packing as the file form, but the picture bytes come from a
        /// MemoryStream.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyPictureSetFromMemory(short nUniqueID, System.IO.MemoryStream ms, 
            WANALYZER_BUDDY_PICTURE settings)
        {
            JalteBex.WANALYZER_BUDDY_PICTURE_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_PICTURE_DLL();
            
            settingsDLL.colorTransp = m_editor.ColorToInt(settings.colorTransp);
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment = (int)settings.nAlignment;
            settingsDLL.nResizeWidth = settings.nResizeWidth;
            settingsDLL.nResizeHeight = settings.nResizeHeight;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

            // GetBuffer returns the stream's internal array without copying it, and that array can
            // be longer than the data, so ms.Length is passed as the byte count. Data is taken
            // from index 0 whatever ms.Position is. GetBuffer throws UnauthorizedAccessException
            // when the stream was built over an array without a publicly visible buffer.
            byte[] buffer = ms.GetBuffer();
            int pBufferLength = (int)ms.Length;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureSetFromMemory((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, buffer, pBufferLength, ref settingsDLL);

            return m_editor.m_errorLast;
        }

		/// <summary>
		/// The handle is narrowed by (int)hBitmap, which throws OverflowException on a 64-bit
		/// process if the value does not fit in an int.
		/// </summary>
		public enumErrorCodes GraphicItemBuddyPictureSetFromHandle(short nUniqueID, IntPtr hBitmap,
			WANALYZER_BUDDY_PICTURE settings)
		{
            JalteBex.WANALYZER_BUDDY_PICTURE_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_PICTURE_DLL();

            settingsDLL.colorTransp = m_editor.ColorToInt(settings.colorTransp);
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment = (int)settings.nAlignment;
            settingsDLL.nResizeWidth = settings.nResizeWidth;
            settingsDLL.nResizeHeight = settings.nResizeHeight;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureSetFromHandle((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, (int)hBitmap, ref settingsDLL);

            return m_editor.m_errorLast;
		}

        /// <summary>
        /// The handle arrives through an int local that starts at 0, so if the call leaves it
        /// untouched, hBitmap becomes IntPtr.Zero. hBitmap is overwritten even when the call fails.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyPictureGet(short nUniqueID, ref IntPtr hBitmap)
        {
            int hBitmapAux = 0;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureGet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref hBitmapAux);
            hBitmap = (IntPtr)hBitmapAux;

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The six fields are packed exactly as in the three set-picture methods. Only the
        /// parameters are sent here, with no picture.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyPictureParamsSet(short nUniqueID, WANALYZER_BUDDY_PICTURE settings)
        {
            JalteBex.WANALYZER_BUDDY_PICTURE_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_PICTURE_DLL();

            settingsDLL.colorTransp = m_editor.ColorToInt(settings.colorTransp);
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment= (int)settings.nAlignment;
            settingsDLL.nResizeWidth = settings.nResizeWidth;
            settingsDLL.nResizeHeight = settings.nResizeHeight;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns early on failure. bKeepVisible is read back as true only for 1.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyPictureParamsGet(short nUniqueID, ref WANALYZER_BUDDY_PICTURE settings)
        {
            JalteBex.WANALYZER_BUDDY_PICTURE_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_PICTURE_DLL();


            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyPictureGetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
			if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
			{
				return m_editor.m_errorLast;
			}

            m_editor.IntToColor(settingsDLL.colorTransp, ref settings.colorTransp);
            settings.nTranspFactor = settingsDLL.nTranspFactor;
            settings.nAlignment = (enumBuddyAlignment)settingsDLL.nAlignment;
            settings.nResizeWidth = settingsDLL.nResizeWidth;
            settings.nResizeHeight = settingsDLL.nResizeHeight;
            settings.bKeepVisible = (settingsDLL.bKeepVisible == 1 ? true : false);

            return m_editor.m_errorLast;
        }
#endregion // BUDDY PICTURE
#region BUDDY TEXT
        /// <summary>
        /// Sets an item's text together with its appearance and font. The font travels as LOGFONT
        /// fields copied into an ADJ_LOGFONT_DLL, plus a separate face-name string.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyTextSet(short nUniqueID, string strText, WANALYZER_BUDDY_TEXT settings, 
            ref System.Drawing.Font fontText)
        {
            JalteBex.WANALYZER_BUDDY_TEXT_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_TEXT_DLL();

			settingsDLL.colorText = m_editor.ColorToInt(settings.colorText);
            settingsDLL.colorTextOutline = m_editor.ColorToInt(settings.colorTextOutline);
            settingsDLL.nOutlineWidth = settings.nOutlineWidth;
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment = (int)settings.nAlignment;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

            JalteBex.ADJ_LOGFONT_DLL lf = new JalteBex.ADJ_LOGFONT_DLL();
			LOGFONT LogFontText = new LOGFONT();

			// Font.ToLogFont fills LogFontText. The copy below goes field by field because
			// ADJ_LOGFONT_DLL and LOGFONT are different types.
			fontText.ToLogFont(LogFontText);

			lf.lfHeight = LogFontText.lfHeight;
			lf.lfWidth = LogFontText.lfWidth;
			lf.lfEscapement = LogFontText.lfEscapement;
			lf.lfOrientation = LogFontText.lfOrientation;
			lf.lfWeight = LogFontText.lfWeight;
			lf.lfItalic = LogFontText.lfItalic;
			lf.lfUnderline = LogFontText.lfUnderline;
			lf.lfStrikeOut = LogFontText.lfStrikeOut;
			lf.lfCharSet = LogFontText.lfCharSet;
			lf.lfOutPrecision = LogFontText.lfOutPrecision;
			lf.lfClipPrecision = LogFontText.lfClipPrecision;
			lf.lfQuality = LogFontText.lfQuality;
			lf.lfPitchAndFamily = LogFontText.lfPitchAndFamily;

			// The face name is taken from fontText.Name, not from the LOGFONT just filled, and
			// goes to the call as its own argument.
			string strFaceName = fontText.Name;

			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyTextSet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, strText, ref settingsDLL, ref lf, strFaceName);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Reads an item's text and font into caller-side char buffers of 1024 and 256 chars, with
        /// their lengths passed by ref. On failure it returns before strText or fontText are
        /// changed.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyTextGet(short nUniqueID, ref String strText, ref System.Drawing.Font fontText)
        {
            int nTextLength = 1024;
            int nFontNameLength = 256;
            char[] pText = new char[nTextLength];
            char[] pFontName = new char[nFontNameLength];
            JalteBex.ADJ_LOGFONT_DLL lf = new JalteBex.ADJ_LOGFONT_DLL();

			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyTextGet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, pText, ref nTextLength, ref lf, pFontName, ref nFontNameLength);
            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
            {
                return m_editor.m_errorLast;
            }

            // The text is cut to the length the call leaves in nTextLength. That value must lie
            // within 0–1024, or the string constructor throws ArgumentOutOfRangeException. Trim
            // then drops surrounding whitespace.
            strText = new string(pText,0,nTextLength);
            strText = strText.Trim();

            // Rebuilds a LOGFONT from the ADJ_LOGFONT_DLL field by field, the reverse of the copy
            // in GraphicItemBuddyTextSet.
            LOGFONT LogFontText = new LOGFONT();

			LogFontText.lfHeight = lf.lfHeight;
			LogFontText.lfWidth = lf.lfWidth;
			LogFontText.lfEscapement = lf.lfEscapement;
			LogFontText.lfOrientation = lf.lfOrientation;
			LogFontText.lfWeight = lf.lfWeight;
			LogFontText.lfItalic = lf.lfItalic;
			LogFontText.lfUnderline = lf.lfUnderline;
			LogFontText.lfStrikeOut = lf.lfStrikeOut;
			LogFontText.lfCharSet = lf.lfCharSet;
			LogFontText.lfOutPrecision = lf.lfOutPrecision;
			LogFontText.lfClipPrecision = lf.lfClipPrecision;
			LogFontText.lfQuality = lf.lfQuality;
			LogFontText.lfPitchAndFamily = lf.lfPitchAndFamily;
			// The whole 256-char buffer becomes the face name. The trailing '\0' chars, which
			// char.IsWhiteSpace does not count as whitespace, are removed before Trim.
			LogFontText.lfFaceName = new string(pFontName);
            LogFontText.lfFaceName = LogFontText.lfFaceName.TrimEnd('\0').Trim();

            // Font.FromLogFont builds a new Font, and the ref parameter is pointed at it.
            fontText = Font.FromLogFont(LogFontText);

            return m_editor.m_errorLast;
        }
        /// <summary>
        /// Unlike GraphicItemBuddyTextSet, no text or font is sent; only the six appearance fields
        /// are sent.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyTextParamsSet(short nUniqueID, WANALYZER_BUDDY_TEXT settings)
        {
            JalteBex.WANALYZER_BUDDY_TEXT_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_TEXT_DLL();

            settingsDLL.colorText = m_editor.ColorToInt(settings.colorText);
            settingsDLL.colorTextOutline = m_editor.ColorToInt(settings.colorTextOutline);
            settingsDLL.nOutlineWidth = settings.nOutlineWidth;
            settingsDLL.nTranspFactor = settings.nTranspFactor;
            settingsDLL.nAlignment = (int)settings.nAlignment;
            settingsDLL.bKeepVisible = (short)(settings.bKeepVisible == true ? 1 : 0);

			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyTextSetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
            
			return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns early on failure. The two colors go through IntToColor, and bKeepVisible is true
        /// only for 1.
        /// </summary>
        public enumErrorCodes GraphicItemBuddyTextParamsGet(short nUniqueID, ref WANALYZER_BUDDY_TEXT settings)
        {
            JalteBex.WANALYZER_BUDDY_TEXT_DLL settingsDLL = new JalteBex.WANALYZER_BUDDY_TEXT_DLL();

			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemBuddyTextGetParams((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref settingsDLL);
			if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
			{
				return m_editor.m_errorLast;
			}

            m_editor.IntToColor(settingsDLL.colorText, ref settings.colorText);
            m_editor.IntToColor(settingsDLL.colorTextOutline, ref settings.colorTextOutline);
            settings.nOutlineWidth = settingsDLL.nOutlineWidth;
            settings.nTranspFactor = settingsDLL.nTranspFactor;
            settings.nAlignment = (enumBuddyAlignment) settingsDLL.nAlignment;
            settings.bKeepVisible = (settingsDLL.bKeepVisible == 1 ? true : false);
            

            return m_editor.m_errorLast;
        }
#endregion // BUDDY TEXT
#region generic

        /// <summary>
        /// Takes an id as returned by the graphic-item add methods.
        /// </summary>
        public enumErrorCodes GraphicItemRemove(short nUniqueID)
        {
			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemRemove((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Makes the same call as GraphicItemHorzPositionSet; only the EditorBrowsable attribute
        /// differs. GraphicItemPositionGet and GraphicItemHorzPositionGet pair up the same way.
        /// </summary>
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GraphicItemPositionSet(short nUniqueID, int nStartPosInMs, int nEndPosInMs)
        {
			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemPositionSet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, nStartPosInMs, nEndPosInMs);
            
			return m_editor.m_errorLast;
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes GraphicItemPositionGet(short nUniqueID, ref int nStartPosInMs, ref int nEndPosInMs)
        {
			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemPositionGet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref nStartPosInMs, ref nEndPosInMs);
            
			return m_editor.m_errorLast;
        }

        public enumErrorCodes GraphicItemHorzPositionSet(short nUniqueID, int nStartPosInMs, int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemPositionSet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, nStartPosInMs, nEndPosInMs);
            
			return m_editor.m_errorLast;
        }

        public enumErrorCodes GraphicItemHorzPositionGet(short nUniqueID, ref int nStartPosInMs, ref int nEndPosInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemPositionGet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref nStartPosInMs, ref nEndPosInMs);
            
			return m_editor.m_errorLast;
        }

        /// <summary>
        /// The vertical position is an int percentage passed unchanged. No range check is made
        /// here.
        /// </summary>
        public enumErrorCodes GraphicItemVertPositionSet(short nUniqueID, int nPosInPerc)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemVertPositionSet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, nPosInPerc);
            
			return m_editor.m_errorLast;
        }

        public enumErrorCodes GraphicItemVertPositionGet(short nUniqueID, ref int nPosInPerc)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemVertPositionGet((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref nPosInPerc);

			return m_editor.m_errorLast;
        }

        /// <summary>
        /// Unlike VerticalLineNameGet, the length goes by ref, and the string is cut to whatever
        /// value the call leaves in nLength. That value has to stay within 0–1024, or the string
        /// constructor throws ArgumentOutOfRangeException.
        /// </summary>
        public string GraphicItemNameGet(short nUniqueId)
        {
            char[] str = new char[1024];
			int nLength = 1024;

            short sRes;

			sRes = m_editor.DJ.WaveformAnalyzerGraphicItemGetName((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, str, ref nLength);

            if (sRes == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                // The string is cut at nLength instead of being taken whole, so no '\0' trimming
                // is applied; Trim removes only surrounding whitespace.
                string s = new string(str, 0, nLength);
                return s.Trim(); //Remove not used chars
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)sRes;
                return "";
            }

        }

        public enumErrorCodes GraphicItemNameSet(short nUniqueId, string strFriendlyName)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemSetName((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueId, strFriendlyName);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Uses the same buffer scheme as GraphicItemNameGet: 1024 chars, length by ref, an empty
        /// string on failure with the code in m_errorLast.
        /// </summary>
        public string GraphicItemDescriptionGet(short nUniqueId)
        {
            char[] str = new char[1024];
			int nLength = 1024;

            short sRes;

			sRes = m_editor.DJ.WaveformAnalyzerGraphicItemGetDescription((short)(m_editor.m_nEditorIndex + 2000), nUniqueId, str, ref nLength);

            if (sRes == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                string s = new string(str,0,nLength);
                return s.Trim(); //Remove not used chars
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)sRes;
                return "";
            }

        }

        public enumErrorCodes GraphicItemDescriptionSet(short nUniqueId, string strDescription)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemSetDescription((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueId, strDescription);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The id and bShow pass unchanged.
        /// </summary>
        public enumErrorCodes GraphicItemShow(short nUniqueID, bool bShow)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemShow((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, bShow);
            
			return m_editor.m_errorLast;
        }

        /// <summary>
        /// nAuxType starts at 0 and is cast to the enum even when the call fails, so nType is
        /// always overwritten.
        /// </summary>
        public enumErrorCodes GraphicItemTypeGet(short nUniqueID, ref enumGraphicItemType nType)
        {
            short nAuxType = 0;

			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemGetType((short)(m_editor.m_nEditorIndex + 2000),
                nUniqueID, ref nAuxType);

            nType = (enumGraphicItemType)nAuxType;
            
			return m_editor.m_errorLast;
        }

        /// <summary>
        /// The path is checked with true, as a written file.
        /// </summary>
        public enumErrorCodes GraphicItemsSave(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsSave((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The path is checked with false, as a read file.
        /// </summary>
        public enumErrorCodes GraphicItemsLoad(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsLoad((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Uses the same GetBuffer and Length handling as GraphicItemBuddyPictureSetFromMemory: the
        /// content from index 0 up to ms.Length is passed, whatever ms.Position is.
        /// </summary>
        public enumErrorCodes GraphicItemsLoadFromMemory(System.IO.MemoryStream ms)
        {
            byte[] buffer = ms.GetBuffer();
            int pBufferLength = (int)ms.Length;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsLoadFromBuffer((short)(m_editor.m_nEditorIndex + 2000), buffer, pBufferLength);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The mask is cast to int and bEnable passes unchanged.
        /// </summary>
        public enumErrorCodes GraphicItemsMouseMoveEnable(enumGraphicItemMaskValues nGraphicItemsMask,
            bool bEnable)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerEnableGraphicItemsMouseMove((short)(m_editor.m_nEditorIndex + 2000),
                (int)nGraphicItemsMask, bEnable);
            
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// With GraphicItemUniqueIdGet, this lets a caller walk the items of one type: read the
        /// count, then fetch ids by index.
        /// </summary>
        public enumErrorCodes GraphicItemsTypeCountGet(enumGraphicItemType nType, ref short nCount)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsCountGet((short)(m_editor.m_nEditorIndex + 2000),
                (short)nType, ref nCount);
            
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The type is narrowed to short. The index and the ref id go to the call as they are.
        /// </summary>
        public enumErrorCodes GraphicItemUniqueIdGet(enumGraphicItemType nType, short nIndex, ref short nUniqueId)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemUniqueIdGet((short)(m_editor.m_nEditorIndex + 2000),
                (short)nType, nIndex, ref nUniqueId);
            
            return m_editor.m_errorLast;
        }

        public enumErrorCodes GraphicItemsTypeShow(enumGraphicItemType nType, bool bShow)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsTypeShow((short)(m_editor.m_nEditorIndex + 2000),
                (short)nType, bShow);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Acts on all items of one type at once, with the type narrowed to short.
        /// </summary>
        public enumErrorCodes GraphicItemsTypeRemove(enumGraphicItemType nType)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsTypeRemove((short)(m_editor.m_nEditorIndex + 2000),
                (short)nType);

            return m_editor.m_errorLast;
        }

#endregion // GENERIC

#endregion // GRAPHIC ITEM

#region SETTINGS


        /// <summary>
        /// Returns before touching settings if the call fails. Flags map to true only for 1, the
        /// three colors go through IntToColor into the ref fields, and enums are plain casts.
        /// </summary>
        public enumErrorCodes SettingsGeneralGet(ref WANALYZER_GENERAL_SETTINGS settings)
        {
            JalteBex.WANALYZER_GENERAL_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_GENERAL_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetGeneralSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
            {
                return m_editor.m_errorLast;
            }

            settings.bAppearance3d = (settingsDLL.bAppearance3d == 1 ? true : false);
            settings.nResolution = (enumAnalyzerResolutions) settingsDLL.nResolution;
            settings.fHorizontalZoomFactor = settingsDLL.fHorizontalZoomFactor;
            settings.fVerticalZoomFactor = settingsDLL.fVerticalZoomFactor;
            settings.nPositionLineWidth = settingsDLL.nPositionLineWidth;
            settings.nPositionLineDashStyle = (enumWaveformLineDashStyles)settingsDLL.nPositionLineDashStyle;
            m_editor.IntToColor(settingsDLL.colorPositionLine, ref settings.colorPositionLine);
            settings.nPlaybackLineWidth = settingsDLL.nPlaybackLineWidth;
            settings.nPlaybackLineDashStyle = (enumWaveformLineDashStyles)settingsDLL.nPlaybackLineDashStyle;
            settings.bPlaybackLineVisible = (settingsDLL.bPlaybackLineVisible == 1 ? true : false);
            m_editor.IntToColor(settingsDLL.colorPlaybackLine, ref settings.colorPlaybackLine);
            settings.nPositionLineHighCap = (enumLineCaps) settingsDLL.nPositionLineHighCap;
            settings.nPositionLineLowCap = (enumLineCaps) settingsDLL.nPositionLineLowCap;
            settings.nPositionLineDashCap = (enumLineDashCaps)settingsDLL.nPositionLineDashCap;
            settings.nPositionLineTranspFactor = settingsDLL.nPositionLineTranspFactor;
            settings.nPlaybackLineHighCap = (enumLineCaps) settingsDLL.nPlaybackLineHighCap;
            settings.nPlaybackLineLowCap = (enumLineCaps) settingsDLL.nPlaybackLineLowCap;
            settings.nPlaybackLineDashCap = (enumLineDashCaps)settingsDLL.nPlaybackLineDashCap;
            settings.nPlaybackLineTranspFactor = settingsDLL.nPlaybackLineTranspFactor;
            settings.bVerticalLinesOnTimeRuler = (settingsDLL.bVerticalLinesOnTimeRuler == 1 ? true : false);
            settings.bAutoRefresh = (settingsDLL.bAutoRefresh == 1 ? true : false);


            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Each bool is encoded as a short 1 or 0 by the ternary and cast. Enums widen to int, and
        /// colors are packed by ColorToInt.
        /// </summary>
        public enumErrorCodes SettingsGeneralSet(WANALYZER_GENERAL_SETTINGS settings)
        {
            JalteBex.WANALYZER_GENERAL_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_GENERAL_SETTINGS_DLL();

            settingsDLL.bAppearance3d = (short)(settings.bAppearance3d == true ? 1 : 0);
            settingsDLL.nResolution = (int)settings.nResolution;
            settingsDLL.fHorizontalZoomFactor = settings.fHorizontalZoomFactor;
            settingsDLL.fVerticalZoomFactor = settings.fVerticalZoomFactor;
            settingsDLL.nPositionLineWidth = settings.nPositionLineWidth;
            settingsDLL.nPositionLineDashStyle = (int)settings.nPositionLineDashStyle;
            settingsDLL.colorPositionLine = m_editor.ColorToInt(settings.colorPositionLine);
            settingsDLL.bPlaybackLineVisible = (short)(settings.bPlaybackLineVisible == true ? 1 : 0);
            settingsDLL.nPlaybackLineWidth = settings.nPlaybackLineWidth;
            settingsDLL.nPlaybackLineDashStyle = (int)settings.nPlaybackLineDashStyle;
            settingsDLL.colorPlaybackLine = m_editor.ColorToInt(settings.colorPlaybackLine);
            settingsDLL.nPositionLineHighCap = (int)settings.nPositionLineHighCap;
            settingsDLL.nPositionLineLowCap = (int)settings.nPositionLineLowCap;
            settingsDLL.nPositionLineDashCap = (int)settings.nPositionLineDashCap;
            settingsDLL.nPositionLineTranspFactor = settings.nPositionLineTranspFactor;
            settingsDLL.nPlaybackLineHighCap = (int)settings.nPlaybackLineHighCap;
            settingsDLL.nPlaybackLineLowCap = (int)settings.nPlaybackLineLowCap;
            settingsDLL.nPlaybackLineDashCap = (int)settings.nPlaybackLineDashCap;
            settingsDLL.nPlaybackLineTranspFactor = settings.nPlaybackLineTranspFactor;
            settingsDLL.bVerticalLinesOnTimeRuler = (short)(settings.bVerticalLinesOnTimeRuler == true ? 1 : 0);
            settingsDLL.bAutoRefresh = (short)(settings.bAutoRefresh == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetGeneralSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns early on failure. The mask and the enums are plain casts, so undefined values
        /// pass through unchecked.
        /// </summary>
        public enumErrorCodes SettingsScrollbarsGet(ref WANALYZER_SCROLLBARS_SETTINGS settings)
        {
            JalteBex.WANALYZER_SCROLLBARS_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_SCROLLBARS_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetScrollbarsSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
            {
                return m_editor.m_errorLast;
            }

            settings.nHeightInPixels = settingsDLL.nHeightInPixels;
            settings.nType = (enumWaveScrollbarType) settingsDLL.nType;
            settings.nGraphicItemsMask = (enumGraphicItemMaskValues) settingsDLL.nGraphicItemsMask;
            settings.bVisibleTop = (settingsDLL.bVisibleTop == 1 ? true : false);
            settings.bVisibleBottom = (settingsDLL.bVisibleBottom == 1 ? true : false);
            m_editor.IntToColor(settingsDLL.colorBackground, ref settings.colorBackground);
            m_editor.IntToColor(settingsDLL.colorThumb, ref settings.colorThumb);
            m_editor.IntToColor(settingsDLL.colorVisibleRange, ref settings.colorVisibleRange);
            settings.nVisibleRangeType = (enumScrollbarWaveVisibleRangeType) settingsDLL.nVisibleRangeType;
            settings.nVisibleRangeTranspGlassFactor = settingsDLL.nVisibleRangeTranspGlassFactor;
            settings.nVisibleRangeLinesWidth = settingsDLL.nVisibleRangeLinesWidth;
            settings.bEnabledDuringPlayback = (settingsDLL.bEnabledDuringPlayback == 1 ? true : false);
            settings.nTransparentGlassType = (enumTranspGlassType) settingsDLL.nTransparentGlassType;
            settings.nTransparentGlassPos3D = settingsDLL.nTransparentGlassPos3D;
            settings.bTransparentGlassInvert3D = (settingsDLL.bTransparentGlassInvert3D == 1 ? true : false);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Packs the scrollbar fields the same way as SettingsGeneralSet: short 1/0 flags, int
        /// enums and packed colors.
        /// </summary>
        public enumErrorCodes SettingsScrollbarsSet(WANALYZER_SCROLLBARS_SETTINGS settings)
        {
            JalteBex.WANALYZER_SCROLLBARS_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_SCROLLBARS_SETTINGS_DLL();

            settingsDLL.nHeightInPixels = settings.nHeightInPixels;
            settingsDLL.nType = (int)settings.nType;
            settingsDLL.nGraphicItemsMask = (int)settings.nGraphicItemsMask;
            settingsDLL.bVisibleTop = (short)(settings.bVisibleTop == true ? 1 : 0);
            settingsDLL.bVisibleBottom = (short)(settings.bVisibleBottom == true ? 1 : 0);
            settingsDLL.colorBackground = m_editor.ColorToInt(settings.colorBackground);
            settingsDLL.colorThumb = m_editor.ColorToInt(settings.colorThumb);
            settingsDLL.colorVisibleRange = m_editor.ColorToInt(settings.colorVisibleRange);
            settingsDLL.nVisibleRangeType = (int)settings.nVisibleRangeType;
            settingsDLL.nVisibleRangeTranspGlassFactor = settings.nVisibleRangeTranspGlassFactor;
            settingsDLL.nVisibleRangeLinesWidth = settings.nVisibleRangeLinesWidth;
            settingsDLL.bEnabledDuringPlayback = (short)(settings.bEnabledDuringPlayback == true ? 1 : 0);
            settingsDLL.nTransparentGlassType = (int)settings.nTransparentGlassType;
            settingsDLL.nTransparentGlassPos3D = settings.nTransparentGlassPos3D;
            settingsDLL.bTransparentGlassInvert3D = (short)(settings.bTransparentGlassInvert3D == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetScrollbarsSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Fetches the ruler settings together with the ruler font. The font arrives as an
        /// ADJ_LOGFONT_DLL plus a 256-char face-name buffer and is rebuilt into a new Font that
        /// replaces fontText. On failure neither settings nor fontText is touched.
        /// </summary>
        public enumErrorCodes SettingsRulersGet(ref WANALYZER_RULERS_SETTINGS settings, ref System.Drawing.Font fontText)
        {
            int nFontNameLength = 256;
            char[] pFontName = new char[nFontNameLength];
            JalteBex.WANALYZER_RULERS_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_RULERS_SETTINGS_DLL();
            JalteBex.ADJ_LOGFONT_DLL lf = new JalteBex.ADJ_LOGFONT_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetRulersSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL, ref lf, pFontName, ref nFontNameLength);

            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
            {
                return m_editor.m_errorLast;
            }

            settings.nAmplitudeScale = (enumVolumeScales) settingsDLL.nAmplitudeScale;
            settings.bVisibleLeft = (settingsDLL.bVisibleLeft == 1 ? true : false);
            settings.bTicksLeft = (settingsDLL.bTicksLeft == 1 ? true : false);
            settings.bVisibleRight = (settingsDLL.bVisibleRight == 1 ? true : false);
            settings.bTicksRight = (settingsDLL.bTicksRight == 1 ? true : false);
            settings.bVisibleTop = (settingsDLL.bVisibleTop == 1 ? true : false);
            settings.bTicksTop = (settingsDLL.bTicksTop == 1 ? true : false);
            settings.bVisibleBottom = (settingsDLL.bVisibleBottom == 1 ? true : false);
            settings.bTicksBottom = (settingsDLL.bTicksBottom == 1 ? true : false);
            m_editor.IntToColor(settingsDLL.colorBackground, ref settings.colorBackground);
            m_editor.IntToColor(settingsDLL.colorTicks, ref settings.colorTicks);
            m_editor.IntToColor(settingsDLL.colorText, ref settings.colorText);
            settings.nTopRulerHeightInPix = settingsDLL.nTopRulerHeightInPix;
            settings.nBottomRulerHeightInPix = settingsDLL.nBottomRulerHeightInPix;
            settings.nVertRulerWidthInPix = settingsDLL.nVertRulerWidthInPix;
            settings.fTimeTicksFrequencyInPix = settingsDLL.fTimeTicksFrequencyInPix;

			// The field-by-field copy back into LOGFONT mirrors the one in
			// GraphicItemBuddyTextGet.
			LOGFONT LogFontText = new LOGFONT();

			LogFontText.lfHeight = lf.lfHeight;
			LogFontText.lfWidth = lf.lfWidth;
			LogFontText.lfEscapement = lf.lfEscapement;
			LogFontText.lfOrientation = lf.lfOrientation;
			LogFontText.lfWeight = lf.lfWeight;
			LogFontText.lfItalic = lf.lfItalic;
			LogFontText.lfUnderline = lf.lfUnderline;
			LogFontText.lfStrikeOut = lf.lfStrikeOut;
			LogFontText.lfCharSet = lf.lfCharSet;
			LogFontText.lfOutPrecision = lf.lfOutPrecision;
			LogFontText.lfClipPrecision = lf.lfClipPrecision;
			LogFontText.lfQuality = lf.lfQuality;
			LogFontText.lfPitchAndFamily = lf.lfPitchAndFamily;
			// The trailing '\0' chars, which char.IsWhiteSpace does not count as whitespace, are
			// removed before Trim. That strips the buffer's unused tail so FromLogFont receives the
			// bare face name.
			LogFontText.lfFaceName = new string(pFontName);
            LogFontText.lfFaceName = LogFontText.lfFaceName.TrimEnd('\0').Trim();

            // fontText is replaced by a new Font built from the rebuilt LOGFONT.
            fontText = Font.FromLogFont(LogFontText);
            
            return m_editor.m_errorLast;
        }
        
        /// <summary>
        /// Differs from SettingsRulersGet in how the font is sent: as a GDI font handle from
        /// Font.ToHfont, not as LOGFONT fields and a name.
        /// </summary>
        public enumErrorCodes SettingsRulersSet(WANALYZER_RULERS_SETTINGS settings, System.Drawing.Font fontText)
        {
            JalteBex.WANALYZER_RULERS_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_RULERS_SETTINGS_DLL();

            settingsDLL.nAmplitudeScale = (int)settings.nAmplitudeScale;
            settingsDLL.bVisibleLeft = (short)(settings.bVisibleLeft == true ? 1 : 0);
            settingsDLL.bTicksLeft = (short)(settings.bTicksLeft == true ? 1 : 0);
            settingsDLL.bVisibleRight = (short)(settings.bVisibleRight == true ? 1 : 0);
            settingsDLL.bTicksRight = (short)(settings.bTicksRight == true ? 1 : 0);
            settingsDLL.bVisibleTop = (short)(settings.bVisibleTop == true ? 1 : 0);
            settingsDLL.bTicksTop = (short)(settings.bTicksTop == true ? 1 : 0);
            settingsDLL.bVisibleBottom = (short)(settings.bVisibleBottom == true ? 1 : 0);
            settingsDLL.bTicksBottom = (short)(settings.bTicksBottom == true ? 1 : 0);
            settingsDLL.colorBackground = m_editor.ColorToInt(settings.colorBackground);
            settingsDLL.colorTicks = m_editor.ColorToInt(settings.colorTicks);
            settingsDLL.colorText = m_editor.ColorToInt(settings.colorText);
            settingsDLL.nTopRulerHeightInPix = settings.nTopRulerHeightInPix;
            settingsDLL.nBottomRulerHeightInPix = settings.nBottomRulerHeightInPix;
            settingsDLL.nVertRulerWidthInPix = settings.nVertRulerWidthInPix;
            settingsDLL.fTimeTicksFrequencyInPix = settings.fTimeTicksFrequencyInPix;

            // ToHfont creates a GDI font handle on each call. The (int) cast narrows the IntPtr,
            // which throws OverflowException on a 64-bit process if the value does not fit in an
            // int.
            int hFont = (int)fontText.ToHfont();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetRulersSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL, hFont);
            
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Returns early on failure. The eight colors go through IntToColor, and the three flags
        /// are true only for 1.
        /// </summary>
        public enumErrorCodes SettingsWaveGet(ref WANALYZER_WAVEFORM_SETTINGS settings)
        {
            JalteBex.WANALYZER_WAVEFORM_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_WAVEFORM_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGetWaveSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
            {
                return m_editor.m_errorLast;
            }

            settings.nStereoVisualizationMode = (enumWaveformStereoModes) settingsDLL.nStereoVisualizationMode;
            m_editor.IntToColor(settingsDLL.colorWaveLinePeak, ref settings.colorWaveLinePeak);
            m_editor.IntToColor(settingsDLL.colorWaveLineCenter, ref settings.colorWaveLineCenter);
            settings.nWaveLineIntensityFactor = settingsDLL.nWaveLineIntensityFactor;
            m_editor.IntToColor(settingsDLL.colorWaveBackground, ref settings.colorWaveBackground);
            settings.bUseHalfColorsForPeaks = (settingsDLL.bUseHalfColorsForPeaks == 1 ? true : false);
            settings.nSelectionMode = (enumWaveformSelectionMode)settingsDLL.nSelectionMode;
            m_editor.IntToColor(settingsDLL.colorWaveLineSelPeak, ref settings.colorWaveLineSelPeak);
            m_editor.IntToColor(settingsDLL.colorWaveLineSelCenter, ref settings.colorWaveLineSelCenter);
            m_editor.IntToColor(settingsDLL.colorWaveSelBackground, ref settings.colorWaveSelBackground);
            m_editor.IntToColor(settingsDLL.colorTransparentGlass, ref settings.colorTransparentGlass);
            settings.nTransparentGlassFactor = settingsDLL.nTransparentGlassFactor;
            m_editor.IntToColor(settingsDLL.colorVolumeLevelLine, ref settings.colorVolumeLevelLine);
            m_editor.IntToColor(settingsDLL.colorTimeLine, ref settings.colorTimeLine);
            settings.nTransparentGlassType = (enumTranspGlassType) settingsDLL.nTransparentGlassType;
            settings.nTransparentGlassPos3D = settingsDLL.nTransparentGlassPos3D;
            settings.bTransparentGlassInvert3D = (settingsDLL.bTransparentGlassInvert3D == 1 ? true : false);
            settings.bDrawLinesOverWave = (settingsDLL.bDrawLinesOverWave == 1 ? true : false);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// nSelectionMode is cast to short, while the other enums here are cast to int.
        /// </summary>
        public enumErrorCodes SettingsWaveSet(WANALYZER_WAVEFORM_SETTINGS settings)
        {
            JalteBex.WANALYZER_WAVEFORM_SETTINGS_DLL settingsDLL = new JalteBex.WANALYZER_WAVEFORM_SETTINGS_DLL();

            settingsDLL.nStereoVisualizationMode = (int)settings.nStereoVisualizationMode;
            settingsDLL.colorWaveLinePeak = m_editor.ColorToInt(settings.colorWaveLinePeak);
            settingsDLL.colorWaveLineCenter = m_editor.ColorToInt(settings.colorWaveLineCenter);
            settingsDLL.nWaveLineIntensityFactor = settings.nWaveLineIntensityFactor;
            settingsDLL.colorWaveBackground = m_editor.ColorToInt(settings.colorWaveBackground);
            settingsDLL.bUseHalfColorsForPeaks = (short)(settings.bUseHalfColorsForPeaks == true ? 1 : 0);
            settingsDLL.nSelectionMode = (short)settings.nSelectionMode;
            settingsDLL.colorWaveLineSelPeak = m_editor.ColorToInt(settings.colorWaveLineSelPeak);
            settingsDLL.colorWaveLineSelCenter = m_editor.ColorToInt(settings.colorWaveLineSelCenter);
            settingsDLL.colorWaveSelBackground = m_editor.ColorToInt(settings.colorWaveSelBackground);
            settingsDLL.colorTransparentGlass = m_editor.ColorToInt(settings.colorTransparentGlass);
            settingsDLL.nTransparentGlassFactor = settings.nTransparentGlassFactor;
            settingsDLL.colorVolumeLevelLine = m_editor.ColorToInt(settings.colorVolumeLevelLine);
            settingsDLL.colorTimeLine = m_editor.ColorToInt(settings.colorTimeLine);
            settingsDLL.nTransparentGlassType = (int)settings.nTransparentGlassType;
            settingsDLL.nTransparentGlassPos3D = settings.nTransparentGlassPos3D;
            settingsDLL.bTransparentGlassInvert3D = (short)(settings.bTransparentGlassInvert3D == true ? 1 : 0);
            settingsDLL.bDrawLinesOverWave = (short)(settings.bDrawLinesOverWave == true ? 1 : 0);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetWaveSettings((short)(m_editor.m_nEditorIndex + 2000),
                ref settingsDLL);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The path is checked with true, as a written file.
        /// </summary>
        public enumErrorCodes SettingsSave(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSaveSettings((short)(m_editor.m_nEditorIndex + 2000),
                strPathname);

            return m_editor.m_errorLast;
        }

        public enumErrorCodes SettingsLoad(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerLoadSettings((short)(m_editor.m_nEditorIndex + 2000),
                strPathname);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Uses the same GetBuffer and Length handling as the other MemoryStream loaders.
        /// </summary>
        public enumErrorCodes SettingsLoadFromMemory(System.IO.MemoryStream ms)
        {
            byte[] buffer = ms.GetBuffer();
            int pBufferLength = (int)ms.Length;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerLoadSettingsFromBuffer((short)(m_editor.m_nEditorIndex + 2000),
                buffer, pBufferLength);
            
            return m_editor.m_errorLast;
        }

#endregion // SETTINGS

        /// <summary>
        /// The path is checked with true before the call, as for the other saves.
        /// </summary>
        public enumErrorCodes PeaksSave(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, true);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.SoundWaveformPeaksSave((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }

        public enumErrorCodes PeaksLoad(string strPathname)
        {
            strPathname = m_editor.CheckUnicodePathname(strPathname, false);

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.SoundWaveformPeaksLoad((short)(m_editor.m_nEditorIndex + 2000), strPathname);
            return m_editor.m_errorLast;
        }


        /// <summary>
        /// Takes a plain array and an explicit length, unlike the MemoryStream loaders, so the
        /// caller decides how many bytes from the start are read. nBufferLength is passed without
        /// being compared to pBuffer.Length.
        /// </summary>
        public enumErrorCodes PeaksLoadFromMemory(byte[] pBuffer, int nBufferLength)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.SoundWaveformPeaksLoadFromMemory((short)(m_editor.m_nEditorIndex + 2000), pBuffer, nBufferLength);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The duration in ms passes as an int. The channel count is narrowed to short.
        /// </summary>
        public enumErrorCodes SetEmptySettings(int nDurationMs, int nChannels)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSetEmptySettings((short)(m_editor.m_nEditorIndex + 2000), nDurationMs, (short)nChannels);

            return m_editor.m_errorLast;
        }

        public enumErrorCodes ViewModeSet(enumWaveAnalyzerViewModes nMode)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerViewModeSet((short)(m_editor.m_nEditorIndex + 2000), (short)nMode);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// nAuxMode starts at 0 and is cast even when the call fails, so nMode is always
        /// overwritten.
        /// </summary>
        public enumErrorCodes ViewModeGet(ref enumWaveAnalyzerViewModes nMode)
        {
            short nAuxMode=0;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerViewModeGet((short)(m_editor.m_nEditorIndex + 2000), ref nAuxMode);

            nMode = (enumWaveAnalyzerViewModes)nAuxMode;

            return m_editor.m_errorLast;
        }
        #region SnapshotViewSaveToFile

        /// <summary>
        /// The mode and channel are narrowed to short, as is the graphic format. The path and
        /// format parameter pass unchanged.
        /// </summary>
        public enumErrorCodes SnapshotViewSaveToFile(enumWaveSnapshotViewMode nMode, int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, 
            enumWaveformChannels nChannel, string strPathname, enumGraphicFormats nFormat, int nFormatParameter)
        {
            m_editor.m_errorLast =(enumErrorCodes) m_editor.DJ.CreateWaveSnapshotViewOnSizedBitmap((short)(m_editor.m_nEditorIndex + 2000), (short)nMode, nStartPos, 
                nEndPos, nBitmapWidth, nBitmapHeight, (short)nChannel, strPathname, (short)nFormat, nFormatParameter);

            return m_editor.m_errorLast;
        }
#endregion // SnapshotViewSaveToFile

#region SnapshotViewSaveToMemory
        /// <summary>
        /// Makes the same snapshot call with an empty path and a zero format and parameter, then
        /// fetches the handle with GetSoundWaveformBitmap. It returns IntPtr.Zero if the snapshot
        /// call fails.
        /// </summary>
        public IntPtr SnapshotViewSaveToMemory(enumWaveSnapshotViewMode nMode, int nStartPos, int nEndPos, int nBitmapWidth, int nBitmapHeight, 
            enumWaveformChannels nChannel)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.CreateWaveSnapshotViewOnSizedBitmap((short)(m_editor.m_nEditorIndex + 2000), (short)nMode, nStartPos, 
                nEndPos, nBitmapWidth, nBitmapHeight, (short)nChannel, "", 0, 0);

            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
                return (IntPtr)0;

            return (IntPtr)m_editor.DJ.GetSoundWaveformBitmap((short)(m_editor.m_nEditorIndex + 2000));
        }
#endregion // SnapshotViewSaveToMemory

#region SnapshotViewDrawToHdc
        /// <summary>
        /// Takes hDC as an int already, where BitmapViewDrawToHdc takes an IntPtr and narrows it
        /// itself.
        /// </summary>
        public enumErrorCodes SnapshotViewDrawToHdc(enumWaveSnapshotViewMode nMode, int hDC, int nPosLeft, int nPosTop, int nWidth, int nHeight, 
            enumWaveformChannels nChannel, bool bShowMaskedGraphicItems, int nStartPos, int nEndPos)
        {
			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.DrawWaveSnapshotViewOnHDC((short) (m_editor.m_nEditorIndex+2000), (short)nMode, hDC, nPosLeft,
				nPosTop, nWidth, nHeight, (short)nChannel, bShowMaskedGraphicItems, nStartPos, nEndPos);
                
            return m_editor.m_errorLast;
        }
#endregion // SnapshotViewDrawToHdc

#region SnapshotViewGraphicItemsMaskSet
        /// <summary>
        /// Makes the same call as BitmapViewGraphicItemsMaskSet.
        /// </summary>
        public enumErrorCodes SnapshotViewGraphicItemsMaskSet(enumGraphicItemMaskValues nGraphicItemsMask)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerGraphicItemsMaskSet((short)(m_editor.m_nEditorIndex + 2000), (int)nGraphicItemsMask);
            
            return m_editor.m_errorLast;
        }

#endregion // SnapshotViewGraphicItemsMaskSet

#region SnapshotViewGetWidthForWaveform

        /// <summary>
        /// Makes the same call, with the same sign rule, as BitmapViewGetWidth, but reports the
        /// width through nWidth and returns the code. On failure nWidth keeps whatever the caller
        /// passed in.
        /// </summary>
        public enumErrorCodes SnapshotViewGetWidthForWaveform( int nStartPos, int nEndPos, ref int nWidth)
        {
            int nRes = m_editor.DJ.GetSoundWaveformPeaksNumForRange((short)(m_editor.m_nEditorIndex + 2000), nStartPos, nEndPos);

            if (nRes >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                nWidth = nRes;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nRes;
            }

            return m_editor.m_errorLast;
        }

#endregion // SnapshotViewGetWidthForWaveform

        /// <summary>
        /// The argument order differs from the call, where the two separators come before the digit
        /// count. nNumberOfMsDigits is narrowed to short.
        /// </summary>
        public enumErrorCodes SettingsRulersTimeFormatSet(bool bShowHour, int nNumberOfMsDigits, string strHourSeparator,
            string strMsSeparator, bool bRemoveZeroes)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerFormattedTimeSettings((short)(m_editor.m_nEditorIndex + 2000),
                bShowHour, strHourSeparator, strMsSeparator, (short)nNumberOfMsDigits, bRemoveZeroes);

            return m_editor.m_errorLast;
        }

        public enumErrorCodes AutoZoomEnable(bool bEnable)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerAutoZoomEnable((short)(m_editor.m_nEditorIndex + 2000),
                bEnable);

            return m_editor.m_errorLast;

        }

        /// <summary>
        /// Reports a length for the range through the ref int, without touching any buffer.
        /// </summary>
        public enumErrorCodes PeaksBufferLengthGet(int nStartPos, int nEndPos, ref int nBufferLength)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetSoundWaveformPeakLevelsForRangeSize((short)(m_editor.m_nEditorIndex + 2000),
                nStartPos, nEndPos, ref nBufferLength);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// The arrays and nBufferLength go to the call unchanged. This method neither allocates nor
        /// checks them, so sizing them is the caller's job, for instance from PeaksBufferLengthGet
        /// over the same range.
        /// </summary>
        public enumErrorCodes PeaksBufferGet(short nChannel, int nStartPos, int nEndPos, bool bValueInPerc, short[] pBufferMin, 
            short[] pBufferMax, int nBufferLength)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetSoundWaveformPeakLevelsForRange((short)(m_editor.m_nEditorIndex + 2000),
                nChannel, nStartPos, nEndPos, bValueInPerc, pBufferMin, pBufferMax, nBufferLength);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Passes the path, the format narrowed to short, and the format parameter to
        /// WaveformAnalyzerSnapshotWindowSaveToFile for this id.
        /// </summary>
        public enumErrorCodes SnapshotWindowSaveToFile(string strPathname, enumGraphicFormats nFormat, int nFormatParameter)
        {
			m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerSnapshotWindowSaveToFile((short)(m_editor.m_nEditorIndex+2000),
                strPathname, (short)nFormat, nFormatParameter);
                
			return m_editor.m_errorLast;
        }

        /// <summary>
        /// Sends the point xPos, yPos and receives a rectangle id through a short. sRes starts at 0
        /// and is cast even on failure, so nRectangle is always overwritten.
        /// </summary>
        public enumErrorCodes MouseActionRectangleGet(int xPos, int yPos, ref enumWaveAnalyzerRectangles nRectangle)
        {
            short sRes = 0;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformAnalyzerMouseActionRectangleGet((short)(m_editor.m_nEditorIndex+2000),
                xPos, yPos, ref sRes);
            nRectangle = (enumWaveAnalyzerRectangles)sRes;
                
            return m_editor.m_errorLast;
        }

    }
}
