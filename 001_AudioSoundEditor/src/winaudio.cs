/*
 * Declares the option enumerations for waveform display, stereo channel selection, analysis
 * windows, zoom direction, zip encryption and WMA encoding; only the stereo and WMA enumerations
 * assign explicit values.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime;
using System.Runtime.Serialization.Formatters;
using System.Runtime.Serialization.Formatters.Binary;

namespace AudioSoundEditor
{
    public enum enumWaveformTypes
    {
        WAVEFORM_TYPE_LEFT,
        WAVEFORM_TYPE_RIGHT,
        WAVEFORM_TYPE_MIXED
    }

    public enum enumWaveformStereoModes
    {
        STEREO_MODE_CHANNELS_BOTH,
        STEREO_MODE_CHANNELS_LEFT,
        STEREO_MODE_CHANNELS_RIGHT,
        STEREO_MODE_CHANNELS_MIXED,
        /// <summary>
        /// Alias with value 0, shared with STEREO_MODE_CHANNELS_BOTH, so a value's name cannot tell
        /// the two apart.
        /// </summary>
        WAVEFORM_STEREO_NORMAL_MODE = STEREO_MODE_CHANNELS_BOTH
    }

    public enum enumWindowTypes
    {
        WINDOW_YYPE_BARTLETT,
        WINDOW_YYPE_BLACKMAN,
        WINDOW_YYPE_GAUSSIAN,
        WINDOW_YYPE_HAMMING,
        WINDOW_YYPE_HANNING,
        WINDOW_YYPE_HARRIS,
        WINDOW_YYPE_WELCH
    }

    internal enum enumZoomDirections
    {
        ZOOM_DIR_IN,
        ZOOM_DIR_OUT
    }

    public enum enumZipEncryptionTypes
    {
        ZIP_ENCRYPT_NONE,
        ZIP_ENCRYPT_PWD_20,
        ZIP_ENCRYPT_AES_128,
        ZIP_ENCRYPT_AES_192,
        ZIP_ENCRYPT_AES_256
    }

    public enum enumWmaEncodeModes
    {
        WMA_ENCODE_VBR_QUALITY,
        /// <summary>
        /// Hidden from the editor; value 1, which WMA_ENCODE_CBR_STD_16 repeats.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        WMA_ENCODE_CBR = (int)WMA_ENCODE_VBR_QUALITY + 1,
        WMA_ENCODE_CBR_STD_16 = WMA_ENCODE_CBR,
        /// <summary>
        /// Hidden as well; value 2, shared with WMA_ENCODE_PROFILE_STD, so the later members
        /// continue as 3, 4 and 5.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        WMA_ENCODE_PROFILE = (int)WMA_ENCODE_CBR_STD_16 + 1,
        WMA_ENCODE_PROFILE_STD = WMA_ENCODE_PROFILE,
        WMA_ENCODE_CBR_PRO_16,
        WMA_ENCODE_CBR_PRO_24,
        WMA_ENCODE_PROFILE_PRO
    }
}
