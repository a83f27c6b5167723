// Stands in for the native audio engine (the Windows DLL behind JalteBex.djWrapper): editors, players,
// loading (WAV, RAW, clipboard; MP3 and OGG through NLayer and NVorbis) with its modes, sound information,
// editing, undo, clipboard and export. Playback is in djWrapper.Play.cs, the other jobs in djWrapper.Jobs.cs.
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
            public byte[] tags; // a WAV file's LIST chunk, written back by an export with tags
            public enumFileTypes nType;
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

            /// <summary>
            /// Samples nFrom..nTo of nChannels channels from nFirstChannel on.
            /// </summary>
            public Sound Part(int nFrom, int nTo, int nFirstChannel, int nChannels)
            {
                Sound r = new Sound(nFrequency, nBitsPerSample, nChannels, nTo - nFrom) { tags = tags, nType = nType };
                for (int c = 0; c < nChannels; c++)
                    Array.Copy(data[nFirstChannel + c], nFrom, r.data[c], 0, nTo - nFrom);
                return r;
            }
            public Sound Part(int nFrom, int nTo) { return Part(nFrom, nTo, 0, data.Length); }

            /// <summary>
            /// This sound with nCut samples from nAt replaced by the samples of n (same format).
            /// </summary>
            public Sound Splice(int nAt, int nCut, Sound n)
            {
                Sound r = new Sound(nFrequency, nBitsPerSample, data.Length, Length - nCut + n.Length) { tags = tags, nType = nType };
                CopyTo(r, 0, 0, nAt);
                n.CopyTo(r, 0, nAt, n.Length);
                CopyTo(r, nAt + nCut, nAt + n.Length, Length - nAt - nCut);
                return r;
            }
        }

        internal partial class Editor
        {
            public IntPtr hWnd;
            public Sound sound, undo;
            public bool bPlayer;
            public short nFormat = (short)enumSaveFormats.SAVE_WAV;
            public ENCODING_MODES_DESC modes;
            public bool bRawBigEndian;
            // loading mode and its positions (ms); an end at or before its start means "to the end"
            public enumLoadingModes nLoadMode;
            public int nInsertPos, nOverwriteStart, nOverwriteEnd = -1, nMixStart, nMixEnd = -1, nRangeStart, nRangeEnd = -1;
            public bool bMixStop, bMixLoop;
            public float fMixOriginal = 1, fMixNew = 1;
        }

        static readonly List<Editor> s_editors = new List<Editor>();
        static bool s_bUndoEnabled, s_bOutputs;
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
            s_editors.Add(new Editor { hWnd = hWnd, bOutputs = s_bOutputs });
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
        public void RemoveAllocatedPlayers(short nPlayer, int nCount)
        {
            for (int n = nPlayer; n < nPlayer + nCount && Ed((short)n) != null; n++)
            {
                EditorStopSound((short)n);
                Ed((short)n).bPlayer = false;
            }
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
        public void ResetEngineDotNet(string wcProps)
        {
            for (short n = 0; n < s_editors.Count; n++)
                if (Ed(n) != null)
                    EditorStopSound(n);
            s_nLastError = 0;
        }
        public void InitOutputsEx(int arg0, int arg1, int arg2) { s_bOutputs = true; }
        public void InitWithoutOutputs(int arg0, int arg1) { s_bOutputs = false; }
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
            return Load(nEditor, () => Decode(pBuffer, Math.Min(nBufferLength, pBuffer.Length)));
        }
        public short EditorLoadFileRawFromDisk(short nEditor, string strPathname, short nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (!File.Exists(strPathname))
                return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND);
            byte[] buffer = File.ReadAllBytes(strPathname);
            return EditorLoadFileRawFromMemory(nEditor, buffer, buffer.Length, nEncodeMode, bIsBigEndian, nFrequency, nChannels);
        }
        public short EditorLoadFileRawFromMemory(short nEditor, byte[] pBuffer, int nBufferLength, short nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels)
        {
            if (nEncodeMode < 0 || nEncodeMode > (short)enumRAWEncodeModes.RAW_ENCODE_FLOAT32 || nFrequency <= 0 || nChannels <= 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            return Load(nEditor, () => ReadRaw(pBuffer, Math.Min(nBufferLength, pBuffer.Length), nEncodeMode, bIsBigEndian, nFrequency, nChannels));
        }
        public bool IsSoundAvailableInClipboard() => Clipboard.ContainsAudio();
        public short EditorLoadFileFromClipboard(short nEditor)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            Stream stream = Clipboard.GetAudioStream();
            if (stream == null)
                return Fail(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE);
            MemoryStream m = new MemoryStream();
            stream.CopyTo(m);
            return Load(nEditor, () => ReadWav(m.GetBuffer(), (int)m.Length));
        }
        public short EditorLoadSoundFromEditingSession(short nEditor, int hWndEditorCtrl)
        {
            Editor source = s_editors.Find(x => x != null && x.hWnd.ToInt32() == hWndEditorCtrl);
            return source == null ? Fail(enumErrorCodes.ERR_INVALID_WINDOW) : source.sound == null ? Fail(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE) : Load(nEditor, () => source.sound);
        }
        public short EditorLoadSoundFromApiEditingSession(short nEditor, short nEditorInstanceId)
        {
            Editor source = Ed(nEditorInstanceId);
            return source == null ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : source.sound == null ? Fail(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE) : Load(nEditor, () => source.sound);
        }
        public short EditorFreeMemory(short nEditor)
        {
            short nError;
            if (Loaded(nEditor, out nError) == null)
                return nError;
            EditorStopSound(nEditor);
            Ed(nEditor).sound = Ed(nEditor).undo = null;
            Post(Ed(nEditor), DjMessages.UM_SOUNDCLOSED, 0, 0);
            return 0;
        }
        public void CloseSound(short nPlayer) { }
        public short EditorSetLoadingMode(short nEditor, short nMode)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (nMode < 0 || nMode > (short)enumLoadingModes.LOAD_MODE_MIX)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Ed(nEditor).nLoadMode = (enumLoadingModes)nMode;
            return 0;
        }
        public short EditorGetLoadingMode(short nEditor, ref int nLocalMode)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            nLocalMode = (int)Ed(nEditor).nLoadMode;
            return 0;
        }
        public short EditorSetLoadingRange(short nEditor, int nStartPosition, int nEndPosition) => Set(nEditor, nStartPosition, e => { e.nRangeStart = nStartPosition; e.nRangeEnd = nEndPosition; });
        public short EditorSetInsertPos(short nEditor, int nPosition) => Set(nEditor, nPosition, e => e.nInsertPos = nPosition);
        public short EditorSetOverwritePos(short nEditor, int nStartPosition, int nEndPosition) => Set(nEditor, nStartPosition, e => { e.nOverwriteStart = nStartPosition; e.nOverwriteEnd = nEndPosition; });
        public short EditorSetMixingPos(short nEditor, int nStartPosition, int nEndPosition) => Set(nEditor, nStartPosition, e => { e.nMixStart = nStartPosition; e.nMixEnd = nEndPosition; });
        public short EditorSetMixingParams(short nEditor, bool bStopMixOnCompletion, bool bLoop, float fVolumeOriginalSound, float fVolumeNewSound, short nScaleType)
        {
            return Set(nEditor, 0, e =>
            {
                e.bMixStop = bStopMixOnCompletion;
                e.bMixLoop = bLoop;
                e.fMixOriginal = Gain(fVolumeOriginalSound, nScaleType);
                e.fMixNew = Gain(fVolumeNewSound, nScaleType);
            });
        }
        public short EditorLoadFileEncryptedFromDisk(short nEditor, string strPathname, string strDecryptionKey) => NA;
        public short EditorLoadSoundCancel(short nEditor) => NA;
        public short EditorLoadSoundFromRecordingSession(short nEditor, int arg1) => NA;
        public short LoadSoundFast(short nPlayerId, string strPathname) => EditorLoadFileFromDisk(nPlayerId, strPathname);

        short Set(short nEditor, int nPosition, Action<Editor> set)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (nPosition < 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            set(Ed(nEditor));
            return 0;
        }

        /// <summary>
        /// A volume as a factor: linear volumes are factors already (1.0 keeps the level), log ones are in dB.
        /// </summary>
        static float Gain(float fVolume, short nScaleType)
        {
            return nScaleType == (short)enumVolumeScales.SCALE_LOG ? (float)Math.Pow(10, fVolume / 20) : fVolume;
        }

        /// <summary>
        /// Loads the sound that read() gives (null: a format the engine doesn't know) into the editor
        /// through the loading range and mode, between started and done messages.
        /// </summary>
        short Load(short nEditor, Func<Sound> read)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            Post(e, DjMessages.UM_EDITOR_LOADING_STARTED, 0, 0);
            Sound sound = read();
            short nResult = sound == null ? Fail(enumErrorCodes.ERR_UNSUPPORTED_FORMAT) : Merge(e, sound);
            Post(e, DjMessages.UM_EDITOR_LOADING_DONE, 0, nResult == 0 ? 1 : 0);
            return nResult;
        }

        /// <summary>
        /// Puts the loading range (ms) of n into the editor: as the new sound, or, once a sound is
        /// there, converted to its format and appended, inserted, written over a range or mixed in.
        /// </summary>
        static short Merge(Editor e, Sound n)
        {
            int nFrom = n.ToSamples(e.nRangeStart), nTo = e.nRangeEnd > e.nRangeStart ? n.ToSamples(e.nRangeEnd) : n.Length;
            if (nFrom > n.Length || nTo > n.Length)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Sound s = e.sound, r;
            if (s == null || e.nLoadMode == enumLoadingModes.LOAD_MODE_NEW)
            {
                e.sound = n.Part(nFrom, nTo);
                e.undo = null;
                return 0;
            }
            n = Convert(n, nFrom, nTo, s.nFrequency, s.data.Length);
            switch (e.nLoadMode)
            {
                case enumLoadingModes.LOAD_MODE_APPEND:
                    r = s.Splice(s.Length, 0, n);
                    break;
                case enumLoadingModes.LOAD_MODE_INSERT:
                    if (s.ToSamples(e.nInsertPos) > s.Length)
                        return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                    r = s.Splice(s.ToSamples(e.nInsertPos), 0, n);
                    break;
                case enumLoadingModes.LOAD_MODE_OVERWRITE:
                    int nAt = s.ToSamples(e.nOverwriteStart);
                    int nEnd = e.nOverwriteEnd > e.nOverwriteStart ? s.ToSamples(e.nOverwriteEnd) : Math.Min(s.Length, nAt + n.Length);
                    if (nAt > s.Length || nEnd > s.Length)
                        return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                    r = s.Splice(nAt, nEnd - nAt, n);
                    break;
                default:
                    if (s.ToSamples(e.nMixStart) > s.Length)
                        return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                    r = Mix(s, n, s.ToSamples(e.nMixStart), e.nMixEnd > e.nMixStart ? s.ToSamples(e.nMixEnd) : -1, e.fMixOriginal, e.fMixNew, e.bMixLoop, e.bMixStop);
                    break;
            }
            e.undo = s_bUndoEnabled ? s : null;
            e.sound = r;
            return 0;
        }

        /// <summary>
        /// s with n mixed in from nAt up to nEnd (-1: as long as n lasts; the sound grows if needed).
        /// Within that range s is scaled by fOriginal and n by fNew; n restarts when bLoop, and the
        /// range stops where n ends when bStop.
        /// </summary>
        static Sound Mix(Sound s, Sound n, int nAt, int nEnd, float fOriginal, float fNew, bool bLoop, bool bStop)
        {
            int nLength = nEnd > nAt ? nEnd - nAt : n.Length;
            if (bStop && !bLoop)
                nLength = Math.Min(nLength, n.Length);
            Sound r = new Sound(s.nFrequency, s.nBitsPerSample, s.data.Length, Math.Max(s.Length, nAt + nLength)) { tags = s.tags, nType = s.nType };
            s.CopyTo(r, 0, 0, s.Length);
            for (int c = 0; c < r.data.Length; c++)
                for (int i = 0; i < nLength; i++)
                {
                    float v = bLoop || i < n.Length ? n.data[c][i % n.Length] * fNew : 0;
                    r.data[c][nAt + i] = r.data[c][nAt + i] * fOriginal + v;
                }
            return r;
        }

        // sound info / time formatting
        public int EditorGetSoundDuration(short nEditor)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            return s == null ? nError : s.DurationMs;
        }
        public uint GetSoundDuration(short nPlayerId) => unchecked((uint)EditorGetSoundDuration(nPlayerId));
        public int GetFileNumericInfo(short nPlayerId, int nInfo)
        {
            short nError;
            Sound s = Loaded(nPlayerId, out nError);
            if (s == null)
                return nError;
            // 0: channels, 1: frequency, 20: bits per sample
            switch (nInfo)
            {
                case 0: return s.data.Length;
                case 1: return s.nFrequency;
                case 20: return s.nBitsPerSample;
            }
            return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
        }
        public uint GetFormattedTime(int arg0, uint nTimeInMs, char[] wcBufferOut, int nBufferLength, bool bShowHour, bool bShowMs)
        {
            return unchecked((uint)GetFormattedTimeFromMs(nTimeInMs, wcBufferOut, nBufferLength, bShowHour, bShowMs));
        }
        public long GetFormattedTimeFromMs(long nTimeInMs, char[] pstrTime, int nBufferLength, bool bShowHour, bool bShowMs)
        {
            TimeSpan t = TimeSpan.FromMilliseconds(nTimeInMs);
            string str = bShowHour ? string.Format("{0:00}:{1:00}:{2:00}", (int)t.TotalHours, t.Minutes, t.Seconds)
                                   : string.Format("{0:00}:{1:00}", (int)t.TotalMinutes, t.Seconds);
            if (bShowMs)
                str += string.Format(".{0:000}", t.Milliseconds);
            return Text(str, pstrTime, nBufferLength);
        }
        public long GetFormattedTimeFromSamples(short nPlayerId, long nTimeInSamples, char[] pstrTime, int nBufferLength, bool bShowHour, bool bShowMs)
        {
            long nMs = GetMsFromSamples(nPlayerId, nTimeInSamples);
            return nMs < 0 ? nMs : GetFormattedTimeFromMs(nMs, pstrTime, nBufferLength, bShowHour, bShowMs);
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
        public uint GetFileType(short nPlayerId)
        {
            short nError;
            Sound s = Loaded(nPlayerId, out nError);
            return unchecked((uint)(s == null ? nError : (int)s.nType));
        }
        /// <summary>
        /// The sound's format ("44100 Hz, 2 channels, 16 bits") or its WAV INFO tags ("INAM=...", one a line).
        /// </summary>
        public int EditorGetFileInfo(short nEditor, short nInfo, char[] pInfo, int nBufferLength)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            StringBuilder str = new StringBuilder();
            if (nInfo == (short)enumEditorSoundInfo.SOUND_INFO_FORMAT)
                str.AppendFormat("{0} Hz, {1} channels, {2} bits", s.nFrequency, s.data.Length, s.nBitsPerSample);
            else
                for (int pos = 4; s.tags != null && pos + 8 <= s.tags.Length; )
                {
                    int nSize = Math.Min(BitConverter.ToInt32(s.tags, pos + 4), s.tags.Length - pos - 8);
                    str.AppendFormat("{0}={1}\r\n", Encoding.ASCII.GetString(s.tags, pos, 4), Encoding.UTF8.GetString(s.tags, pos + 8, nSize).TrimEnd('\0'));
                    pos += 8 + nSize + (nSize & 1);
                }
            return Text(str.ToString(), pInfo, nBufferLength);
        }

        /// <summary>
        /// Writes str into the caller's buffer, padded with blanks (the callers trim them).
        /// </summary>
        static short Text(string str, char[] buffer, int nLength)
        {
            nLength = Math.Min(nLength, buffer.Length);
            if (str.Length > nLength)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            str.PadRight(nLength).CopyTo(0, buffer, 0, nLength);
            return 0;
        }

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
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_KEEP_RANGE, nStartPosition, nEndPosition,
                s => s.Part(s.ToSamples(nStartPosition), s.ToSamples(nEndPosition)));
        }
        public short EditorRequestDeleteRange(short nEditor, int nStartPosition, int nEndPosition)
        {
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_DELETE_RANGE, nStartPosition, nEndPosition,
                s => s.Splice(s.ToSamples(nStartPosition), s.ToSamples(nEndPosition) - s.ToSamples(nStartPosition), s.Part(0, 0)));
        }
        public short EditorRequestInsertSilence(short nEditor, int nStartPosition, int nSilenceLength)
        {
            if (nSilenceLength <= 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_INSERT_SILENCE, nStartPosition, nStartPosition,
                s => s.Splice(s.ToSamples(nStartPosition), 0, new Sound(s.nFrequency, s.nBitsPerSample, s.data.Length, s.ToSamples(nSilenceLength))));
        }
        /// <summary>
        /// Cuts out of the range every silent stretch (see Silences) of nSilenceMinLength ms or more.
        /// </summary>
        public short EditorRemoveSilence(short nEditor, int nStartPosition, int nEndPosition, short nSilenceThreshold, int nSilenceMinLength)
        {
            return Edit(nEditor, enumSoundEditCommands.EDIT_CMD_REMOVE_SILENCE, nStartPosition, nEndPosition, s =>
            {
                List<int[]> silences = Silences(s, s.ToSamples(nStartPosition), s.ToSamples(nEndPosition), nSilenceThreshold, nSilenceMinLength);
                for (int n = silences.Count - 1; n >= 0; n--)
                    s = s.Splice(silences[n][0], silences[n][1] - silences[n][0], s.Part(0, 0));
                return s;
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
        /// <summary>
        /// Puts the range on the clipboard as a PCM WAV file of the sound's bits per sample.
        /// </summary>
        public short EditorCopyRangeToClipboard(short nEditor, int nStartPosition, int nEndPosition)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            if (nStartPosition < 0 || nEndPosition <= nStartPosition || nEndPosition > s.DurationMs)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Sound r = s.Part(s.ToSamples(nStartPosition), s.ToSamples(nEndPosition));
            byte[] pcm = EncodePcm(r, s.nBitsPerSample, false, s.nBitsPerSample == 8, false);
            MemoryStream m = new MemoryStream();
            m.Write(WavHeader(r.nFrequency, r.data.Length, s.nBitsPerSample, false, pcm.Length, 0), 0, 44);
            m.Write(pcm, 0, pcm.Length);
            Clipboard.SetAudio(m.ToArray());
            return 0;
        }
        public short EditorEditSoundCancel(short nEditor) => NA;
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
        /// Writes the range (in ms; an end of 0 or less means the end of the sound) at the frequency
        /// and channels asked (0 or less keeps the sound's). Bit 16 of nChannels asks for the tags.
        /// </summary>
        public short EditorRequestExportToFile(short nEditor, int nFrequency, int nChannels, int arg3, int nStartPosition, int nEndPosition, string strPathname)
        {
            return Export(nEditor, nStartPosition, nEndPosition, (e, s, nFrom, nTo) =>
            {
                int nCh = nChannels & 0xFFFF;
                Sound r = Convert(s, nFrom, nTo, nFrequency > 0 ? nFrequency : s.nFrequency, nCh > 0 ? nCh : s.data.Length);
                return Write(e, r, strPathname, (nChannels & 0x10000) != 0, 0);
            });
        }
        /// <summary>
        /// Writes channel nFirstChannel (0 is the first), and the one after it for stereo output.
        /// </summary>
        public short EditorRequestSplitChannelsToFileW(short nEditor, short nFirstChannel, bool bStereoOut, int nStartPosition, int nEndPosition, string strOutputPath)
        {
            int nChannels = bStereoOut ? 2 : 1;
            return Export(nEditor, nStartPosition, nEndPosition, (e, s, nFrom, nTo) =>
                nFirstChannel < 0 || nFirstChannel + nChannels > s.data.Length ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER)
                : Write(e, s.Part(nFrom, nTo, nFirstChannel, nChannels), strOutputPath, false, 0));
        }
        public short EditorRequestSplitToFileW(short nEditor, int nStartPosition, int nEndPosition, string strOutputPathLeft, string strOutputPathRight)
        {
            return Export(nEditor, nStartPosition, nEndPosition, (e, s, nFrom, nTo) =>
            {
                if (s.data.Length != 2)
                    return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                short nResult = Write(e, s.Part(nFrom, nTo, 0, 1), strOutputPathLeft, false, 0);
                return nResult != 0 ? nResult : Write(e, s.Part(nFrom, nTo, 1, 1), strOutputPathRight, false, 0);
            });
        }
        public short EditorCancelExportToFile(short nEditor) => NA;
        public short EditorExportSoundCancel(short nEditor) => NA;

        /// <summary>
        /// Checks the range (ms; an end of 0 or less is the sound's end) and runs write on its samples
        /// between the export started and done messages.
        /// </summary>
        static short Export(short nEditor, int nStartPosition, int nEndPosition, Func<Editor, Sound, int, int, short> write)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            int nTo = nEndPosition <= 0 ? s.Length : s.ToSamples(nEndPosition);
            if (nEndPosition <= 0)
                nEndPosition = s.DurationMs;
            if (nStartPosition < 0 || nEndPosition <= nStartPosition || nEndPosition > s.DurationMs)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Editor e = Ed(nEditor);
            Post(e, DjMessages.UM_SOUND_EXPORT_STARTED, 0, 0);
            short nResult = write(e, s, s.ToSamples(nStartPosition), nTo);
            Post(e, DjMessages.UM_SOUND_EXPORT_DONE, 0, nResult);
            return nResult;
        }

        /// <summary>
        /// Writes r as WAV or RAW, as the editor's encoding settings say; other formats are not
        /// available. The sample format comes from the WAV or RAW encode mode unless nBits (8, 16,
        /// 24, 32) asks for PCM of that size; bTags adds the loaded WAV file's LIST chunk.
        /// </summary>
        static short Write(Editor e, Sound r, string strPathname, bool bTags, int nBits)
        {
            bool bRaw = e.nFormat == (short)enumSaveFormats.SAVE_RAW;
            if (!bRaw && e.nFormat != (short)enumSaveFormats.SAVE_WAV)
                return Fail(enumErrorCodes.ERR_UNSUPPORTED_FORMAT);
            // Sample formats in encode mode order: WAV U8 S16 S24 S32 F32, RAW U8 S8 S16 S24 S32 F32
            int nMode = bRaw ? e.modes.nRAWMode : e.modes.nWavMode + (e.modes.nWavMode > 0 ? 1 : 0);
            if (nBits > 0)
                nMode = nBits == 8 ? 0 : nBits == 16 || nBits == 24 || nBits == 32 ? nBits / 8 : -1;
            if (nMode < 0 || nMode > (int)enumRAWEncodeModes.RAW_ENCODE_FLOAT32)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            nBits = new[] { 8, 8, 16, 24, 32, 32 }[nMode];
            byte[] pcm = EncodePcm(r, nBits, nMode == (int)enumRAWEncodeModes.RAW_ENCODE_FLOAT32, nMode == (int)enumRAWEncodeModes.RAW_ENCODE_PCM_U8, bRaw && e.bRawBigEndian);
            byte[] tags = bTags && !bRaw && r.tags != null ? r.tags : new byte[0];
            try
            {
                using (FileStream f = File.Create(strPathname))
                {
                    if (!bRaw)
                        f.Write(WavHeader(r.nFrequency, r.data.Length, nBits, nMode == (int)enumRAWEncodeModes.RAW_ENCODE_FLOAT32, pcm.Length, tags.Length), 0, 44);
                    f.Write(pcm, 0, pcm.Length);
                    if (tags.Length > 0)
                    {
                        byte[] list = Encoding.ASCII.GetBytes(pcm.Length % 2 != 0 ? "\0LIST" : "LIST");
                        f.Write(list, 0, list.Length);
                        f.Write(BitConverter.GetBytes(tags.Length), 0, 4);
                        f.Write(tags, 0, tags.Length);
                    }
                }
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException || ex is NotSupportedException)
            {
                return Fail(enumErrorCodes.ERR_CANNOT_WRITE_FILE);
            }
            return 0;
        }

        // storage / memory / temp files
        public short EditorDisableSecondaryThreads(short nEditor, bool bUseThreadsInSyncMode) => NA;
        public int EditorGetMemoryPtr(short nEditor) => NA;
        public int EditorGetMemorySize(short nEditor) => NA;
        public short EditorGetStoreMode(short nEditor) => NA;
        public uint EditorGetTempFileDotNet(short nEditor, char[] strBuff, int arg2) => unchecked((uint)NA);
        public int EditorGetTempFileSize(short nEditor) => NA;
        public long EditorGetTempFileSize64(short nEditor) => NA;
        public short EditorSetStoreMode(short nEditor, short nStoreMode) => NA;

        #region PCM and WAV

        /// <summary>
        /// A sound file in memory: WAV, else OGG Vorbis (NVorbis) or MP3 (NLayer); null for anything else.
        /// </summary>
        static Sound Decode(byte[] buf, int nLength)
        {
            Sound s = ReadWav(buf, nLength);
            if (s != null || nLength < 4)
                return s;
            MemoryStream m = new MemoryStream(buf, 0, nLength);
            try
            {
                if (Encoding.ASCII.GetString(buf, 0, 4) == "OggS")
                    using (NVorbis.VorbisReader ogg = new NVorbis.VorbisReader(m, false))
                        return ReadFloats(ogg.SampleRate, ogg.Channels, ogg.ReadSamples);
                if (Encoding.ASCII.GetString(buf, 0, 3) == "ID3" || buf[0] == 0xFF && (buf[1] & 0xE0) == 0xE0)
                    using (NLayer.MpegFile mp3 = new NLayer.MpegFile(m))
                        return ReadFloats(mp3.SampleRate, mp3.Channels, mp3.ReadSamples);
            }
            catch (Exception ex) when (ex is InvalidDataException || ex is ArgumentException || ex is EndOfStreamException || ex is IndexOutOfRangeException)
            {
            }
            return null;
        }

        /// <summary>
        /// The interleaved float samples that read (buffer, offset, count) gives until it returns 0.
        /// </summary>
        static Sound ReadFloats(int nFrequency, int nChannels, Func<float[], int, int, int> read)
        {
            List<float> samples = new List<float>();
            float[] buffer = new float[4096 * nChannels];
            for (int n; (n = read(buffer, 0, buffer.Length)) > 0; )
                samples.AddRange(new ArraySegment<float>(buffer, 0, n));
            if (samples.Count == 0)
                return null;
            Sound s = new Sound(nFrequency, 16, nChannels, samples.Count / nChannels);
            for (int i = 0; i < s.Length * nChannels; i++)
                s.data[i % nChannels][i / nChannels] = samples[i];
            return s;
        }

        /// <summary>
        /// RAW samples in a RAW encode mode (U8 S8 S16 S24 S32 F32).
        /// </summary>
        static Sound ReadRaw(byte[] buf, int nLength, short nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels)
        {
            int nBits = new[] { 8, 8, 16, 24, 32, 32 }[nEncodeMode];
            Sound s = DecodePcm(buf, 0, nLength, nFrequency, nChannels, nBits, nEncodeMode == (short)enumRAWEncodeModes.RAW_ENCODE_FLOAT32, nEncodeMode == (short)enumRAWEncodeModes.RAW_ENCODE_PCM_U8, bIsBigEndian);
            s.nType = enumFileTypes.FILE_TYPE_RAW;
            return s;
        }

        /// <summary>
        /// A RIFF WAVE file of PCM (8, 16, 24, 32 bits) or 32-bit float samples; null for anything else.
        /// A LIST chunk before the samples or after them is kept as the sound's tags.
        /// </summary>
        static Sound ReadWav(byte[] buf, int nLength)
        {
            Sound s = null;
            byte[] tags = null;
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
                else if (id == "LIST")
                {
                    tags = new byte[nSize];
                    Array.Copy(buf, pos, tags, 0, nSize);
                }
                else if (id == "data" && s == null)
                {
                    bool bFloat = nTag == 3;
                    if (!(nTag == 1 && (nBits == 8 || nBits == 16 || nBits == 24 || nBits == 32) || bFloat && nBits == 32) || nChannels < 1 || nFrequency < 1)
                        return null;
                    s = DecodePcm(buf, pos, nSize, nFrequency, nChannels, nBits, bFloat, nBits == 8, false);
                }
                pos += nSize + (nSize & 1);
            }
            if (s != null)
            {
                s.nType = enumFileTypes.FILE_TYPE_WAV;
                s.tags = tags;
            }
            return s;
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

        static byte[] WavHeader(int nFrequency, int nChannels, int nBits, bool bFloat, int nDataSize, int nTagsSize)
        {
            MemoryStream m = new MemoryStream();
            BinaryWriter w = new BinaryWriter(m);
            w.Write(Encoding.ASCII.GetBytes("RIFF")); w.Write(36 + nDataSize + (nTagsSize > 0 ? 8 + nTagsSize + (nDataSize & 1) : 0)); w.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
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
            Sound r = new Sound(nFrequency, s.nBitsPerSample, nChannels, nLength) { tags = s.tags, nType = s.nType };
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
