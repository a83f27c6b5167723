/*
 * Hosts an audio editor as a Windows Forms control. Handle creation runs a one-time DJ and WASAPI
 * setup. InitEditor or InitEditorNoPlayback then creates an editor slot and a player linked to it
 * and stores both indices, and handle destruction releases the player, then the editor. The sound
 * methods forward to DJ calls with m_nEditorIndex (some with the index plus 2000), cast the
 * returned code to enumErrorCodes and keep it in m_errorLast, which LastError exposes. File paths
 * pass through CheckUnicodePathname first, and the export methods copy the settings held on
 * EncodeFormats into descriptor structs right before each export, so edits to EncodeFormats apply
 * from the next export.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Runtime.InteropServices;
using System.Reflection;

namespace AudioSoundEditor
{
    public partial class AudioSoundEditor : UserControl
    {
        /// <summary>
        /// At run time the first paint sets Visible to false, so the control does not stay on
        /// screen, although the bitmap is still drawn this once. In design mode the control stays
        /// visible and is resized to the icon.
        /// </summary>
        protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
        {
            if (!DesignMode)
            {
                this.Visible = false;
            }
            // Loads the bitmap from a manifest resource located through the namespace of the
            // AudioSoundEditor type; a new Bitmap is built on each paint.
            Bitmap img = new Bitmap(typeof(AudioSoundEditor), "AudioSoundEditor_big.bmp");
            e.Graphics.DrawImage(img, 0, 0);

            if (this.DesignMode)
            {
                // Keeps the current location and forces the size to 48 by 48 so the designer shows
                // only the icon.
                this.SetBounds(this.Location.X, this.Location.Y, 48, 48);
            }
        }

        /// <summary>
        /// Reading this.Handle creates the handle on demand, which runs this method first.
        /// InitEditor reads Handle in the arguments of its first DJ call, so this setup has already
        /// run by the time that call executes.
        /// </summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            
            if (this.DesignMode == false)
            {
                // The identifier and the properties string are passed as they stand. In design
                // mode this block is skipped and only the encoder and WASAPI setup below run.
                DJ.GetInitInfo(0, @"asoednet");
                String wcProps = "rum.st;Trum.st;";
                DJ.EditorDotNetInit(wcProps);
                
            }

            // Enable/disable internal encoders
            DJ.EnableInternalEncoders(true);
            
            // Init WASAPI
            WASAPI.Init(this);
            
        }

        /// <summary>
        /// Guarded by m_bInitialized, so a control that was never initialized, or was already torn
        /// down, makes no DJ calls. The flag is cleared before the calls, so a second entry does
        /// nothing.
        /// </summary>
        protected override void OnHandleDestroyed(EventArgs e)
        {
            if (m_bInitialized == true)
            {
                m_bInitialized = false;
                // Teardown order: the clock is stopped first. The graphic bars are destroyed while
                // this.Handle is still valid. Then the player and editor slots are removed, and
                // the exit call comes last.
                DJ.StopRealTimeClock();
                DJ.GraphicBarsDestroyFromCtrl(this.Handle);
                // Removes one player starting at m_nPlayerIndex, the one AddPlayerForEditor
                // returned, before removing the editor it was linked to.
                DJ.RemoveAllocatedPlayers(m_nPlayerIndex, 1);
                DJ.RemoveEditor(m_nEditorIndex);
                DJ.DotNetExit();
                // The teardown calls' return values are not kept, so this reset leaves LastError
                // reporting no error after destruction.
                m_errorLast = enumErrorCodes.ERR_NOERROR;
            }
        }
        
        #region Conversions
        /// <summary>
        /// Packs a Color into an int with red in the low byte, green in the next byte and blue in
        /// bits 16 to 23; alpha is dropped. Only Color.Empty maps to -1, which IntToColor and
        /// GetRGB read back as the transparent case.
        /// </summary>
        internal int ColorToInt(Color color)
        {
            int nColor32;

            // For a transparent color...
            if (color == Color.Empty)
            {
                nColor32 = -1;
            }
            else
            {
                // Example: R=0x12, G=0x34, B=0x56 gives 0x00563412, which is 5649426.
                nColor32 = (((int)color.R) | ((int)color.G << 8) | ((int)color.B << 16));
            }

            // Return the new value
            return nColor32;
        }


        /// <summary>
        /// Inverse of ColorToInt, written through the ref parameter. -1 yields Color.Empty. Any
        /// other value is unpacked byte by byte with alpha forced to 255, and bits above the blue
        /// byte are ignored by the masks. Example: 0x563412 gives R=0x12, G=0x34, B=0x56.
        /// </summary>
        internal void IntToColor(int color32, ref Color color)
        {
            // For a transparent color...
            if (color32 == -1)
            {
                color = Color.Empty;
            }
            else
            {
                // Each channel is masked before its shift, so it stays in 0..255; the unsigned
                // cast makes the shift logical.
                color = Color.FromArgb(255,
                                        (color32 & 0x000000FF),
                                        (int)((UInt32)(color32 & 0x0000FF00) >> 8),
                                        (int)((UInt32)(color32 & 0x00FF0000) >> 16));
            }
        }


        /// <summary>
        /// Splits a packed value into channels without building a Color. It returns false for -1
        /// with all three outputs left at 0, and true otherwise. Example: 0x00FF8000 gives red
        /// 0x00, green 0x80, blue 0xFF.
        /// </summary>
        internal bool  GetRGB(int colorRGB, out int red, out int green, out int blue)
        {
            // An out parameter must be assigned on every return path, including the early
            // transparent return, so all three are zeroed first.
            red = 0;
            green = 0;
            blue = 0;

            // For a transparent color...
            if (colorRGB == -1)
            {
                return false;
            }

            red = (colorRGB & 0x000000FF);
            green = ((colorRGB & 0x0000FF00) >> 8);
            blue = ((colorRGB & 0x00FF0000) >> 16);

            // Done
            return true;
        }
        #endregion

        /// <summary>
        /// Returns a path that DJ receives as given: pure ASCII paths pass unchanged, and any other
        /// path is replaced by its short name. The ASCII round trip turns each non-ASCII character
        /// into '?', so the comparison holds only when every character is ASCII. Example: a path
        /// containing an accented letter fails the comparison and goes on to the short-name lookup.
        /// </summary>
        internal string CheckUnicodePathname(string strPathname, bool bForSave)
        {
            // If the string is already pure ASCII, return it
            if (Encoding.ASCII.GetString(Encoding.ASCII.GetBytes(strPathname)) == strPathname)
            {
                return strPathname;
            }
            // Create the file if we are doing a save
	        if (bForSave && !File.Exists(strPathname))
            {
                File.Create(strPathname).Close();
            }

            // The lookup writes at most Capacity characters into the builder. If it writes
            // nothing, the builder's empty content is what gets returned.
            StringBuilder strBuilder = new StringBuilder(255);
            GetShortPathName(strPathname, strBuilder, strBuilder.Capacity);

            return strBuilder.ToString();
        }

        /// <summary>
        /// The getter reads the LegalCopyright field from the version resource of the assembly file
        /// that holds this control. The Editor attribute lets the property grid open AboutBoxEditor
        /// from this entry, and EditorBrowsable hides the property from code completion.
        /// </summary>
        [ Description("Information about the component") ]
        [ Editor(typeof(AboutBoxEditor), typeof(System.Drawing.Design.UITypeEditor)) ]
        [ Category( "Behaviour" ) ]
        [EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public string About
        {
            get
            {
                return FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).LegalCopyright;
            }
        }

        #region PublicMethods

        /// <summary>
        /// Returns whatever the last method that set m_errorLast stored. The value is not cleared
        /// between calls, so it reflects only the most recent such call.
        /// </summary>
        [Browsable(false)]
        public enumErrorCodes LastError
        {
            get
            {
                return m_errorLast;
            }
        }

        public void AboutBox()
        {
            // Shown modally, so AboutBox returns only after the form is closed.
            AboutBoxForm aboutForm = new AboutBoxForm();
            aboutForm.ShowDialog();
        }

        /// <summary>
        /// Creates the editor and its player once per control, in this order: engine outputs,
        /// editor slot, the sub-objects that receive the control, then the player, which is linked
        /// to the editor. A negative index from AddEditor or AddPlayerForEditor is returned as the
        /// error code. In that case m_bInitialized stays false, so a later call starts again from
        /// the output setup.
        /// </summary>
        public enumErrorCodes InitEditor()
        {
            // Parent must be non-null, because the output setup dereferences Parent.Handle and
            // would throw a NullReferenceException otherwise.
            m_errorLast = enumErrorCodes.ERR_NOERROR;
            // A second call returns ERR_ALREADY_INITIALIZED without touching DJ. ResetControl
            // clears the flag to get past this check.
            if (m_bInitialized)
            {
                m_errorLast = enumErrorCodes.ERR_ALREADY_INITIALIZED;
                return m_errorLast;
            }

            // Init the engine with output devices
            DJ.InitOutputsEx(this.Parent.Handle.ToInt32(), this.Handle.ToInt32(), 500);
            DJ.WaveformAnalyzerEnableSettings2();

            // Create the editor
            short nIndex = DJ.AddEditor(this.Handle);
            // AddEditor returns a slot index of zero or more, or a negative error code. The cast
            // keeps the negative value as the enumErrorCodes stored and returned.
            if (nIndex < 0)
            {
                m_errorLast = (enumErrorCodes)nIndex;
                return m_errorLast;
            }
            // Stored before AddPlayerForEditor below, which receives it, and before the
            // sub-objects are handed the control.
            m_nEditorIndex = nIndex;

            // Init the sub-objects
            DisplayWaveformAnalyzer.Init(this);
            Effects.Init(this);
            EncodeFormats.Init(this);
            TagsEditor.Init(this);
            DisplayWaveformScroller.Init(this);
            SoundGenerator.Init(this);
            SoundComposer.Init(this);
            GraphicBarsManager.Init(this);
            DisplaySpectrumEnh.Init(this);
            ZIP.Init(this);
            DisplayTracksBoard.Init(this);
            // ZIP and Downloader are initialized only on this path. InitEditorNoPlayback skips
            // them and calls WASAPI.Init among its sub-objects instead.
            Downloader.Init(this);

            // Create the player used by the editor
            nIndex = DJ.AddPlayerForEditor(this.Handle, m_nEditorIndex);
            // If the player cannot be created, m_nEditorIndex keeps the new editor slot while
            // m_bInitialized stays false.
            if (nIndex < 0)
            {
                m_errorLast = (enumErrorCodes)nIndex;
                return m_errorLast;
            }
            m_nPlayerIndex = nIndex;

            // Linking needs both indices, so it runs only after AddEditor and AddPlayerForEditor
            // have both returned non-negative values.
            DJ.LinkEditorToPlayer(m_nEditorIndex, m_nPlayerIndex);
            DJ.CallbackManagerCreate(m_hCtrlHandle);

            // Set last, so OnHandleDestroyed tears down only a control that reached this point.
            m_bInitialized = true;
            return enumErrorCodes.ERR_NOERROR;
        }

        /// <summary>
        /// Follows the InitEditor sequence but sets up the engine without output devices. It also
        /// calls WASAPI.Init among the sub-objects, does not initialize ZIP or Downloader, and
        /// creates no callback manager. The same already-initialized check, non-null Parent
        /// requirement and negative-index error handling apply.
        /// </summary>
        public enumErrorCodes InitEditorNoPlayback()
        {
            m_errorLast = enumErrorCodes.ERR_NOERROR;
            if (m_bInitialized)
            {
                m_errorLast = enumErrorCodes.ERR_ALREADY_INITIALIZED;
                return m_errorLast;
            }

            // Init the engine without output devices
            DJ.InitWithoutOutputs(this.Parent.Handle.ToInt32(), this.Handle.ToInt32());
            DJ.WaveformAnalyzerEnableSettings2();

            // Create the editor
            short nIndex = DJ.AddEditor(this.Handle);
            if (nIndex < 0)
            {
                m_errorLast = (enumErrorCodes)nIndex;
                return m_errorLast;
            }
            m_nEditorIndex = nIndex;

            // Init the sub-objects
            DisplayWaveformAnalyzer.Init(this);
            Effects.Init(this);
            EncodeFormats.Init(this);
            TagsEditor.Init(this);
            DisplayWaveformScroller.Init(this);
            WASAPI.Init(this);
            SoundGenerator.Init(this);
            SoundComposer.Init(this);
            GraphicBarsManager.Init(this);
            DisplaySpectrumEnh.Init(this);
            DisplayTracksBoard.Init(this);

            // Create the player used by the editor
            nIndex = DJ.AddPlayerForEditor(this.Handle, m_nEditorIndex);
            if (nIndex < 0)
            {
                m_errorLast = (enumErrorCodes)nIndex;
                return m_errorLast;
            }
            m_nPlayerIndex = nIndex;

            // A player slot is still created and linked in this mode, so OnHandleDestroyed removes
            // it the same way as after InitEditor.
            DJ.LinkEditorToPlayer(m_nEditorIndex, m_nPlayerIndex);

            m_bInitialized = true;
            return enumErrorCodes.ERR_NOERROR;
        }

        /// <summary>
        /// Repeats the start-up setup from OnHandleCreated, adding ResetEngineDotNet with the same
        /// properties string. Unlike the handle path, it runs regardless of DesignMode. Clearing
        /// m_bInitialized does not release the current editor or player, but it lets InitEditor or
        /// InitEditorNoPlayback run again afterwards.
        /// </summary>
        public void ResetEngine()
        {
            m_bInitialized = false;
            DJ.GetInitInfo(0, @"asoednet");
            String wcProps = "rum.st;Trum.st;";
            DJ.EditorDotNetInit(wcProps);
            // Runs after EditorDotNetInit, with the identical properties string.
            DJ.ResetEngineDotNet(wcProps);

            // Enable/disable internal encoders
            DJ.EnableInternalEncoders(true);

            // Init WASAPI
            WASAPI.Init(this);
        }

        /// <summary>
        /// Forces a fresh InitEditor: clearing the flag bypasses the already-initialized check. If
        /// the call succeeds, the new editor and player indices overwrite the stored ones.
        /// </summary>
        public enumErrorCodes ResetControl()
        {
            m_bInitialized = false;
            return InitEditor();
        }

        /// <summary>
        /// Same as ResetControl but rebuilds through InitEditorNoPlayback; the attribute hides it
        /// from code completion.
        /// </summary>
        [EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public enumErrorCodes ResetControlNoPlayback()
        {
            m_bInitialized = false;
            return InitEditorNoPlayback();
        }

        /// <summary>
        /// Some DJ calls take the editor index plus 2000 instead of the raw index; with editor
        /// index 0 the value passed is 2000. The short cast keeps the sum in range only while the
        /// index is at most 30767.
        /// </summary>
        public short GetDirectSoundVersion()
        {
            return DJ.GetDirectSoundVersion((short)(m_nEditorIndex + 2000));
        }

        /// <summary>
        /// Queries DJ directly and leaves m_errorLast unchanged, as does
        /// IsSoundAvailableInClipboard below.
        /// </summary>
        public bool IsWmaAvailable()
        {
            return DJ.IsWmaAvailable();
        }

        public bool IsSoundAvailableInClipboard()
        {
            return DJ.IsSoundAvailableInClipboard();
        }

        /// <summary>
        /// The path is converted first, so a non-ASCII name reaches DJ as its short name. The DJ
        /// code is both stored and returned, a pattern the following sound methods share.
        /// </summary>
        public enumErrorCodes LoadSound(string strPathname)
        {
            strPathname = CheckUnicodePathname(strPathname, false);
            m_errorLast = (enumErrorCodes)DJ.EditorLoadFileFromDisk(m_nEditorIndex, strPathname);
            return m_errorLast;
        }

        /// <summary>
        /// Same path conversion as LoadSound, but the load goes through LoadSoundFast with the
        /// offset index (editor index plus 2000).
        /// </summary>
        public enumErrorCodes LoadSoundFast(string strPathname)
        {
            strPathname = CheckUnicodePathname(strPathname, false);
            m_errorLast = (enumErrorCodes)DJ.LoadSoundFast((short)(m_nEditorIndex + 2000), strPathname);
            return m_errorLast;
        }

        public enumErrorCodes LoadSoundFromMemory(byte[] pBuffer, int nBufferLength)
        {
            // DJ receives the caller's byte array together with the count given in nBufferLength.
            m_errorLast = (enumErrorCodes)DJ.EditorLoadFileFromMemory(m_nEditorIndex, pBuffer, nBufferLength);
            return m_errorLast;
        }

        public enumErrorCodes LoadSoundFromRecordingSession(IntPtr hWndRecorderCtrl)
        {
            // The recorder window handle is narrowed with ToInt32, which throws OverflowException
            // if a 64-bit handle value lies outside the int range.
            m_errorLast = (enumErrorCodes)DJ.EditorLoadSoundFromRecordingSession(m_nEditorIndex, hWndRecorderCtrl.ToInt32());
            return m_errorLast;
        }

        public enumErrorCodes LoadSoundFromClipboard()
        {
            m_errorLast = (enumErrorCodes)DJ.EditorLoadFileFromClipboard(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes PlaySound()
        {
            m_errorLast = (enumErrorCodes)DJ.EditorPlaySound(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes PlaySoundRange(int nFromPosition, int nToPosition)
        {
            // Both positions are passed to DJ unchanged.
            m_errorLast = (enumErrorCodes)DJ.EditorPlaySoundFromTo(m_nEditorIndex, nFromPosition, nToPosition);
            return m_errorLast;
        }

        public enumErrorCodes PauseSound()
        {
            m_errorLast = (enumErrorCodes)DJ.EditorPauseSound(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes ResumeSound()
        {
            m_errorLast = (enumErrorCodes)DJ.EditorResumeSound(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes StopSound()
        {
            m_errorLast = (enumErrorCodes)DJ.EditorStopSound(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes CloseSound()
        {
            // Frees the loaded sound in the editor slot. The editor and player slots themselves
            // stay allocated until OnHandleDestroyed.
            m_errorLast = (enumErrorCodes)DJ.EditorFreeMemory(m_nEditorIndex);
            return m_errorLast;
        }

        public enumErrorCodes SeekSound(int nOffset, enumScaleUnits nScaleUnits)
        {
            // The unit enum is narrowed to short, and nOffset is read in the unit it names.
            m_errorLast = (enumErrorCodes)DJ.EditorSeekSound(m_nEditorIndex, nOffset, (short)nScaleUnits);
            return m_errorLast;
        }

        /// <summary>
        /// A value of zero or more is the duration and clears the last error. A negative value is
        /// stored as the error and returned, so callers tell the two cases apart by sign. Example:
        /// a return of -3 comes back as -3, and LastError then holds (enumErrorCodes)-3.
        /// </summary>
        public int GetSoundDuration()
        {
            int nRetval = DJ.EditorGetSoundDuration(m_nEditorIndex);
            if (nRetval >= 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nRetval;
            }
            m_errorLast = (enumErrorCodes)nRetval;
            return (int)m_errorLast;
        }
        
        #region ErrorReporting
       
        /// <summary>
        /// A zero status from the formatter means success and yields the text. Any other status is
        /// stored as the error and returns an empty string. nTimeInMs is reinterpreted as uint, so
        /// an input of -1 arrives as 4294967295.
        /// </summary>
        [EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public string GetFormattedTime(int nTimeInMs, bool bShowHour, bool bShowMs)
        {
            // The engine writes into a fixed 64-character buffer. The trailing NUL characters are
            // dropped, then Trim removes the padding around the text.
            char[] wcBufferOut = new char[64];
            uint nRetval = DJ.GetFormattedTime(0, (uint)nTimeInMs, wcBufferOut, 64, bShowHour, bShowMs);
            if (nRetval == 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                string formattedTime = new String(wcBufferOut);
                return formattedTime.TrimEnd('\0').Trim();
            }
            // The uint status is cast to enumErrorCodes unchanged.
            m_errorLast = (enumErrorCodes)nRetval;
            return "";
        }


        /// <summary>
        /// The duration comes from the offset-index call as a uint and goes straight into the
        /// formatter. nRetval is then reused for the formatter's status, where zero means success.
        /// </summary>
        public string GetFormattedSoundDuration(bool bShowHour, bool bShowMs)
        {
            // Get the duration in ms
            uint nRetval = DJ.GetSoundDuration((short)(m_nEditorIndex + 2000));

            char[] wcBufferOut = new char[64];
            nRetval = DJ.GetFormattedTime(0, nRetval, wcBufferOut, 64, bShowHour, bShowMs);
            if (nRetval == 0)
            {
                m_errorLast = enumErrorCodes.ERR_NOERROR;
                string formattedTime = new String(wcBufferOut);
                return formattedTime.TrimEnd('\0').Trim();
            }
            m_errorLast = (enumErrorCodes)nRetval;
            return "";
        }

        public string GetFormattedPlaybackPosition(bool bShowHour, bool bShowMs)
        {
            // Get the position in ms
	        int nRetval = GetPlaybackPosition();
            // A negative position is treated as an error code and skips formatting. Otherwise the
            // position is cast to uint and formatted the same way as in GetFormattedTime.
            if (nRetval < 0)
            {
                m_errorLast = (enumErrorCodes)nRetval;
                return "";
            }
	        char[] wcBufferOut = new char[64];
	        // The uint status is cast back to int so nRetval can be reused; zero still means
	        // success.
	        nRetval = (int)DJ.GetFormattedTime(0, (uint)nRetval, wcBufferOut, 64, bShowHour, bShowMs);
	        if (nRetval == 0)
	        {
		        m_errorLast = enumErrorCodes.ERR_NOERROR;
		        string formattedTime = new String(wcBufferOut);
                return formattedTime.TrimEnd('\0').Trim();
            }
	
	        m_errorLast = (enumErrorCodes)nRetval;
            return "";
        }

        /// <summary>
        /// Get a pointer to the internal buffer of memory.
        /// This method returns a pointer to the internal buffer and it can be used to directly 
        /// access the samples.
        /// </summary>
        /// <returns> It returns a long variable that, if it's not negative, represents the 64 bit
        /// pointer and if it's negative, represents an error code (<0)
        /// </returns>
        public long GetMemoryPtr()
        {
	        // A value of zero or more is returned as the pointer. A negative value is stored as
	        // the error, and the (int) cast on return widens back to the same long value for codes
	        // in int range.
	        long nRetval = (long)DJ.EditorGetMemoryPtr(m_nEditorIndex);
	        if (nRetval >= 0)
	        {
		        m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nRetval;
            }
	        m_errorLast = (enumErrorCodes)nRetval;
            return (int)m_errorLast;

        }

        public long GetMemorySize()
        {
	        // Same sign convention as GetMemoryPtr: a size of zero or more is returned as is, and
	        // a negative value is stored and returned as the error code.
	        long nRetval = (long)DJ.EditorGetMemorySize(m_nEditorIndex);
	        if (nRetval >= 0)
	        {
		        m_errorLast = enumErrorCodes.ERR_NOERROR;
                return nRetval;
            }
	        m_errorLast = (enumErrorCodes)nRetval;
            return (int)m_errorLast;
        }

        /// <summary>
        /// This method reduces the length of the sound file to the specified range.
        /// </summary>
        public enumErrorCodes ReduceToRange(int nStartPosition, int nEndPosition)
        {
	        // Both ends are passed to DJ unchanged, as in DeleteRange below.
	        m_errorLast = (enumErrorCodes)DJ.EditorRequestKeepRange(m_nEditorIndex, nStartPosition, nEndPosition);
	        return m_errorLast;
        }

        public enumErrorCodes DeleteRange(int nStartPosition, int nEndPosition)
        {
	        m_errorLast = (enumErrorCodes)DJ.EditorRequestDeleteRange(m_nEditorIndex, nStartPosition, nEndPosition);
	        return m_errorLast;
        }



        public enumErrorCodes InsertSilence(int nStartPosition, int nSilenceLength)
        {
	        // Takes a start position and a length, not an end position, unlike the range methods
	        // around it.
	        m_errorLast = (enumErrorCodes)DJ.EditorRequestInsertSilence(m_nEditorIndex, nStartPosition, nSilenceLength);
	        return m_errorLast;
        }

        public enumErrorCodes RemoveSilence(int nStartPosition, int nEndPosition, short nSilenceThreshold, int nSilenceMinLength)
        {
	        // The threshold and the minimum length are forwarded unchanged, together with the
	        // range they apply to.
	        m_errorLast = (enumErrorCodes)DJ.EditorRemoveSilence(m_nEditorIndex, nStartPosition, nEndPosition, nSilenceThreshold, nSilenceMinLength);
	        return m_errorLast;
        }

   
        public enumErrorCodes CopyRangeToClipboard(int nStartPosition, int nEndPosition)
        {
	        m_errorLast = (enumErrorCodes)DJ.EditorCopyRangeToClipboard(m_nEditorIndex, nStartPosition, nEndPosition);
	        return m_errorLast;
        }

        /// <summary>
        /// Shared export path for ExportToFile and ExportToFileWithTags. It sends the settings for
        /// every format from EncodeFormats to DJ, not just the one named by m_nFormatToUse. All of
        /// them are sent before EditorRequestExportToFile runs, so the chosen format always gets
        /// the values currently held on EncodeFormats.
        /// </summary>
        internal enumErrorCodes ExportToFileInternal(int nFrequency, int nChannels, int nReserved, int nStartPosition, int nEndPosition, string strPathname)
        {

            // With bForSave true, a non-ASCII target is created empty so its short name can be
            // looked up; the file then exists on disk before the export runs.
            strPathname = CheckUnicodePathname(strPathname, true);

	        // Before exporting to file the sound we fill all the encoding parameters struct.
	        // Then we call the method that will export the file. 
            
	        // Set the encoding parameteres for each format
            JalteBex.EDITOR_ENCODING_DESC encDesc = new JalteBex.EDITOR_ENCODING_DESC();
	        // Enum and int settings are narrowed to short where the descriptor field is a short.
	        encDesc.nEncodeFormat = (short)EncodeFormats.m_nFormatToUse;
            encDesc.nEncodeWmaMode = (short)EncodeFormats.WMA.m_nEncodeMode;
            encDesc.nEncodeWmaVBRQuality = EncodeFormats.WMA.m_nQuality;
	        encDesc.nEncodeWmaCBR = EncodeFormats.WMA.m_nCBR;
	        
	        encDesc.nEncodeOggMode = (short)EncodeFormats.OGG.m_nEncodeMode;
	        encDesc.fEncodeOggQuality = EncodeFormats.OGG.m_fQuality;
	        encDesc.nEncodeOggBitrate = EncodeFormats.OGG.m_nBitrate;
	        encDesc.nEncodeOggResampleFreq = EncodeFormats.OGG.m_nResampleFrequency;
	        // The descriptors hold flags as numbers, so each bool becomes 1 for true and 0 for
	        // false; the same pattern repeats for MP3, AAC, MP2 and RAW endianness.
	        if (EncodeFormats.OGG.m_bDownmix)
			        encDesc.bEncodeOggDownmix = 1;
	        else	encDesc.bEncodeOggDownmix = 0;
	        encDesc.nEncodeMp3Mode = (short)EncodeFormats.MP3.m_nEncodeMode;
	        encDesc.nEncodeMp3Presets = (short)EncodeFormats.MP3.m_nPreset;
	        encDesc.nEncodeMp3ABR = EncodeFormats.MP3.m_nABR;
	        encDesc.nEncodeMp3CBR = (short)EncodeFormats.MP3.m_nCBR;
	        if (EncodeFormats.MP3.m_bDownmix)
			        encDesc.bEncodeMp3Downmix = 1;
	        else	encDesc.bEncodeMp3Downmix = 0;

            encDesc.strEncodeOggCustomString = EncodeFormats.OGG.m_strCustomString;
            encDesc.strEncodeMp3CustomString = EncodeFormats.MP3.m_strCustomString;


            encDesc.nEncodeAacMode = (short)EncodeFormats.AAC.m_nEncodeMode;
            encDesc.fEncodeAacQuality = EncodeFormats.AAC.m_fQuality;
            if (EncodeFormats.AAC.m_bWrapInMP4)
                encDesc.bEncodeAacWrapMp4 = 1;
            else
                encDesc.bEncodeAacWrapMp4 = 0;
            encDesc.strEncodeAacCustomString = EncodeFormats.AAC.m_strCustomString;

            encDesc.nEncodeWmaProfile = EncodeFormats.WMA.m_nProfile;

            // The main descriptor goes first, followed by the MP2, Opus and AAC+ descriptors. Each
            // has its own setter keyed by the raw editor index.
            DJ.SetEditorEncodingParameters(m_nEditorIndex, encDesc);

            JalteBex.EDITOR_ENCODING_MP2_DESC desc =
                new JalteBex.EDITOR_ENCODING_MP2_DESC();

            desc.nEncodeMp2Mode = (short)EncodeFormats.MP2.m_nEncodeMode;
	        desc.nEncodeMp2CBR = (short)EncodeFormats.MP2.m_nCBR;
	        if (EncodeFormats.MP2.m_bDownmix) 
                desc.bEncodeMp2Downmix = 1;   
	        else	
                desc.bEncodeMp2Downmix = 0;

            desc.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;

            DJ.SetEditorEncodingParametersMp2(m_nEditorIndex, desc);

            JalteBex.EDITOR_ENCODING_OPUS_DESC opusDesc =
                new JalteBex.EDITOR_ENCODING_OPUS_DESC();

            opusDesc.nEncodeOpusMode = (short)EncodeFormats.OPUS.m_nEncodeMode;
            opusDesc.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
            opusDesc.nEncodeOpusDownmixMode = (short)EncodeFormats.OPUS.m_nDownmixMode;
            opusDesc.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;

            DJ.SetEditorEncodingParametersOpus(m_nEditorIndex, opusDesc);

            JalteBex.EDITOR_ENCODING_AACP_DESC aacPlusDesc =
                new JalteBex.EDITOR_ENCODING_AACP_DESC();
            
            aacPlusDesc.nEncodeMode = (short)EncodeFormats.AACPlus.m_nEncodeMode;
            aacPlusDesc.nEncodeBitrate = EncodeFormats.AACPlus.m_nEncodeCBR;
            aacPlusDesc.strEncodeCustomString = EncodeFormats.AACPlus.m_strCustomString;
            DJ.SetEditorEncodingParametersAacPlus(m_nEditorIndex, aacPlusDesc);

            JalteBex.ENCODING_MODES_DESC miscModes =
                new JalteBex.ENCODING_MODES_DESC();
            miscModes.nWavMode = (short)EncodeFormats.WAV.m_nEncodeMode;
            miscModes.nW64Mode = (short)EncodeFormats.W64.m_nEncodeMode;
            miscModes.nAIFFMode = (short)EncodeFormats.AIFF.m_nEncodeMode;
            miscModes.nAUMode = (short)EncodeFormats.AU.m_nEncodeMode;
            miscModes.nPAFMode = (short)EncodeFormats.PAF.m_nEncodeMode;
            miscModes.nSVXMode = (short)EncodeFormats.SVX.m_nEncodeMode;
            miscModes.nNISTMode = (short)EncodeFormats.NIST.m_nEncodeMode;
            miscModes.nVOCMode = (short)EncodeFormats.VOC.m_nEncodeMode;
            miscModes.nIRCAMMode = (short)EncodeFormats.IRCAM.m_nEncodeMode;
            miscModes.nPVFMode = (short)EncodeFormats.PVF.m_nEncodeMode;
            miscModes.nCAFMode = (short)EncodeFormats.CAF.m_nEncodeMode;
            miscModes.nRAWMode = (short)EncodeFormats.RAW.m_nEncodeMode;
            miscModes.nFLACMode = (short)EncodeFormats.FLAC.m_nEncodeMode;
            // The container modes go out with the offset index (editor index plus 2000), unlike
            // the descriptor setters above.
            DJ.SetMiscEncodingModes((short)(m_nEditorIndex + 2000), miscModes);

            short nRawEndianness = 0;
            if (EncodeFormats.RAW.m_bUseBigEndian)
                nRawEndianness = 1;

            // Endianness is sent as a short: 1 when m_bUseBigEndian is set, 0 otherwise.
            DJ.SetRawEndianness((short)(m_nEditorIndex + 2000), nRawEndianness);


            // Set the ACM codec to be used
            switch (EncodeFormats.ACM.m_nEncodeMode)
            {
                // Only the three listed ACM modes send a codec setting, and any other mode value
                // makes no SetCodecACM call during this export. Codec-index mode sends both stored
                // indices.
                case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
                    {
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000),
                            EncodeFormats.ACM.m_nCodecIndex,
                            EncodeFormats.ACM.m_nCodecFormatIndex);
                        break;
                    }
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:
                    {
                        // Both WAV-format modes send -2 for the codec and the format index alike,
                        // so they reach DJ identically here.
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                        break;
                    }
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
                    {
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                        break;
                    }
            }

	        // Export the sound
            m_errorLast = (enumErrorCodes)DJ.EditorRequestExportToFile(m_nEditorIndex,
                nFrequency, nChannels, 16, nStartPosition, nEndPosition, strPathname);
	        // The export call passes 16 as a fixed argument between nChannels and the positions.
	        // Its code is stored as the last error and returned.
	        return m_errorLast;
        }

        /// <summary>
        /// This method will export the current sound to the specified file pathname, using
        /// the encoding parameters currently set through EncodeFormats.
        /// </summary>
        /// <param name="nFrequency"> The frequency of the exported sound. Ex. 44100</param>
        /// <param name="nChannels"> The channels of the exported sound. Ex. 2 </param>
        /// <param name="nReserved"> Not used at the moment.</param>
        /// <param name="nStartPosition">You may want to export only a part of the sound. In this case,
        /// specify here the position to start the export from.</param>
        /// <param name="nEndPosition">You may want to export only a part of the sound. In this case,
        /// specify here the end position of the exported sound.</param>
        /// <param name="strPathname"> The pathname of the destination file. (Must be writeable)</param>
        /// <returns>It returns one of the enumErrorCodes. </returns>
        public enumErrorCodes ExportToFile(int nFrequency,
            int nChannels,
            int nReserved,
            int nStartPosition,
            int nEndPosition,
            string strPathname)
        {
            // Passes nChannels as given; ExportToFileWithTags differs only by setting bit 16 of
            // it.
            return ExportToFileInternal(nFrequency, nChannels, nReserved, nStartPosition, nEndPosition, strPathname);
        }

        public enumErrorCodes ExportToFileWithTags(int nFrequency,
            int nChannels,
            int nReserved,
            int nStartPosition,
            int nEndPosition,
            string strPathname)
        {
            // Sets bit 16 on top of the channel count and leaves the low bits intact: 2 becomes
            // 0x00010002, which is 65538. A value that already has the bit keeps it unchanged.
            nChannels |= 0x00010000;
            return ExportToFileInternal(nFrequency, nChannels, nReserved, nStartPosition, nEndPosition, strPathname);
        }


        /// <summary>
        /// This method will export a stereo sound to two files. First file will contain the left channel of the sound, and the other
        /// the right channel, using the encoding parameters currently set through EncodeFormats.
        /// </summary>
        /// <param name="nStartPosition">The start position of the splitted sounds. Can be zero with no problem.</param>
        /// <param name="nEndPosition">The end position of the splitted sounds. Can be the total length of the sound
        /// if you want to split the whole file.</param>
        /// <param name="strOutputPathLeft">The pathname of the output file which will contain the left channel of the loaded sound.</param>
        /// <param name="strOutputPathRight">The pathname of the output file which will contain the right channel of the loaded sound.</param>
        /// <returns>It returns one of the enumErrorCodes. </returns>
        public enumErrorCodes ExportAndSplitStereoChannelsToFile(int nStartPosition,
                                        int nEndPosition,
                                        string strOutputPathLeft,
                                        string strOutputPathRight)
        {
            // Both outputs are converted with bForSave true, so each non-ASCII target is created
            // empty before its short name is looked up.
            strOutputPathLeft = CheckUnicodePathname(strOutputPathLeft, true);
            strOutputPathRight = CheckUnicodePathname(strOutputPathRight, true);

            // Before exporting to file the sound we fill all the encoding parameters struct.
            // Then we call the method that will export the file. 
            
            // Set the encoding parameteres for each format
            JalteBex.EDITOR_ENCODING_DESC encDesc = new JalteBex.EDITOR_ENCODING_DESC();
            
	        // The descriptor setup repeats ExportToFileInternal step for step, so a change to how
	        // settings are sent has to be made in both places.
	        encDesc.nEncodeFormat = (short)EncodeFormats.m_nFormatToUse;
	        encDesc.nEncodeWmaMode = (short)EncodeFormats.WMA.m_nEncodeMode;
	        encDesc.nEncodeWmaVBRQuality = EncodeFormats.WMA.m_nQuality;
	        encDesc.nEncodeWmaCBR = EncodeFormats.WMA.m_nCBR;
	        
	        encDesc.nEncodeOggMode = (short)EncodeFormats.OGG.m_nEncodeMode;
	        encDesc.fEncodeOggQuality = EncodeFormats.OGG.m_fQuality;
	        encDesc.nEncodeOggBitrate = EncodeFormats.OGG.m_nBitrate;
	        encDesc.nEncodeOggResampleFreq = EncodeFormats.OGG.m_nResampleFrequency;
	        if (EncodeFormats.OGG.m_bDownmix)
			        encDesc.bEncodeOggDownmix = 1;
	        else	encDesc.bEncodeOggDownmix = 0;
	        encDesc.nEncodeMp3Mode = (short)EncodeFormats.MP3.m_nEncodeMode;
	        encDesc.nEncodeMp3Presets = (short)EncodeFormats.MP3.m_nPreset;
	        encDesc.nEncodeMp3ABR = EncodeFormats.MP3.m_nABR;
	        encDesc.nEncodeMp3CBR = (short)EncodeFormats.MP3.m_nCBR;
	        if (EncodeFormats.MP3.m_bDownmix)
			        encDesc.bEncodeMp3Downmix = 1;
	        else	encDesc.bEncodeMp3Downmix = 0;

            encDesc.strEncodeOggCustomString = EncodeFormats.OGG.m_strCustomString;
            encDesc.strEncodeMp3CustomString = EncodeFormats.MP3.m_strCustomString;


            encDesc.nEncodeAacMode = (short)EncodeFormats.AAC.m_nEncodeMode;
            encDesc.fEncodeAacQuality = EncodeFormats.AAC.m_fQuality;
            if (EncodeFormats.AAC.m_bWrapInMP4)
                encDesc.bEncodeAacWrapMp4 = 1;
            else
                encDesc.bEncodeAacWrapMp4 = 0;
            encDesc.strEncodeAacCustomString = EncodeFormats.AAC.m_strCustomString;

            encDesc.nEncodeWmaProfile = EncodeFormats.WMA.m_nProfile;

            // The setters use the raw editor index, as in ExportToFileInternal.
            DJ.SetEditorEncodingParameters(m_nEditorIndex, encDesc);
            
            JalteBex.EDITOR_ENCODING_MP2_DESC desc =
                new JalteBex.EDITOR_ENCODING_MP2_DESC();

            desc.nEncodeMp2Mode = (short)EncodeFormats.MP2.m_nEncodeMode;
	        desc.nEncodeMp2CBR = (short)EncodeFormats.MP2.m_nCBR;
	        if (EncodeFormats.MP2.m_bDownmix) 
                desc.bEncodeMp2Downmix = 1;   
	        else	
                desc.bEncodeMp2Downmix = 0;

            desc.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;
            DJ.SetEditorEncodingParametersMp2(m_nEditorIndex, desc);

            JalteBex.EDITOR_ENCODING_OPUS_DESC opusDesc =
                new JalteBex.EDITOR_ENCODING_OPUS_DESC();

            opusDesc.nEncodeOpusMode = (short)EncodeFormats.OPUS.m_nEncodeMode;
            opusDesc.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
            opusDesc.nEncodeOpusDownmixMode = (short)EncodeFormats.OPUS.m_nDownmixMode;
            opusDesc.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;

            DJ.SetEditorEncodingParametersOpus(m_nEditorIndex, opusDesc);

            JalteBex.EDITOR_ENCODING_AACP_DESC aacPlusDesc =
                new JalteBex.EDITOR_ENCODING_AACP_DESC();
            
            aacPlusDesc.nEncodeMode = (short)EncodeFormats.AACPlus.m_nEncodeMode;
            aacPlusDesc.nEncodeBitrate = EncodeFormats.AACPlus.m_nEncodeCBR;
            aacPlusDesc.strEncodeCustomString = EncodeFormats.AACPlus.m_strCustomString;
            DJ.SetEditorEncodingParametersAacPlus(m_nEditorIndex, aacPlusDesc);

            JalteBex.ENCODING_MODES_DESC miscModes =
                new JalteBex.ENCODING_MODES_DESC();
            miscModes.nWavMode = (short)EncodeFormats.WAV.m_nEncodeMode;
            miscModes.nW64Mode = (short)EncodeFormats.W64.m_nEncodeMode;
            miscModes.nAIFFMode = (short)EncodeFormats.AIFF.m_nEncodeMode;
            miscModes.nAUMode = (short)EncodeFormats.AU.m_nEncodeMode;
            miscModes.nPAFMode = (short)EncodeFormats.PAF.m_nEncodeMode;
            miscModes.nSVXMode = (short)EncodeFormats.SVX.m_nEncodeMode;
            miscModes.nNISTMode = (short)EncodeFormats.NIST.m_nEncodeMode;
            miscModes.nVOCMode = (short)EncodeFormats.VOC.m_nEncodeMode;
            miscModes.nIRCAMMode = (short)EncodeFormats.IRCAM.m_nEncodeMode;
            miscModes.nPVFMode = (short)EncodeFormats.PVF.m_nEncodeMode;
            miscModes.nCAFMode = (short)EncodeFormats.CAF.m_nEncodeMode;
            miscModes.nRAWMode = (short)EncodeFormats.RAW.m_nEncodeMode;
            miscModes.nFLACMode = (short)EncodeFormats.FLAC.m_nEncodeMode;
            // The container modes and RAW endianness use the offset index again.
            DJ.SetMiscEncodingModes((short)(m_nEditorIndex + 2000), miscModes);

            short nRawEndianness = 0;
            if (EncodeFormats.RAW.m_bUseBigEndian)
                nRawEndianness = 1;

            DJ.SetRawEndianness((short)(m_nEditorIndex + 2000), nRawEndianness);


            // Set the ACM codec to be used
            switch (EncodeFormats.ACM.m_nEncodeMode)
            {
                // The ACM choice matches ExportToFileInternal: only the listed modes send a codec
                // setting.
                case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
                    {
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000),
                            EncodeFormats.ACM.m_nCodecIndex,
                            EncodeFormats.ACM.m_nCodecFormatIndex);
                        break;
                    }
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:
                    {
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                        break;
                    }
                case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
                    {
                        DJ.SetCodecACM((short)(m_nEditorIndex + 2000), -2, -2);
                        break;
                    }
            }

        
             // The split request receives the range and both converted paths. No frequency,
             // channel count or fixed 16 argument is passed here.
             m_errorLast = (enumErrorCodes)DJ.EditorRequestSplitToFileW(m_nEditorIndex,
                            nStartPosition, nEndPosition, strOutputPathLeft, strOutputPathRight);
            
            // The DJ code is stored as the last error and returned.
            return m_errorLast;
        }

        #endregion //ErrorReporting

        #endregion //PublicMethods
        
    }
}
