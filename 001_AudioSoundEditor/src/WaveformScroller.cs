/*
 * Wraps the engine's waveform scroller calls for one editor and converts between the public
 * WSCROLLER_SETTINGS and the engine's WSCROLLER_SETTINGS_DLL. Init must run first, since every
 * method reads the editor it stores. Create returns a window handle, and the other methods take
 * that handle. Each method stores its outcome in the editor's shared m_errorLast; the methods
 * returning an error code also return it.
 */
using System;
using System.Drawing;

namespace AudioSoundEditor
{
    /// <summary>
    /// Its single value, WSCROLLER_AUTO_UPDATE_EACH_SECOND, is 0, the number exchanged with the
    /// engine in nUpdateSpeed.
    /// </summary>
    public enum enumWaveScrollerAutoUpdate { WSCROLLER_AUTO_UPDATE_EACH_SECOND }

    public struct WSCROLLER_SETTINGS
    {
        public bool bAppearance3d;
        public Color colorBorder, colorPositionLine;
        public int nPositionLineWidth;
        public enumWaveScrollerAutoUpdate nUpdateSpeed;
    }

    /// <summary>
    /// Thin wrapper over the engine's waveform scrollers of one editor: a scroller is a window of its own,
    /// made by Create inside the given parent, and every later call addresses it by the handle Create
    /// returned.
    /// </summary>
    public class WaveformScroller
    {
        private AudioSoundEditor m_editor;

        internal void Init(AudioSoundEditor sender)
        {
            m_editor = sender;
        }

        /// <summary>
        /// Returns the new scroller's window handle; a zero handle means failure, and the reason is left
        /// in m_errorLast.
        /// </summary>
        public IntPtr Create(IntPtr hWndParent, int nLeft, int nTop, int nWidth, int nHeight)
        {
            // The scroller's background colour is that of the control's parent, so the control
            // must already sit in a parent or this throws NullReferenceException.
            int color = m_editor.ColorToInt(m_editor.Parent.BackColor);

            // Cleared first because a non-zero handle is the only sign of success; otherwise an
            // earlier failure would stay in m_errorLast.
            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
            // The engine addresses this editor by its index plus 2000, cast to short, so index 0
            // becomes 2000.
            IntPtr hWndScroller = m_editor.DJ.WaveformScrollerCreate((short)(m_editor.m_nEditorIndex + 2000), hWndParent, nLeft, nTop, nWidth, nHeight, color);
            if (hWndScroller == IntPtr.Zero)
                m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.GetLastError();
            return hWndScroller;
        }

        public enumErrorCodes Move(IntPtr hWndScroller, int nLeft, int nTop, int nWidth, int nHeight)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformScrollerMove(hWndScroller, nLeft, nTop, nWidth, nHeight);
            return m_editor.m_errorLast;
        }

        /// <summary>
        /// How many milliseconds of sound the scroller shows at once.
        /// </summary>
        public enumErrorCodes SetViewLength(IntPtr hWndScroller, int nLengthInMs)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformScrollerSetViewLength(hWndScroller, nLengthInMs);
            return m_editor.m_errorLast;
        }

        public enumErrorCodes SettingsGet(IntPtr hWndScroller, ref WSCROLLER_SETTINGS settings)
        {
            JalteBex.WSCROLLER_SETTINGS_DLL settingsDLL = new JalteBex.WSCROLLER_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformScrollerGetSettings(hWndScroller, ref settingsDLL);
            // On failure settings is left untouched.
            if (m_editor.m_errorLast != enumErrorCodes.ERR_NOERROR)
                return m_editor.m_errorLast;

            // Only 1 reads as true; 0 or any other value, such as 2, gives false.
            settings.bAppearance3d = (settingsDLL.bAppearance3d == 1 ? true : false);
            m_editor.IntToColor(settingsDLL.colorBorder, ref settings.colorBorder);
            m_editor.IntToColor(settingsDLL.colorPositionLine, ref settings.colorPositionLine);
            settings.nPositionLineWidth = settingsDLL.nPositionLineWidth;
            settings.nUpdateSpeed = (enumWaveScrollerAutoUpdate)settingsDLL.nUpdateSpeed;
            return m_editor.m_errorLast;
        }

        public enumErrorCodes SettingsSet(IntPtr hWndScroller, WSCROLLER_SETTINGS settings)
        {
            JalteBex.WSCROLLER_SETTINGS_DLL settingsDLL = new JalteBex.WSCROLLER_SETTINGS_DLL();

            // The engine takes the flag as a short: true is sent as 1, false as 0.
            settingsDLL.bAppearance3d = (short)(settings.bAppearance3d == true ? 1 : 0);
            settingsDLL.colorBorder = m_editor.ColorToInt(settings.colorBorder);
            settingsDLL.colorPositionLine = m_editor.ColorToInt(settings.colorPositionLine);
            settingsDLL.nPositionLineWidth = settings.nPositionLineWidth;
            settingsDLL.nUpdateSpeed = (int)settings.nUpdateSpeed;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WaveformScrollerSetSettings(hWndScroller, ref settingsDLL);
            return m_editor.m_errorLast;
        }
    }
}

namespace JalteBex
{
    /// <summary>
    /// Engine-side form of WSCROLLER_SETTINGS, passed by reference to the engine's get and set
    /// calls; its colours are ints made by the editor's ColorToInt and read back by IntToColor.
    /// </summary>
    internal struct WSCROLLER_SETTINGS_DLL
    {
        public short bAppearance3d;
        public int colorBorder, colorPositionLine, nPositionLineWidth, nUpdateSpeed;
    }
}
