/*
 * Checks that the control refuses calls breaking its rules and returns the matching error code.
 * Covered: a second initialisation, playback after InitEditorNoPlayback, missing or unreadable
 * files, calls with no sound loaded, ranges past the sound's end, and formats or features the
 * control cannot provide. Each test uses a fresh Editor, and several also check that a refused
 * call left the sound, the undo state and the file system as they were.
 */
using System.IO;
using Xunit;

namespace AudioSoundEditor.Tests
{
    public class RuleTests
    {
        [Fact]
        public void InitEditor_Twice_IsRefused()
        {
            using (Editor ed = new Editor())
                Assert.Equal(enumErrorCodes.ERR_ALREADY_INITIALIZED, ed.Control.InitEditor());
        }

        [Fact]
        public void InitNoPlayback_CannotPlay_UntilResetControl()
        {
            // false makes the Editor use InitEditorNoPlayback.
            using (Editor ed = new Editor(false))
            {
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { new short[1000] }));
                Assert.Equal(enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE, ed.Control.PlaySound());
                // After ResetControl playback works, but the sound must be loaded again first.
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.ResetControl());
                ed.Control.LoadSound(ed.File("a.wav"));
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.PlaySound());
                // ResetEngine lets InitEditor succeed again but drops the loaded sound, hence
                // ERR_SOUND_NOT_AVAILABLE.
                ed.Control.ResetEngine();
                Assert.Equal(enumErrorCodes.ERR_NOERROR, ed.Control.InitEditor());
                Assert.Equal(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.PlaySound());
            }
        }

        [Fact]
        public void BadFiles_AreRefused()
        {
            using (Editor ed = new Editor())
            {
                // A nullable flag tells "no event yet" apart from an event reporting failure.
                bool? bResult = null;
                ed.Control.SoundLoadingDone += (s, e) => bResult = e.bResult;
                File.WriteAllText(ed.File("bad.wav"), "not a sound");
                // A missing file is refused at once; a file that exists but is not audio gives
                // ERR_UNSUPPORTED_FORMAT and a loading-done event with false.
                Assert.Equal(enumErrorCodes.ERR_FILE_NOT_FOUND, ed.Control.LoadSound(ed.File("none.wav")));
                Assert.Equal(enumErrorCodes.ERR_UNSUPPORTED_FORMAT, ed.Control.LoadSound(ed.File("bad.wav")));
                Editor.Pump(() => bResult != null);
                Assert.False(bResult);
                Assert.Equal(enumErrorCodes.ERR_FILE_NOT_FOUND, ed.Control.AppendAutomationItemAddFromFile(ed.File("none.wav"), 0, -1, 1));
            }
        }

        [Fact]
        public void NothingLoaded_GivesSoundNotAvailable()
        {
            using (Editor ed = new Editor())
            {
                // With nothing loaded, the getter returns the error code cast to int instead of a
                // duration, and also sets LastError.
                Assert.Equal((int)enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.GetSoundDuration());
                Assert.Equal(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.LastError);
                Assert.Equal(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.DeleteRange(0, 10));
                Assert.Equal(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.wav")));
                Assert.Equal(enumErrorCodes.ERR_UNDO_NOT_AVAILABLE, ed.Control.UndoApply());
                Assert.False(File.Exists(ed.File("out.wav")));
                // The return value is ignored; the error is read from LastError instead.
                ed.Control.GetFileType();
                Assert.Equal(enumErrorCodes.ERR_SOUND_NOT_AVAILABLE, ed.Control.LastError);
            }
        }

        [Fact]
        public void RangesOutsideTheSound_AreRefusedAndChangeNothing()
        {
            using (Editor ed = new Editor())
            {
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { new short[1000] }));
                // The sound is 1000 ms long, so ranges ending at 2000, 5000 or 1200 reach past its
                // end.
                Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, ed.Control.DeleteRange(500, 2000));
                Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, ed.Control.PlaySoundRange(0, 5000));
                Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, ed.Control.ExportToFile(0, 0, 0, 900, 1200, ed.File("out.wav")));
                // The sound is mono, so splitting stereo channels is refused.
                Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, ed.Control.ExportAndSplitStereoChannelsToFile(0, 100, ed.File("l.wav"), ed.File("r.wav")));
                // The refused calls leave the length unchanged and record no undo step.
                Assert.Equal(1000, ed.Control.GetSoundDuration());
                Assert.False(ed.Control.UndoIsAvailable());
            }
        }

        [Fact]
        public void FormatsAndFeaturesWithoutAnEngine_AnswerTheirError()
        {
            using (Editor ed = new Editor())
            {
                ed.Control.LoadSound(ed.Wav("a.wav", 1000, new[] { new short[1000] }));
                ed.Control.EncodeFormats.FormatToUse = enumSaveFormats.SAVE_MP3;
                // MP3 output is refused, and no file is left behind.
                Assert.Equal(enumErrorCodes.ERR_UNSUPPORTED_FORMAT, ed.Control.ExportToFile(0, 0, 0, 0, 0, ed.File("out.mp3")));
                Assert.False(File.Exists(ed.File("out.mp3")));
                Assert.Equal(enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE, ed.Control.RequestUploadFileToFTP(ed.File("a.wav"), "localhost", "u", "p", 21, true, "/", "a.wav"));
                Assert.Equal(enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE, ed.Control.ExtractAudioFromVideoFile(8000, 1, ed.File("v.wav"), ed.File("a.wav")));
                Assert.Equal(enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE, ed.Control.SoundGenerator.SpeechGenerateFromString(8000, 1, "hello", 0, 1, false));
            }
        }
    }
}
