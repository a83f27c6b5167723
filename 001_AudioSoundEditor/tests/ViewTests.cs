/*
 * These tests check that the editor control's waveform analyzer and scroller draw and report a
 * generated one-second WAV correctly. The constructor writes the WAV and puts a 200×100 panel on
 * the editor's form, and xUnit runs it again for each test. Each test creates a display window in
 * the panel, loads the sound, waits for or starts the analysis, and then reads state back. The
 * drawn output is checked by counting pixels of the peak colour in a single column. Dispose hands
 * cleanup to m_ed.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace AudioSoundEditor.Tests
{
    /// <summary>
    /// The waveform analyzer and scroller on a 1 s mono WAV: 500 ms of a loud tone, then 500 ms of silence.
    /// </summary>
    public class ViewTests : IDisposable
    {
        /// <summary>
        /// PeakPixels compares whole ARGB values, so a pixel counts only if it is exactly this
        /// opaque green; blended edge pixels do not count.
        /// </summary>
        static readonly Color Peak = Color.FromArgb(0, 255, 0);
        readonly Editor m_ed = new Editor();
        readonly Panel m_panel = new Panel { Size = new Size(200, 100) };
        readonly AudioSoundEditor m_editor;
        readonly string m_strWav;

        public ViewTests()
        {
            // 8000 samples at 8000 Hz give 1 s. The first 4000 samples are a 440 Hz sine, about 18
            // samples per cycle, at amplitude 28000, which stays inside short's ±32767. The last
            // 4000 samples stay 0.
            short[] samples = new short[8000];
            for (int i = 0; i < 4000; i++)
                samples[i] = (short)(28000 * Math.Sin(2 * Math.PI * 440 * i / 8000));
            // The channel array has a single entry, so the file has one channel.
            m_strWav = m_ed.Wav("view.wav", 8000, new[] { samples });
            m_ed.Form.Controls.Add(m_panel);
            m_editor = m_ed.Control;
        }

        public void Dispose() => m_ed.Dispose();

        /// <summary>
        /// Counts the rows 0..nHeight-1 in column x that hold exactly the Peak colour.
        /// </summary>
        static int PeakPixels(Bitmap bmp, int x, int nHeight)
        {
            int n = 0;
            for (int y = 0; y < nHeight; y++)
                if (bmp.GetPixel(x, y).ToArgb() == Peak.ToArgb())
                    n++;
            return n;
        }

        [Fact]
        public void Analyzer_AfterLoadAndAnalysis_DrawsTheSoundsPeaks()
        {
            string strPng = m_ed.File("view.png");
            WaveformAnalyzer analyzer = m_editor.DisplayWaveformAnalyzer;
            // At 200 px for 1000 ms each column covers 5 ms. Column 50 falls at about 250 ms,
            // inside the tone, and column 150 at about 750 ms, in the silence. The 84 rows checked
            // are the panel's 100 px minus the 16 px scrollbar.
            Assert.Equal(enumErrorCodes.ERR_NOERROR, analyzer.Create(m_panel.Handle, 0, 0, 200, 100));
            Assert.Equal(enumErrorCodes.ERR_NOERROR, m_editor.LoadSound(m_strWav));
            Assert.Equal(enumErrorCodes.ERR_NOERROR, analyzer.AnalyzeFullSound());

            Assert.Equal(enumErrorCodes.ERR_NOERROR, analyzer.SnapshotWindowSaveToFile(strPng, enumGraphicFormats.GRAPHIC_FORMAT_PNG, 0));
            using (Bitmap bmp = new Bitmap(strPng))
            {
                // the wave area is above the 16-pixel scrollbar: the tone spans it, the silence is a line
                Assert.InRange(PeakPixels(bmp, 50, 84), 60, 84);
                Assert.Equal(1, PeakPixels(bmp, 150, 84));
            }
        }

        [Fact]
        public void Analyzer_SelectionAndZoom_AreKeptAndReportedBack()
        {
            WaveformAnalyzer analyzer = m_editor.DisplayWaveformAnalyzer;
            analyzer.Create(m_panel.Handle, 0, 0, 200, 100);
            m_editor.LoadSound(m_strWav);
            analyzer.AnalyzeFullSound();
            int nRangeEventEnd = 0;
            m_editor.WaveAnalyzerDisplayRangeChange += (s, e) => nRangeEventEnd = e.nEndPosInMs;

            bool bSelection = false;
            int nBegin = 0, nEnd = 0;
            // An end of 1500 ms lies past the 1000 ms sound, so the call is rejected.
            Assert.Equal(enumErrorCodes.ERR_INVALID_PARAMETER, analyzer.SetSelection(true, 100, 1500));
            Assert.Equal(enumErrorCodes.ERR_NOERROR, analyzer.SetSelection(true, 100, 300));
            analyzer.GetSelection(ref bSelection, ref nBegin, ref nEnd);
            // Boxing the values into object arrays lets one assertion compare the flag and both
            // positions element by element.
            Assert.Equal(new object[] { true, 100, 300 }, new object[] { bSelection, nBegin, nEnd });

            // Zooming to the selection shows exactly 100..300 ms and drops the selection, as the
            // next asserts require.
            Assert.Equal(enumErrorCodes.ERR_NOERROR, analyzer.ZoomToSelection(true));
            analyzer.GetDisplayRange(ref nBegin, ref nEnd);
            Assert.Equal(new[] { 100, 300 }, new[] { nBegin, nEnd });
            analyzer.GetSelection(ref bSelection, ref nBegin, ref nEnd);
            Assert.False(bSelection);

            // Zooming in halves the 200 ms range around its centre of 200 ms, giving 100 ms:
            // 150..250.
            analyzer.ZoomIn();
            analyzer.GetDisplayRange(ref nBegin, ref nEnd);
            Assert.Equal(new[] { 150, 250 }, new[] { nBegin, nEnd });
            // The range event handler only sees the new end after pending window messages are
            // processed.
            Application.DoEvents();
            Assert.Equal(250, nRangeEventEnd);

            // the selection's background colour is read back like the other wave settings
            WANALYZER_WAVEFORM_SETTINGS wave = new WANALYZER_WAVEFORM_SETTINGS();
            // Reading the settings first means every other wave setting is written back unchanged.
            analyzer.SettingsWaveGet(ref wave);
            wave.colorWaveSelBackground = Color.Red;
            analyzer.SettingsWaveSet(wave);
            WANALYZER_WAVEFORM_SETTINGS waveBack = new WANALYZER_WAVEFORM_SETTINGS();
            analyzer.SettingsWaveGet(ref waveBack);
            Assert.Equal(Color.Red.ToArgb(), waveBack.colorWaveSelBackground.ToArgb());
        }

        [Fact]
        public void Scroller_AfterAutomaticAnalysis_DrawsTheViewLengthAroundThePosition()
        {
            WaveformScroller scroller = m_editor.DisplayWaveformScroller;
            IntPtr hWnd = scroller.Create(m_panel.Handle, 0, 0, 200, 40);
            Assert.NotEqual(IntPtr.Zero, hWnd);
            Assert.Equal(enumErrorCodes.ERR_NOERROR, scroller.SetViewLength(hWnd, 1000));
            WSCROLLER_SETTINGS settings = new WSCROLLER_SETTINGS();
            scroller.SettingsGet(hWnd, ref settings);
            settings.colorPositionLine = Color.Red;
            Assert.Equal(enumErrorCodes.ERR_NOERROR, scroller.SettingsSet(hWnd, settings));
            bool bAnalysed = false;
            // The handler is attached before LoadSound so that a fast analysis does not finish
            // unseen.
            m_editor.WaveAnalysisDone += (s, e) => bAnalysed = true;
            Assert.Equal(enumErrorCodes.ERR_NOERROR, m_editor.EnableAutoWaveAnalysisOnLoad(true));

            m_editor.LoadSound(m_strWav);
            // Analysis runs after the load returns, so messages are pumped for up to 5 s until
            // WaveAnalysisDone fires.
            for (DateTime timeout = DateTime.Now.AddSeconds(5); !bAnalysed && DateTime.Now < timeout; )
                Application.DoEvents();
            Assert.True(bAnalysed);

            Control window = Control.FromHandle(hWnd);
            using (Bitmap bmp = new Bitmap(200, 40))
            {
                window.DrawToBitmap(bmp, new Rectangle(0, 0, 200, 40));
                // 1000 ms centred on position 0: the left half is before the sound, the right half the tone
                Assert.Equal(0, PeakPixels(bmp, 50, 40));
                Assert.InRange(PeakPixels(bmp, 150, 40), 20, 40);
                // The middle column (x = 100 of 200) marks the position, and the test expects the
                // red position line there.
                Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(100, 20).ToArgb());
            }
            // Move must resize the scroller's window as well as place it.
            Assert.Equal(enumErrorCodes.ERR_NOERROR, scroller.Move(hWnd, 0, 0, 120, 30));
            Assert.Equal(new Size(120, 30), window.Size);
        }
    }
}
