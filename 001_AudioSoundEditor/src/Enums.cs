/*
 * Declares the numeric vocabulary that the editor and its engine share: error codes, loading and
 * editing modes, export formats with a set of encode modes for each format, sound-generator
 * choices, and display options for the waveform analyzer, spectrum and bar graphics. Most enums
 * use implicit numbering from 0 in declared order. The *_DLL records carry these numbers as plain
 * ints or shorts, so adding a member anywhere but the end shifts the value of every member after
 * it. A few enums set their values explicitly, either to tie them to another enum or to make them
 * bit flags.
 */
namespace AudioSoundEditor
{
    /// <summary>
    /// Result of every engine call: 0 is success and every error is negative, so queries can
    /// return either a value or an error.
    /// </summary>
    public enum enumErrorCodes
    {
        /// <summary>
        /// ERR_NOERROR and ERR_OK are both 0, so they compare equal and a switch can name only one
        /// of them; Enum.ToString on a success result may return either name.
        /// </summary>
        ERR_NOERROR = 0,
        ERR_OK = 0,
        ERR_GENERIC = -1,
        ERR_INVALID_PARAMETER = -2,
        ERR_NOT_INITIALIZED = -3,
        ERR_ALREADY_INITIALIZED = -4,
        ERR_INVALID_WINDOW = -5,
        ERR_SOUND_NOT_AVAILABLE = -6,
        ERR_FILE_NOT_FOUND = -7,
        ERR_UNSUPPORTED_FORMAT = -8,
        ERR_CANNOT_WRITE_FILE = -9,
        ERR_FEATURE_NOT_AVAILABLE = -10,
        ERR_UNDO_NOT_AVAILABLE = -11,
        /// <summary>
        /// The downloader group starts at -20, which leaves -12 to -19 unassigned. A plain
        /// less-than-zero test still catches these codes along with the general errors.
        /// </summary>
        ERR_DOWNLOADER_LOCAL_FILE_FAILURE = -20,
        ERR_DOWNLOADER_REMOTE_FILE_FAILURE = -21,
        ERR_DOWNLOADER_CONNECTION_TIMEOUT = -22,
        ERR_DOWNLOADER_DATA_TIMEOUT = -23,
        ERR_DOWNLOADER_URL_NOT_FOUND = -24,
        ERR_DOWNLOADER_FILE_NOT_FOUND = -25
    }

    /// <summary>
    /// LOAD_MODE_NEW is 0, so it is the value that an unset field of this type holds; the same
    /// holds for the first member of every implicitly numbered enum here.
    /// </summary>
    public enum enumLoadingModes { LOAD_MODE_NEW, LOAD_MODE_APPEND, LOAD_MODE_INSERT, LOAD_MODE_OVERWRITE, LOAD_MODE_MIX }
    public enum enumStoreModes { STORE_MODE_MEMORY_BUFFER, STORE_MODE_TEMP_FILE }
    public enum enumScaleUnits { SCALE_MILLISECONDS, SCALE_SAMPLES, SCALE_PERCENTAGE }
    public enum enumVolumeScales { SCALE_LINEAR, SCALE_LOG }
    public enum enumFileTypes { FILE_TYPE_UNKNOWN, FILE_TYPE_WAV, FILE_TYPE_RAW }
    public enum enumEditorSoundInfo { SOUND_INFO_FORMAT, SOUND_INFO_TAGS }
    public enum enumSoundEditCommands { EDIT_CMD_KEEP_RANGE, EDIT_CMD_DELETE_RANGE, EDIT_CMD_INSERT_SILENCE, EDIT_CMD_REMOVE_SILENCE, EDIT_CMD_UNDO }
    public enum enumMouseActions { MOUSE_ACTION_NONE, MOUSE_ACTION_DOWN, MOUSE_ACTION_UP, MOUSE_ACTION_MOVE, MOUSE_ACTION_DBLCLICK, MOUSE_ACTION_WHEEL }
    public enum enumMouseButtons { MOUSE_BUTTON_NONE, MOUSE_BUTTON_LEFT, MOUSE_BUTTON_RIGHT, MOUSE_BUTTON_MIDDLE }

    // Format ids the engine uses for encoders: both enums share one number space.
    public enum enumSaveFormats { SAVE_WAV, SAVE_MP3, SAVE_WMA, SAVE_OGG, SAVE_AAC, SAVE_MP2, SAVE_FLAC, SAVE_AIFF, SAVE_AU, SAVE_CAF, SAVE_IRCAM, SAVE_NIST, SAVE_PAF, SAVE_PVF, SAVE_SVX, SAVE_VOC, SAVE_W64, SAVE_RAW, SAVE_ACM, SAVE_OPUS, SAVE_AACPLUS }
    /// <summary>
    /// Each member copies the number of the enumSaveFormats member it names: 0 for WAV, 2 for WMA
    /// and 16 for W64. Casting between the two enums therefore keeps the format, and only these
    /// three save formats have an audio type.
    /// </summary>
    public enum enumAudioTypes { AUDIO_TYPE_WAV = enumSaveFormats.SAVE_WAV, AUDIO_TYPE_WMA = enumSaveFormats.SAVE_WMA, AUDIO_TYPE_W64 = enumSaveFormats.SAVE_W64 }

    /// <summary>
    /// Encode modes are numbered separately for each format. PCM S16 is 1 for WAV and W64 but 2 for
    /// RAW, because RAW inserts PCM_S8 before it, so each mode field must take its number from its
    /// own format's enum.
    /// </summary>
    public enum enumWavEncodeModes { WAV_ENCODE_PCM_U8, WAV_ENCODE_PCM_S16, WAV_ENCODE_PCM_S24, WAV_ENCODE_PCM_S32, WAV_ENCODE_FLOAT32 }
    public enum enumW64EncodeModes { W64_ENCODE_PCM_U8, W64_ENCODE_PCM_S16, W64_ENCODE_PCM_S24, W64_ENCODE_PCM_S32, W64_ENCODE_FLOAT32 }
    public enum enumRAWEncodeModes { RAW_ENCODE_PCM_U8, RAW_ENCODE_PCM_S8, RAW_ENCODE_PCM_S16, RAW_ENCODE_PCM_S24, RAW_ENCODE_PCM_S32, RAW_ENCODE_FLOAT32 }
    /// <summary>
    /// Each single-member mode enum has only the value 0, which is also what an unset mode field
    /// holds.
    /// </summary>
    public enum enumAIFFEncodeModes { AIFF_ENCODE_PCM_S16 }
    public enum enumAUEncodeModes { AU_ENCODE_PCM_S16 }
    public enum enumCAFEncodeModes { CAF_ENCODE_PCM_S16 }
    public enum enumFLACEncodeModes { FLAC_ENCODE_PCM_S16 }
    public enum enumIRCAMEncodeModes { IRCAM_ENCODE_PCM_S16 }
    public enum enumNISTEncodeModes { NIST_ENCODE_PCM_S16 }
    public enum enumPAFEncodeModes { PAF_ENCODE_PCM_S16 }
    public enum enumPVFEncodeModes { PVF_ENCODE_PCM_S16 }
    public enum enumSVXEncodeModes { SVX_ENCODE_PCM_S16 }
    public enum enumVOCEncodeModes { VOC_ENCODE_PCM_S16 }
    public enum enumAacEncodeModes { AAC_ENCODE_VBR_QUALITY }
    public enum enumMp2EncodeModes { MP2_ENCODE_CBR }
    public enum enumMp3EncodeModes { MP3_ENCODE_PRESETS }
    public enum enumMp3EncodePresets { MP3_PRESET_STANDARD }
    /// <summary>
    /// OGG_ENCODE_BITRATE is 0 and OGG_ENCODE_QUALITY is 1. The engine's encoding record keeps both
    /// an integer bitrate and a float quality beside this mode.
    /// </summary>
    public enum enumOggEncodeModes { OGG_ENCODE_BITRATE, OGG_ENCODE_QUALITY }
    public enum enumAcmEncodeModes { ACM_ENCODE_USE_CODEC_INDEX, ACM_ENCODE_USE_WAV_FORMAT, ACM_ENCODE_USE_WAV_FORMAT_FROM_URL }

    public enum enumSoundGenWaveTypes { SOUNDGEN_WAVE_SINE, SOUNDGEN_WAVE_SQUARE, SOUNDGEN_WAVE_SAWTOOTH, SOUNDGEN_WAVE_TRIANGLE }
    public enum enumSoundGenSlidingWaveTypes { SOUNDGEN_SLIDING_WAVE_SINE, SOUNDGEN_SLIDING_WAVE_SQUARE, SOUNDGEN_SLIDING_WAVE_SAWTOOTH, SOUNDGEN_SLIDING_WAVE_TRIANGLE }
    public enum enumSoundGenNoiseTypes { SOUNDGEN_NOISE_WHITE, SOUNDGEN_NOISE_PINK, SOUNDGEN_NOISE_BROWN }

    // Waveform analyzer, spectrum and bars display options.
    public enum enumAnalyzerResolutions { ANALYZER_RES_LOW, ANALYZER_RES_MEDIUM, ANALYZER_RES_HIGH }
    public enum enumWaveformLineModes { LINE_MODE_SOLID, LINE_MODE_DOTTED, LINE_MODE_DASHED }
    public enum enumWaveformLineDashStyles { LINE_DASH_STYLE_SOLID, LINE_DASH_STYLE_DASH, LINE_DASH_STYLE_DOT, LINE_DASH_STYLE_DASH_DOT }
    public enum enumLineDashCaps { LINE_DASH_CAP_FLAT, LINE_DASH_CAP_ROUND, LINE_DASH_CAP_TRIANGLE }
    public enum enumLineCaps { LINE_CAP_FLAT, LINE_CAP_SQUARE, LINE_CAP_ROUND, LINE_CAP_TRIANGLE, LINE_CAP_ARROW }
    public enum enumGraphicItemType { GRAPHIC_ITEM_VERTICAL_LINE, GRAPHIC_ITEM_HORIZONTAL_LINE, GRAPHIC_ITEM_WAVE_RANGE, GRAPHIC_ITEM_BUDDY_PICTURE, GRAPHIC_ITEM_BUDDY_TEXT }
    /// <summary>
    /// The values are powers of two, so they combine with |. For example, vertical lines plus wave
    /// ranges is 1|4 = 5, and the result travels as the int nGraphicItemsMask in the scrollbar
    /// records.
    /// </summary>
    public enum enumGraphicItemMaskValues { GRAPHIC_ITEM_MASK_NONE = 0, GRAPHIC_ITEM_MASK_VERTICAL_LINES = 1, GRAPHIC_ITEM_MASK_HORIZONTAL_LINES = 2, GRAPHIC_ITEM_MASK_WAVE_RANGES = 4 }
    public enum enumHorizontalLineChannel { HORZLINE_CHANNEL_LEFT, HORZLINE_CHANNEL_RIGHT, HORZLINE_CHANNEL_BOTH }
    public enum enumHorizontalLineHeadlineType { HORZLINE_HEADLINE_NONE, HORZLINE_HEADLINE_TEXT }
    public enum enumBuddyAlignment { BUDDY_ALIGN_LEFT, BUDDY_ALIGN_CENTER, BUDDY_ALIGN_RIGHT }
    public enum enumBitmapModes { BITMAP_MODE_TILE, BITMAP_MODE_STRETCH }
    public enum enumGraphicFormats { GRAPHIC_FORMAT_BMP, GRAPHIC_FORMAT_PNG, GRAPHIC_FORMAT_JPG }
    public enum enumTranspGlassType { TRANSPARENT_GLASS_NONE, TRANSPARENT_GLASS_SIMPLIFIED, TRANSPARENT_GLASS_3D }
    public enum enumWaveformSelectionMode { WAVEFORM_SELECTION_INVERTED, WAVEFORM_SELECTION_TRANSPARENT }
    public enum enumWaveScrollbarType { WAVEFORM_SCROLLBAR_STANDARD, WAVEFORM_SCROLLBAR_SIMPLE_SIMULATION }
    public enum enumScrollbarWaveVisibleRangeType { WSCROLLBAR_VISIBLERANGE_NONE, WSCROLLBAR_VISIBLERANGE_SIMPLE }
    public enum enumTrackerCursorModes { CURSOR_MODE_DEFAULT, CURSOR_MODE_CUSTOM }
    public enum enumWaveAnalyzerRectangles { WAVEANALYZER_RECT_NONE, WAVEANALYZER_RECT_WAVEFORM, WAVEANALYZER_RECT_RULERS, WAVEANALYZER_RECT_SCROLLBARS }
    public enum enumWaveAnalyzerViewModes { WAVEANALYZER_VIEW_WAVEFORM, WAVEANALYZER_VIEW_SPECTRAL }
    public enum enumWaveSnapshotViewMode { SNAPSHOT_VIEW_WAVEFORM, SNAPSHOT_VIEW_SPECTRAL }
    public enum enumWaveformChannels { WAVEFORM_CHANNEL_LEFT, WAVEFORM_CHANNEL_RIGHT, WAVEFORM_CHANNEL_BOTH }
    public enum enumSpectrumEnhTypes { SPECTRUM_ENH_AREA, SPECTRUM_ENH_LINES }
    public enum enumSpectrumEnhWindowTypes { FFT_WINDOW_RECTANGULAR, FFT_WINDOW_HANNING, FFT_WINDOW_HAMMING, FFT_WINDOW_BLACKMAN }
    public enum enumGraphicBarOrientations { GRAPHIC_BAR_ORIENT_HORIZONTAL, GRAPHIC_BAR_ORIENT_VERTICAL }
    public enum enumGraphicBarShapes { GRAPHIC_BAR_SHAPE_RECTANGLE, GRAPHIC_BAR_SHAPE_LEDS }
}
