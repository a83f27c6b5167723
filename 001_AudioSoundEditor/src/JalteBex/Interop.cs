/*
 * Declares the flat records that the wrappers pass to and receive from the native audio engine:
 * font, encoder settings, graphic bars, spectrum, waveform analyzer, and line and range
 * descriptions. They hold only numbers and strings, with no Color or bool fields, and enums are
 * carried as int or short. Most of them mirror a public settings struct in Settings.cs after
 * conversion. Boolean flags are ints in some records and shorts in others, so any copy must use
 * the width of the record it fills.
 */
namespace JalteBex
{
    // Records exchanged with the audio engine. Bools travel as 0/1 and colours as 0x00BBGGRR ints.
    // MOUSE_ACTION_DESC_2/3 are classes: the engine fills the instance the caller passes.

    internal struct ADJ_LOGFONT_DLL
    {
        /// <summary>
        /// Holds the numeric LOGFONT fields without the face name, and in a different order from
        /// LOGFONT in Settings.cs. The two therefore cannot be reinterpreted as each other and must
        /// be copied field by field.
        /// </summary>
        public byte lfCharSet, lfClipPrecision, lfItalic, lfOutPrecision, lfPitchAndFamily, lfQuality, lfStrikeOut, lfUnderline;
        public int lfEscapement, lfHeight, lfOrientation, lfWeight, lfWidth;
    }

    /// <summary>
    /// AAC+ has its own record, separate from EDITOR_ENCODING_DESC. Its nEncodeMode is a short
    /// here, while EncodeAACPlus keeps its mode as an int.
    /// </summary>
    internal struct EDITOR_ENCODING_AACP_DESC
    {
        public int nEncodeBitrate;
        public short nEncodeMode;
        public string strEncodeCustomString;
    }

    internal struct EDITOR_ENCODING_DESC
    {
        /// <summary>
        /// One record carries the AAC, MP3, OGG and WMA options together with nEncodeFormat. Flags
        /// such as bEncodeMp3Downmix are ints holding 0 or 1, and OGG has both an integer bitrate
        /// and a float quality next to nEncodeOggMode.
        /// </summary>
        public int bEncodeAacWrapMp4, bEncodeMp3Downmix, bEncodeOggDownmix, nEncodeMp3ABR, nEncodeMp3CBR, nEncodeOggBitrate, nEncodeOggResampleFreq, nEncodeWmaCBR, nEncodeWmaProfile, nEncodeWmaVBRQuality;
        public float fEncodeAacQuality, fEncodeOggQuality;
        public short nEncodeAacMode, nEncodeFormat, nEncodeMp3Mode, nEncodeMp3Presets, nEncodeOggMode, nEncodeWmaMode;
        public string strEncodeAacCustomString, strEncodeMp3CustomString, strEncodeOggCustomString;
    }

    internal struct EDITOR_ENCODING_MP2_DESC
    {
        public int bEncodeMp2Downmix, nEncodeMp2CBR;
        public short nEncodeMp2Mode;
        public string strEncodeMp2CustomString;
    }

    internal struct EDITOR_ENCODING_OPUS_DESC
    {
        public int nEncodeOpusBitrate;
        public short nEncodeOpusDownmixMode, nEncodeOpusMode;
        public string strEncodeOpusCustomString;
    }

    internal struct ENCODING_MODES_DESC
    {
        /// <summary>
        /// Thirteen short mode fields, one for each of these formats, and each holds a number from
        /// that format's own encode-mode enum. So for PCM S16, nWavMode is 1 but nRAWMode is 2.
        /// </summary>
        public short nAIFFMode, nAUMode, nCAFMode, nFLACMode, nIRCAMMode, nNISTMode, nPAFMode, nPVFMode, nRAWMode, nSVXMode, nVOCMode, nW64Mode, nWavMode;
    }

    internal struct GRAPHIC_BAR_SETTINGS_DLL
    {
        /// <summary>
        /// Every field here is an int, including the three flags and the two enum values; the
        /// WANALYZER records use shorts for their flags instead.
        /// </summary>
        public int bAppearance3d, bAutomaticDrop, bSmoothing, colorBackground, colorEnd, colorStart, nOrientation, nShape;
    }

    internal class MOUSE_ACTION_DESC_2
    {
        /// <summary>
        /// Reports the press position both in ms and in pixels.
        /// </summary>
        public int nAction, nFlags, nPressPosInMs, nPressPosInPix, xPos, yPos;
    }

    internal class MOUSE_ACTION_DESC_3
    {
        /// <summary>
        /// Same shape as MOUSE_ACTION_DESC_2, except that the pixel press position is replaced by
        /// nUniqueIdGraphItem.
        /// </summary>
        public int nAction, nFlags, nPressPosInMs, nUniqueIdGraphItem, xPos, yPos;
    }

    internal struct SPECTR_ENH_GENERAL_SETTINGS_DLL
    {
        /// <summary>
        /// Flags in this record are shorts holding 0 or 1. nFFTWindowType and nGraphType carry the
        /// numbers of enumSpectrumEnhWindowTypes and enumSpectrumEnhTypes as ints.
        /// </summary>
        public short bAppearance3d, bBackBitmapStretch, bBackBitmapVisible, bDbGridVisible, bFreqGridVisible, bSubGridVisible;
        public int colorBackground, colorDbGrid, colorFreqGrid, colorSubGrid, nFFTWindowType, nGraphType, nResolution;
    }

    internal struct SPECTR_ENH_RULERS_SETTINGS_DLL
    {
        public short bLinearScale, bScaleBottomVisible, bScaleLeftVisible, bScaleRightVisible, bScaleTopVisible;
        public int colorBackground, colorText, colorTicks;
    }

    internal struct SPECTR_ENH_WAVE_SETTINGS_DLL
    {
        public short bClearSpectralViewOnEnd;
        public int colorAreaCoveredLeftChan, colorAreaCoveredRightChan, colorAreaLeftChan, colorAreaRightChan, colorLineCoveredLeftChan, colorLineCoveredRightChan, colorLineTopLeftChan, colorLineTopRightChan, colorVertLineSpectralView, nAreaTransparency;
    }

    internal struct WANALYZER_BUDDY_PICTURE_DLL
    {
        public short bKeepVisible;
        public int colorTransp, nAlignment, nResizeHeight, nResizeWidth, nTranspFactor;
    }

    internal struct WANALYZER_BUDDY_TEXT_DLL
    {
        public short bKeepVisible;
        public int colorText, colorTextOutline, nAlignment, nOutlineWidth, nTranspFactor;
    }

    internal struct WANALYZER_GENERAL_SETTINGS_DLL
    {
        public short bAppearance3d, bAutoRefresh, bPlaybackLineVisible, bVerticalLinesOnTimeRuler;
        /// <summary>
        /// The playback line and the position line each have the same group of fields (colour, dash
        /// cap, dash style, high and low caps, transparency and width), repeated under the two
        /// prefixes.
        /// </summary>
        public int colorPlaybackLine, colorPositionLine, nPlaybackLineDashCap, nPlaybackLineDashStyle, nPlaybackLineHighCap, nPlaybackLineLowCap, nPlaybackLineTranspFactor, nPlaybackLineWidth, nPositionLineDashCap, nPositionLineDashStyle, nPositionLineHighCap, nPositionLineLowCap, nPositionLineTranspFactor, nPositionLineWidth, nResolution;
        public float fHorizontalZoomFactor, fVerticalZoomFactor;
    }

    internal struct WANALYZER_HORIZONTAL_LINE_DLL
    {
        public int color, nChannel, nDashCap, nDashStyle, nHeightInPix, nLeftCap, nRightCap, nTranspFactor, nVertPosInPerc;
    }

    internal struct WANALYZER_RULERS_SETTINGS_DLL
    {
        public short bTicksBottom, bTicksLeft, bTicksRight, bTicksTop, bVisibleBottom, bVisibleLeft, bVisibleRight, bVisibleTop;
        public int colorBackground, colorText, colorTicks, nAmplitudeScale, nBottomRulerHeightInPix, nTopRulerHeightInPix, nVertRulerWidthInPix;
        public float fTimeTicksFrequencyInPix;
    }

    internal struct WANALYZER_SCROLLBARS_SETTINGS_DLL
    {
        public short bEnabledDuringPlayback, bTransparentGlassInvert3D, bVisibleBottom, bVisibleTop;
        /// <summary>
        /// nGraphicItemsMask holds the ORed enumGraphicItemMaskValues bits as an int.
        /// </summary>
        public int colorBackground, colorThumb, colorVisibleRange, nGraphicItemsMask, nHeightInPixels, nTransparentGlassPos3D, nTransparentGlassType, nType, nVisibleRangeLinesWidth, nVisibleRangeTranspGlassFactor, nVisibleRangeType;
    }

    internal struct WANALYZER_VERTICAL_LINE_DLL
    {
        public int color, nDashCap, nDashStyle, nHighCap, nLowCap, nTranspFactor, nWidth;
    }

    internal struct WANALYZER_WAVEFORM_SETTINGS_DLL
    {
        public short bDrawLinesOverWave, bTransparentGlassInvert3D, bUseHalfColorsForPeaks, nSelectionMode;
        public int colorTimeLine, colorTransparentGlass, colorVolumeLevelLine, colorWaveBackground, colorWaveLineCenter, colorWaveLinePeak, colorWaveLineSelCenter, colorWaveLineSelPeak, colorWaveSelBackground, nStereoVisualizationMode, nTransparentGlassFactor, nTransparentGlassPos3D, nTransparentGlassType, nWaveLineIntensityFactor;
    }

    internal struct WANALYZER_WAVE_RANGE_DLL
    {
        public int colorBack, colorWaveLineCenter, colorWaveLinePeak;
    }

    internal struct WAVEFORM_ANALYZER_SETTINGS_DLL
    {
        public int bAppearance3d, bRulerAmplitudeVisibleLeft, bRulerAmplitudeVisibleRight, bRulerTimeVisibleBottom, bRulerTimeVisibleTop, bScrollbarVisibleBottom, bScrollbarVisibleTop, bWavePlaybackLineVisible, colorRulersBackground, colorRulersLines, colorRulersText, colorScrollbarsBackground, colorScrollbarsThumb, colorWaveBackground, colorWaveLine, colorWavePlaybackLine, colorWavePositionLine, nResolution, nStereoVisualizationMode, nWavePlaybackLineType, nWavePositionLineType;
        public float fZoomFactor;
    }

    internal struct WAVEFORM_ANALYZER_SETTINGS_DLL_2
    {
        /// <summary>
        /// Adds bInvalidateAll, bUseHalfColorsForPeaks, colorTimeLine, colorVolumeLevelLine and
        /// nScaleType to WAVEFORM_ANALYZER_SETTINGS_DLL, and replaces its single fZoomFactor with
        /// separate horizontal and vertical factors.
        /// </summary>
        public int bAppearance3d, bInvalidateAll, bRulerAmplitudeVisibleLeft, bRulerAmplitudeVisibleRight, bRulerTimeVisibleBottom, bRulerTimeVisibleTop, bScrollbarVisibleBottom, bScrollbarVisibleTop, bUseHalfColorsForPeaks, bWavePlaybackLineVisible, colorRulersBackground, colorRulersLines, colorRulersText, colorScrollbarsBackground, colorScrollbarsThumb, colorTimeLine, colorVolumeLevelLine, colorWaveBackground, colorWaveLine, colorWavePlaybackLine, colorWavePositionLine, nResolution, nScaleType, nStereoVisualizationMode, nWavePlaybackLineType, nWavePositionLineType;
        public float fHorizontalZoomFactor, fVerticalZoomFactor;
    }
}
