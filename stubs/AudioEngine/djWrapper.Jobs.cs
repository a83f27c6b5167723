// Stands in for the native audio engine's silence detection, append and mix automation, file
// conversion (single and batch) and sound generator, all computed on the samples. Positions are in ms.
using System;
using System.Collections.Generic;
using System.IO;
using Adj.Mms;
using AudioSoundEditor;

namespace JalteBex
{
    internal partial class djWrapper
    {
        internal partial class Editor
        {
            public List<int[]> silences = new List<int[]>();          // detected silent portions, ms
            public List<Tuple<Sound, float, int>> appendItems = new List<Tuple<Sound, float, int>>(), mixItems = new List<Tuple<Sound, float, int>>();
            public List<string> convertFiles = new List<string>();
            public string strConvertPrefix = "", strConvertExtension = "", strConvertFolder = "";
            public bool bConvertTags, bConvertNormalize, bConvertDcRemoval;
            public float fConvertLevelPerc;
            public int nConvertFrequency, nConvertChannels, nConvertBits;
            public Sound composite;
        }

        // silence detection
        /// <summary>
        /// The stretches of samples nFrom..nTo where every channel stays within nThreshold percent of
        /// full scale for nMinMs ms or more, as {first, end} sample pairs.
        /// </summary>
        static List<int[]> Silences(Sound s, int nFrom, int nTo, short nThreshold, int nMinMs)
        {
            List<int[]> list = new List<int[]>();
            float fLevel = nThreshold / 100f;
            int nMin = Math.Max(1, s.ToSamples(nMinMs)), nStart = nFrom;
            for (int i = nFrom; i <= nTo; i++)
            {
                bool bSilent = i < nTo;
                for (int c = 0; bSilent && c < s.data.Length; c++)
                    bSilent = Math.Abs(s.data[c][i]) <= fLevel;
                if (bSilent)
                    continue;
                if (i - nStart >= nMin)
                    list.Add(new[] { nStart, i });
                nStart = i + 1;
            }
            return list;
        }
        public short EditorSilenceDetectionStart(short nEditor, short nSilenceThreshold, int nSilenceMinLength, bool bIgnoreInitAndFinal)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            if (nSilenceThreshold < 0 || nSilenceMinLength < 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Editor e = Ed(nEditor);
            // Detection runs to completion inside this call, so the started, 100 percent and done
            // messages are all posted before it returns, while the native engine posts them as a
            // detection runs on in the background.
            Post(e, DjMessages.UM_EDITOR_SILENCE_DETECTION_STARTED, 0, 0);
            e.silences = Silences(s, 0, s.Length, nSilenceThreshold, nSilenceMinLength)
                .FindAll(p => !bIgnoreInitAndFinal || p[0] > 0 && p[1] < s.Length)
                .ConvertAll(p => new[] { (int)((long)p[0] * 1000 / s.nFrequency), (int)((long)p[1] * 1000 / s.nFrequency) });
            Post(e, DjMessages.UM_EDITOR_SILENCE_DETECTION_PERC, 0, 100);
            Post(e, DjMessages.UM_EDITOR_SILENCE_DETECTION_DONE, 0, 0);
            return 0;
        }
        /// <summary>
        /// Does nothing here, because detection has already ended by the time
        /// EditorSilenceDetectionStart returns; in the native engine this stops a detection that is
        /// still running.
        /// </summary>
        public void EditorSilenceDetectionCancel(short nEditor) { }
        public int EditorSilenceDetectionGetPortionsNum(short nEditor)
        {
            short nError;
            return Loaded(nEditor, out nError) == null ? nError : Ed(nEditor).silences.Count;
        }
        public short EditorSilenceDetectionGetPortion(short nEditor, int nIndex, ref int nPortionBegin, ref int nPortionEnd)
        {
            int nCount = EditorSilenceDetectionGetPortionsNum(nEditor);
            if (nCount < 0)
                return (short)nCount;
            if (nIndex < 0 || nIndex >= nCount)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            nPortionBegin = Ed(nEditor).silences[nIndex][0];
            nPortionEnd = Ed(nEditor).silences[nIndex][1];
            return 0;
        }

        // append/mix automation
        public short AppendAutomationItemAddFromFile(short nEditor, string strPathname, bool bRaw, short nEncodeMode, bool bBigEndian, int nFrequency, int nChannels, int nStartPosition, int nEndPosition, float fVolume)
            => AddItem(nEditor, Ed(nEditor)?.appendItems, ReadFile(strPathname, bRaw, nEncodeMode, bBigEndian, nFrequency, nChannels), nStartPosition, nEndPosition, fVolume, 0);
        public short AppendAutomationItemAddFromEditingSession(short nEditor, int hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume)
            => AddItem(nEditor, Ed(nEditor)?.appendItems, Session(hWndEditorCtrl), nStartPosition, nEndPosition, fVolume, 0);
        public short MixAutomationItemAddFromFile(short nEditor, string strPathname, bool bRaw, short nEncodeMode, bool bBigEndian, int nFrequency, int nChannels, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
            => AddItem(nEditor, Ed(nEditor)?.mixItems, ReadFile(strPathname, bRaw, nEncodeMode, bBigEndian, nFrequency, nChannels), nStartPosition, nEndPosition, fVolume, nMixPosition);
        public short MixAutomationItemAddFromEditingSession(short nEditor, int hWndEditorCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition)
            => AddItem(nEditor, Ed(nEditor)?.mixItems, Session(hWndEditorCtrl), nStartPosition, nEndPosition, fVolume, nMixPosition);
        /// <summary>
        /// Recording sessions are not available in this stub, so both recording-session adders
        /// return not available instead of queuing an item as the native engine does.
        /// </summary>
        public short AppendAutomationItemAddFromRecordingSession(short nEditor, int hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume) => NA;
        public short MixAutomationItemAddFromRecordingSession(short nEditor, int hWndRecorderCtrl, int nStartPosition, int nEndPosition, float fVolume, int nMixPosition) => NA;
        public short AppendAutomationCancel(short nEditor) => Set(nEditor, 0, e => e.appendItems.Clear());
        public short MixAutomationCancel(short nEditor) => Set(nEditor, 0, e => e.mixItems.Clear());

        /// <summary>
        /// Appends the listed items to the sound (or makes them the sound when none is loaded).
        /// </summary>
        public short AppendAutomationExecute(short nEditor)
        {
            return Automation(nEditor, e => e.appendItems, DjMessages.UM_EDITOR_APPEND_AUTOM_STARTED, DjMessages.UM_EDITOR_APPEND_AUTOM_DONE, (e, s, item, n) =>
            {
                Post(e, DjMessages.UM_EDITOR_APPEND_AUTOM_FILE_PERC, 0, (n << 16) | 100);
                Post(e, DjMessages.UM_EDITOR_APPEND_AUTOM_TOTAL_PERC, 0, (n + 1) * 100 / e.appendItems.Count);
                return s.Splice(s.Length, 0, Mix(item.Item1.Part(0, 0), item.Item1, 0, -1, 0, item.Item2, false, true));
            });
        }
        /// <summary>
        /// Mixes each listed item into the sound at its position, the sound growing where one ends later.
        /// </summary>
        public short MixAutomationExecute(short nEditor)
        {
            return Automation(nEditor, e => e.mixItems, DjMessages.UM_EDITOR_MIX_AUTOM_STARTED, DjMessages.UM_EDITOR_MIX_AUTOM_DONE, (e, s, item, n) =>
            {
                Post(e, DjMessages.UM_EDITOR_MIX_AUTOM_PERC, 0, (n + 1) * 100 / e.mixItems.Count);
                return Mix(s, item.Item1, s.ToSamples(item.Item3), -1, 1, item.Item2, false, true);
            });
        }

        static Sound ReadFile(string strPathname, bool bRaw, short nEncodeMode, bool bBigEndian, int nFrequency, int nChannels)
        {
            if (!File.Exists(strPathname))
                return null;
            byte[] buffer = File.ReadAllBytes(strPathname);
            return !bRaw ? Decode(buffer, buffer.Length)
                : nEncodeMode < 0 || nEncodeMode > (short)enumRAWEncodeModes.RAW_ENCODE_FLOAT32 || nFrequency <= 0 || nChannels <= 0 ? null
                : ReadRaw(buffer, buffer.Length, nEncodeMode, bBigEndian, nFrequency, nChannels);
        }
        static Sound Session(int hWndEditorCtrl) => s_editors.Find(x => x != null && x.hWnd.ToInt32() == hWndEditorCtrl)?.sound;

        /// <summary>
        /// Adds the range nStart..nEnd (ms, -1: to the end) of a sound to an automation list.
        /// </summary>
        static short AddItem(short nEditor, List<Tuple<Sound, float, int>> items, Sound s, int nStart, int nEnd, float fVolume, int nMixPosition)
        {
            if (items == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            if (s == null)
                return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND);
            int nFrom = s.ToSamples(nStart), nTo = nEnd < 0 ? s.Length : s.ToSamples(nEnd);
            if (nFrom < 0 || nTo <= nFrom || nTo > s.Length || nMixPosition < 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            items.Add(Tuple.Create(s.Part(nFrom, nTo), fVolume, nMixPosition));
            return 0;
        }

        /// <summary>
        /// Runs a list's items through step in order on the sound (converted to its format; the first
        /// item's format when none is loaded), then empties the list; undo can bring the sound back.
        /// </summary>
        static short Automation(short nEditor, Func<Editor, List<Tuple<Sound, float, int>>> list, DjMessages nStarted, DjMessages nDone, Func<Editor, Sound, Tuple<Sound, float, int>, int, Sound> step)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            List<Tuple<Sound, float, int>> items = list(e);
            if (items.Count == 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Post(e, nStarted, 0, 0);
            Sound s = e.sound ?? items[0].Item1.Part(0, 0);
            for (int n = 0; n < items.Count; n++)
            {
                Sound item = Convert(items[n].Item1, 0, items[n].Item1.Length, s.nFrequency, s.data.Length);
                if (item.Length > 0)
                    s = step(e, s, Tuple.Create(item, items[n].Item2, items[n].Item3), n);
            }
            items.Clear();
            e.undo = s_bUndoEnabled && e.sound != null ? e.sound : null;
            e.sound = s;
            Post(e, nDone, 0, 0);
            return 0;
        }

        // conversion (single + batch automation)
        public short EditorConvertFileOptionsSet(short nEditor, string strFilenamePrefix, string strCustomExtension, string strDestFolder, bool bKeepTagInfo)
        {
            return Set(nEditor, 0, e =>
            {
                e.strConvertPrefix = strFilenamePrefix ?? "";
                e.strConvertExtension = (strCustomExtension ?? "").TrimStart('.');
                e.strConvertFolder = strDestFolder ?? "";
                e.bConvertTags = bKeepTagInfo;
            });
        }
        public short EditorConvertFileResamplingSet(short nEditor, int nFrequency, int nChannels, int nBitsPerSample)
        {
            return Set(nEditor, Math.Min(nFrequency, Math.Min(nChannels, nBitsPerSample)), e =>
            {
                e.nConvertFrequency = nFrequency;
                e.nConvertChannels = nChannels;
                e.nConvertBits = nBitsPerSample;
            });
        }
        public short EditorConvertEnableEffects(short nEditor, bool bApplyNormalization, float fTargetLevelPerc, bool bApplyDCOffsetRemoval)
        {
            return Set(nEditor, (int)fTargetLevelPerc, e =>
            {
                e.bConvertNormalize = bApplyNormalization;
                e.fConvertLevelPerc = fTargetLevelPerc;
                e.bConvertDcRemoval = bApplyDCOffsetRemoval;
            });
        }
        public short EditorConvertAutomationAddFile(short nEditor, string strSourcePathname)
        {
            if (!File.Exists(strSourcePathname))
                return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND);
            return Set(nEditor, 0, e => e.convertFiles.Add(strSourcePathname));
        }
        /// <summary>
        /// Adds the folder's WAV, MP3 and OGG files.
        /// </summary>
        public short EditorConvertAutomationAddFolder(short nEditor, string strSourcePath, bool bLookInSubFolders)
        {
            if (!Directory.Exists(strSourcePath))
                return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND);
            List<string> files = new List<string>(Directory.GetFiles(strSourcePath, "*", bLookInSubFolders ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly))
                .FindAll(f => Array.IndexOf(new[] { ".wav", ".mp3", ".ogg" }, Path.GetExtension(f).ToLowerInvariant()) >= 0);
            files.Sort(StringComparer.Ordinal);
            return Set(nEditor, 0, e => e.convertFiles.AddRange(files));
        }
        public int EditorConvertAutomationGetFilesCount(short nEditor) => Ed(nEditor) == null ? Fail(enumErrorCodes.ERR_NOT_INITIALIZED) : Ed(nEditor).convertFiles.Count;
        public int EditorConvertAutomationGetFile(short nEditor, int nIndex, char[] pPath, int nBufferLength)
        {
            if (Ed(nEditor) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            return nIndex < 0 || nIndex >= Ed(nEditor).convertFiles.Count ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : Text(Ed(nEditor).convertFiles[nIndex], pPath, nBufferLength);
        }
        public short EditorConvertAutomationResetFiles(short nEditor) => Set(nEditor, 0, e => e.convertFiles.Clear());
        /// <summary>
        /// Conversion here finishes within EditorRequestConvertToFile, so there is never a running
        /// job to stop and this returns not available, where the native engine cancels a conversion
        /// in progress.
        /// </summary>
        public short EditorCancelConvertToFile(short nEditor) => NA;

        /// <summary>
        /// Converts one file (or, for an empty pathname, every file of the batch list) to the format of
        /// the encoding settings, resampled and with the effects set, into the destination folder (or
        /// the source's) as prefix + name + the format's (or the custom) extension. The samples range
        /// is nStartPosition..nEndPosition (ms; -1: to the end). A RAW source is read with the RAW
        /// parameters given.
        /// </summary>
        public short EditorRequestConvertToFile(short nEditor, string strSourcePathname, bool bRaw, short nEncodeMode, bool bBigEndian, int nFrequency, int nChannels, int nStartPosition, int nEndPosition)
        {
            Editor e = Ed(nEditor);
            if (e == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            List<string> files = strSourcePathname == "" ? new List<string>(e.convertFiles) : new List<string> { strSourcePathname };
            if (files.Count == 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            short nFirstError = 0;
            for (int n = 0; n < files.Count; n++)
            {
                Post(e, DjMessages.UM_SOUND_CONVERT_STARTED, 0, n);
                Sound s = ReadFile(files[n], bRaw, nEncodeMode, bBigEndian, nFrequency, nChannels);
                short nResult = s == null ? Fail(File.Exists(files[n]) ? enumErrorCodes.ERR_UNSUPPORTED_FORMAT : enumErrorCodes.ERR_FILE_NOT_FOUND)
                    : nStartPosition < 0 || nStartPosition > s.DurationMs || nEndPosition >= 0 && (nEndPosition <= nStartPosition || nEndPosition > s.DurationMs) ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : (short)0;
                if (nResult == 0)
                {
                    s = Convert(s, s.ToSamples(nStartPosition), nEndPosition < 0 ? s.Length : s.ToSamples(nEndPosition),
                        e.nConvertFrequency > 0 ? e.nConvertFrequency : s.nFrequency, e.nConvertChannels > 0 ? e.nConvertChannels : s.data.Length);
                    Effects(s, e.bConvertDcRemoval, e.bConvertNormalize ? e.fConvertLevelPerc / 100 : 0);
                    string strExtension = e.strConvertExtension != "" ? e.strConvertExtension : e.nFormat == (short)enumSaveFormats.SAVE_RAW ? "raw" : "wav";
                    string strFolder = e.strConvertFolder != "" ? e.strConvertFolder : Path.GetDirectoryName(Path.GetFullPath(files[n]));
                    nResult = Write(e, s, Path.Combine(strFolder, e.strConvertPrefix + Path.GetFileNameWithoutExtension(files[n]) + "." + strExtension), e.bConvertTags, e.nConvertBits);
                }
                Post(e, DjMessages.UM_SOUND_CONVERT_PERC, 0, (100 << 16) | n);
                Post(e, DjMessages.UM_SOUND_CONVERT_DONE, 0, (nResult << 16) | n);
                nFirstError = nFirstError != 0 ? nFirstError : nResult;
            }
            return nFirstError;
        }

        /// <summary>
        /// Removes each channel's mean (DC offset) and scales the peak to fLevel (0: left as it is).
        /// </summary>
        static void Effects(Sound s, bool bDcRemoval, float fLevel)
        {
            float fPeak = 0;
            foreach (float[] channel in s.data)
            {
                double fMean = 0;
                foreach (float v in channel)
                    fMean += v / channel.Length;
                for (int i = 0; i < channel.Length; i++)
                    fPeak = Math.Max(fPeak, Math.Abs(channel[i] -= bDcRemoval ? (float)fMean : 0));
            }
            if (fLevel > 0 && fPeak > 0)
                foreach (float[] channel in s.data)
                    for (int i = 0; i < channel.Length; i++)
                        channel[i] *= fLevel / fPeak;
        }

        // sound generator: the result is loaded into the editor through the loading mode
        static readonly Random s_random = new Random();

        /// <summary>
        /// A sine, square, sawtooth or triangle wave at phase (in cycles), between -1 and 1.
        /// </summary>
        static float Wave(short nWaveType, double fPhase)
        {
            double f = fPhase - Math.Floor(fPhase);
            switch (nWaveType)
            {
                case (short)enumSoundGenWaveTypes.SOUNDGEN_WAVE_SQUARE: return f < 0.5 ? 1 : -1;
                case (short)enumSoundGenWaveTypes.SOUNDGEN_WAVE_SAWTOOTH: return (float)(2 * f - 1);
                case (short)enumSoundGenWaveTypes.SOUNDGEN_WAVE_TRIANGLE: return (float)(f < 0.5 ? 4 * f - 1 : 3 - 4 * f);
            }
            return (float)Math.Sin(2 * Math.PI * f);
        }

        /// <summary>
        /// nDurationMs of sample(i, channel) at nSampleRate with linear fades in and out.
        /// </summary>
        static Sound Generate(int nSampleRate, short nChannels, int nDurationMs, int nFadeInMs, int nFadeOutMs, Func<int, int, float> sample)
        {
            if (nSampleRate <= 0 || nChannels <= 0 || nDurationMs < 0 || nFadeInMs < 0 || nFadeOutMs < 0)
                return null;
            Sound s = new Sound(nSampleRate, 16, nChannels, (int)((long)nDurationMs * nSampleRate / 1000));
            int nIn = s.ToSamples(nFadeInMs), nOut = s.ToSamples(nFadeOutMs);
            for (int i = 0; i < s.Length; i++)
                for (int c = 0; c < nChannels; c++)
                    s.data[c][i] = sample(i, c) * Math.Min(1, Math.Min(i < nIn ? (float)i / nIn : 1, s.Length - i <= nOut ? (float)(s.Length - 1 - i) / nOut : 1));
            return s;
        }
        short LoadGenerated(short nEditor, Sound s) => s == null ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : Load(nEditor, () => s);

        public short SoundGeneratorEditorCreateTone(short nEditor, short nWaveType, int nSampleRate, short nChannels, float fFrequency, float fAmplitude, int nDurationMs, int nFadeInMs, int nFadeOutMs)
        {
            return LoadGenerated(nEditor, Generate(nSampleRate, nChannels, nDurationMs, nFadeInMs, nFadeOutMs,
                (i, c) => fAmplitude * Wave(nWaveType, (double)fFrequency * i / nSampleRate)));
        }
        /// <summary>
        /// A tone whose frequency and amplitude glide from start to end values (linearly, or
        /// geometrically for the frequency when bLogInterpolation).
        /// </summary>
        public short SoundGeneratorEditorCreateSlidingTone(short nEditor, short nWaveType, int nSampleRate, short nChannels, float fFrequencyStart, float fFrequencyEnd, float fAmplitudeStart, float fAmplitudeEnd, bool bLogInterpolation, int nDurationMs, int nFadeInMs, int nFadeOutMs)
        {
            if (bLogInterpolation && (fFrequencyStart <= 0 || fFrequencyEnd <= 0))
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            double fPhase = 0;
            int nLength = (int)((long)nDurationMs * nSampleRate / 1000);
            return LoadGenerated(nEditor, Generate(nSampleRate, nChannels, nDurationMs, nFadeInMs, nFadeOutMs, (i, c) =>
            {
                double t = (double)i / Math.Max(1, nLength - 1);
                if (c == 0 && i > 0)
                    fPhase += (bLogInterpolation ? fFrequencyStart * Math.Pow(fFrequencyEnd / fFrequencyStart, t) : fFrequencyStart + (fFrequencyEnd - fFrequencyStart) * t) / nSampleRate;
                return (float)(fAmplitudeStart + (fAmplitudeEnd - fAmplitudeStart) * t) * Wave(nWaveType, fPhase);
            }));
        }
        /// <summary>
        /// White noise, pink noise (white through three one-pole filters) or brown noise (integrated white).
        /// </summary>
        public short SoundGeneratorEditorCreateNoise(short nEditor, short nNoiseType, int nSampleRate, short nChannels, float fReserved, float fAmplitude, int nDurationMs, int nFadeInMs, int nFadeOutMs)
        {
            double[] b = new double[3 * nChannels];
            return LoadGenerated(nEditor, Generate(nSampleRate, nChannels, nDurationMs, nFadeInMs, nFadeOutMs, (i, c) =>
            {
                double w = s_random.NextDouble() * 2 - 1;
                if (nNoiseType == (short)enumSoundGenNoiseTypes.SOUNDGEN_NOISE_BROWN)
                    w = b[3 * c] = Math.Max(-1, Math.Min(1, b[3 * c] + w * 0.05));
                else if (nNoiseType == (short)enumSoundGenNoiseTypes.SOUNDGEN_NOISE_PINK)
                {
                    b[3 * c] = 0.99765 * b[3 * c] + w * 0.0990460;
                    b[3 * c + 1] = 0.96300 * b[3 * c + 1] + w * 0.2965164;
                    b[3 * c + 2] = 0.57000 * b[3 * c + 2] + w * 1.0526913;
                    w = Math.Max(-1, Math.Min(1, (b[3 * c] + b[3 * c + 1] + b[3 * c + 2] + w * 0.1848) * 0.25));
                }
                return (float)(fAmplitude * w);
            }));
        }
        /// <summary>
        /// Each key of 0-9, *, #, A-D as its two DTMF frequencies for nToneDurationMs, then nSilenceDurationMs of silence.
        /// </summary>
        public short SoundGeneratorEditorCreateDtmfString(short nEditor, string strDtmf, int nSampleRate, short nChannels, int nToneDurationMs, int nSilenceDurationMs, int nFadeInMs, int nFadeOutMs, float fAmplitude)
        {
            const string keys = "123A456B789C*0#D";
            Sound s = Generate(nSampleRate, nChannels, 0, 0, 0, null);
            foreach (char key in (strDtmf ?? "").ToUpperInvariant())
            {
                int k = keys.IndexOf(key);
                if (k < 0 || s == null || nSilenceDurationMs < 0)
                    return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                double fLow = new[] { 697, 770, 852, 941 }[k / 4], fHigh = new[] { 1209, 1336, 1477, 1633 }[k % 4];
                Sound tone = Generate(nSampleRate, nChannels, nToneDurationMs, nFadeInMs, nFadeOutMs,
                    (i, c) => fAmplitude * (Wave((short)enumSoundGenWaveTypes.SOUNDGEN_WAVE_SINE, fLow * i / nSampleRate)
                                          + Wave((short)enumSoundGenWaveTypes.SOUNDGEN_WAVE_SINE, fHigh * i / nSampleRate)) / 2);
                if (tone == null)
                    return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                s = s.Splice(s.Length, 0, tone).Splice(s.Length + tone.Length, 0, new Sound(nSampleRate, 16, nChannels, s.ToSamples(nSilenceDurationMs)));
            }
            return s == null || s.Length == 0 ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : LoadGenerated(nEditor, s);
        }
        public short SoundGeneratorEditorCompositeTonePrepare(short nEditor, int nSampleRate, short nChannels)
        {
            Sound s = Generate(nSampleRate, nChannels, 0, 0, 0, null);
            return s == null ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : Set(nEditor, 0, e => e.composite = s);
        }
        /// <summary>
        /// Adds a tone at nOffsetMs to the composite sound on channel nChannel (0 is the first; -1: all).
        /// </summary>
        public short SoundGeneratorEditorCompositeToneAddNewTone(short nEditor, short nWaveType, float fFrequency, float fAmplitude, int nDurationMs, int nOffsetMs, short nChannel)
        {
            Sound s = Ed(nEditor)?.composite;
            if (s == null || nChannel < -1 || nChannel >= s.data.Length || nOffsetMs < 0 || nDurationMs <= 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Sound tone = Generate(s.nFrequency, (short)s.data.Length, nDurationMs, 0, 0,
                (i, c) => nChannel < 0 || c == nChannel ? fAmplitude * Wave(nWaveType, (double)fFrequency * i / s.nFrequency) : 0);
            Ed(nEditor).composite = Mix(s, tone, s.ToSamples(nOffsetMs), -1, 1, 1, false, true);
            return 0;
        }
        public short SoundGeneratorEditorCompositeToneGenerate(short nEditor, int nFadeInMs, int nFadeOutMs)
        {
            Sound s = Ed(nEditor)?.composite;
            if (s == null || s.Length == 0)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            Ed(nEditor).composite = null;
            return LoadGenerated(nEditor, Generate(s.nFrequency, (short)s.data.Length, s.DurationMs, nFadeInMs, nFadeOutMs, (i, c) => i < s.Length ? s.data[c][i] : 0));
        }
    }
}
