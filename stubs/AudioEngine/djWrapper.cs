// Stands in for the native audio engine (the Windows DLL behind JalteBex.djWrapper): editors, players,
// loading, playback, sound information, editing, undo, export and silence detection.
// The engine is process-wide: editors live in one table, and an editor's player is addressed either by
// the editor index or by the index plus 2000. Sounds are kept as float samples (-1..1) per channel.
// Notifications reach the control as Adj.Mms.DjMessages through its WndProc, queued on its UI thread.
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using Adj.Mms;
using AudioSoundEditor;

namespace JalteBex
{
    internal partial class djWrapper
    {
        const short NA = (short)enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE;

        /// <summary>
        /// A sound in memory. Edits build a new Sound, so the one kept for undo never changes.
        /// </summary>
        internal class Sound
        {
            public int nFrequency;
            public short nBitsPerSample;
            public float[][] data;
            public int Length { get { return data[0].Length; } }
            public int DurationMs { get { return (int)((long)Length * 1000 / nFrequency); } }
            public int ToSamples(long nMs) { return (int)(nMs * nFrequency / 1000); }

            public Sound(int nFrequency, short nBitsPerSample, int nChannels, int nLength)
            {
                this.nFrequency = nFrequency;
                this.nBitsPerSample = nBitsPerSample;
                data = new float[nChannels][];
                for (int c = 0; c < nChannels; c++)
                    data[c] = new float[nLength];
            }

            /// <summary>
            /// nLength samples of this sound from nFrom, each channel copied to nAt of dest.
            /// </summary>
            public void CopyTo(Sound dest, int nFrom, int nAt, int nLength)
            {
                for (int c = 0; c < data.Length; c++)
                    Array.Copy(data[c], nFrom, dest.data[c], nAt, nLength);
            }
        }

        internal class Editor
        {
            public IntPtr hWnd;
            public Sound sound, undo;
            public bool bPlayer;
            public short nFormat = (short)enumSaveFormats.SAVE_WAV;
            public ENCODING_MODES_DESC modes;
            public bool bRawBigEndian;
        }

        static readonly List<Editor> s_editors = new List<Editor>();
        static bool s_bUndoEnabled;
        static short s_nLastError;
        static readonly MethodInfo s_wndProc = typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic);

        static Editor Ed(short nId)
        {
            int n = nId >= 2000 ? nId - 2000 : nId;
            return n >= 0 && n < s_editors.Count ? s_editors[n] : null;
        }

        static short Fail(enumErrorCodes nError)
        {
            s_nLastError = (short)nError;
            return s_nLastError;
        }

        /// <summary>
        /// The editor's sound, or null with nError telling why there is none.
        /// </summary>
        static Sound Loaded(short nEditor, out short nError)
        {
            Editor e = Ed(nEditor);
            nError = e == null ? Fail(enumErrorCodes.ERR_NOT_INITIALIZED) : e.sound == null ? Fail(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE) : (short)0;
            return nError == 0 ? e.sound : null;
        }

        /// <summary>
        /// Posts an engine notification to the editor's control: it reaches WndProc on the control's
        /// thread after the current call returns, as a posted window message would.
        /// </summary>
        static void Post(Editor e, DjMessages nMsg, int wParam, int lParam)
        {
            Control ctrl = Control.FromHandle(e.hWnd);
            if (ctrl == null || ctrl.IsDisposed || !ctrl.IsHandleCreated)
                return;
            ctrl.BeginInvoke((MethodInvoker)delegate
            {
                if (!ctrl.IsDisposed)
                    s_wndProc.Invoke(ctrl, new object[] { Message.Create(e.hWnd, (int)nMsg, (IntPtr)wParam, (IntPtr)lParam) });
            });
        }

        // engine lifecycle / init
        public short AddEditor(IntPtr hWnd)
        {
            s_editors.Add(new Editor { hWnd = hWnd });
            return (short)(s_editors.Count - 1);
        }
        public short AddPlayerForEditor(IntPtr hWnd, short nEditor)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            e.bPlayer = true;
            return nEditor;
        }
        public void LinkEditorToPlayer(short nEditor, short nPlayer) { }
        public void RemoveAllocatedPlayers(short nPlayer, int arg1)
        {
            for (int n = nPlayer; n < nPlayer + arg1 && Ed((short)n) != null; n++)
                Ed((short)n).bPlayer = false;
        }
        public void RemoveEditor(short nEditor)
        {
            if (Ed(nEditor) != null)
                s_editors[nEditor] = null;
        }
        public void CallbackManagerCreate(IntPtr hCtrlHandle) { }
        public void DotNetExit() { }
        public void EditorDotNetInit(string wcProps) { }
        public void GetInitInfo(int arg0, string arg1) { }
        public void ResetEngineDotNet(string wcProps) { }
        public void InitOutputsEx(int arg0, int arg1, int arg2) { }
        public void InitWithoutOutputs(int arg0, int arg1) { }
        public short GetLastError() => s_nLastError;
        public string GetVersion() => typeof(djWrapper).Assembly.GetName().Version.ToString();
        public void StopRealTimeClock() { }

        // loading / closing
        public short EditorLoadFileFromDisk(short nEditor, string strPathname)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (!File.Exists(strPathname))
                return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND);
            byte[] buffer = File.ReadAllBytes(strPathname);
            return EditorLoadFileFromMemory(nEditor, buffer, buffer.Length);
        }
        public short EditorLoadFileFromMemory(short nEditor, byte[] pBuffer, int nBufferLength)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            Post(e, DjMessages.UM_EDITOR_LOADING_STARTED, 0, 0);
            Sound sound = ReadWav(pBuffer, Math.Min(nBufferLength, pBuffer.Length));
            Post(e, DjMessages.UM_EDITOR_LOADING_DONE, 0, sound == null ? 0 : 1);
            if (sound == null)
                return Fail(enumErrorCodes.ERR_UNSUPPORTED_FORMAT);
            e.sound = sound;
            e.undo = null;
            return 0;
        }
        public short EditorFreeMemory(short nEditor)
        {
            short nError;
            if (Loaded(nEditor, out nError) == null)
                return nError;
            Ed(nEditor).sound = Ed(nEditor).undo = null;
            Post(Ed(nEditor), DjMessages.UM_SOUNDCLOSED, 0, 0);
            return 0;
        }
        public void CloseSound(short nPlayer) { }
        public short EditorGetLoadingMode(short nEditor, ref int nLocalMode) => NA;
        public short EditorLoadFileEncryptedFromDisk(short nEditor, string strPathname, string strDecryptionKey) => NA;
        public short EditorLoadFileFromClipboard(short nEditor) => NA;
        public short EditorLoadFileRawFromDisk(short nEditor, string strPathname, short nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels) => NA;
        public short EditorLoadFileRawFromMemory(short nEditor, byte[] pBuffer, int nBufferLength, short nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels) => NA;
        public short EditorLoadSoundCancel(short nEditor) => NA;
        public short EditorLoadSoundFromApiEditingSession(short nEditor, short nEditorInstanceId) => NA;
        public short EditorLoadSoundFromEditingSession(short nEditor, int arg1) => NA;
        public short EditorLoadSoundFromRecordingSession(short nEditor, int arg1) => NA;
        public short EditorSetLoadingMode(short nEditor, short nMode) => NA;
        public short EditorSetLoadingRange(short nEditor, int nStartPosition, int nEndPosition) => NA;
        public bool IsSoundAvailableInClipboard() => false;
        public short LoadSoundFast(short nPlayerId, string strPathname) => EditorLoadFileFromDisk(nPlayerId, strPathname);

        // sound info / time formatting
        public int EditorGetSoundDuration(short nEditor)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            return s == null ? nError : s.DurationMs;
        }
        public uint GetSoundDuration(short nWParam) => unchecked((uint)EditorGetSoundDuration(nWParam));
        public int GetFileNumericInfo(short nPlayerId, int arg1)
        {
            short nError;
            Sound s = Loaded(nPlayerId, out nError);
            if (s == null)
                return nError;
            // 0: channels, 1: frequency, 20: bits per sample
            switch (arg1)
            {
                case 0: return s.data.Length;
                case 1: return s.nFrequency;
                case 20: return s.nBitsPerSample;
            }
            return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
        }
        public uint GetFormattedTime(int arg0, uint nTimeInMs, char[] wcBufferOut, int arg3, bool bShowHour, bool bShowMs)
        {
            return unchecked((uint)GetFormattedTimeFromMs(nTimeInMs, wcBufferOut, arg3, bShowHour, bShowMs));
        }
        public long GetFormattedTimeFromMs(long nTimeInMs, char[] pstrTime, int arg2, bool bShowHour, bool bShowMs)
        {
            TimeSpan t = TimeSpan.FromMilliseconds(nTimeInMs);
            string str = bShowHour ? string.Format("{0:00}:{1:00}:{2:00}", (int)t.TotalHours, t.Minutes, t.Seconds)
                                   : string.Format("{0:00}:{1:00}", (int)t.TotalMinutes, t.Seconds);
            if (bShowMs)
                str += string.Format(".{0:000}", t.Milliseconds);
            if (str.Length > Math.Min(arg2, pstrTime.Length))
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            str.CopyTo(0, pstrTime, 0, str.Length);
            return 0;
        }
        public long GetFormattedTimeFromSamples(short nPlayerId, long nTimeInSamples, char[] pstrTime, int arg3, bool bShowHour, bool bShowMs)
        {
            long nMs = GetMsFromSamples(nPlayerId, nTimeInSamples);
            return nMs < 0 ? nMs : GetFormattedTimeFromMs(nMs, pstrTime, arg3, bShowHour, bShowMs);
        }
        public long GetMsFromSamples(short nPlayerId, long nTimeInSamples)
        {
            short nError;
            Sound s = Loaded(nPlayerId, out nError);
            return s == null ? nError : nTimeInSamples * 1000 / s.nFrequency;
        }
        public long GetSamplesFromMs(short nPlayerId, long nTimeInMs)
        {
            short nError;
            Sound s = Loaded(nPlayerId, out nError);
            return s == null ? nError : s.ToSamples(nTimeInMs);
        }
        public uint GetFileType(short nPlayerId) => unchecked((uint)NA);
        public int EditorGetFileInfo(short nEditor, short nInfo, char[] pInfo, int arg3) => NA;

        // editing / undo
        public void EditorUndoEnable(bool bEnable) { s_bUndoEnabled = bEnable; }
        public int EditorUndoIsAvailable(short nEditor) => Ed(nEditor) != null && Ed(nEditor).undo != null ? 1 : 0;
        public short EditorUndoApply(short nEditor)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (e.undo == null)
                return Fail(enumErrorCodes.ERR_UNDO_NOT_AVAILABLE);
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_UNDO, 0, 0, s => Ed(nEditor).undo);
        }
        public short EditorRequestKeepRange(short nEditor, int nStartPosition, int nEndPosition)
        {
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_KEEP_RANGE, nStartPosition, nEndPosition, s =>
            {
                int nFrom = s.ToSamples(nStartPosition), nTo = s.ToSamples(nEndPosition);
                Sound r = new Sound(s.nFrequency, s.nBitsPerSample, s.data.Length, nTo - nFrom);
                s.CopyTo(r, nFrom, 0, nTo - nFrom);
                return r;
            });
        }
        public short EditorRequestDeleteRange(short nEditor, int nStartPosition, int nEndPosition)
        {
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_DELETE_RANGE, nStartPosition, nEndPosition, s =>
            {
                int nFrom = s.ToSamples(nStartPosition), nTo = s.ToSamples(nEndPosition);
                Sound r = new Sound(s.nFrequency, s.nBitsPerSample, s.data.Length, s.Length - (nTo - nFrom));
                s.CopyTo(r, 0, 0, nFrom);
                s.CopyTo(r, nTo, nFrom, s.Length - nTo);
                return r;
            });
        }
        public short EditorRequestInsertSilence(short nEditor, int nStartPosition, int nSilenceLength)
        {
            if (nSilenceLength <= 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_INSERT_SILENCE, nStartPosition, nStartPosition, s =>
            {
                int nAt = s.ToSamples(nStartPosition), nSilence = s.ToSamples(nSilenceLength);
                Sound r = new Sound(s.nFrequency, s.nBitsPerSample, s.data.Length, s.Length + nSilence);
                s.CopyTo(r, 0, 0, nAt);
                s.CopyTo(r, nAt, nAt + nSilence, s.Length - nAt);
                return r;
            });
        }

        /// <summary>
        /// Runs one edit on the editor's sound: the range (in ms) must lie inside the sound; the old
        /// sound is kept for undo when undo is enabled; the control gets started and done messages.
        /// </summary>
        short Edit(short nEditor, enumSoundEditCommands nCommand, int nStartMs, int nEndMs, Func<Sound, Sound> edit)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            if (nStartMs < 0 || nEndMs < nStartMs || nEndMs > s.DurationMs)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Editor e = Ed(nEditor);
            Post(e, DjMessages.UM_SOUND_EDIT_STARTED, (int)nCommand, 0);
            e.sound = edit(s);
            e.undo = s_bUndoEnabled && nCommand != enumSoundEditCommands.EDIT_CMD_UNDO ? s : null;
            Post(e, DjMessages.UM_SOUND_EDIT_DONE, 0, (1 << 16) | (int)nCommand);
            return 0;
        }
        public short EditorCopyRangeToClipboard(short nEditor, int nStartPosition, int nEndPosition) => NA;
        public short EditorEditSoundCancel(short nEditor) => NA;
        public short EditorRemoveSilence(short nEditor, int nStartPosition, int nEndPosition, short nSilenceThreshold, int nSilenceMinLength) => NA;
        public short EditorSetDownmixFilterQuality(short nEditor, short nQuality) => NA;
        public bool EnableFloatingPointQuality(bool bEnable) => false;

        // export
        public void SetEditorEncodingParameters(short nEditor, EDITOR_ENCODING_DESC encodingData)
        {
            if (Ed(nEditor) != null)
                Ed(nEditor).nFormat = encodingData.nEncodeFormat;
        }
        public void SetMiscEncodingModes(short nPlayerId, ENCODING_MODES_DESC encodingMiscData)
        {
            if (Ed(nPlayerId) != null)
                Ed(nPlayerId).modes = encodingMiscData;
        }
        public void SetRawEndianness(short nPlayerId, short nBigEndian)
        {
            if (Ed(nPlayerId) != null)
                Ed(nPlayerId).bRawBigEndian = nBigEndian != 0;
        }
        public void SetEditorEncodingParametersAacPlus(short nEditor, EDITOR_ENCODING_AACP_DESC encodingDataAacPls) { }
        public void SetEditorEncodingParametersMp2(short nEditor, EDITOR_ENCODING_MP2_DESC encodingMp2Data) { }
        public void SetEditorEncodingParametersOpus(short nEditor, EDITOR_ENCODING_OPUS_DESC encodingOpusData) { }

        /// <summary>
        /// Writes the range (in ms; an end of 0 or less means the end of the sound) as WAV or RAW at
        /// the frequency and channels asked (0 or less keeps the sound's). The sample format comes
        /// from the WAV or RAW encode mode; bit 16 of nChannels (tags wanted) is ignored.
        /// </summary>
        public short EditorRequestExportToFile(short nEditor, int nFrequency, int nChannels, int arg3, int nStartPosition, int nEndPosition, string strPathname)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            Editor e = Ed(nEditor);
            if (nEndPosition <= 0)
                nEndPosition = s.DurationMs;
            nChannels &= 0xFFFF;
            if (nStartPosition < 0 || nEndPosition <= nStartPosition || nEndPosition > s.DurationMs)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            bool bRaw = e.nFormat == (short)enumSaveFormats.SAVE_RAW;
            if (!bRaw && e.nFormat != (short)enumSaveFormats.SAVE_WAV)
                return Fail(enumErrorCodes.ERR_UNSUPPORTED_FORMAT);
            // Sample formats in encode mode order: WAV U8 S16 S24 S32 F32, RAW U8 S8 S16 S24 S32 F32
            int nMode = bRaw ? e.modes.nRAWMode : e.modes.nWavMode + (e.modes.nWavMode > 0 ? 1 : 0);
            if (nMode < 0 || nMode > 5)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            int nBits = new[] { 8, 8, 16, 24, 32, 32 }[nMode];

            Post(e, DjMessages.UM_SOUND_EXPORT_STARTED, 0, 0);
            Sound r = Convert(s, s.ToSamples(nStartPosition), s.ToSamples(nEndPosition),
                nFrequency > 0 ? nFrequency : s.nFrequency, nChannels > 0 ? nChannels : s.data.Length);
            byte[] pcm = EncodePcm(r, nBits, nMode == 5, nMode == 0, bRaw && e.bRawBigEndian);
            short nResult = 0;
            try
            {
                using (FileStream f = File.Create(strPathname))
                {
                    if (!bRaw)
                        f.Write(WavHeader(r.nFrequency, r.data.Length, nBits, nMode == 5, pcm.Length), 0, 44);
                    f.Write(pcm, 0, pcm.Length);
                }
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException || ex is NotSupportedException)
            {
                nResult = Fail(enumErrorCodes.ERR_CANNOT_WRITE_FILE);
            }
            Post(e, DjMessages.UM_SOUND_EXPORT_DONE, 0, nResult);
            return nResult;
        }
        public short EditorCancelExportToFile(short nEditor) => NA;
        public short EditorExportSoundCancel(short nEditor) => NA;
        public short EditorRequestSplitChannelsToFileW(short nEditor, short nFirstChannel, bool bStereoOut, int nStartPosition, int nEndPosition, string strOutputPath) => NA;
        public short EditorRequestSplitToFileW(short nEditor, int nStartPosition, int nEndPosition, string strOutputPathLeft, string strOutputPathRight) => NA;

        // playback / position
        public short EditorPauseSound(short nEditor) => NA;
        public short EditorPlaySound(short nEditor) => NA;
        public short EditorPlaySoundFromTo(short nEditor, int nFromPosition, int nToPosition) => NA;
        public short EditorResumeSound(short nEditor) => NA;
        public short EditorSeekSound(short nEditor, int nOffset, short nScaleUnits) => NA;
        public short EditorStopSound(short nEditor) => NA;
        public long GetCurrentPos(short hPlayerManalScroll) => NA;
        public void SetRewindOnEOF(short nPlayerId, bool bRewind) { }

        // append/mix automation, insert/overwrite
        public short AppendAutomationCancel(short nEditor) => NA;
        public short AppendAutomationExecute(short nEditor) => NA;
        public short AppendAutomationItemAddFromEditingSession(short nEditor, int hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume) => NA;
        public short AppendAutomationItemAddFromFile(short nEditor, string strPathname, bool arg2, short arg3, bool arg4, int arg5, int arg6, int nStartPosition, int nEndPosition, float fVolume) => NA;
        public short AppendAutomationItemAddFromRecordingSession(short nEditor, int hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume) => NA;
        public short EditorSetInsertPos(short nEditor, int nPosition) => NA;
        public short EditorSetMixingParams(short nEditor, bool bStopMixOnCompletion, bool bLoop, float fVolumeOriginalSound, float fVolumeNewSound, short nScaleType) => NA;
        public short EditorSetMixingPos(short nEditor, int nStartPosition, int nEndPosition) => NA;
        public short EditorSetOverwritePos(short nEditor, int nStartPosition, int nEndPosition) => NA;
        public short MixAutomationCancel(short nEditor) => NA;
        public short MixAutomationExecute(short nEditor) => NA;
        public short MixAutomationItemAddFromEditingSession(short nEditor, int hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition) => NA;
        public short MixAutomationItemAddFromFile(short nEditor, string strPathname, bool arg2, short arg3, bool arg4, int arg5, int arg6, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition) => NA;
        public short MixAutomationItemAddFromRecordingSession(short nEditor, int hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition) => NA;

        // storage / memory / temp files
        public short EditorDisableSecondaryThreads(short nEditor, bool bUseThreadsInSyncMode) => NA;
        public int EditorGetMemoryPtr(short nEditor) => NA;
        public int EditorGetMemorySize(short nEditor) => NA;
        public short EditorGetStoreMode(short nEditor) => NA;
        public uint EditorGetTempFileDotNet(short nEditor, char[] strBuff, int arg2) => unchecked((uint)NA);
        public int EditorGetTempFileSize(short nEditor) => NA;
        public long EditorGetTempFileSize64(short nEditor) => NA;
        public short EditorSetStoreMode(short nEditor, short nStoreMode) => NA;

        // silence detection
        public void EditorSilenceDetectionCancel(short nEditor) { }
        public short EditorSilenceDetectionGetPortion(short nEditor, int arg1, ref int nPortionBegin, ref int nPortionEnd) => NA;
        public int EditorSilenceDetectionGetPortionsNum(short nEditor) => NA;
        public short EditorSilenceDetectionStart(short nEditor, short nSilenceThreshold, int nSilenceMinLength, bool bIgnoreInitAndFinal) => NA;

        #region PCM and WAV

        /// <summary>
        /// A RIFF WAVE file of PCM (8, 16, 24, 32 bits) or 32-bit float samples; null for anything else.
        /// </summary>
        static Sound ReadWav(byte[] buf, int nLength)
        {
            if (nLength < 12 || Encoding.ASCII.GetString(buf, 0, 4) != "RIFF" || Encoding.ASCII.GetString(buf, 8, 4) != "WAVE")
                return null;
            int nTag = 0, nChannels = 0, nFrequency = 0, nBits = 0;
            for (int pos = 12; pos + 8 <= nLength; )
            {
                string id = Encoding.ASCII.GetString(buf, pos, 4);
                int nSize = BitConverter.ToInt32(buf, pos + 4);
                pos += 8;
                if (nSize < 0 || nSize > nLength - pos)
                    nSize = nLength - pos;
                if (id == "fmt " && nSize >= 16)
                {
                    nTag = BitConverter.ToUInt16(buf, pos);
                    nChannels = BitConverter.ToUInt16(buf, pos + 2);
                    nFrequency = BitConverter.ToInt32(buf, pos + 4);
                    nBits = BitConverter.ToUInt16(buf, pos + 14);
                    if (nTag == 0xFFFE && nSize >= 26)
                        nTag = BitConverter.ToUInt16(buf, pos + 24);
                }
                else if (id == "data")
                {
                    bool bFloat = nTag == 3;
                    if (!(nTag == 1 && (nBits == 8 || nBits == 16 || nBits == 24 || nBits == 32) || bFloat && nBits == 32) || nChannels < 1 || nFrequency < 1)
                        return null;
                    return DecodePcm(buf, pos, nSize, nFrequency, nChannels, nBits, bFloat, nBits == 8, false);
                }
                pos += nSize + (nSize & 1);
            }
            return null;
        }

        static Sound DecodePcm(byte[] buf, int pos, int nSize, int nFrequency, int nChannels, int nBits, bool bFloat, bool bUnsigned8, bool bBigEndian)
        {
            int nBytes = nBits / 8, nFrames = nSize / (nBytes * nChannels);
            Sound s = new Sound(nFrequency, (short)nBits, nChannels, nFrames);
            byte[] b = new byte[4];
            for (int i = 0; i < nFrames; i++)
                for (int c = 0; c < nChannels; c++, pos += nBytes)
                {
                    // the sample's bytes go to the top of a little-endian int, so its sign is kept
                    Array.Clear(b, 0, 4);
                    for (int k = 0; k < nBytes; k++)
                        b[4 - nBytes + k] = buf[pos + (bBigEndian ? nBytes - 1 - k : k)];
                    if (bUnsigned8)
                        b[3] ^= 0x80;
                    s.data[c][i] = bFloat ? BitConverter.ToSingle(b, 0) : BitConverter.ToInt32(b, 0) / 2147483648f;
                }
            return s;
        }

        static byte[] EncodePcm(Sound s, int nBits, bool bFloat, bool bUnsigned8, bool bBigEndian)
        {
            int nBytes = nBits / 8, nChannels = s.data.Length;
            byte[] pcm = new byte[s.Length * nChannels * nBytes];
            int pos = 0;
            for (int i = 0; i < s.Length; i++)
                for (int c = 0; c < nChannels; c++, pos += nBytes)
                {
                    float v = Math.Max(-1f, Math.Min(1f, s.data[c][i]));
                    byte[] b = bFloat ? BitConverter.GetBytes(v) : BitConverter.GetBytes((int)Math.Max(int.MinValue, Math.Min(int.MaxValue, Math.Round(v * 2147483648.0))));
                    if (bUnsigned8)
                        b[3] ^= 0x80;
                    for (int k = 0; k < nBytes; k++)
                        pcm[pos + (bBigEndian ? nBytes - 1 - k : k)] = b[bFloat ? k : 4 - nBytes + k];
                }
            return pcm;
        }

        static byte[] WavHeader(int nFrequency, int nChannels, int nBits, bool bFloat, int nDataSize)
        {
            MemoryStream m = new MemoryStream();
            BinaryWriter w = new BinaryWriter(m);
            w.Write(Encoding.ASCII.GetBytes("RIFF")); w.Write(36 + nDataSize); w.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
            w.Write(16); w.Write((short)(bFloat ? 3 : 1)); w.Write((short)nChannels); w.Write(nFrequency);
            w.Write(nFrequency * nChannels * nBits / 8); w.Write((short)(nChannels * nBits / 8)); w.Write((short)nBits);
            w.Write(Encoding.ASCII.GetBytes("data")); w.Write(nDataSize);
            return m.ToArray();
        }

        /// <summary>
        /// Samples nFrom..nTo of s at another frequency (linear interpolation) and channel count
        /// (mono takes the channels' mean, more channels repeat the last one).
        /// </summary>
        static Sound Convert(Sound s, int nFrom, int nTo, int nFrequency, int nChannels)
        {
            int nLength = (int)((long)(nTo - nFrom) * nFrequency / s.nFrequency);
            Sound r = new Sound(nFrequency, s.nBitsPerSample, nChannels, nLength);
            for (int i = 0; i < nLength; i++)
            {
                double x = nFrom + (double)i * s.nFrequency / nFrequency;
                int i0 = (int)x, i1 = Math.Min(i0 + 1, nTo - 1);
                float f = (float)(x - i0);
                for (int c = 0; c < nChannels; c++)
                {
                    float v = 0;
                    int cFirst = nChannels == 1 ? 0 : Math.Min(c, s.data.Length - 1), cLast = nChannels == 1 ? s.data.Length - 1 : cFirst;
                    for (int k = cFirst; k <= cLast; k++)
                        v += s.data[k][i0] * (1 - f) + s.data[k][i1] * f;
                    r.data[c][i] = v / (cLast - cFirst + 1);
                }
            }
            return r;
        }

        #endregion
    }
}
