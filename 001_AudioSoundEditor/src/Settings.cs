/*
 * Declares the public, typed settings records that callers fill to style the waveform analyzer,
 * its rulers, scrollbars, lines, ranges and buddy items, as well as the enhanced spectrum and
 * graphic bars. The file also declares a LOGFONT class in the Win32 layout for fonts. Fields use
 * bool, System.Drawing.Color and the enums from Enums.cs, and each struct pairs with a *_DLL
 * record of the same name whose fields are plain ints, shorts and floats. The structs have no
 * behaviour: a default instance has every bool false, every Color equal to Color.Empty and every
 * enum at its 0 member.
 */
using System.Drawing;
using System.Runtime.InteropServices;

namespace AudioSoundEditor
{
    // Display settings as the caller sees them; the managers copy them into the engine's *_DLL
    // records (JalteBex/Interop.cs), turning bools into 0/1 and Colors into 0x00BBGGRR ints.

    public struct GRAPHIC_BAR_SETTINGS
    {
        public bool bAppearance3d, bAutomaticDrop, bSmoothing;
        /// <summary>
        /// In the engine record, a colour with red 0x12, green 0x34 and blue 0x56 becomes
        /// 0x00563412, and its alpha is not carried.
        /// </summary>
        public Color colorBackground, colorEnd, colorStart;
        public enumGraphicBarOrientations nOrientation;
        public enumGraphicBarShapes nShape;
    }

    public struct SPECTR_ENH_GENERAL_SETTINGS
    {
        public bool bAppearance3d, bBackBitmapStretch, bBackBitmapVisible, bDbGridVisible, bFreqGridVisible, bSubGridVisible;
        public Color colorBackground, colorDbGrid, colorFreqGrid, colorSubGrid;
        public enumSpectrumEnhWindowTypes nFFTWindowType;
        public enumSpectrumEnhTypes nGraphType;
        /// <summary>
        /// nResolution is a plain int here, unlike the enumAnalyzerResolutions field in the
        /// waveform analyzer settings.
        /// </summary>
        public int nResolution;
    }

    public struct SPECTR_ENH_RULERS_SETTINGS
    {
        public bool bLinearScale, bScaleBottomVisible, bScaleLeftVisible, bScaleRightVisible, bScaleTopVisible;
        public Color colorBackground, colorText, colorTicks;
    }

    public struct SPECTR_ENH_WAVE_SETTINGS
    {
        public bool bClearSpectralViewOnEnd;
        public Color colorAreaCoveredLeftChan, colorAreaCoveredRightChan, colorAreaLeftChan, colorAreaRightChan, colorLineCoveredLeftChan, colorLineCoveredRightChan, colorLineTopLeftChan, colorLineTopRightChan, colorVertLineSpectralView;
        public int nAreaTransparency;
    }

    public struct WANALYZER_BUDDY_PICTURE
    {
        /// <summary>
        /// In WANALYZER_BUDDY_PICTURE_DLL, bKeepVisible becomes a short and nAlignment becomes an
        /// int holding 0 for left, 1 for center or 2 for right.
        /// </summary>
        public bool bKeepVisible;
        public Color colorTransp;
        public enumBuddyAlignment nAlignment;
        public int nResizeHeight, nResizeWidth, nTranspFactor;
    }

    public struct WANALYZER_BUDDY_TEXT
    {
        public bool bKeepVisible;
        public Color colorText, colorTextOutline;
        public enumBuddyAlignment nAlignment;
        public int nOutlineWidth, nTranspFactor;
    }

    public struct WANALYZER_GENERAL_SETTINGS
    {
        public bool bAppearance3d, bAutoRefresh, bPlaybackLineVisible, bVerticalLinesOnTimeRuler;
        public Color colorPlaybackLine, colorPositionLine;
        /// <summary>
        /// The zoom factors stay floats in WANALYZER_GENERAL_SETTINGS_DLL, while the cap, dash and
        /// resolution enums below become ints.
        /// </summary>
        public float fHorizontalZoomFactor, fVerticalZoomFactor;
        public enumLineDashCaps nPlaybackLineDashCap, nPositionLineDashCap;
        public enumWaveformLineDashStyles nPlaybackLineDashStyle, nPositionLineDashStyle;
        public enumLineCaps nPlaybackLineHighCap, nPlaybackLineLowCap, nPositionLineHighCap, nPositionLineLowCap;
        public int nPlaybackLineTranspFactor, nPlaybackLineWidth, nPositionLineTranspFactor, nPositionLineWidth;
        public enumAnalyzerResolutions nResolution;
    }

    public struct WANALYZER_HORIZONTAL_LINE
    {
        public Color color;
        public enumHorizontalLineChannel nChannel;
        public enumLineDashCaps nDashCap;
        public enumWaveformLineDashStyles nDashStyle;
        /// <summary>
        /// nVertPosInPerc is a percentage while nHeightInPix is in pixels; both are carried as
        /// ints.
        /// </summary>
        public int nHeightInPix, nTranspFactor, nVertPosInPerc;
        public enumLineCaps nLeftCap, nRightCap;
    }

    public struct WANALYZER_RULERS_SETTINGS
    {
        public bool bTicksBottom, bTicksLeft, bTicksRight, bTicksTop, bVisibleBottom, bVisibleLeft, bVisibleRight, bVisibleTop;
        public Color colorBackground, colorText, colorTicks;
        public float fTimeTicksFrequencyInPix;
        /// <summary>
        /// nAmplitudeScale is carried as an int: 0 for SCALE_LINEAR and 1 for SCALE_LOG.
        /// </summary>
        public enumVolumeScales nAmplitudeScale;
        public int nBottomRulerHeightInPix, nTopRulerHeightInPix, nVertRulerWidthInPix;
    }

    public struct WANALYZER_SCROLLBARS_SETTINGS
    {
        public bool bEnabledDuringPlayback, bTransparentGlassInvert3D, bVisibleBottom, bVisibleTop;
        public Color colorBackground, colorThumb, colorVisibleRange;
        /// <summary>
        /// Combine mask values with |; for example, vertical lines plus wave ranges is 1|4 = 5.
        /// GRAPHIC_ITEM_MASK_NONE (0) is what a default instance holds.
        /// </summary>
        public enumGraphicItemMaskValues nGraphicItemsMask;
        public int nHeightInPixels, nTransparentGlassPos3D, nVisibleRangeLinesWidth, nVisibleRangeTranspGlassFactor;
        public enumTranspGlassType nTransparentGlassType;
        public enumWaveScrollbarType nType;
        public enumScrollbarWaveVisibleRangeType nVisibleRangeType;
    }

    public struct WANALYZER_VERTICAL_LINE
    {
        public Color color;
        public enumLineDashCaps nDashCap;
        public enumWaveformLineDashStyles nDashStyle;
        public enumLineCaps nHighCap, nLowCap;
        public int nTranspFactor, nWidth;
    }

    public struct WANALYZER_WAVEFORM_SETTINGS
    {
        public bool bDrawLinesOverWave, bTransparentGlassInvert3D, bUseHalfColorsForPeaks;
        public Color colorTimeLine, colorTransparentGlass, colorVolumeLevelLine, colorWaveBackground, colorWaveLineCenter, colorWaveLinePeak, colorWaveLineSelCenter, colorWaveLineSelPeak, colorWaveSelBackground;
        /// <summary>
        /// In the DLL record, nSelectionMode is carried as a short, while nStereoVisualizationMode
        /// and nTransparentGlassType are carried as ints.
        /// </summary>
        public enumWaveformSelectionMode nSelectionMode;
        public enumWaveformStereoModes nStereoVisualizationMode;
        public int nTransparentGlassFactor, nTransparentGlassPos3D, nWaveLineIntensityFactor;
        public enumTranspGlassType nTransparentGlassType;
    }

    public struct WANALYZER_WAVE_RANGE
    {
        public Color colorBack, colorWaveLineCenter, colorWaveLinePeak;
    }

    public struct WAVEFORM_ANALYZER_SETTINGS
    {
        public bool bAppearance3d, bRulerAmplitudeVisibleLeft, bRulerAmplitudeVisibleRight, bRulerTimeVisibleBottom, bRulerTimeVisibleTop, bScrollbarVisibleBottom, bScrollbarVisibleTop, bWavePlaybackLineVisible;
        public Color colorRulersBackground, colorRulersLines, colorRulersText, colorScrollbarsBackground, colorScrollbarsThumb, colorWaveBackground, colorWaveLine, colorWavePlaybackLine, colorWavePositionLine;
        /// <summary>
        /// A single zoom factor here, whereas WAVEFORM_ANALYZER_SETTINGS_2 splits zoom into
        /// horizontal and vertical factors.
        /// </summary>
        public float fZoomFactor;
        public enumAnalyzerResolutions nResolution;
        public enumWaveformStereoModes nStereoVisualizationMode;
        public enumWaveformLineModes nWavePlaybackLineType, nWavePositionLineType;
    }

    public struct WAVEFORM_ANALYZER_SETTINGS_2
    {
        public bool bAppearance3d, bInvalidateAll, bRulerAmplitudeVisibleLeft, bRulerAmplitudeVisibleRight, bRulerTimeVisibleBottom, bRulerTimeVisibleTop, bScrollbarVisibleBottom, bScrollbarVisibleTop, bUseHalfColorsForPeaks, bWavePlaybackLineVisible;
        public Color colorRulersBackground, colorRulersLines, colorRulersText, colorScrollbarsBackground, colorScrollbarsThumb, colorTimeLine, colorVolumeLevelLine, colorWaveBackground, colorWaveLine, colorWavePlaybackLine, colorWavePositionLine;
        public float fHorizontalZoomFactor, fVerticalZoomFactor;
        public enumAnalyzerResolutions nResolution;
        public enumVolumeScales nScaleType;
        public enumWaveformStereoModes nStereoVisualizationMode;
        public enumWaveformLineModes nWavePlaybackLineType, nWavePositionLineType;
    }

    /// <summary>
    /// Win32 LOGFONT layout, filled by Font.ToLogFont and read by Font.FromLogFont.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
    public class LOGFONT
    {
        /// <summary>
        /// The fields follow the Win32 LOGFONT order because the layout is sequential; reordering
        /// them would break Font.ToLogFont and Font.FromLogFont.
        /// </summary>
        public int lfHeight, lfWidth, lfEscapement, lfOrientation, lfWeight;
        public byte lfItalic, lfUnderline, lfStrikeOut, lfCharSet, lfOutPrecision, lfClipPrecision, lfQuality, lfPitchAndFamily;
        /// <summary>
        /// ByValTStr with SizeConst 32 embeds the face name as a fixed 32-character buffer inside
        /// the record, which matches LOGFONT's LF_FACESIZE. Under CharSet.Auto, each character is 2
        /// bytes on current Windows.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
        public string lfFaceName;
    }
}
