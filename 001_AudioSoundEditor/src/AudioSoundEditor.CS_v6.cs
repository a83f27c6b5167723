/*
 * Extends the AudioSoundEditor user control with wrappers around DJ calls for batch conversion,
 * file and time queries, output device and volume, audio extraction from video, FTP upload and raw
 * conversion. Every wrapper except OutputDeviceGetCount stores its outcome in the shared
 * m_errorLast field, so callers can read the latest error after any call. Numeric results also
 * carry errors: a negative value from DJ is stored as the error and handed back through the same
 * return type. String results come back empty on failure. ConvertAutomationExecute,
 * ExtractAudioFromVideoFile and ConvertFileRaw read EncodeFormats at call time and copy it into DJ
 * in the same order before starting their work, so EncodeFormats must be set up before calling
 * them.
 */
using System;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;

namespace AudioSoundEditor {
	public partial class AudioSoundEditor : System.Windows.Forms.UserControl {

		//***** Methods to extend DJAudioEditorX AUTOMATION features
		public enumErrorCodes ConvertAutomationAddFile(string strSourcePathname) {
			// The pathname first goes through CheckUnicodePathname with false. DJ receives the
			// string that call returns, not the caller's original.
			strSourcePathname = CheckUnicodePathname(strSourcePathname, false);
			m_errorLast = (enumErrorCodes) DJ.EditorConvertAutomationAddFile(this.m_nEditorIndex, strSourcePathname);

			return m_errorLast;
		}

		public enumErrorCodes ConvertAutomationAddFolder(string strSourcePath, bool bLookInSubFolders) {
			// The folder path is forwarded as given, without the CheckUnicodePathname step used
			// for single files, together with the subfolder flag.
			m_errorLast = (enumErrorCodes) this.DJ.EditorConvertAutomationAddFolder(this.m_nEditorIndex, strSourcePath, bLookInSubFolders);

			return m_errorLast;
		}

		public int ConvertAutomationGetFilesCount() {
			// A non-negative result is the count and clears m_errorLast. A negative result is
			// stored as the error and returned as the same negative number, so callers must test
			// for values below zero before treating it as a count. Example: 5 returns 5 with
			// ERR_NOERROR, while -3 returns -3 and leaves -3 in m_errorLast.
			int nResult = this.DJ.EditorConvertAutomationGetFilesCount(this.m_nEditorIndex);
			if (nResult >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return nResult;
			} 
			else {
				m_errorLast = (enumErrorCodes) nResult;
				return (int) m_errorLast;
			}
		}

		public string ConvertAutomationGetFilePathname(int nIndex) {
			// The result is written into a 1024-char buffer whose size is passed with it, and only
			// a zero result counts as success.
			char[] pPath = new char[1024];
			int nResult = this.DJ.EditorConvertAutomationGetFile(this.m_nEditorIndex, nIndex, pPath, 1024);

			if (nResult == 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				// new string(char[]) keeps all 1024 characters, so the NUL padding is trimmed
				// first and surrounding whitespace after. Example: "a.mp3" followed by 1019 NULs
				// becomes "a.mp3".
				string pstrFileName = new string(pPath);
				return pstrFileName.TrimEnd('\0').Trim();
			}
			// Any nonzero result becomes the error and an empty string is returned. Only
			// m_errorLast tells a failure apart from a genuinely empty answer.
			m_errorLast = (enumErrorCodes) nResult;
			return "";
		}

		public enumErrorCodes ConvertAutomationReset() {
			// The result is stored as the last error with no sign check, so zero and negative
			// codes pass straight through.
			m_errorLast = (enumErrorCodes) this.DJ.EditorConvertAutomationResetFiles(this.m_nEditorIndex);
			return m_errorLast;
		}

		public enumErrorCodes ConvertAutomationExecute() {
			// The settings calls below do not have their results checked. Only the final request's
			// code reaches m_errorLast, so a failed setter goes unreported.
			JalteBex.EDITOR_ENCODING_DESC EncodeStructure = new JalteBex.EDITOR_ENCODING_DESC();
			// Enum and mode values are narrowed to short where the structure needs it. The if/else
			// blocks below turn each boolean into 1 or 0 for the numeric structure fields.
			EncodeStructure.nEncodeFormat = (short) EncodeFormats.m_nFormatToUse;
			EncodeStructure.nEncodeWmaMode = (short) EncodeFormats.WMA.m_nEncodeMode;
			EncodeStructure.nEncodeWmaVBRQuality = EncodeFormats.WMA.m_nQuality;
			EncodeStructure.nEncodeWmaCBR = EncodeFormats.WMA.m_nCBR;
			EncodeStructure.nEncodeOggMode = (short) EncodeFormats.OGG.m_nEncodeMode;
			EncodeStructure.fEncodeOggQuality = EncodeFormats.OGG.m_fQuality;
			EncodeStructure.nEncodeOggBitrate = EncodeFormats.OGG.m_nBitrate;
			EncodeStructure.nEncodeOggResampleFreq = EncodeFormats.OGG.m_nResampleFrequency;
			if (EncodeFormats.OGG.m_bDownmix) {
				EncodeStructure.bEncodeOggDownmix = 1;
			}
			else {
				EncodeStructure.bEncodeOggDownmix = 0;
			}
			EncodeStructure.nEncodeMp3Mode = (short) EncodeFormats.MP3.m_nEncodeMode;
			EncodeStructure.nEncodeMp3Presets = (short) EncodeFormats.MP3.m_nPreset;
			EncodeStructure.nEncodeMp3ABR = EncodeFormats.MP3.m_nABR;
			EncodeStructure.nEncodeMp3CBR = EncodeFormats.MP3.m_nCBR;
			if (EncodeFormats.MP3.m_bDownmix) {
				EncodeStructure.bEncodeMp3Downmix = 1;
			}
			else {
				EncodeStructure.bEncodeMp3Downmix = 0;
			}
			EncodeStructure.strEncodeOggCustomString = EncodeFormats.OGG.m_strCustomString;
			EncodeStructure.strEncodeMp3CustomString = EncodeFormats.MP3.m_strCustomString;
			// AAC
			EncodeStructure.nEncodeAacMode = (short) EncodeFormats.AAC.m_nEncodeMode;
			EncodeStructure.fEncodeAacQuality = EncodeFormats.AAC.m_fQuality;
			if (EncodeFormats.AAC.m_bWrapInMP4) {
				EncodeStructure.bEncodeAacWrapMp4 = 1;
			}
			else {
				EncodeStructure.bEncodeAacWrapMp4 = 0;
			}
			EncodeStructure.strEncodeAacCustomString = EncodeFormats.AAC.m_strCustomString;
			EncodeStructure.nEncodeWmaProfile = EncodeFormats.WMA.m_nProfile;
			// The main structure is sent first. The MP2, Opus and AAC+ settings follow in separate
			// structures and calls, all with the plain editor index.
			this.DJ.SetEditorEncodingParameters(this.m_nEditorIndex, EncodeStructure);
			JalteBex.EDITOR_ENCODING_MP2_DESC EncodeMp2 = new JalteBex.EDITOR_ENCODING_MP2_DESC();
			EncodeMp2.nEncodeMp2Mode = (short) EncodeFormats.MP2.m_nEncodeMode;
			EncodeMp2.nEncodeMp2CBR = EncodeFormats.MP2.m_nCBR;
			if (EncodeFormats.MP2.m_bDownmix) {
				EncodeMp2.bEncodeMp2Downmix = 1;
			}
			else {
				EncodeMp2.bEncodeMp2Downmix = 0;
			}
			EncodeMp2.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;
			this.DJ.SetEditorEncodingParametersMp2(this.m_nEditorIndex, EncodeMp2);
			JalteBex.EDITOR_ENCODING_OPUS_DESC EncodeOpus = new JalteBex.EDITOR_ENCODING_OPUS_DESC();
			EncodeOpus.nEncodeOpusMode = (short) EncodeFormats.OPUS.m_nEncodeMode;
			EncodeOpus.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
			EncodeOpus.nEncodeOpusDownmixMode = (short) EncodeFormats.OPUS.m_nDownmixMode;
			EncodeOpus.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;
			this.DJ.SetEditorEncodingParametersOpus(this.m_nEditorIndex, EncodeOpus);
			JalteBex.EDITOR_ENCODING_AACP_DESC EncodeAacPlus = new JalteBex.EDITOR_ENCODING_AACP_DESC();
			EncodeAacPlus.nEncodeMode = (short) EncodeFormats.AACPlus.m_nEncodeMode;
			EncodeAacPlus.nEncodeBitrate = EncodeFormats.AACPlus.m_nEncodeCBR;
			EncodeAacPlus.strEncodeCustomString = EncodeFormats.AACPlus.m_strCustomString;
			this.DJ.SetEditorEncodingParametersAacPlus(this.m_nEditorIndex, EncodeAacPlus);
			// Modes for WAV through FLAC are grouped into one structure. From here on, the calls
			// that take a short index get m_nEditorIndex plus 2000, while the Editor* calls above
			// take the plain index.
			JalteBex.ENCODING_MODES_DESC EncodeModes = new JalteBex.ENCODING_MODES_DESC();
			EncodeModes.nWavMode = (short) EncodeFormats.WAV.m_nEncodeMode;
			EncodeModes.nW64Mode = (short) EncodeFormats.W64.m_nEncodeMode;
			EncodeModes.nAIFFMode = (short) EncodeFormats.AIFF.m_nEncodeMode;
			EncodeModes.nAUMode = (short) EncodeFormats.AU.m_nEncodeMode;
			EncodeModes.nPAFMode = (short) EncodeFormats.PAF.m_nEncodeMode;
			EncodeModes.nSVXMode = (short) EncodeFormats.SVX.m_nEncodeMode;
			EncodeModes.nNISTMode = (short) EncodeFormats.NIST.m_nEncodeMode;
			EncodeModes.nVOCMode = (short) EncodeFormats.VOC.m_nEncodeMode;
			EncodeModes.nIRCAMMode = (short) EncodeFormats.IRCAM.m_nEncodeMode;
			EncodeModes.nPVFMode = (short) EncodeFormats.PVF.m_nEncodeMode;
			EncodeModes.nCAFMode = (short) EncodeFormats.CAF.m_nEncodeMode;
			EncodeModes.nRAWMode = (short) EncodeFormats.RAW.m_nEncodeMode;			
			EncodeModes.nFLACMode = (short) EncodeFormats.FLAC.m_nEncodeMode;		
			// Here we can call SetMiscEncodingModes because we only need to set the common values
			this.DJ.SetMiscEncodingModes((short) (this.m_nEditorIndex + 2000), EncodeModes);
			// Defaults to 0 and becomes 1 only when EncodeFormats.RAW.m_bUseBigEndian is set.
			short nRawBigEndian = 0;
			if (EncodeFormats.RAW.m_bUseBigEndian) {
				nRawBigEndian = 1;
			}
			this.DJ.SetRawEndianness((short) (this.m_nEditorIndex + 2000), nRawBigEndian);
			// Only three ACM modes lead to a SetCodecACM call. Codec-index mode passes the stored
			// codec and format indices, and both WAV-format modes pass -2 for both. Any other mode
			// skips the call.
			switch (EncodeFormats.ACM.m_nEncodeMode) {
				case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), EncodeFormats.ACM.m_nCodecIndex, EncodeFormats.ACM.m_nCodecFormatIndex);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:	// force Use WAV values	
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
			}
			// The request gets an empty pathname, false, zeros and a trailing -1. ConvertFileRaw
			// fills the same slots with its source pathname, true and the raw parameters.
			m_errorLast = (enumErrorCodes) this.DJ.EditorRequestConvertToFile(this.m_nEditorIndex, "", false, 0, false, 0, 0, 0, -1);
			return m_errorLast;
		}

		// return a enumFileTypes description about file, error case return error enums negative values
		public enumFileTypes GetFileType() {
			// The index is offset by 2000 and narrowed to short. A non-negative value is cast to
			// enumFileTypes and clears m_errorLast. A negative value is stored as the error and
			// also returned through the enumFileTypes cast, so callers should compare the result
			// against zero before switching on it.
			int nType;
			nType = (int) this.DJ.GetFileType((short) (this.m_nEditorIndex + 2000));
			if (nType >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return (enumFileTypes) nType;
			}
			m_errorLast = (enumErrorCodes) nType;
			return (enumFileTypes) m_errorLast;
		}

		// return a "-" separated enumEditorSoundInfo description for each supported
		public string GetFileInfo(enumEditorSoundInfo nInfo) {
			// nInfo is narrowed to short. Buffer size, NUL trimming and the
			// empty-string-on-failure rule match ConvertAutomationGetFilePathname.
			char[] pInfo = new char[1024];
			int nResult = this.DJ.EditorGetFileInfo(this.m_nEditorIndex, (short) nInfo, pInfo, 1024);

			if (nResult == 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				string pstrInfo = new string(pInfo);
				return pstrInfo.TrimEnd('\0').Trim();
			}
			m_errorLast = (enumErrorCodes) nResult;
			return "";
		}

		public string FromSamplesToFormattedTime(long nTimeInSamples, bool bShowHour, bool bShowMs) {
			// A 64-char buffer and its length are passed with the offset index. The result is read
			// as a long, and only zero counts as success.
			char[] pstrTime = new char[64];
			long nResult = this.DJ.GetFormattedTimeFromSamples((short) (this.m_nEditorIndex + 2000), nTimeInSamples, pstrTime, 64, bShowHour, bShowMs);

			if (nResult == 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				string pstrTimeReturn = new string(pstrTime);
				return pstrTimeReturn.TrimEnd('\0').Trim();
			}
			m_errorLast = (enumErrorCodes) nResult;
			return "";
		}

		public long FromSamplesToMs(long nTimeInSamples) {
			// Uses the same sign rule as ConvertAutomationGetFilesCount. A negative result is
			// stored as the error, cast to int and widened back to long, so -3 comes back as -3.
			long nResult = this.DJ.GetMsFromSamples((short) (this.m_nEditorIndex + 2000), nTimeInSamples);

			if (nResult >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return nResult;
			} 
			else {
				m_errorLast = (enumErrorCodes) nResult;
				return (int) m_errorLast;
			}
		}

		public long FromMsToSamples(long nTimeInMs) {
			// Mirrors FromSamplesToMs in the other direction, with the same offset index and the
			// same negative-means-error handling.
			long nResult = this.DJ.GetSamplesFromMs((short) (this.m_nEditorIndex + 2000), nTimeInMs);

			if (nResult >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return nResult;
			} 
			else {
				m_errorLast = (enumErrorCodes) nResult;
				return (int) m_errorLast;
			}
		}

		public string FromMsToFormattedTime(long nTimeInMs, bool bShowHour, bool bShowMs) {
			char[] pstrTime = new char[64];
			// Unlike FromSamplesToFormattedTime, this call passes no editor index, only the
			// milliseconds, the 64-char buffer and the two display flags.
			long nResult = this.DJ.GetFormattedTimeFromMs(nTimeInMs, pstrTime, 64, bShowHour, bShowMs);

			if (nResult == 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				string pstrTimeReturn = new string(pstrTime);
				return pstrTimeReturn.TrimEnd('\0').Trim();
			}
			m_errorLast = (enumErrorCodes) nResult;
			return "";
		}


		//***** Methods to extend DJAudioEditorX output device
		public int OutputDeviceGetCount() {
			// Returns DJ's count directly and leaves m_errorLast untouched, so an error from an
			// earlier call may still be present.
			return this.DJ.GetOutputsCount();
		}

		public string OutputDeviceGetDesc(int nOutputIndex) {
			char[] pDevice = new char[1024];
			// The output index is narrowed to short and the result arrives as a uint. Zero is
			// success; any other value is cast to the error enum and an empty string is returned.
			uint nResult = this.DJ.GetOutputDescDotNet((short) nOutputIndex, pDevice, 1024);

			if (nResult == 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				string pstrDevice = new string(pDevice);
				return pstrDevice.TrimEnd('\0').Trim();
			}
			m_errorLast = (enumErrorCodes) nResult;
			return "";
		}

		public short OutputDeviceGet() {
			// Uses the offset editor index. A negative short is stored as the error and returned
			// as the same negative short.
			short nOutput = this.DJ.GetOutputDevice((short) (this.m_nEditorIndex + 2000));
			if (nOutput >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return nOutput;
			} 
			else {
				m_errorLast = (enumErrorCodes) nOutput;
				return (short) m_errorLast;
			}
		}

		public enumErrorCodes OutputDeviceSet(short nOutputIndex) {
			// The short overload forwards the index unchanged with the offset editor index.
			m_errorLast = (enumErrorCodes) this.DJ.ChangeOutputDevice((short) (this.m_nEditorIndex + 2000), nOutputIndex);
			return m_errorLast;
		}

		public enumErrorCodes OutputDeviceSet(int nOutputIndex) {
			// The int overload narrows the index with a cast, so values outside the short range do
			// not arrive unchanged. In an unchecked context, 32768 becomes -32768.
			m_errorLast = (enumErrorCodes) this.DJ.ChangeOutputDevice((short) (this.m_nEditorIndex + 2000), (short) nOutputIndex);
			return m_errorLast;
		}


		//***** Methods to extend DJAudioEditorX VIDEO AUDIO EXTRACT
		public enumErrorCodes ExtractAudioFromVideoFile(int nFrequency, int nChannels, string strOutputPath, string strInputPath) {
			// Repeats the EncodeFormats transfer from ConvertAutomationExecute in the same order
			// and with the same index rules. A change to one copy must be made in all three
			// methods for them to encode alike.
			JalteBex.EDITOR_ENCODING_DESC EncodeStructure = new JalteBex.EDITOR_ENCODING_DESC();
			EncodeStructure.nEncodeFormat = (short) EncodeFormats.m_nFormatToUse;
			EncodeStructure.nEncodeWmaMode = (short) EncodeFormats.WMA.m_nEncodeMode;
			EncodeStructure.nEncodeWmaVBRQuality = EncodeFormats.WMA.m_nQuality;
			EncodeStructure.nEncodeWmaCBR = EncodeFormats.WMA.m_nCBR;
			EncodeStructure.nEncodeOggMode = (short) EncodeFormats.OGG.m_nEncodeMode;
			EncodeStructure.fEncodeOggQuality = EncodeFormats.OGG.m_fQuality;
			EncodeStructure.nEncodeOggBitrate = EncodeFormats.OGG.m_nBitrate;
			EncodeStructure.nEncodeOggResampleFreq = EncodeFormats.OGG.m_nResampleFrequency;
			if (EncodeFormats.OGG.m_bDownmix) {
				EncodeStructure.bEncodeOggDownmix = 1;
			}
			else {
				EncodeStructure.bEncodeOggDownmix = 0;
			}
			EncodeStructure.nEncodeMp3Mode = (short) EncodeFormats.MP3.m_nEncodeMode;
			EncodeStructure.nEncodeMp3Presets = (short) EncodeFormats.MP3.m_nPreset;
			EncodeStructure.nEncodeMp3ABR = EncodeFormats.MP3.m_nABR;
			EncodeStructure.nEncodeMp3CBR = EncodeFormats.MP3.m_nCBR;
			if (EncodeFormats.MP3.m_bDownmix) {
				EncodeStructure.bEncodeMp3Downmix = 1;
			}
			else {
				EncodeStructure.bEncodeMp3Downmix = 0;
			}
			EncodeStructure.strEncodeOggCustomString = EncodeFormats.OGG.m_strCustomString;
			EncodeStructure.strEncodeMp3CustomString = EncodeFormats.MP3.m_strCustomString;
			// AAC
			EncodeStructure.nEncodeAacMode = (short) EncodeFormats.AAC.m_nEncodeMode;
			EncodeStructure.fEncodeAacQuality = EncodeFormats.AAC.m_fQuality;
			if (EncodeFormats.AAC.m_bWrapInMP4) {
				EncodeStructure.bEncodeAacWrapMp4 = 1;
			}
			else {
				EncodeStructure.bEncodeAacWrapMp4 = 0;
			}
			EncodeStructure.strEncodeAacCustomString = EncodeFormats.AAC.m_strCustomString;
			EncodeStructure.nEncodeWmaProfile = EncodeFormats.WMA.m_nProfile;
			// As in the other methods, the setter results are ignored and only the extraction
			// call's code is kept.
			this.DJ.SetEditorEncodingParameters(this.m_nEditorIndex, EncodeStructure);
			JalteBex.EDITOR_ENCODING_MP2_DESC EncodeMp2 = new JalteBex.EDITOR_ENCODING_MP2_DESC();
			EncodeMp2.nEncodeMp2Mode = (short) EncodeFormats.MP2.m_nEncodeMode;
			EncodeMp2.nEncodeMp2CBR = EncodeFormats.MP2.m_nCBR;
			if (EncodeFormats.MP2.m_bDownmix) {
				EncodeMp2.bEncodeMp2Downmix = 1;
			}
			else {
				EncodeMp2.bEncodeMp2Downmix = 0;
			}
			EncodeMp2.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;
			this.DJ.SetEditorEncodingParametersMp2(this.m_nEditorIndex, EncodeMp2);
			JalteBex.EDITOR_ENCODING_OPUS_DESC EncodeOpus = new JalteBex.EDITOR_ENCODING_OPUS_DESC();
			EncodeOpus.nEncodeOpusMode = (short) EncodeFormats.OPUS.m_nEncodeMode;
			EncodeOpus.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
			EncodeOpus.nEncodeOpusDownmixMode = (short) EncodeFormats.OPUS.m_nDownmixMode;
			EncodeOpus.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;
			this.DJ.SetEditorEncodingParametersOpus(this.m_nEditorIndex, EncodeOpus);
			JalteBex.EDITOR_ENCODING_AACP_DESC EncodeAacPlus = new JalteBex.EDITOR_ENCODING_AACP_DESC();
			EncodeAacPlus.nEncodeMode = (short) EncodeFormats.AACPlus.m_nEncodeMode;
			EncodeAacPlus.nEncodeBitrate = EncodeFormats.AACPlus.m_nEncodeCBR;
			EncodeAacPlus.strEncodeCustomString = EncodeFormats.AACPlus.m_strCustomString;
			this.DJ.SetEditorEncodingParametersAacPlus(this.m_nEditorIndex, EncodeAacPlus);
			JalteBex.ENCODING_MODES_DESC EncodeModes = new JalteBex.ENCODING_MODES_DESC();
			EncodeModes.nWavMode = (short) EncodeFormats.WAV.m_nEncodeMode;
			EncodeModes.nW64Mode = (short) EncodeFormats.W64.m_nEncodeMode;
			EncodeModes.nAIFFMode = (short) EncodeFormats.AIFF.m_nEncodeMode;
			EncodeModes.nAUMode = (short) EncodeFormats.AU.m_nEncodeMode;
			EncodeModes.nPAFMode = (short) EncodeFormats.PAF.m_nEncodeMode;
			EncodeModes.nSVXMode = (short) EncodeFormats.SVX.m_nEncodeMode;
			EncodeModes.nNISTMode = (short) EncodeFormats.NIST.m_nEncodeMode;
			EncodeModes.nVOCMode = (short) EncodeFormats.VOC.m_nEncodeMode;
			EncodeModes.nIRCAMMode = (short) EncodeFormats.IRCAM.m_nEncodeMode;
			EncodeModes.nPVFMode = (short) EncodeFormats.PVF.m_nEncodeMode;
			EncodeModes.nCAFMode = (short) EncodeFormats.CAF.m_nEncodeMode;
			EncodeModes.nRAWMode = (short) EncodeFormats.RAW.m_nEncodeMode;			
			EncodeModes.nFLACMode = (short) EncodeFormats.FLAC.m_nEncodeMode;		
			// Uses the offset index like the endianness and ACM calls that follow.
			this.DJ.SetMiscEncodingModes((short) (this.m_nEditorIndex + 2000), EncodeModes);
			short nRawBigEndian = 0;
			if (EncodeFormats.RAW.m_bUseBigEndian) {
				nRawBigEndian = 1;
			}
			this.DJ.SetRawEndianness((short) (this.m_nEditorIndex + 2000), nRawBigEndian);
			// The same three-case ACM switch as the other methods: codec indices for codec-index
			// mode, -2 and -2 for both WAV modes, and no call otherwise.
			switch (EncodeFormats.ACM.m_nEncodeMode) {
				case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), EncodeFormats.ACM.m_nCodecIndex, EncodeFormats.ACM.m_nCodecFormatIndex);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:	// force Use WAV values	
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
			}
			// CloseSound receives m_nPlayerIndex, not the offset editor index. It runs before
			// extraction starts, and its result is not stored.
			this.DJ.CloseSound(m_nPlayerIndex);
			// Frequency and channel count are passed unchanged with -1 in the next slot. The
			// output path comes before the input path.
			m_errorLast = (enumErrorCodes) this.DJ.ExtractAudioFromVideoFileParamW((short) (this.m_nEditorIndex + 2000), nFrequency, nChannels, -1, strOutputPath, strInputPath);
			return m_errorLast;
		}

		public enumErrorCodes ExtractAudioAbort() {
			// Passes the same offset index that ExtractAudioFromVideoFile uses.
			m_errorLast = (enumErrorCodes) this.DJ.VideoAudioTrackExtractAbort((short) (this.m_nEditorIndex + 2000));
			return m_errorLast;
		}

		public enumErrorCodes UseThreadsInSyncMode(bool bUseThreadsInSyncMode) {
			// The flag goes to EditorDisableSecondaryThreads unchanged, with the plain editor
			// index.
			m_errorLast = (enumErrorCodes) this.DJ.EditorDisableSecondaryThreads(this.m_nEditorIndex, bUseThreadsInSyncMode);
			return m_errorLast;
		}


		//***** Methods to extend DJAudioEditorX VOLUME
		public float OutputVolumeGet(enumVolumeScales nScaleType) {
			// The scale is narrowed to short. Zero and positive volumes are returned as read. A
			// negative float is stored through the enum cast, which drops any fraction (so -3.0
			// becomes -3), and the code is returned as an int widened back to float.
			float fResult = this.DJ.GetPlayerVolume((short) (this.m_nEditorIndex + 2000), (short) nScaleType);
			if (fResult >= 0) {
				m_errorLast = enumErrorCodes.ERR_NOERROR;
				return fResult;
			} 
			else {
				m_errorLast = (enumErrorCodes) fResult;
				return (int) m_errorLast;
			}
		}

		public enumErrorCodes OutputVolumeSet(float fValue, enumVolumeScales nScaleType) {
			// The value and scale are passed on with no range check here. The DJ result alone
			// decides m_errorLast.
			m_errorLast = (enumErrorCodes) this.DJ.SetPlayerVolume((short) (this.m_nEditorIndex + 2000), fValue, (short) nScaleType);
			return m_errorLast;
		}



		//***** Methods to extend DJAudioEditorX FTP Upload
		public enumErrorCodes RequestUploadFileToFTP(string strInputPathname, string strHost, string strUsername, string strPassword, int nPort, bool bPassiveMode, string strDirectory, string strFilename) {
			// Only the local pathname goes through CheckUnicodePathname. Host, credentials, port,
			// passive flag, directory and filename are forwarded unchanged.
			strInputPathname = CheckUnicodePathname(strInputPathname, false);
			m_errorLast = (enumErrorCodes) DJ.EditorRequestUploadFileToFTP(m_nEditorIndex, strInputPathname, strHost, strUsername, strPassword, nPort, bPassiveMode, strDirectory, strFilename);
			return m_errorLast;
		}

		public enumErrorCodes RequestUploadSessionToFTP(string strHost, string strUsername, string strPassword, int nPort, bool bPassiveMode, string strDirectory, string strFilename) {
			// Takes the same server parameters as RequestUploadFileToFTP but no input pathname,
			// and uses a different DJ call.
			m_errorLast = (enumErrorCodes) DJ.EditorRequestUploadToFTP(m_nEditorIndex, strHost, strUsername, strPassword, nPort, bPassiveMode, strDirectory, strFilename);
			return m_errorLast;
		}

		public enumErrorCodes CancelUploadToFTP() {
			// Uses the plain editor index, like the two upload requests.
			m_errorLast = (enumErrorCodes) DJ.EditorCancelUploadToFTP(m_nEditorIndex);
			return m_errorLast;
		}


		//***** Methods to extend DJAudioEditorX RAW Convert
		public enumErrorCodes ConvertFileRaw(string strSourcePathname, enumRAWEncodeModes nEncodeMode, bool bIsBigEndian, int nFrequency, int nChannels) {
			// The source pathname is normalized before the encoding settings are copied. The
			// request at the end uses the normalized string.
			strSourcePathname = CheckUnicodePathname(strSourcePathname, false);
			JalteBex.EDITOR_ENCODING_DESC EncodeStructure = new JalteBex.EDITOR_ENCODING_DESC();
			EncodeStructure.nEncodeFormat = (short) EncodeFormats.m_nFormatToUse;
			EncodeStructure.nEncodeWmaMode = (short) EncodeFormats.WMA.m_nEncodeMode;
			EncodeStructure.nEncodeWmaVBRQuality = EncodeFormats.WMA.m_nQuality;
			EncodeStructure.nEncodeWmaCBR = EncodeFormats.WMA.m_nCBR;
			EncodeStructure.nEncodeOggMode = (short) EncodeFormats.OGG.m_nEncodeMode;
			EncodeStructure.fEncodeOggQuality = EncodeFormats.OGG.m_fQuality;
			EncodeStructure.nEncodeOggBitrate = EncodeFormats.OGG.m_nBitrate;
			EncodeStructure.nEncodeOggResampleFreq = EncodeFormats.OGG.m_nResampleFrequency;
			if (EncodeFormats.OGG.m_bDownmix) {
				EncodeStructure.bEncodeOggDownmix = 1;
			}
			else {
				EncodeStructure.bEncodeOggDownmix = 0;
			}
			EncodeStructure.nEncodeMp3Mode = (short) EncodeFormats.MP3.m_nEncodeMode;
			EncodeStructure.nEncodeMp3Presets = (short) EncodeFormats.MP3.m_nPreset;
			EncodeStructure.nEncodeMp3ABR = EncodeFormats.MP3.m_nABR;
			EncodeStructure.nEncodeMp3CBR = EncodeFormats.MP3.m_nCBR;
			if (EncodeFormats.MP3.m_bDownmix) {
				EncodeStructure.bEncodeMp3Downmix = 1;
			}
			else {
				EncodeStructure.bEncodeMp3Downmix = 0;
			}
			EncodeStructure.strEncodeOggCustomString = EncodeFormats.OGG.m_strCustomString;
			EncodeStructure.strEncodeMp3CustomString = EncodeFormats.MP3.m_strCustomString;
			// AAC
			EncodeStructure.nEncodeAacMode = (short) EncodeFormats.AAC.m_nEncodeMode;
			EncodeStructure.fEncodeAacQuality = EncodeFormats.AAC.m_fQuality;
			if (EncodeFormats.AAC.m_bWrapInMP4) {
				EncodeStructure.bEncodeAacWrapMp4 = 1;
			}
			else {
				EncodeStructure.bEncodeAacWrapMp4 = 0;
			}
			EncodeStructure.strEncodeAacCustomString = EncodeFormats.AAC.m_strCustomString;
			EncodeStructure.nEncodeWmaProfile = EncodeFormats.WMA.m_nProfile;
			// Same transfer order as the other two methods: main structure, MP2, Opus, AAC+, then
			// the offset-index calls.
			this.DJ.SetEditorEncodingParameters(this.m_nEditorIndex, EncodeStructure);
			JalteBex.EDITOR_ENCODING_MP2_DESC EncodeMp2 = new JalteBex.EDITOR_ENCODING_MP2_DESC();
			EncodeMp2.nEncodeMp2Mode = (short) EncodeFormats.MP2.m_nEncodeMode;
			EncodeMp2.nEncodeMp2CBR = EncodeFormats.MP2.m_nCBR;
			if (EncodeFormats.MP2.m_bDownmix) {
				EncodeMp2.bEncodeMp2Downmix = 1;
			}
			else {
				EncodeMp2.bEncodeMp2Downmix = 0;
			}
			EncodeMp2.strEncodeMp2CustomString = EncodeFormats.MP2.m_strCustomString;
			this.DJ.SetEditorEncodingParametersMp2(this.m_nEditorIndex, EncodeMp2);
			JalteBex.EDITOR_ENCODING_OPUS_DESC EncodeOpus = new JalteBex.EDITOR_ENCODING_OPUS_DESC();
			EncodeOpus.nEncodeOpusMode = (short) EncodeFormats.OPUS.m_nEncodeMode;
			EncodeOpus.nEncodeOpusBitrate = EncodeFormats.OPUS.m_nBitrate;
			EncodeOpus.nEncodeOpusDownmixMode = (short) EncodeFormats.OPUS.m_nDownmixMode;
			EncodeOpus.strEncodeOpusCustomString = EncodeFormats.OPUS.m_strCustomString;
			this.DJ.SetEditorEncodingParametersOpus(this.m_nEditorIndex, EncodeOpus);
			JalteBex.EDITOR_ENCODING_AACP_DESC EncodeAacPlus = new JalteBex.EDITOR_ENCODING_AACP_DESC();
			EncodeAacPlus.nEncodeMode = (short) EncodeFormats.AACPlus.m_nEncodeMode;
			EncodeAacPlus.nEncodeBitrate = EncodeFormats.AACPlus.m_nEncodeCBR;
			EncodeAacPlus.strEncodeCustomString = EncodeFormats.AACPlus.m_strCustomString;
			this.DJ.SetEditorEncodingParametersAacPlus(this.m_nEditorIndex, EncodeAacPlus);
			JalteBex.ENCODING_MODES_DESC EncodeModes = new JalteBex.ENCODING_MODES_DESC();
			EncodeModes.nWavMode = (short) EncodeFormats.WAV.m_nEncodeMode;
			EncodeModes.nW64Mode = (short) EncodeFormats.W64.m_nEncodeMode;
			EncodeModes.nAIFFMode = (short) EncodeFormats.AIFF.m_nEncodeMode;
			EncodeModes.nAUMode = (short) EncodeFormats.AU.m_nEncodeMode;
			EncodeModes.nPAFMode = (short) EncodeFormats.PAF.m_nEncodeMode;
			EncodeModes.nSVXMode = (short) EncodeFormats.SVX.m_nEncodeMode;
			EncodeModes.nNISTMode = (short) EncodeFormats.NIST.m_nEncodeMode;
			EncodeModes.nVOCMode = (short) EncodeFormats.VOC.m_nEncodeMode;
			EncodeModes.nIRCAMMode = (short) EncodeFormats.IRCAM.m_nEncodeMode;
			EncodeModes.nPVFMode = (short) EncodeFormats.PVF.m_nEncodeMode;
			EncodeModes.nCAFMode = (short) EncodeFormats.CAF.m_nEncodeMode;
			EncodeModes.nRAWMode = (short) EncodeFormats.RAW.m_nEncodeMode;			
			EncodeModes.nFLACMode = (short) EncodeFormats.FLAC.m_nEncodeMode;		
			// Here we can call SetMiscEncodingModes because we only need to set the common values
			this.DJ.SetMiscEncodingModes((short) (this.m_nEditorIndex + 2000), EncodeModes);
			// Two endianness values reach DJ. The EncodeFormats.RAW setting goes through
			// SetRawEndianness here, and bIsBigEndian goes in the final request; the two are set
			// independently.
			short nRawBigEndian = 0;
			if (EncodeFormats.RAW.m_bUseBigEndian) {
				nRawBigEndian = 1;
			}
			this.DJ.SetRawEndianness((short) (this.m_nEditorIndex + 2000), nRawBigEndian);
			// ACM handling is identical to ConvertAutomationExecute.
			switch (EncodeFormats.ACM.m_nEncodeMode) {
				case enumAcmEncodeModes.ACM_ENCODE_USE_CODEC_INDEX:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), EncodeFormats.ACM.m_nCodecIndex, EncodeFormats.ACM.m_nCodecFormatIndex);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT:	// force Use WAV values	
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
				case enumAcmEncodeModes.ACM_ENCODE_USE_WAV_FORMAT_FROM_URL:
					this.DJ.SetCodecACM((short) (this.m_nEditorIndex + 2000), -2, -2);
					break;
			}
			// Passes the normalized source pathname with true, the raw mode narrowed to short,
			// bIsBigEndian, frequency and channels. The trailing 0 and -1 match the automation
			// request.
			m_errorLast = (enumErrorCodes) this.DJ.EditorRequestConvertToFile(this.m_nEditorIndex, strSourcePathname, true, (short) nEncodeMode, bIsBigEndian, nFrequency, nChannels, 0, -1);
			return m_errorLast;
		}

	}

}
