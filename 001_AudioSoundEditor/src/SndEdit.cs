using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.IO;

namespace AudioSoundEditor
{
/// <summary>
/// Sound Generator Manager
/// </summary>
public class SoundGeneratorMan
{
	//Reference to Audio Sound Editor
	internal AudioSoundEditor m_editor;

	/// <summary>
	/// Constructor - initialize member variables
	/// </summary>
	public SoundGeneratorMan()
	{
	}

	/// <summary>
	/// Initialize the class
	/// </summary>
	/// <param name="sender"></param>
	internal void Init(AudioSoundEditor sender)
	{
		// All generator calls use this editor's DJ object and index, so Init must run before any
		// of them or m_editor stays null.
		m_editor = sender;
	}

	/// <summary>
	/// Create single tone
	/// </summary>
	/// <param name="nWaveType">Oscillator type</param>
	/// <param name="nSampleRate">Sample rate</param>
	/// <param name="nChannels">Channles</param>
	/// <param name="fFrequency">Frequency in Hertz</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <param name="nDurationMs">Length in milliseconds</param>
	/// <param name="nFadeInMs">Fade in in milliseconds</param>
	/// <param name="nFadeOutMs">Fade out in milliseconds</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes WaveToneGenerate(enumSoundGenWaveTypes nWaveType, 
		int nSampleRate, int nChannels, float fFrequency, float fAmplitude, 
		int nDurationMs, int nFadeInMs, int nFadeOutMs)
	{
		// Each generator call stores the engine result in the editor's m_errorLast and returns it,
		// so the editor always holds the outcome of the latest call. Wave type and channel count
		// are narrowed to short; channel values above 32767 wrap.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateTone(m_editor.m_nEditorIndex, (short)nWaveType,
			nSampleRate, (short)nChannels, fFrequency, fAmplitude, nDurationMs,
			nFadeInMs, nFadeOutMs);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Create noise signal
	/// </summary>
	/// <param name="nNoiseType">Noise type</param>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <param name="fReserved">Reserved for additional parameter</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <param name="nDurationMs">Length in ms</param>
	/// <param name="nFadeInMs">Fade in in ms</param>
	/// <param name="nFadeOutMs">Fade out in ms</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes NoiseGenerate(enumSoundGenNoiseTypes nNoiseType, 
		int nSampleRate, int nChannels, float fReserved, float fAmplitude, 
		int nDurationMs, int nFadeInMs, int nFadeOutMs)
	{
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateNoise(m_editor.m_nEditorIndex, (short)nNoiseType,
			nSampleRate, (short)nChannels, fReserved, fAmplitude, nDurationMs,
			nFadeInMs, nFadeOutMs);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Generate DTMF tones
	/// </summary>
	/// <param name="strDtmf">String where valid chars 
	/// are 1234567890*#ABCD and pause (,)</param>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <param name="nToneDurationMs">Tone duration in 
	/// milliseconds</param>
	/// <param name="nSilenceDurationMs">Silence 
	/// duration in milliseconds</param>
	/// <param name="nFadeInMs">Fade in in milliseconds</param>
	/// <param name="nFadeOutMs">Fade out in 
	/// milliseconds</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes DtmfStringGenerate(string strDtmf, 
		int nSampleRate, int nChannels, int nToneDurationMs, 
		int nSilenceDurationMs, int nFadeInMs, int nFadeOutMs, 
		float fAmplitude)
	{
		// The DTMF string goes unchanged to the engine, which decides how other characters are
		// handled.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateDtmfString(m_editor.m_nEditorIndex, 
			strDtmf, nSampleRate, (short)nChannels, nToneDurationMs, 
			nSilenceDurationMs, nFadeInMs, nFadeOutMs, fAmplitude);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Create sliding tone
	/// </summary>
	/// <param name="nWaveType">Oscillator type</param>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <param name="fFrequencyStart">Frequency at the start 
	/// in Hertz</param>
	/// <param name="fFrequencyEnd">Frequency at the end in 
	/// Hertz</param>
	/// <param name="fAmplitudeStart">Amplitude at the start 
	/// in percent</param>
	/// <param name="fAmplitudeEnd">Amplitude at the end in 
	/// percent</param>
	/// <param name="bLogInterpolation">Logarithmic interpolation</param>
	/// <param name="nDurationMs">Length in ms</param>
	/// <param name="nFadeInMs">Fade in in ms</param>
	/// <param name="nFadeOutMs">Fade out in ms</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SlidingWaveToneGenerate(enumSoundGenSlidingWaveTypes nWaveType, 
		int nSampleRate, int nChannels, float fFrequencyStart, float fFrequencyEnd, 
		float fAmplitudeStart, float fAmplitudeEnd, bool bLogInterpolation, 
		int nDurationMs, int nFadeInMs, int nFadeOutMs)
	{
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateSlidingTone(m_editor.m_nEditorIndex, 
			(short)nWaveType, nSampleRate, (short)nChannels, fFrequencyStart, 
			fFrequencyEnd, fAmplitudeStart, fAmplitudeEnd, bLogInterpolation, 
			nDurationMs, nFadeInMs, nFadeOutMs);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Prepare composite tone with several wave elements
	/// </summary>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes CompositeWaveTonePrepare(int nSampleRate, 
		int nChannels)
	{
		// A composite tone is built in three steps on the same editor index: this prepare call,
		// one add call per element, then the generate call.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCompositeTonePrepare(m_editor.m_nEditorIndex, 
			nSampleRate, (short)nChannels);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Add wave tone element to composite wave tone
	/// </summary>
	/// <param name="nWaveType">Oscillator type</param>
	/// <param name="fFrequency">Frequency in Hertz</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <param name="nDurationMs">Length in ms</param>
	/// <param name="nOffsetMs">Time offset in ms</param>
	/// <param name="nChannel">Channel</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes CompositeWaveToneAddNewWaveTone(enumSoundGenWaveTypes nWaveType, 
		float fFrequency, float fAmplitude, int nDurationMs, int nOffsetMs, 
		short nChannel)
	{
		// Elements are added to the tone opened by CompositeWaveTonePrepare; nChannel is already a
		// short and is passed unchanged.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCompositeToneAddNewTone(m_editor.m_nEditorIndex,
			(short)nWaveType, fFrequency, fAmplitude, nDurationMs, nOffsetMs, 
			nChannel);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Generate composite wave tone defined by set of tone elements
	/// </summary>
	/// <param name="nFadeInMs">Fade in in ms</param>
	/// <param name="nFadeOutMs">Fade out in ms</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes CompositeWaveToneGenerate(int nFadeInMs, 
		int nFadeOutMs)
	{
		// Final step of the composite sequence; fades apply to the whole mixed result.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCompositeToneGenerate(m_editor.m_nEditorIndex, 
			nFadeInMs, nFadeOutMs);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Create speech sequence from string
	/// </summary>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <param name="strTextToSpeech">String</param>
	/// <param name="nVoice">Voice - it supports any of those 
	/// properties based on the SAPI</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <param name="bRemoveFinalSilence">Remove silence at 
	/// the end</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SpeechGenerateFromString(int nSampleRate, 
		int nChannels, string strTextToSpeech, int nVoice, float fAmplitude,
		bool bRemoveFinalSilence)
	{
		// The text goes unchanged to the engine; nVoice is passed as an int selector.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateSpeechFromString(m_editor.m_nEditorIndex, 
			nSampleRate, (short)nChannels, strTextToSpeech, nVoice, 
			fAmplitude, bRemoveFinalSilence);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Create speech sequence from text file
	/// </summary>
	/// <param name="nSampleRate">Sample rate in Hertz</param>
	/// <param name="nChannels">Channels</param>
	/// <param name="strPathname">Full file name or name of an existing Windows object</param>
	/// <param name="nVoice">Voice - it supports any of those 
	/// properties based on the SAPI</param>
	/// <param name="fAmplitude">Amplitude in percent</param>
	/// <param name="bRemoveFinalSilence">Remove silence at 
	/// the end</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SpeechGenerateFromFile(int nSampleRate, 
		int nChannels, string strPathname, int nVoice, float fAmplitude,
		bool bRemoveFinalSilence)
	{
		// Unlike SetBackPictureFromFile, this path is not sent through CheckUnicodePathname.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SoundGeneratorEditorCreateSpeechFromFile(m_editor.m_nEditorIndex, 
			nSampleRate, (short)nChannels, strPathname, nVoice, 
			fAmplitude, bRemoveFinalSilence);
		return m_editor.m_errorLast;
	}
}

/// <summary>
/// Represents the enhanced wave spectrum view
/// </summary>
public class SpectrumEnh
{
	/// <summary>
	/// Check if Win API window call is OK regarding the provided handle
	/// </summary>
	/// <param name="hwnd">Windows handle</param>
	/// <returns>Windows check</returns>
	[DllImport("user32.Dll")]
	internal static extern int IsWindow(IntPtr hwnd);

	//Audio Sound Editor reference
	private AudioSoundEditor m_editor;

	/// <summary>
	/// Constructor - initialize member variables
	/// </summary>
	public SpectrumEnh()
	{
	}

	/// <summary>
	/// Initialize class before use
	/// </summary>
	/// <param name="sender">Audio Sound Editor reference</param>
	internal void Init(AudioSoundEditor sender)
	{
		// Every method dereferences m_editor, so Init must run before any of them.
		m_editor = sender;
	}

	/// <summary>
	/// Create enhanced wave spectrum view with size set to the display 
	/// area
	/// </summary>
	/// <param name="hWndTarget">Handle to target window</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes Create(IntPtr hWndTarget)
	{
		// ToInt32 on IntPtr throws OverflowException in a 64-bit process if the handle does not
		// fit in 32 bits. A zero handle or one that IsWindow rejects returns ERR_INVALID_WINDOW
		// without touching m_errorLast, so the last error keeps its earlier value.
		if(hWndTarget.ToInt32() == 0 || IsWindow(hWndTarget) == 0)
		{
			return enumErrorCodes.ERR_INVALID_WINDOW;
		}
		// The spectrum view is addressed by the editor index plus 2000 and kind 5; every other
		// method of this class uses the same pair, so they must stay in step. The sum is cast to
		// short, so an editor index above 30767 would wrap.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			CreateFeedback((short)(m_editor.m_nEditorIndex + 2000), 
			(short)5, hWndTarget);

		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Create enhanced wave spectrum view with custom position and size
	/// </summary>
	/// <param name="hWndParent">Handle to parent window</param>
	/// <param name="nLeft">Left position</param>
	/// <param name="nTop">Top position</param>
	/// <param name="nWidth">Width</param>
	/// <param name="nHeight">Height</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes CreateNew(IntPtr hWndParent, int nLeft, int nTop, 
		int nWidth, int nHeight)
	{
		// Same check as Create: the error is returned directly and m_errorLast is left unchanged.
		// The parent handle is later cast to int for the engine call.
		if(hWndParent.ToInt32() == 0 || IsWindow(hWndParent) == 0)
		{
			return enumErrorCodes.ERR_INVALID_WINDOW;
		}
		// Uses the same id and kind 5 as Create, so later Show, Move and settings calls reach the
		// view made here.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			CreateFeedbackEx(	(short)(m_editor.m_nEditorIndex + 2000), 
			5,
			(int)hWndParent, nLeft, nTop, nWidth, nHeight);

		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Show or hide the spectrum wave object
	/// </summary>
	/// <param name="bShow">True to show or false to hide 
	/// the object</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes Show(bool bShow)
	{
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			ShowFeedback((short)(m_editor.m_nEditorIndex + 2000), 
			5, bShow);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set handle of target window
	/// </summary>
	/// <param name="hWndTarget">Window handle</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SetHwnd(IntPtr hWndTarget)
	{
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SetFeedbackHwnd((short)(m_editor.m_nEditorIndex + 2000), 
			(short)5, hWndTarget);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set background picture for the spectrum wave view
	/// </summary>
	/// <param name="strPathname">File name or name of an existing Windows object</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SetBackPictureFromFile(string strPathname)
	{
		// The path goes through the editor's Unicode check before it reaches the engine, which may
		// return a different string.
		strPathname = m_editor.CheckUnicodePathname(strPathname, false);
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SetFeedbackBackPictureFromFile((short)(m_editor.m_nEditorIndex + 2000), 
			5, strPathname);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set background picture for the spectrum wave view
	/// </summary>
	/// <param name="hBitmap">Bitmap handle</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SetBackPictureFromHandle(IntPtr hBitmap)
	{
		// The bitmap handle is narrowed to int for the engine; ToInt32 throws if it does not fit.
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SetFeedbackBackPictureFromHandle((short)(m_editor.m_nEditorIndex + 2000), 
			5, hBitmap.ToInt32());
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Get general settings for the object
	/// </summary>
	/// <param name="settings">General settings</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsGeneralGet(ref SPECTR_ENH_GENERAL_SETTINGS 
		settings)
	{
		JalteBex.SPECTR_ENH_GENERAL_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_GENERAL_SETTINGS_DLL();
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhGetGeneralSettings((short)(m_editor.m_nEditorIndex + 2000), 
			ref dllExternal);

		// On failure the caller's settings are left as they were; no field is partly overwritten.
		if (m_editor.m_errorLast != enumErrorCodes.ERR_OK)
		{
			return m_editor.m_errorLast;
		}

		// The engine reports flags as shorts; only the value 1 maps to true, so any other nonzero
		// value reads as false.
		settings.bAppearance3d = (dllExternal.bAppearance3d == 1);
		settings.nResolution = dllExternal.nResolution;
		settings.nGraphType = (enumSpectrumEnhTypes)dllExternal.nGraphType;
		settings.nFFTWindowType = (enumSpectrumEnhWindowTypes)dllExternal.
			nFFTWindowType;
		settings.bFreqGridVisible = (dllExternal.bFreqGridVisible == 1);
		settings.bDbGridVisible = (dllExternal.bDbGridVisible == 1);
		settings.bSubGridVisible = (dllExternal.bSubGridVisible == 1);
		settings.bBackBitmapVisible = (dllExternal.bBackBitmapVisible == 1);
		settings.bBackBitmapStretch = (dllExternal.bBackBitmapStretch == 1);
		m_editor.IntToColor(dllExternal.colorBackground, 
			ref settings.colorBackground);
		m_editor.IntToColor(dllExternal.colorFreqGrid, 
			ref settings.colorFreqGrid);
		m_editor.IntToColor(dllExternal.colorDbGrid, 
			ref settings.colorDbGrid);
		m_editor.IntToColor(dllExternal.colorSubGrid, 
			ref settings.colorSubGrid);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set general settings for the object
	/// </summary>
	/// <param name="settings">General settings</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsGeneralSet(SPECTR_ENH_GENERAL_SETTINGS 
		settings)
	{
		JalteBex.SPECTR_ENH_GENERAL_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_GENERAL_SETTINGS_DLL();
		// Booleans go back as 1 or 0, matching the == 1 test used on read.
		dllExternal.bAppearance3d = (short)(settings.bAppearance3d ? 1 : 0);
		dllExternal.nResolution = settings.nResolution;
		dllExternal.nGraphType = (int)settings.nGraphType;
		dllExternal.nFFTWindowType = (int)settings.nFFTWindowType;
		dllExternal.bFreqGridVisible = (short)(settings.bFreqGridVisible ? 
			1 : 0);
		dllExternal.bDbGridVisible = (short)(settings.bDbGridVisible ? 
			1 : 0);
		dllExternal.bSubGridVisible = (short)(settings.bSubGridVisible ? 
			1 : 0);
		dllExternal.bBackBitmapVisible = (short)(settings.bBackBitmapVisible ? 
			1 : 0);
		dllExternal.bBackBitmapStretch = (short)(settings.bBackBitmapStretch ? 
			1 : 0);
		dllExternal.colorBackground = m_editor.ColorToInt(
			settings.colorBackground);
		dllExternal.colorFreqGrid = m_editor.ColorToInt(
			settings.colorFreqGrid);
		dllExternal.colorDbGrid = m_editor.ColorToInt(
			settings.colorDbGrid);
		dllExternal.colorSubGrid = m_editor.ColorToInt(
			settings.colorSubGrid);
		m_editor.m_errorLast = 
			(enumErrorCodes)m_editor.DJ.SpectrumEnhSetGeneralSettings(
			(short)(m_editor.m_nEditorIndex + 2000), ref dllExternal);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Get rulers settings
	/// </summary>
	/// <param name="settings">Rulers settings</param>
	/// <param name="fontText">Font</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsRulersGet(ref 
		SPECTR_ENH_RULERS_SETTINGS settings, ref Font fontText)
	{
		//Buffer size
		int nBufferSize = 256;
		// Capacity of the face name buffer; nBufferSize is passed by reference, so the engine may
		// change it, but the conversion below still reads the whole array.
		char[] bufFaceName = new char[nBufferSize];

		//Convert settings
		JalteBex.SPECTR_ENH_RULERS_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_RULERS_SETTINGS_DLL();
		JalteBex.ADJ_LOGFONT_DLL dllLogFont = new 
			JalteBex.ADJ_LOGFONT_DLL();

		//Call DLL
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhGetRulersSettings((short)(m_editor.m_nEditorIndex + 2000), 
			ref dllExternal, 
			ref dllLogFont, bufFaceName, ref nBufferSize);

		//Check if succeeded
		if (m_editor.m_errorLast != enumErrorCodes.ERR_OK)
		{
			return m_editor.m_errorLast;
		}

		//Convert back
		settings.bLinearScale = (dllExternal.bLinearScale == 1);
		settings.bScaleTopVisible = (dllExternal.bScaleTopVisible == 1);
		settings.bScaleBottomVisible = (dllExternal.bScaleBottomVisible == 1);
		settings.bScaleLeftVisible = (dllExternal.bScaleLeftVisible == 1);
		settings.bScaleRightVisible = (dllExternal.bScaleRightVisible == 1);
		m_editor.IntToColor(dllExternal.colorBackground, 
			ref settings.colorBackground);
		m_editor.IntToColor(dllExternal.colorTicks, 
			ref settings.colorTicks);
		m_editor.IntToColor(dllExternal.colorText, 
			ref settings.colorText);

		LOGFONT lf = new LOGFONT();  
		lf.lfHeight	= dllLogFont.lfHeight;              
		lf.lfWidth	= dllLogFont.lfWidth;               
		lf.lfEscapement = dllLogFont.lfEscapement;         
		lf.lfOrientation = dllLogFont.lfOrientation;        
		lf.lfWeight = dllLogFont.lfWeight;             
		lf.lfItalic	= dllLogFont.lfItalic;               
		lf.lfUnderline	= dllLogFont.lfUnderline;           
		lf.lfStrikeOut = dllLogFont.lfStrikeOut;          
		lf.lfCharSet = dllLogFont.lfCharSet;            
		lf.lfOutPrecision = dllLogFont.lfOutPrecision;       
		lf.lfClipPrecision = dllLogFont.lfClipPrecision;      
		lf.lfQuality = dllLogFont.lfQuality;            
		lf.lfPitchAndFamily = dllLogFont.lfPitchAndFamily;     
		// The buffer was filled by the engine and is always 256 chars long; new string keeps every
		// char, including the trailing nulls after the face name. They are removed before Trim,
		// because char.IsWhiteSpace does not count '\0' as white space; without that the face
		// name would carry padding into FromLogFont.
		lf.lfFaceName = new string(bufFaceName);
		lf.lfFaceName = lf.lfFaceName.TrimEnd('\0').Trim();
		fontText = Font.FromLogFont(lf);

		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set rulers settings
	/// </summary>
	/// <param name="settings">Rulers settings</param>
	/// <param name="fontText">Font</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsRulersSet(SPECTR_ENH_RULERS_SETTINGS 
		settings, Font fontText)
	{
		JalteBex.SPECTR_ENH_RULERS_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_RULERS_SETTINGS_DLL();
		dllExternal.bLinearScale = (short)(settings.bLinearScale ? 1 : 0);
		dllExternal.bScaleTopVisible = (short)(settings.
			bScaleTopVisible ? 1 : 0);
		dllExternal.bScaleBottomVisible = (short)(settings.
			bScaleBottomVisible ? 1 : 0);
		dllExternal.bScaleLeftVisible = (short)(settings.
			bScaleLeftVisible ? 1 : 0);
		dllExternal.bScaleRightVisible = (short)(settings.
			bScaleRightVisible ? 1 : 0);
		dllExternal.colorBackground = m_editor.ColorToInt(
			settings.colorBackground);
		dllExternal.colorTicks = m_editor.ColorToInt(
			settings.colorTicks);
		dllExternal.colorText = m_editor.ColorToInt(
			settings.colorText);

		// The font handle goes to the engine as a 32-bit integer, so on a 64-bit process a handle
		// above the int range would throw in ToInt32. The handle returned by ToHfont is not
		// released here.
		IntPtr hFontText = fontText.ToHfont();
		int nFontTextHandle = hFontText.ToInt32();
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhSetRulersSettings((short)(m_editor.m_nEditorIndex + 2000), 
			ref dllExternal, nFontTextHandle);
		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Get wave settings
	/// </summary>
	/// <param name="settings">Wave settings</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsWaveGet(ref SPECTR_ENH_WAVE_SETTINGS 
		settings)
	{
		JalteBex.SPECTR_ENH_WAVE_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_WAVE_SETTINGS_DLL();
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhGetWaveSettings((short)(m_editor.m_nEditorIndex + 2000), 
			ref dllExternal);

		// As with the general settings, a failed read leaves the caller's struct untouched.
		if (m_editor.m_errorLast != enumErrorCodes.ERR_OK)
		{
			return m_editor.m_errorLast;
		}

		settings.nAreaTransparency = dllExternal.nAreaTransparency;
		// Only 1 counts as true, as for the other flags read from the engine.
		settings.bClearSpectralViewOnEnd = 
			(dllExternal.bClearSpectralViewOnEnd == 1);
		m_editor.IntToColor(dllExternal.colorLineTopLeftChan, 
			ref settings.colorLineTopLeftChan);
		m_editor.IntToColor(dllExternal.colorLineTopRightChan, 
			ref settings.colorLineTopRightChan);
		m_editor.IntToColor(dllExternal.colorLineCoveredLeftChan, 
			ref settings.colorLineCoveredLeftChan);
		m_editor.IntToColor(dllExternal.colorLineCoveredRightChan, 
			ref settings.colorLineCoveredRightChan);
		m_editor.IntToColor(dllExternal.colorAreaLeftChan, 
			ref settings.colorAreaLeftChan);
		m_editor.IntToColor(dllExternal.colorAreaRightChan, 
			ref settings.colorAreaRightChan);
		m_editor.IntToColor(dllExternal.colorAreaCoveredLeftChan, 
			ref settings.colorAreaCoveredLeftChan);
		m_editor.IntToColor(dllExternal.colorAreaCoveredRightChan, 
			ref settings.colorAreaCoveredRightChan);
		m_editor.IntToColor(dllExternal.colorVertLineSpectralView, 
			ref settings.colorVertLineSpectralView);

		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Set wave settings
	/// </summary>
	/// <param name="settings">Wave settings</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes SettingsWaveSet(SPECTR_ENH_WAVE_SETTINGS settings)
	{
		JalteBex.SPECTR_ENH_WAVE_SETTINGS_DLL dllExternal = new 
			JalteBex.SPECTR_ENH_WAVE_SETTINGS_DLL();
		dllExternal.nAreaTransparency = settings.nAreaTransparency;
		dllExternal.bClearSpectralViewOnEnd = (short)(settings.
			bClearSpectralViewOnEnd ? 1 : 0);
		dllExternal.colorLineTopLeftChan = m_editor.ColorToInt(
			settings.colorLineTopLeftChan);
		dllExternal.colorLineTopRightChan = m_editor.ColorToInt(
			settings.colorLineTopRightChan);
		dllExternal.colorLineCoveredLeftChan = m_editor.ColorToInt(
			settings.colorLineCoveredLeftChan);
		dllExternal.colorLineCoveredRightChan = m_editor.ColorToInt(
			settings.colorLineCoveredRightChan);
		dllExternal.colorAreaLeftChan = m_editor.ColorToInt(
			settings.colorAreaLeftChan);
		dllExternal.colorAreaRightChan = m_editor.ColorToInt(
			settings.colorAreaRightChan);
		dllExternal.colorAreaCoveredLeftChan = m_editor.ColorToInt(
			settings.colorAreaCoveredLeftChan);
		dllExternal.colorAreaCoveredRightChan = m_editor.ColorToInt(
			settings.colorAreaCoveredRightChan);
		dllExternal.colorVertLineSpectralView = m_editor.ColorToInt(
			settings.colorVertLineSpectralView);
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhSetWaveSettings((short)(m_editor.m_nEditorIndex + 2000), 
			ref dllExternal);

		return m_editor.m_errorLast;
	}

	/// <summary>
	/// Move the object to a custom position
	/// </summary>
	/// <param name="nLeft">Left relative position (pixels)</param>
	/// <param name="nTop">Top relative position (pixels)</param>
	/// <param name="nWidth">Width (pixels)</param>
	/// <param name="nHeight">Height (pixels)</param>
	/// <returns>Error Code</returns>
	public enumErrorCodes Move(int nLeft, int nTop, int nWidth, int nHeight)
	{
		m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.
			SpectrumEnhMove((short)(m_editor.m_nEditorIndex + 2000), 
			nLeft, nTop, 
			nWidth, nHeight);

		return m_editor.m_errorLast;
	}
}
}
