/*
 * Builds a shown form holding an initialised editor control and a temp folder, writes small 16-bit
 * PCM WAV files there, then drives the control's loading, editing, playback, export, detection,
 * automation, conversion and generator calls. Results are checked through returned codes, getters,
 * handled events and the samples of exported files. Editor owns the form and folder for one test
 * and removes both in Dispose, so each test wraps it in using. Exported WAVs are read back with
 * Samples, and any test that waits on an event handler first calls Pump with a condition.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Xunit;

namespace AudioSoundEditor.Tests
{
    /// <summary>
    /// An initialised control on a shown form, a temp folder and small 16-bit WAV files made in it.
    /// </summary>
    public class Editor : IDisposable
    {
        /// <summary>
        /// Disposing this form in Dispose also disposes the control, which is one of its child
        /// controls.
        /// </summary>
        public readonly Form Form = new Form();
        public readonly AudioSoundEditor Control = new AudioSoundEditor();
        /// <summary>
        /// A GUID in "N" format (32 hex digits, no dashes) gives each Editor its own folder, so
        /// tests do not share files.
        /// </summary>
        public readonly string Folder = Path.Combine(Path.GetTempPath(), "ase" + Guid.NewGuid().ToString("N"));

        /// <summary>
        /// bPlayback chooses InitEditor or InitEditorNoPlayback; the assert fails the constructor
        /// on any code but ERR_NOERROR, so every test begins with an initialised control.
        /// </summary>
        public Editor(bool bPlayback = true)
        {
            Directory.CreateDirectory(Folder);
            Form.Controls.Add(Control);
            // Show creates the form's window before the control is initialised.
            Form.Show();
            Assert.Equal(enumErrorCodes.ERR_NOERROR, bPlayback ? Control.InitEditor() : Control.InitEditorNoPlayback());
        }

        public string File(string name) => Path.Combine(Folder, name);

        /// <summary>
        /// A WAV file of the given channels' 16-bit samples, with an optional LIST INFO chunk.
        /// </summary>
        public string Wav(string name, int nFrequency, short[][] channels, string strTitle = null)
        {
            MemoryStream m = new MemoryStream();
            BinaryWriter w = new BinaryWriter(m);
            // Byte size of the data chunk: frames × channels × 2 bytes; e.g. 8000 stereo frames
            // give 32000.
            int nData = channels[0].Length * channels.Length * 2;
            // The optional title becomes a LIST body: the list type INFO, an INAM subchunk id, the
            // title's length as 4 little-endian bytes, then its ASCII text.
            byte[] title = strTitle == null ? new byte[0] : Encoding.ASCII.GetBytes("INFOINAM").Concat(BitConverter.GetBytes(strTitle.Length)).Concat(Encoding.ASCII.GetBytes(strTitle)).ToArray();
            // The RIFF size counts everything after its own 8 bytes: 4 for WAVE, 24 for the fmt
            // chunk, 8 + nData for the data chunk (hence 36 + nData), plus 8 + body when a LIST
            // chunk follows.
            w.Write(Encoding.ASCII.GetBytes("RIFF")); w.Write(36 + nData + (title.Length > 0 ? 8 + title.Length : 0)); w.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
            // fmt body: size 16, format 1 (PCM), channel count, sample rate, then byte rate = rate
            // × channels × 2; e.g. 2000 Hz stereo gives 8000.
            w.Write(16); w.Write((short)1); w.Write((short)channels.Length); w.Write(nFrequency); w.Write(nFrequency * channels.Length * 2);
            // Block align is channels × 2 bytes; the data chunk header follows directly, so
            // samples start at byte 44.
            w.Write((short)(channels.Length * 2)); w.Write((short)16); w.Write(Encoding.ASCII.GetBytes("data")); w.Write(nData);
            // Frames are written interleaved, channel 0 first; every channel array must be at
            // least as long as channels[0].
            for (int i = 0; i < channels[0].Length; i++)
                foreach (short[] c in channels)
                    w.Write(c[i]);
            // The LIST chunk goes after the data, so the fixed offsets used by Samples still hold.
            if (title.Length > 0)
            {
                w.Write(Encoding.ASCII.GetBytes("LIST")); w.Write(title.Length); w.Write(title);
            }
            System.IO.File.WriteAllBytes(File(name), m.ToArray());
            return File(name);
        }

        /// <summary>
        /// A run of nLength copies of nValue, used both to build test signals and as expected
        /// sample arrays.
        /// </summary>
        public static short[] Const(int nLength, short nValue) => Enumerable.Repeat(nValue, nLength).ToArray();

        /// <summary>
        /// The 16-bit samples of a PCM WAV file written by the control, channels interleaved.
        /// </summary>
        public static short[] Samples(string path)
        {
            byte[] b = System.IO.File.ReadAllBytes(path);
            // The offsets below assume a canonical 44-byte header: bits per sample at 34, data
            // size at 40 and the first sample at 44.
            Assert.Equal("RIFF", Encoding.ASCII.GetString(b, 0, 4));
            Assert.Equal(16, BitConverter.ToInt16(b, 34));
            // Data size / 2 is the count of 16-bit values over all channels; e.g. 201 stereo
            // frames give 804 bytes, hence 402 values.
            return Enumerable.Range(0, BitConverter.ToInt32(b, 40) / 2).Select(i => BitConverter.ToInt16(b, 44 + 2 * i)).ToArray();
        }

        /// <summary>
        /// Lets the posted engine messages reach the control until done() holds or nMs have passed.
        /// </summary>
        public static void Pump(Func<bool> done = null, int nMs = 3000)
        {
            // The do-while pumps at least once; with done null it pumps exactly once, and on
            // timeout it returns quietly so the asserts that follow report the failure.
            Stopwatch clock = Stopwatch.StartNew();
            do
                Application.DoEvents();
            while (done != null && !done() && clock.ElapsedMilliseconds < nMs);
        }

        public void Dispose()
        {
            // The form, and with it the control, is disposed before the folder is deleted
            // recursively.
            Form.Dispose();
            Directory.Delete(Folder, true);
        }
    }

    public class JobTests
    {
        [Fact]
        public void LoadSound_Wav_ReportsFormatAndFiresLoadingDone()
        {
            using (Editor ed = new Editor())
            {
                bool bDone = false;
                // The handler copies bResult, so bDone turns true only when the loading-done event
                // reports success.
                ed.Control.SoundLoadingDone += (s, e) => bDone = e.bResult;
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.LoadSound(ed.Wav("a.wav", 8000, new[] { new short[8000], new short[8000] })));
                Editor.Pump(() => bDone);
                Assert.True(bDone);
                // 8000 stereo frames at 8000 Hz last 1000 ms.
                Assert.Equal(new[] { 1000, 8000, 2, 16 }, new[] { ed.Control.GetSoundDuration(), ed.Control.GetFrequency(), ed.Control.GetChannels(), ed.Control.GetBitsPerSample() });
                Assert.Equal(enumFileTypes.FILE_TYPE_WAV, ed.Control.GetFileType());
                Assert.Equal("00:01.000", ed.Control.GetFormattedSoundDuration(false, true));
                // 500 ms at 8000 Hz is 4000 samples; conversely 2000 samples are 0.25 s.
                Assert.Equal(4000, ed.Control.FromMsToSamples(500));
                Assert.Equal("00:00:00.250", ed.Control.FromSamplesToFormattedTime(2000, true, true));
            }
        }

        [Fact]
        public void LoadSoundFromRawMemory_TakesTheFormatGiven()
        {
            using (Editor ed = new Editor())
            {
                byte[] raw = new byte[4000]; // 1000 stereo big-endian 16-bit frames
                raw[0] = 0x40;
                // The true argument marks big-endian data: 4000 bytes at 4 bytes a stereo frame
                // give 1000 frames, which at 4000 Hz last 250 ms.
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.LoadSoundFromRawMemory(raw, raw.Length, enumRAWEncodeModes.RAW_ENCODE_PCM_S16, true, 4000, 2));
                Assert.Equal(250, ed.Control.GetSoundDuration());
                Assert.Equal(enumFileTypes.FILE_TYPE_RAW, ed.Control.GetFileType());
                ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.wav"));
                // Bytes 0x40, 0x00 read big-endian give 0x4000, the first value of the exported
                // left channel.
                Assert.Equal(0x4000, Editor.Samples(ed.File("out.wav"))[0]);
            }
        }

        [Fact]
        public void LoadingModes_InsertOverwriteMixAndRange()
        {
            using (Editor ed = new Editor())
            {
                // At 1000 Hz one sample is one millisecond, so positions and sample indexes match:
                // a is 1000 samples of 100, b is 500 samples of 50.
                string a = ed.Wav("a.wav", 1000, new[] { Editor.Const(1000, 100) }), b = ed.Wav("b.wav", 1000, new[] { Editor.Const(500, 50) });
                ed.Control.LoadSound(a);
                ed.Control.SetLoadingMode(enumLoadingModes.LOAD_MODE_INSERT);
                ed.Control.SetInsertPos(200);
                // The loading range 0–100 takes only b's first 100 ms; the later
                // SetLoadingRange(0, -1) brings back the whole file.
                ed.Control.SetLoadingRange(0, 100);
                ed.Control.LoadSound(b);                                  // 200 x 100, 100 x 50, 800 x 100
                ed.Control.SetLoadingRange(0, -1);
                ed.Control.SetLoadingMode(enumLoadingModes.LOAD_MODE_OVERWRITE);
                // Overwriting 0–100 replaces those 100 ms with all 500 of b, so 1100 becomes 1500.
                ed.Control.SetOverwritePos(0, 100);
                ed.Control.LoadSound(b);                                  // 500 x 50, 100 x 100, 100 x 50, 800 x 100
                ed.Control.SetLoadingMode(enumLoadingModes.LOAD_MODE_MIX);
                // Mixing b from 1400 adds 50 to the last 100 samples and appends b's remaining
                // 400, giving 1900.
                ed.Control.SetMixingPos(1400, -1);
                ed.Control.LoadSound(b);                                  // last 100 become 150, then 400 x 50
                ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.wav"));
                short[] s = Editor.Samples(ed.File("out.wav"));
                Assert.Equal(1900, s.Length);
                // Each index checks one segment: the end of b's overwrite, the surviving 100s, the
                // inserted 50s, the original tail, the mixed part and the appended part.
                Assert.Equal(new short[] { 50, 100, 50, 100, 150, 50 }, new[] { s[499], s[500], s[600], s[700], s[1400], s[1500] });
            }
        }

        [Fact]
        public void Edits_ChangeTheSamplesAndUndoBringsThemBack()
        {
            using (Editor ed = new Editor())
            {
                List<enumSoundEditCommands> done = new List<enumSoundEditCommands>();
                // Events are collected in arrival order and compared after Pump.
                ed.Control.SoundEditDone += (s, e) => done.Add(e.nCommand);
                ed.Control.UndoEnable(true);
                // 300 ms of 1000, 400 ms of zeros, then 300 ms of 1000.
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { Editor.Const(300, 1000).Concat(new short[400]).Concat(Editor.Const(300, 1000)).ToArray() }));
                Assert.False(ed.Control.UndoIsAvailable());
                // With these arguments the 400 ms of zeros are expected to go, leaving 600 ms.
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.RemoveSilence(0, 1000, 1, 100));
                Assert.Equal(600, ed.Control.GetSoundDuration());
                Assert.True(ed.Control.UndoIsAvailable());
                ed.Control.UndoApply();
                Assert.Equal(1000, ed.Control.GetSoundDuration());
                // From the restored 1000 ms: deleting 100 leaves 900, inserting 50 makes 950,
                // keeping 0–500 leaves 500.
                ed.Control.DeleteRange(0, 100);
                ed.Control.InsertSilence(0, 50);
                ed.Control.ReduceToRange(0, 500);
                Assert.Equal(500, ed.Control.GetSoundDuration());
                // Five events are expected: the undo is reported as its own command between the
                // edits.
                Editor.Pump(() => done.Count == 5);
                Assert.Equal(new[] { enumSoundEditCommands.EDIT_CMD_REMOVE_SILENCE, enumSoundEditCommands.EDIT_CMD_UNDO, enumSoundEditCommands.EDIT_CMD_DELETE_RANGE,
                    enumSoundEditCommands.EDIT_CMD_INSERT_SILENCE, enumSoundEditCommands.EDIT_CMD_KEEP_RANGE }, done.ToArray());
            }
        }

        [Fact]
        public void CopyRangeToClipboard_ThenLoadSoundFromClipboard()
        {
            using (Editor ed = new Editor())
            {
                // Sample i holds value i, so the copied range 100–300 ms must come back as the
                // values 100 through 299.
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { Enumerable.Range(0, 1000).Select(i => (short)i).ToArray() }));
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.CopyRangeToClipboard(100, 300));
                Assert.True(ed.Control.IsSoundAvailableInClipboard());
                // Loading from the clipboard replaces the sound, so the export holds only the
                // copied 200 samples.
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.LoadSoundFromClipboard());
                ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.wav"));
                Assert.Equal(Enumerable.Range(100, 200).Select(i => (short)i), Editor.Samples(ed.File("out.wav")));
            }
        }

        [Fact]
        public void Play_MovesWithTheClockPausesAndEndsTheRange()
        {
            using (Editor ed = new Editor())
            {
                bool bDone = false;
                ed.Control.SoundPlaybackDone += (s, e) => bDone = true;
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { new short[2000] }));
                // Plays 500–900 ms of a 2000 ms silent sound.
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.PlaySoundRange(500, 900));
                Editor.Pump(() => ed.Control.GetPlaybackPosition() >= 600);
                ed.Control.PauseSound();
                int nPaused = ed.Control.GetPlaybackPosition();
                // The condition never holds, so this just lets 300 ms pass while paused.
                Editor.Pump(() => false, 300);
                Assert.InRange(nPaused, 600, 899);
                Assert.Equal(nPaused, ed.Control.GetPlaybackPosition());
                ed.Control.ResumeSound();
                Editor.Pump(() => bDone);
                Assert.True(bDone);
                // Playback is expected to stop at the range end, 900, and to keep that position.
                Assert.Equal(900, ed.Control.GetPlaybackPosition());
                // 50 % of 2000 ms is 1000 ms, formatted without hours or milliseconds as "00:01".
                ed.Control.SeekSound(50, enumScaleUnits.SCALE_PERCENTAGE);
                Assert.Equal("00:01", ed.Control.GetFormattedPlaybackPosition(false, false));
            }
        }

        [Fact]
        public void Export_ChannelsSplitTagsAndRaw()
        {
            using (Editor ed = new Editor())
            {
                // 201 stereo frames at 2000 Hz last 100.5 ms; the left channel holds 1s and the
                // right 2s.
                ed.Control.LoadSound(ed.Wav("a.wav", 2000, new[] { Editor.Const(201, 1), Editor.Const(201, 2) }, "Song")); // 100.5 ms
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.ExportToFileWithTags(0, 0, 0, 0, 0, ed.File("tags.wav")));
                // 201 frames × 2 channels give 402 interleaved values.
                Assert.Equal(402, Editor.Samples(ed.File("tags.wav")).Length);
                ed.Control.LoadSound(ed.File("tags.wav"));
                Assert.Equal("INAM=Song", ed.Control.GetFileInfo(enumEditorSoundInfo.SOUND_INFO_TAGS));
                // Channel 1 holds the 2s; 0–50 ms at 2000 Hz is 100 samples.
                ed.Control.ExportChannelsToFile(1, false, 0, 50, ed.File("right.wav"));
                Assert.Equal(Editor.Const(100, 2), Editor.Samples(ed.File("right.wav")));
                // 0–100 ms at 2000 Hz gives 200 samples in each of the two files.
                ed.Control.ExportAndSplitStereoChannelsToFile(0, 100, ed.File("l.wav"), ed.File("r.wav"));
                Assert.Equal(Editor.Const(200, 1), Editor.Samples(ed.File("l.wav")));
                ed.Control.EncodeFormats.FormatToUse = enumSaveFormats.SAVE_RAW;
                ed.Control.EncodeFormats.RAW.EncodeMode = enumRAWEncodeModes.RAW_ENCODE_PCM_U8;
                // The expected result is one byte per frame, 201 in all, each 128: 16-bit values 1
                // and 2 scale to the centre of unsigned 8-bit.
                ed.Control.ExportToFile(0, 1, 0, 0, 0, ed.File("mono.raw"));
                Assert.Equal(Enumerable.Repeat((byte)128, 201), File.ReadAllBytes(ed.File("mono.raw")));
            }
        }

        [Fact]
        public void SilencePositionsDetect_FindsThePortionsAndTheAudibleRange()
        {
            using (Editor ed = new Editor())
            {
                AudibleRangeDetectedEventArgs range = null;
                ed.Control.AudibleRangeDetected += (s, e) => range = e;
                // At 1000 Hz: zeros 0–200, loud 200–500, zeros 500–700, loud 700–1000.
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { new short[200].Concat(Editor.Const(300, 5000)).Concat(new short[200]).Concat(Editor.Const(300, 5000)).ToArray() }));
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.SilencePositionsDetect(1, 100, false));
                int nBegin = 0, nEnd = 0;
                ed.Control.SilencePositionsGetRange(1, ref nBegin, ref nEnd);
                // Two silent portions are expected; index 1 is the second, 500–700.
                Assert.Equal(new[] { 2, 500, 700 }, new[] { ed.Control.SilencePositionsGetNum(), nBegin, nEnd });
                Editor.Pump(() => range != null);
                // The audible range runs from the first loud sample to the sound's end.
                Assert.Equal(new[] { 200, 1000 }, new[] { range.nPosAudibleStart, range.nPosAudibleEnd });
            }
        }

        [Fact]
        public void AppendAndMixAutomation_JoinTheFiles()
        {
            using (Editor ed = new Editor())
            {
                // a: 100 ms mono at 1000 Hz of value 100; b: 100 ms stereo at 2000 Hz of value
                // 200.
                string a = ed.Wav("a.wav", 1000, new[] { Editor.Const(100, 100) }), b = ed.Wav("b.wav", 2000, new[] { Editor.Const(200, 200), Editor.Const(200, 200) });
                ed.Control.AppendAutomationItemAddFromFile(a, 0, -1, 1);
                // Only b's first 50 ms is appended; with 0.5 its 200s are expected to come out as
                // 100, making 150 ms in all.
                ed.Control.AppendAutomationItemAddFromFile(b, 0, 50, 0.5f);
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.AppendAutomationExecute());
                // Mixing a's first 50 ms at 120 ms reaches 170 ms, so the sound grows by 20.
                ed.Control.MixAutomationItemAddFromFile(a, 0, 50, 1, 120);
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.MixAutomationExecute());
                ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.wav"));
                short[] s = Editor.Samples(ed.File("out.wav"));
                Assert.Equal(170, s.Length);
                // s[110] is b's part, s[125] is that part mixed with a (100 + 100), and s[165]
                // lies past 150, where only a sounds.
                Assert.Equal(new short[] { 100, 100, 200, 100 }, new[] { s[0], s[110], s[125], s[165] });
            }
        }

        [Fact]
        public void ConvertFileAndBatch_WriteResampledFiles()
        {
            using (Editor ed = new Editor())
            {
                // a: 1000 ms stereo at 2000 Hz, with 1000 in the left channel and 3000 in the
                // right.
                string a = ed.Wav("a.wav", 2000, new[] { Editor.Const(2000, 1000), Editor.Const(2000, 3000) });
                ed.Wav("b.wav", 2000, new[] { Editor.Const(1000, -500), Editor.Const(1000, -500) });
                List<int> done = new List<int>();
                ed.Control.ConvertSoundFileDone += (s, e) => done.Add((int)e.nResult);
                Directory.CreateDirectory(ed.File("out"));
                ed.Control.ConvertFileDestOptionsSet("c_", "", ed.File("out"), false);
                // Resampling to 1000 Hz mono 16-bit turns 1000 ms into 1000 samples.
                ed.Control.ConvertFileDestResamplingSet(1000, 1, 16);
                ed.Control.ConvertFileDestEffectsSet(true, 50, false);
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.ConvertFile(a));
                // With the effects set above, output is expected at 16384, half of the 16-bit full
                // scale of 32768; its name gains the "c_" prefix.
                Assert.Equal(Editor.Const(1000, 16384), Editor.Samples(ed.File("out/c_a.wav")));
                ed.Control.ConvertAutomationAddFolder(ed.Folder, false);
                // The folder holds a.wav and b.wav; the out subfolder adds no entries.
                Assert.Equal(2, ed.Control.ConvertAutomationGetFilesCount());
                Assert.Equal(ed.File("b.wav"), ed.Control.ConvertAutomationGetFilePathname(1));
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.ConvertAutomationExecute());
                Assert.Equal(Editor.Const(500, -16384), Editor.Samples(ed.File("out/c_b.wav")));
                // Three done events are expected, one from ConvertFile and two from the batch,
                // each with result 0.
                Editor.Pump(() => done.Count == 3);
                Assert.Equal(new[] { 0, 0, 0 }, done);
            }
        }

        [Fact]
        public void SoundGenerator_MakesTonesNoiseAndDtmf()
        {
            using (Editor ed = new Editor())
            {
                // Exports the whole current sound and returns its interleaved samples.
                Func<short[]> samples = () => { ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("g.wav")); return Editor.Samples(ed.File("g.wav")); };
                // Counts rises from a negative sample to a non-negative one.
                Func<short[], int> crossings = s => Enumerable.Range(1, s.Length - 1).Count(i => s[i - 1] < 0 && s[i] >= 0);
                ed.Control.SoundGenerator.WaveToneGenerate(enumSoundGenWaveTypes.SOUNDGEN_WAVE_SINE, 8000, 1, 100, 0.5f, 1000, 0, 0);
                short[] tone = samples();
                Assert.Equal(8000, tone.Length);
                // A 100 Hz tone for 1000 ms has 100 cycles; a sine starting at zero makes only 99
                // such rises inside 8000 samples.
                Assert.Equal(99, crossings(tone));
                // Amplitude 0.5 should peak near half of 32768.
                Assert.InRange(tone.Max(), 16000, 16384);
                ed.Control.SoundGenerator.SlidingWaveToneGenerate(enumSoundGenSlidingWaveTypes.SOUNDGEN_SLIDING_WAVE_SQUARE, 8000, 1, 100, 300, 1, 1, false, 1000, 0, 0);
                // A slide from 100 to 300 Hz over 1 s averages about 200 cycles.
                Assert.InRange(crossings(samples()), 195, 201);
                ed.Control.SoundGenerator.NoiseGenerate(enumSoundGenNoiseTypes.SOUNDGEN_NOISE_WHITE, 8000, 2, 0, 1, 500, 0, 0);
                Assert.Equal(2, ed.Control.GetChannels());
                Assert.InRange(samples().Select(v => (double)v * v).Average(), 3e8 * 0.9, 3.6e8 * 1.1);
                ed.Control.SoundGenerator.DtmfStringGenerate("12#", 8000, 1, 100, 50, 5, 5, 1);
                Assert.Equal(450, ed.Control.GetSoundDuration());
                // "x" is not a DTMF symbol (0–9, *, #, A–D), so the call is refused.
                Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, ed.Control.SoundGenerator.DtmfStringGenerate("1x", 8000, 1, 100, 50, 5, 5, 1));
                ed.Control.SoundGenerator.CompositeWaveTonePrepare(8000, 2);
                ed.Control.SoundGenerator.CompositeWaveToneAddNewWaveTone(enumSoundGenWaveTypes.SOUNDGEN_WAVE_SINE, 200, 0.5f, 500, 0, 0);
                ed.Control.SoundGenerator.CompositeWaveToneAddNewWaveTone(enumSoundGenWaveTypes.SOUNDGEN_WAVE_SINE, 400, 0.5f, 500, 250, 1);
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.SoundGenerator.CompositeWaveToneGenerate(0, 0));
                short[] composite = samples();
                Assert.Equal(750, ed.Control.GetSoundDuration());
                // Even indexes are channel 0 and odd indexes channel 1: 200 Hz for 0.5 s is 100
                // cycles and 400 Hz for 0.5 s is 200 cycles, counted here as 100 and 199 rises.
                Assert.Equal(new[] { 100, 199 }, new[] { crossings(composite.Where((v, i) => i % 2 == 0).ToArray()), crossings(composite.Where((v, i) => i % 2 == 1).ToArray()) });
            }
        }
    }
}
