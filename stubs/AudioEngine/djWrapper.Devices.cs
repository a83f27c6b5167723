// Stands in for the native audio engine's codecs (WMA, ACM and the encoders: not available here), WASAPI,
// speech, video extraction, FTP upload, downloader and VST parts: plain "not available" answers.
using System;
using AudioSoundEditor;

namespace JalteBex
{
    internal partial class djWrapper
    {
        // encoding formats / codecs
        public short ACMCreate() => NA;
        public int ACMGetCodecDescDotNet(short nCodecIndex, char[] lpszDesc, int arg2) => NA;
        public int ACMGetCodecFormatDescDotNet(short nCodecIndex, short nCodecFormatIndex, char[] lpszDesc, int arg3) => NA;
        public short ACMGetCodecFormatWavData(short nCodecIndex, short nFormatIndex, byte[] pWavData, int sizeWavData) => NA;
        public short ACMGetCodecFormatWavDataLength(short nCodecIndex, short nFormatIndex, ref int sizeWavData) => NA;
        public int ACMGetCodecFormatsCount(short nCodecIndex) => NA;
        public int ACMGetCodecsCount() => NA;
        /// <summary>
        /// The argument is ignored here, so the internal encoders stay unavailable whichever way it
        /// is set; in the native engine this call turns them on or off.
        /// </summary>
        public void EnableInternalEncoders(bool arg0) { }
        public int GetEncodeModeDescDotNet(short nFormat, short nEncodeModeIndex, char[] lpszDesc, int arg3) => NA;
        public short GetEncodeModesCount(short nFormat) => NA;
        public int GetEncodingMp2BitrateEx(int nFrequency, short nBitrateIndex) => NA;
        public short GetEncodingMp2BitratesCountEx(int nFrequency) => NA;
        public int GetEncodingMp3Bitrate(short nInputDevice, short nFormatIndex, short nBitrateIndex) => NA;
        public int GetEncodingMp3BitrateEx(int nFrequency, short nBitrateIndex) => NA;
        public short GetEncodingMp3BitratesCount(short nInputDevice, short nFormatIndex) => NA;
        public short GetEncodingMp3BitratesCountEx(int nFrequency) => NA;
        public int GetEncodingWmaBitrate(short nInputDevice, short nFormatIndex, short nBitrateIndex) => NA;
        public int GetEncodingWmaBitrateEx(int nFrequency, short nChannels, short nBitrateIndex) => NA;
        public short GetEncodingWmaBitratesCount(short nInputDevice, short nFormatIndex) => NA;
        public short GetEncodingWmaBitratesCountEx(int nFrequency, short nChannels) => NA;
        public int GetEncodingWmaCBR(int nFrequency, short nChannels, short nEncodeMode, short nBitrateIndex) => NA;
        public short GetEncodingWmaCBRCount(int nFrequency, short nChannels, short nEncodeMode) => NA;
        public short GetEncodingWmaProfileCount() => NA;
        public int GetEncodingWmaProfileInfo(short nIndexProfile, ref int nFrequency, ref short nChannels, ref int nInfo, ref int nEncode, char[] chrDesc, int arg6) => NA;
        public short GetEncodingWmaProfileProCount() => NA;
        public int GetEncodingWmaProfileProInfo(short nIndexProfile, ref int nFrequency, ref short nChannels, ref short nBitsPerSample, ref int nInfo, ref int nEncode, char[] chrDesc, int arg7) => NA;
        public short GetEncodingWmaVBRQualitiesCount(short nInputDevice, short nFormatIndex) => NA;
        public short GetEncodingWmaVBRQualitiesCountEx(int nFrequency, short nChannels) => NA;
        public int GetEncodingWmaVBRQuality(short nInputDevice, short nFormatIndex, short nBitrateIndex) => NA;
        public int GetEncodingWmaVBRQualityEx(int nFrequency, short nChannels, short nBitrateIndex) => NA;
        /// <summary>
        /// Fixed at false in this stub whatever is installed, unlike the native engine, which
        /// reports whether its WMA components can be used.
        /// </summary>
        public bool IsWmaAvailable() => false;
        public void SetCodecACM(short nPlayerId, short nCodecIndex, short nCodecFormatIndex) { }
        public short SetCodecFormatWavData(short nPlayerId, byte[] pWavData, int sizeWavData) => NA;
        // WASAPI / volume
        public float GetPlayerVolume(short nPlayerId, short nScaleType) => 0;
        public short SetPlayerVolume(short nPlayerId, float fValue, short nScaleType) => NA;
        public short WasapiDeviceIsFormatSupported(short nDeviceIndex, int arg1, int nFrequency, short nChannels, int arg4) => NA;
        public short WasapiDeviceIsStarted(short nDeviceIndex, int arg1) => NA;
        public short WasapiDeviceLatencyGet(short nDeviceIndex, int arg1, ref int nLatencyMs) => NA;
        public short WasapiDeviceMuteGet(short nDeviceIndex, int arg1, ref int nMute) => NA;
        public short WasapiDeviceMuteSet(short nDeviceIndex, int arg1, short nMute) => NA;
        public short WasapiDeviceSharedFormatGet(short nDeviceIndex, int arg1, ref int nFrequency, ref short nChannels, ref int nBitRate) => NA;
        public short WasapiDeviceStart(short nDeviceIndex, int arg1, int arg2, short nChannels, bool arg4, int nBufferLengthMs, int nBufferUpdateTimeMs) => NA;
        public short WasapiDeviceStop(short nDeviceIndex, int arg1, bool bReset) => NA;
        public short WasapiDeviceVolumeGet(short nDeviceIndex, int arg1, short nScaleType, ref float fVolumeLevel) => NA;
        public short WasapiDeviceVolumeSet(short nDeviceIndex, int arg1, short nScaleType, float fVolumeLevel) => NA;
        public int WasapiGetDeviceChannelsCount(short nDeviceIndex, int arg1) => NA;
        public int WasapiGetDeviceDescDotNet(short nDeviceIndex, int arg1, char[] lpDescOut, int arg3) => NA;
        public int WasapiGetDevicesCount(int arg0) => NA;
        // sound generator: speech
        public short SoundGeneratorEditorCreateSpeechFromFile(short nEditor, int nSampleRate, short nChannels, string strPathname, int nVoice, float fAmplitude, bool bRemoveFinalSilence) => NA;
        public short SoundGeneratorEditorCreateSpeechFromString(short nEditor, int nSampleRate, short nChannels, string strTextToSpeech, int nVoice, float fAmplitude, bool bRemoveFinalSilence) => NA;
        // video extraction
        public short ExtractAudioFromVideoFileParamW(short nPlayerId, int nFrequency, int nChannels, int arg3, string strOutputPath, string strInputPath) => NA;
        public short VideoAudioTrackExtractAbort(short nPlayerId) => NA;
        // FTP upload
        public short EditorCancelUploadToFTP(short nEditor) => NA;
        public short EditorRequestUploadFileToFTP(short nEditor, string strInputPathname, string strHost, string strUsername, string strPassword, int nPort, bool bPassiveMode, string strDirectory, string strFilename) => NA;
        public short EditorRequestUploadToFTP(short nEditor, string strHost, string strUsername, string strPassword, int nPort, bool bPassiveMode, string strDirectory, string strFilename) => NA;
        // downloader
        public void DownloaderSessionStop(int nUniqueId) { }
        // VST
        public int VstIdGetAt(short iVstParamChanged) => NA;
    }
}
