/*
 * Creates and drives graphic bar windows through the owning editor, addressing each bar by the
 * window handle that Create returns. Create and the two settings methods record their outcome in
 * the editor's m_errorLast. The other calls return their result cast to enumErrorCodes and leave
 * m_errorLast alone. The settings methods translate between the public GRAPHIC_BAR_SETTINGS, which
 * uses bools and Color values, and JalteBex.GRAPHIC_BAR_SETTINGS_DLL, which holds both as ints.
 */
namespace AudioSoundEditor
{
    using System;
    using System.Windows.Forms;
    using System.Drawing;

    public class GraphicBarsMan
    {
        private AudioSoundEditor m_editor;

        #region Constructors

        public GraphicBarsMan()
        {
        }
        
        #endregion // Constructors

        #region Private methods
                
        internal void Init(AudioSoundEditor sender)
        {
            m_editor = sender;
        }
        
        #endregion // Private methods
        
        
        #region Public methods

        public IntPtr Create(IntPtr hWndParent, int nLeft, int nTop, int nWidth, int nHeight)
        {
            // Get color
            int nColor = m_editor.ColorToInt(m_editor.Parent.BackColor);

            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
            // Both the parent window handle and the editor's own Handle are passed, each cast to
            // int, together with the position, size and packed color.
            IntPtr hWndGraphicBar = (IntPtr)m_editor.DJ.GraphicBarCreateDotNet((int)hWndParent, (int)m_editor.Handle, nLeft, nTop, nWidth, nHeight, nColor);
            // A zero handle means creation failed. The reason is read with GetLastError and
            // stored, and the zero handle is still returned, so callers must check for
            // IntPtr.Zero.
            if (hWndGraphicBar == IntPtr.Zero)
            {
                m_editor.m_errorLast = (enumErrorCodes) m_editor.DJ.GetLastError();
                return hWndGraphicBar;
            }
            m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
            return hWndGraphicBar;
        }

        public enumErrorCodes Move(IntPtr hWndGraphicBar, int nLeft, int nTop, int nWidth, int nHeight)
        {
            // Returns the result directly. Neither this nor the other plain handle calls below
            // update m_errorLast.
            return (enumErrorCodes) m_editor.DJ.GraphicBarMove((int)hWndGraphicBar, nLeft, nTop, nWidth, nHeight);
        }
        
        public enumErrorCodes Show(IntPtr hWndGraphicBar, bool bShow)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarShow((int)hWndGraphicBar, bShow);
        }
        
        public enumErrorCodes Destroy(IntPtr hWndGraphicBar)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarDestroy((int)hWndGraphicBar);
        }
        
        public enumErrorCodes Refresh(IntPtr hWndGraphicBar)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarRefresh((int)hWndGraphicBar);
        }
        
        public enumErrorCodes GetRange(IntPtr hWndGraphicBar, ref int nMinValue, ref int nMaxValue)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarGetRange((int)hWndGraphicBar, ref nMinValue, ref nMaxValue);
        }
        
        public enumErrorCodes SetRange(IntPtr hWndGraphicBar, int nMinValue, int nMaxValue)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarSetRange((int)hWndGraphicBar, nMinValue, nMaxValue);
        }
        
        public enumErrorCodes GetValue(IntPtr hWndGraphicBar, ref int nValue)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarGetValue((int)hWndGraphicBar, ref nValue);
        }
        
        public enumErrorCodes SetValue(IntPtr hWndGraphicBar, int nValue)
        {
            return (enumErrorCodes) m_editor.DJ.GraphicBarSetValue((int)hWndGraphicBar, nValue);
        }

        public enumErrorCodes GetGraphicalSettings(IntPtr hWndGraphicBar, ref GRAPHIC_BAR_SETTINGS settings)
        {
            int nColor;
            int nRed;
            int nGreen;
            int nBlue;

            // The call fills this struct. The conversion below runs whatever code it returns, so
            // check the return value before trusting settings.
            JalteBex.GRAPHIC_BAR_SETTINGS_DLL settingsDLL = new JalteBex.GRAPHIC_BAR_SETTINGS_DLL();

            m_editor.m_errorLast = (enumErrorCodes) m_editor.DJ.GraphicBarGetSettings((int)hWndGraphicBar, ref settingsDLL);

            settings.nOrientation = (enumGraphicBarOrientations) settingsDLL.nOrientation;

            // Only exactly 1 maps to true; 0 and any other value, such as 2 or -1, map to false.
            // The same rule is used for the two flags below.
            if (settingsDLL.bAppearance3d == 1)
            {
                settings.bAppearance3d = true;
            }
            else
            {
                settings.bAppearance3d = false;
            }

            if (settingsDLL.bSmoothing == 1)
            {
                settings.bSmoothing = true;
            }
            else
            {
                settings.bSmoothing = false;
            }

            if (settingsDLL.bAutomaticDrop == 1)
            {
                settings.bAutomaticDrop = true;
            }
            else
            {
                settings.bAutomaticDrop = false;
            }

            nColor = settingsDLL.colorStart;
            // GetRGB splits the packed int into red, green and blue. Alpha is fixed at 255, so
            // every color handed back is fully opaque.
            m_editor.GetRGB(nColor, out nRed, out nGreen, out nBlue);
            settings.colorStart = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            nColor = settingsDLL.colorEnd;
            m_editor.GetRGB(nColor, out nRed, out nGreen, out nBlue);
            settings.colorEnd = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            nColor = settingsDLL.colorBackground;
            m_editor.GetRGB(nColor, out nRed, out nGreen, out nBlue);
            settings.colorBackground = System.Drawing.Color.FromArgb(255, nRed, nGreen, nBlue);

            settings.nShape = (enumGraphicBarShapes) settingsDLL.nShape;

            // Returns the code from GraphicBarGetSettings, which is also kept in m_errorLast.
            return m_editor.m_errorLast;
        }
        
        public enumErrorCodes SetGraphicalSettings(IntPtr hWndGraphicBar, GRAPHIC_BAR_SETTINGS settings)
        {
            JalteBex.GRAPHIC_BAR_SETTINGS_DLL settingsDLL = new JalteBex.GRAPHIC_BAR_SETTINGS_DLL();

            settingsDLL.nOrientation = (int) settings.nOrientation;

            // true becomes 1 and false 0, the int form that GetGraphicalSettings reads back as
            // true only for 1.
            if (settings.bAppearance3d == true)
            {
                settingsDLL.bAppearance3d = 1;
            }
            else
            {
                settingsDLL.bAppearance3d = 0;
            }

            if (settings.bSmoothing == true)
            {
                settingsDLL.bSmoothing = 1;
            }
            else
            {
                settingsDLL.bSmoothing = 0;
            }

            if (settings.bAutomaticDrop == true)
            {
                settingsDLL.bAutomaticDrop = 1;
            }
            else
            {
                settingsDLL.bAutomaticDrop = 0;
            }

            // Colors are packed with the editor's ColorToInt, the same conversion Create uses for
            // the background.
            settingsDLL.colorStart = m_editor.ColorToInt(settings.colorStart);
            settingsDLL.colorEnd = m_editor.ColorToInt(settings.colorEnd);
            settingsDLL.colorBackground = m_editor.ColorToInt(settings.colorBackground);
            settingsDLL.nShape = (int) settings.nShape;

            m_editor.m_errorLast = (enumErrorCodes) m_editor.DJ.GraphicBarSetSettings((int)hWndGraphicBar, ref settingsDLL);

            return m_editor.m_errorLast;
        }
        
        public enumErrorCodes SetFlatBorder(IntPtr hWndGraphicBar, int nWidth, System.Drawing.Color color)
        {
            int nColor = m_editor.ColorToInt(color);
            
            // nWidth is narrowed to short. In C#'s default unchecked context a width above 32767
            // wraps; for example, 70000 becomes 4464.
            return (enumErrorCodes) m_editor.DJ.GraphicBarSetFlatBorder((int)hWndGraphicBar, (short) nWidth, nColor);
        }
        
        #endregion // Public methods
    }
}
