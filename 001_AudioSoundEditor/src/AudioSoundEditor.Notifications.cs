/*
 * Turns the private window messages posted by the native audio core into .NET events on the
 * AudioSoundEditor control, and shuts down the native editor when the control's window is
 * destroyed. Each message carries a player handle, an identifier or two packed 16-bit fields in
 * WParam and LParam. WndProc first narrows both parameters to 32-bit ints. A single switch then
 * unpacks them, sometimes calls back into DJ to fetch details such as positions or mouse
 * descriptors, fills an event-args object and raises the matching event. Several messages raise
 * two events in a fixed order, and only messages with no case go on to the base WinForms
 * procedure.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Adj.Mms;

namespace AudioSoundEditor
{
	public partial class AudioSoundEditor : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Overrides the control's internal window procedure
		/// </summary>
		/// <param name="m">Windows Message which needs to be processed</param>
		[System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.Demand, Name="FullTrust")]
		protected override void WndProc(ref Message m)
		{
			// Teardown runs only for a control that has been initialized and is not in the
			// designer. The DJ calls stop the real-time clock, destroy the graphic bars bound to
			// this window handle, remove the one player allocated at m_nPlayerIndex and the editor
			// at m_nEditorIndex, and then call DotNetExit.
			if(((DjMessages)m.Msg == DjMessages.WM_DESTROY) &&
				!this.DesignMode &&
				m_bInitialized)
			{
				// The flag is cleared before any native call, so a repeated WM_DESTROY for this
				// control skips the whole teardown block.
				m_bInitialized = false;
				DJ.StopRealTimeClock();
				DJ.GraphicBarsDestroyFromCtrl(Handle);
				DJ.RemoveAllocatedPlayers(m_nPlayerIndex, 1);
				DJ.RemoveEditor(m_nEditorIndex);
				DJ.DotNetExit();
				// Resetting the stored error means m_errorLast no longer holds a code left over
				// from the session that was just shut down.
				m_errorLast = enumErrorCodes.ERR_NOERROR;
			}

			// messages from CPP-core can contain pointers or other values greater than int.MaxValue, 
			// if these data cast directly to int - .NET will throw System.OverflowException. 
			// thats why we need to do this stupid long-casting trick.
			int nWParam = 0;
			// Both locals start at 0 and one of the two branches below always overwrites them, so
			// every case reads a 32-bit value whatever the process bitness.
			int nLParam = 0;
			// An IntPtr size of 8 means a 64-bit process, where a pointer-sized parameter can hold
			// more than 32 significant bits.
			if (IntPtr.Size == 8)
			{
				// 64 bit machine
				nWParam = (int)((long)m.WParam << 32 >> 32);
				// Shifting left by 32 and then arithmetically right by 32 keeps the low 32 bits
				// and copies bit 31 into the upper half, so the result always fits an int. For
				// example, 0x00000000FFFFFFFF becomes -1 and 0x0000000080000000 becomes
				// -2147483648, so the final int cast cannot overflow.
				nLParam = (int)((long)m.LParam << 32 >> 32);
			}
			else
			{
				// 32 bit machine
				nWParam = m.WParam.ToInt32();
				// In a 32-bit process the pointer is only 32 bits wide, so ToInt32 always succeeds
				// and gives the same bits that the 64-bit branch keeps.
				nLParam = m.LParam.ToInt32();
			}

			// The teardown block above does not return, so WM_DESTROY still reaches this switch.
			// It has no case of its own and ends up in the default branch.
			DjMessages msgDjMessage = (DjMessages)m.Msg;
			// Every case builds a fresh args object, and each event is raised only when it has
			// subscribers. A case that breaks early because a DJ query failed raises nothing and
			// does not call the base procedure either.
			switch(msgDjMessage)
			{
				// This message only records the code in m_errorLast. The whole LParam is taken as
				// the code and no event is raised.
				case DjMessages.UM_SET_LAST_ERROR:
					m_errorLast = (enumErrorCodes) nLParam;
					break;

				case DjMessages.UM_WAVE_ANALYSIS_START:
					// Start notifications carry no data here, so they raise a plain EventArgs.
					EventArgs sEvtWaveAnalysisStart = new EventArgs();
					if(WaveAnalysisStart != null)
						WaveAnalysisStart(this, sEvtWaveAnalysisStart);
					break;

				case DjMessages.UM_WAVE_ANALYSIS_PERC:
					WaveAnalysisPercEventArgs sEvtWaveAnalysisPerc = new WaveAnalysisPercEventArgs();
					// The short cast keeps only the low 16 bits of LParam as the percentage.
					sEvtWaveAnalysisPerc.nPercentage = (short) nLParam;
					if(WaveAnalysisPerc != null)
						WaveAnalysisPerc(this, sEvtWaveAnalysisPerc);
					break;

				case DjMessages.UM_WAVE_ANALYSIS_STOP:
					WaveAnalysisStopEventArgs sEvtWaveAnalysisStop = new WaveAnalysisStopEventArgs();
					// For this message LParam holds the number of peaks found and WParam holds the
					// handle of the analysed player.
					int nTotalPeaksDetectedStop = nLParam;
					// The duration is cast to float, so this is a floating-point division: 60000
					// over 1200 peaks gives 50. With a zero count the result is infinite or NaN
					// and no exception is thrown.
					float fPeakDurationInMs = (float)DJ.GetSoundDuration((short) nWParam) / nTotalPeaksDetectedStop;

					sEvtWaveAnalysisStop.nTotalPeaksDetected = nTotalPeaksDetectedStop;
					sEvtWaveAnalysisStop.fPeakDurationInMs = fPeakDurationInMs;
					// WaveAnalysisStop is raised before the peak levels are read. WaveAnalysisDone
					// follows with the same count and duration plus the maximum peak levels.
					if(WaveAnalysisStop != null)
						WaveAnalysisStop(this, sEvtWaveAnalysisStop);

					WaveAnalysisDoneEventArgs sEvtWaveAnalysisDone = new WaveAnalysisDoneEventArgs();
					short hPlayer = (short) nWParam;
					sEvtWaveAnalysisDone.nTotalPeaksDetected = nTotalPeaksDetectedStop;
					sEvtWaveAnalysisDone.fPeakDurationInMs = fPeakDurationInMs;
					// Peak levels are queried only when at least one peak was detected. Otherwise
					// nMaxPeakLeft and nMaxPeakRight keep their initial values from the new args
					// object.
					if(nTotalPeaksDetectedStop != 0)
						DJ.GetSoundWaveformMaxPeaks(hPlayer, ref sEvtWaveAnalysisDone.nMaxPeakLeft, ref sEvtWaveAnalysisDone.nMaxPeakRight);
					if(WaveAnalysisDone != null)
						WaveAnalysisDone(this, sEvtWaveAnalysisDone);
					break;

				case DjMessages.UM_SOUND_EDIT_STARTED:
					SoundEditStartedEventArgs sEvtSoundEditStarted = new SoundEditStartedEventArgs();
					// The start message carries the edit command in WParam, while the progress and
					// done messages carry it in the low word of LParam.
					sEvtSoundEditStarted.nCommand = (enumSoundEditCommands) nWParam;
					if(SoundEditStarted != null)
						SoundEditStarted(this, sEvtSoundEditStarted);
					break;

				case DjMessages.UM_SOUND_EDIT_PERC:
					SoundEditPercEventArgs sEvtSoundEditPerc = new SoundEditPercEventArgs();
					// LParam packs two 16-bit fields. The high word is masked, shifted down by 16
					// and cast to short; the low word is only masked. For example, 0x00320003
					// gives a percentage of 50 and command 3. A word of 0x8000 or above wraps
					// negative when cast to short.
					sEvtSoundEditPerc.nPercentage = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					sEvtSoundEditPerc.nCommand = (enumSoundEditCommands) ((long) nLParam & 0x0000FFFF);
					if(SoundEditPerc != null)
						SoundEditPerc(this, sEvtSoundEditPerc);
					break;

				case DjMessages.UM_SOUND_EDIT_DONE:
					SoundEditDoneEventArgs sEvtSoundEditDone = new SoundEditDoneEventArgs();
					// Success is decided by the high word alone: zero means failure and any other
					// value, including one that wraps negative, sets bResult true.
					if(((short) (((long) nLParam & 0xFFFF0000) >> 16)) == 0)
						sEvtSoundEditDone.bResult = false;
					else
						sEvtSoundEditDone.bResult = true;
					sEvtSoundEditDone.nCommand = (enumSoundEditCommands) ((long) nLParam & 0x0000FFFF);
					if(SoundEditDone != null)
						SoundEditDone(this, sEvtSoundEditDone);
					break;

				case DjMessages.UM_WAVEANALYZER_SELECTION:
					WaveAnalyzerSelectionChangeEventArgs sEvtWaveAnalyzerSelectionChange = new WaveAnalyzerSelectionChangeEventArgs();
					short hPlayerWaveAnalyzerSelection = (short) nWParam;
				
					// The selection is read back from the core for the player in WParam rather
					// than taken from the message. A nonzero return ends the case, so the event is
					// raised only when the query returned zero.
					if(DJ.WaveformAnalyzerGetSelection(hPlayerWaveAnalyzerSelection, ref sEvtWaveAnalyzerSelectionChange.bSelectionAvailable, ref sEvtWaveAnalyzerSelectionChange.nBeginPosInMs, ref sEvtWaveAnalyzerSelectionChange.nEndPosInMs) != 0)
						break;

					if(WaveAnalyzerSelectionChange != null)
						WaveAnalyzerSelectionChange(this, sEvtWaveAnalyzerSelectionChange);
					break;

				case DjMessages.UM_WAVEANALYZER_RANGE:
					WaveAnalyzerDisplayRangeChangeEventArgs sEvtWaveAnalyzerDisplayRangeChange = new WaveAnalyzerDisplayRangeChangeEventArgs();
					short hPlayerWaveAnalyzerDisplayRange = (short) nWParam;
				
					// Same pattern as the selection query: the display range of the player in
					// WParam is read, and a nonzero return suppresses the event.
					if(DJ.WaveformAnalyzerGetDisplayRange(hPlayerWaveAnalyzerDisplayRange, ref sEvtWaveAnalyzerDisplayRangeChange.nBeginPosInMs, ref sEvtWaveAnalyzerDisplayRangeChange.nEndPosInMs) != 0)
						break;

					if(WaveAnalyzerDisplayRangeChange != null)
						WaveAnalyzerDisplayRangeChange(this, sEvtWaveAnalyzerDisplayRangeChange);
					break;

				case DjMessages.UM_WAVEANALYZER_WIDTH:
					WaveAnalyzerDisplayWidthChangeEventArgs sEvtWaveAnalyzerDisplayWidthChange = new WaveAnalyzerDisplayWidthChangeEventArgs();
					short hPlayerWaveAnalyzerDisplayWidth = (short) nWParam;

					// The visible width is read in both milliseconds and pixels. A nonzero return
					// suppresses the event, as with the range query above.
					if(DJ.WaveformAnalyzerGetDisplayWidth(hPlayerWaveAnalyzerDisplayWidth, ref sEvtWaveAnalyzerDisplayWidthChange.nWidthInMs, ref sEvtWaveAnalyzerDisplayWidthChange.nWidthInPixels) != 0)
						break;

					if(WaveAnalyzerDisplayWidthChange != null)
						WaveAnalyzerDisplayWidthChange(this, sEvtWaveAnalyzerDisplayWidthChange);
					break;

				case DjMessages.UM_SOUND_EXPORT_STARTED:
					EventArgs sEvtSoundExportStarted = new EventArgs();
					if(SoundExportStarted != null)
						SoundExportStarted(this, sEvtSoundExportStarted);
					break;

				case DjMessages.UM_SOUND_EXPORT_PERC:
					SoundExportPercEventArgs sEvtSoundExportPerc = new SoundExportPercEventArgs();
					// Export progress uses only the low 16 bits of LParam.
					sEvtSoundExportPerc.nPercentage = (short) nLParam;
					if(SoundExportPerc != null)
						SoundExportPerc(this, sEvtSoundExportPerc);
					break;

				case DjMessages.UM_SOUND_EXPORT_DONE:
					SoundExportDoneEventArgs sEvtSoundExportDone = new SoundExportDoneEventArgs();
					// The full 32-bit LParam becomes the error code, unlike the messages that pack
					// a result into one 16-bit word.
					sEvtSoundExportDone.nResult = (enumErrorCodes) nLParam;
					if(SoundExportDone != null)
						SoundExportDone(this, sEvtSoundExportDone);
					break;

				// The playback-state messages (done, playing, paused, stopped) read neither
				// parameter and each raises a plain EventArgs.
				case DjMessages.UM_SOUNDDONE:
					EventArgs sEvtSoundPlaybackDone = new EventArgs();
					if(SoundPlaybackDone != null)
						SoundPlaybackDone(this, sEvtSoundPlaybackDone);
					break;

				case DjMessages.UM_SOUNDPLAYING:
					EventArgs sEvtSoundPlaybackPlaying = new EventArgs();
					if(SoundPlaybackPlaying != null)
						SoundPlaybackPlaying(this, sEvtSoundPlaybackPlaying);
					break;

				case DjMessages.UM_SOUNDPAUSED:
					EventArgs sEvtSoundPlaybackPaused = new EventArgs();
					if(SoundPlaybackPaused != null)
						SoundPlaybackPaused(this, sEvtSoundPlaybackPaused);
					break;

				case DjMessages.UM_SOUNDSTOP:
					EventArgs sEvtSoundPlaybackStopped = new EventArgs();
					if(SoundPlaybackStopped != null)
						SoundPlaybackStopped(this, sEvtSoundPlaybackStopped);
					break;

				case DjMessages.UM_EDITOR_LOADING_STARTED:
					EventArgs sEvtSoundLoadingStarted = new EventArgs();
					if(SoundLoadingStarted != null)
						SoundLoadingStarted(this, sEvtSoundLoadingStarted);
					break;

				case DjMessages.UM_SOUND_LOADING_PERC:
					SoundLoadingPercEventArgs sEvtSoundLoadingPerc = new SoundLoadingPercEventArgs();
					// Loading progress keeps the low 16 bits of LParam, as the other percentage
					// messages do.
					sEvtSoundLoadingPerc.nPercentage = (short) nLParam;
					if(SoundLoadingPerc != null)
						SoundLoadingPerc(this, sEvtSoundLoadingPerc);
					break;

				case DjMessages.UM_EDITOR_LOADING_DONE:
					SoundLoadingDoneEventArgs sEvtSoundLoadingDone = new SoundLoadingDoneEventArgs();
					// Only the low 16 bits are tested: zero reports failure, anything else reports
					// success.
					if((short)nLParam == 0)
						sEvtSoundLoadingDone.bResult = false;
					else
						sEvtSoundLoadingDone.bResult = true;
					if(SoundLoadingDone != null)
						SoundLoadingDone(this, sEvtSoundLoadingDone);
					break;

				case DjMessages.UM_NO_OUTPUT_DEVICE_AVAIL:
					EventArgs sEvtWarnNoOutputDevice = new EventArgs();
					if(WarnNoOutputDevice != null)
						WarnNoOutputDevice(this, sEvtWarnNoOutputDevice);
					break;

				case DjMessages.UM_WAVEANALYZER_MOUSE_ACTION:
					// WParam is the player, and LParam is an id under which the core keeps the
					// full mouse-action descriptor. The descriptor is fetched by that id next.
					short hPlayerMouseActionMms = (short) nWParam;
					int nMouseActionIdMms = nLParam;
					JalteBex.MOUSE_ACTION_DESC_2 sMouseActionMms = new JalteBex.MOUSE_ACTION_DESC_2();
					// A nonzero return from the descriptor query drops the message, so neither of
					// the two mouse events below is raised.
					if(DJ.WaveformAnalyzerMouseActionGet2(hPlayerMouseActionMms, nMouseActionIdMms, sMouseActionMms) != 0)
						break;

					WaveAnalyzerMouseActionEventArgs sMouseActionDesc = new WaveAnalyzerMouseActionEventArgs();
					sMouseActionDesc.nAction = (enumMouseActions) sMouseActionMms.nAction;
					sMouseActionDesc.nFlags = (uint) sMouseActionMms.nFlags;
					sMouseActionDesc.nPressPosInPix = sMouseActionMms.nPressPosInPix;
					sMouseActionDesc.nPressPosInMs = sMouseActionMms.nPressPosInMs;
					// One descriptor feeds two events. WaveAnalyzerMouseAction gets action, flags
					// and press positions without the cursor coordinates.
					// WaveAnalyzerMouseNotification, raised after it, gets the same fields plus
					// xPos and yPos.
					if(WaveAnalyzerMouseAction != null)
						WaveAnalyzerMouseAction(this, sMouseActionDesc);

					WaveAnalyzerMouseNotificationEventArgs sMouseActionNotification = new WaveAnalyzerMouseNotificationEventArgs();
					sMouseActionNotification.nAction = (enumMouseActions) sMouseActionMms.nAction;
					sMouseActionNotification.nFlags = (uint) sMouseActionMms.nFlags;
					sMouseActionNotification.xPos = sMouseActionMms.xPos;
					sMouseActionNotification.yPos = sMouseActionMms.yPos;
					sMouseActionNotification.nPressPosInPix = sMouseActionMms.nPressPosInPix;
					sMouseActionNotification.nPressPosInMs = sMouseActionMms.nPressPosInMs;
					if(WaveAnalyzerMouseNotification != null)
						WaveAnalyzerMouseNotification(this, sMouseActionNotification);
					break;

				case DjMessages.UM_VST_PARAM_CHANGED:
					VstParamChangedEventArgs sEvtVstParamChanged = new VstParamChangedEventArgs();
					// The plugin index sits in the high word of WParam and is converted to a
					// plugin id by VstIdGetAt. The low word of WParam is not read.
					short iVstParamChanged = (short) (((long) nWParam & 0xFFFF0000) >> 16);

					sEvtVstParamChanged.nIdVst = DJ.VstIdGetAt(iVstParamChanged);
					if(VstParamChanged != null)
						VstParamChanged(this, sEvtVstParamChanged);
					break;

				case DjMessages.UM_VST_EDITOR_RESIZED:
					VstEditorResizedEventArgs sEvtVstEditorResized = new VstEditorResizedEventArgs();
					short iVstEditorResized = (short) (((long) nWParam & 0xFFFF0000) >> 16);
					sEvtVstEditorResized.nIdVst = DJ.VstIdGetAt(iVstEditorResized);
					// Width is in the low word of LParam and height in the high word, so
					// 0x01E00280 gives a width of 640 and a height of 480.
					sEvtVstEditorResized.nWidth = (short) ((long) nLParam & 0x0000FFFF);
					sEvtVstEditorResized.nHeight = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					if(VstEditorResized != null)
						VstEditorResized(this, sEvtVstEditorResized);
					break;

				case DjMessages.UM_SOUNDCLOSED:
					EventArgs sEvtSoundClosed = new EventArgs();
					if(SoundClosed != null)
						SoundClosed(this, sEvtSoundClosed);
					break;

				case DjMessages.UM_CURVE_DESIGNER_CHANGE:
					VolumeCurveDesignerChangedEventArgs sEvtVolumeCurveDesignerChanged = new VolumeCurveDesignerChangedEventArgs();
					// The whole LParam is the designer's unique id. The id is used to read the
					// current Bezier control points into the zeroed locals.
					sEvtVolumeCurveDesignerChanged.nDesignerUniqueId = nLParam;

					short nLeftX = 0;
					short nLeftY = 0;
					short nRightX = 0;
					short nRightY = 0;

					// The return value of the point query is not checked. Whatever the locals hold
					// afterwards is copied into the args unchanged.
					DJ.VolumeCurveDesignerGetBezierPoints(sEvtVolumeCurveDesignerChanged.nDesignerUniqueId, ref nLeftX, ref nLeftY, ref nRightX, ref nRightY);

					sEvtVolumeCurveDesignerChanged.nLeftX = nLeftX;
					sEvtVolumeCurveDesignerChanged.nLeftY = nLeftY;
					sEvtVolumeCurveDesignerChanged.nRightX = nRightX;
					sEvtVolumeCurveDesignerChanged.nRightY = nRightY;

					if(VolumeCurveDesignerChanged != null)
						VolumeCurveDesignerChanged(this, sEvtVolumeCurveDesignerChanged);
					break;

				case DjMessages.UM_WAVEANALYZER_LINE_MOVED:
					WaveAnalyzerLineMovedEventArgs sEvtWaveAnalyzerLineMoved = new WaveAnalyzerLineMovedEventArgs();
					// The low word of LParam is the line's id. The high word is a moved-by-code
					// marker.
					sEvtWaveAnalyzerLineMoved.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					short nMovedByCode = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					sEvtWaveAnalyzerLineMoved.bMovedByCode = false;
					// Only a positive high word sets bMovedByCode. Zero, or a word of 0x8000 or
					// above that wraps negative as a short, leaves it false.
					if(nMovedByCode > 0)
						sEvtWaveAnalyzerLineMoved.bMovedByCode = true;

					// The line's position is not in the message. It is read from the core for the
					// player in WParam and the id just unpacked.
					sEvtWaveAnalyzerLineMoved.nPosInMs = DJ.WaveformAnalyzerVerticalLineGetPosition((short) nWParam, sEvtWaveAnalyzerLineMoved.nUniqueID);
					// WaveAnalyzerLineMoved is raised first. WaveAnalyzerLineMoving is then raised
					// with a copy of the same id, flag and position.
					if(WaveAnalyzerLineMoved != null)
						WaveAnalyzerLineMoved(this, sEvtWaveAnalyzerLineMoved);

					WaveAnalyzerLineMovingEventArgs sEvtWaveAnalyzerLineMoving = new WaveAnalyzerLineMovingEventArgs();
					sEvtWaveAnalyzerLineMoving.nUniqueID = sEvtWaveAnalyzerLineMoved.nUniqueID;
					sEvtWaveAnalyzerLineMoving.bMovedByCode = sEvtWaveAnalyzerLineMoved.bMovedByCode;
					sEvtWaveAnalyzerLineMoving.nPosInMs = sEvtWaveAnalyzerLineMoved.nPosInMs;
					if(WaveAnalyzerLineMoving != null)
						WaveAnalyzerLineMoving(this, sEvtWaveAnalyzerLineMoving);
					break;

				case DjMessages.UM_WAVEANALYZER_LINE_MOVE_BEGIN:
					WaveAnalyzerLineEventArgs sEvtWaveAnalyzerLineMoveBegin = new WaveAnalyzerLineEventArgs();
					// Move-begin, move-end and reached messages use only the low word of LParam as
					// the line id; the high word is ignored.
					sEvtWaveAnalyzerLineMoveBegin.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					
					sEvtWaveAnalyzerLineMoveBegin.nPosInMs = DJ.WaveformAnalyzerVerticalLineGetPosition((short) nWParam, sEvtWaveAnalyzerLineMoveBegin.nUniqueID);
					if(WaveAnalyzerLineMoveBegin != null)
						WaveAnalyzerLineMoveBegin(this, sEvtWaveAnalyzerLineMoveBegin);
					break;

				case DjMessages.UM_WAVEANALYZER_LINE_MOVE_END:
					WaveAnalyzerLineEventArgs sEvtWaveAnalyzerLineMoveEnd = new WaveAnalyzerLineEventArgs();
					sEvtWaveAnalyzerLineMoveEnd.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					
					sEvtWaveAnalyzerLineMoveEnd.nPosInMs = DJ.WaveformAnalyzerVerticalLineGetPosition((short) nWParam, sEvtWaveAnalyzerLineMoveEnd.nUniqueID);
					if(WaveAnalyzerLineMoveEnd != null)
						WaveAnalyzerLineMoveEnd(this, sEvtWaveAnalyzerLineMoveEnd);
					break;

				case DjMessages.UM_WAVEANALYZER_LINE_REACHED:
					WaveAnalyzerLineEventArgs sEvtWaveAnalyzerLineReached = new WaveAnalyzerLineEventArgs();
					sEvtWaveAnalyzerLineReached.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					sEvtWaveAnalyzerLineReached.nPosInMs = DJ.WaveformAnalyzerVerticalLineGetPosition((short) nWParam, sEvtWaveAnalyzerLineReached.nUniqueID);
					if(WaveAnalyzerLineReached != null)
						WaveAnalyzerLineReached(this, sEvtWaveAnalyzerLineReached);
					break;

				case DjMessages.UM_EDITOR_APPEND_AUTOM_STARTED:
					EventArgs sEvtAppendAutomationStarted = new EventArgs();
					// The automation start messages carry no data and raise a plain EventArgs.
					if(AppendAutomationStarted != null)
						AppendAutomationStarted(this, sEvtAppendAutomationStarted);
					break;

				case DjMessages.UM_EDITOR_APPEND_AUTOM_FILE_PERC:
					AppendAutomationFilePercEventArgs sEvtAppendAutomationFilePerc = new AppendAutomationFilePercEventArgs();
					// This message packs the fields the other way round from the conversion
					// progress message: the low word is the percentage and the high word the file
					// counter. For example, 0x00020041 gives 65 percent for file counter 2.
					sEvtAppendAutomationFilePerc.nPercentage = (short) (((long) nLParam & 0x0000FFFF));
					sEvtAppendAutomationFilePerc.nFileCounter = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					if(AppendAutomationFilePerc != null)
						AppendAutomationFilePerc(this, sEvtAppendAutomationFilePerc);
					break;

				case DjMessages.UM_EDITOR_APPEND_AUTOM_TOTAL_PERC:
					AppendAutomationTotalPercEventArgs sEvtAppendAutomationTotalPerc = new AppendAutomationTotalPercEventArgs();
					// Total progress reads only the low word; the high word is ignored.
					sEvtAppendAutomationTotalPerc.nPercentage = (short) (((long) nLParam & 0x0000FFFF));
					if(AppendAutomationTotalPerc != null)
						AppendAutomationTotalPerc(this, sEvtAppendAutomationTotalPerc);
					break;

				case DjMessages.UM_EDITOR_APPEND_AUTOM_DONE:
					AppendAutomationDoneEventArgs sEvtAppendAutomationDone = new AppendAutomationDoneEventArgs();
					// The automation result is the full 32-bit LParam.
					sEvtAppendAutomationDone.nResult = (enumErrorCodes) nLParam;
					if(AppendAutomationDone != null)
						AppendAutomationDone(this, sEvtAppendAutomationDone);
					break;

				case DjMessages.UM_EDITOR_MIX_AUTOM_STARTED:
					EventArgs sEvtMixAutomationStarted = new EventArgs();
					if(MixAutomationStarted != null)
						MixAutomationStarted(this, sEvtMixAutomationStarted);
					break;

				case DjMessages.UM_EDITOR_MIX_AUTOM_PERC:
					MixAutomationPercEventArgs sEvtMixAutomationPerc = new MixAutomationPercEventArgs();
					// Mix progress also reads only the low 16 bits of LParam.
					sEvtMixAutomationPerc.nPercentage = (short) (((long) nLParam & 0x0000FFFF));
					if(MixAutomationPerc != null)
						MixAutomationPerc(this, sEvtMixAutomationPerc);
					break;

				case DjMessages.UM_EDITOR_MIX_AUTOM_DONE:
					MixAutomationDoneEventArgs sEvtMixAutomationDone = new MixAutomationDoneEventArgs();
					sEvtMixAutomationDone.nResult = (enumErrorCodes) nLParam;
					if(MixAutomationDone != null)
						MixAutomationDone(this, sEvtMixAutomationDone);
					break;

				case DjMessages.UM_WAVEANALYZER_PAINT_DONE:
					WaveAnalyzerPaintDoneEventArgs sEvtWaveAnalyzerPaintDone = new WaveAnalyzerPaintDoneEventArgs();
					// The window handle is rebuilt from the 32-bit LParam, so in a 64-bit process
					// only the low 32 bits survive, sign-extended.
					sEvtWaveAnalyzerPaintDone.hWnd = (IntPtr) nLParam;
					if(WaveAnalyzerPaintDone != null)
						WaveAnalyzerPaintDone(this, sEvtWaveAnalyzerPaintDone);
					break;

				case DjMessages.UM_EDITOR_SILENCE_DETECTION_STARTED:
					EventArgs sEvtSilencePosDetectionStarted = new EventArgs();
					if(SilencePosDetectionStarted != null)
						SilencePosDetectionStarted(this, sEvtSilencePosDetectionStarted);
					break;

				case DjMessages.UM_EDITOR_SILENCE_DETECTION_PERC:
					SilencePosDetectionPercEventArgs sEvtSilencePosDetectionPerc = new SilencePosDetectionPercEventArgs();
					// Silence-detection progress keeps the low 16 bits of LParam.
					sEvtSilencePosDetectionPerc.nPercentage = (short)nLParam;
					if(SilencePosDetectionPerc != null)
						SilencePosDetectionPerc(this, sEvtSilencePosDetectionPerc);
					break;

				case DjMessages.UM_EDITOR_SILENCE_DETECTION_DONE:
					// SleepEx(100, false) runs on the thread handling this message, delaying the
					// result queries below by that time.
					SleepEx(100, false);
					// The duration and the silent portions come from the editor at m_nEditorIndex,
					// not from the message parameters.
					int nEditorSoundDuration = DJ.EditorGetSoundDuration(m_nEditorIndex);
					int nPortionsNum = DJ.EditorSilenceDetectionGetPortionsNum(m_nEditorIndex);
					int nPortionBegin = 0;
					int nPortionEnd = 0;
					int nPosAudibleStart = 0;
					int nPosAudibleEnd = 0;
					// With no silent portions both positions stay 0, so AudibleRangeDetected
					// reports a range from 0 to 0 rather than the whole sound.
					if(nPortionsNum != 0)
					{
						// A single portion counts as leading silence if it starts at 0, or as
						// trailing silence if it ends at the sound's duration. For a 10000 sound,
						// 0–1500 gives 1500–10000, 8000–10000 gives 0–8000, and 4000–4500 keeps
						// 0–10000. A portion spanning 0–10000 passes the first test and gives
						// 10000–10000.
						if(nPortionsNum == 1)
						{
							DJ.EditorSilenceDetectionGetPortion(m_nEditorIndex, 0, ref nPortionBegin, ref nPortionEnd);
							if(nPortionBegin == 0)
							{
								nPosAudibleStart = nPortionEnd;
								nPosAudibleEnd = nEditorSoundDuration;
							}
							else if(nPortionEnd == nEditorSoundDuration)
							{
								nPosAudibleStart = 0;
								nPosAudibleEnd = nPortionBegin;
							}
							else
							{
								nPosAudibleStart = 0;
								nPosAudibleEnd = nEditorSoundDuration;
							}
						}
						else
						{
							// With two or more portions only the first and the last are read. The
							// first trims the start if it begins at 0, and the last trims the end
							// if it ends at the duration. For example, 0–800, 4000–4500 and
							// 9200–10000 give an audible range of 800–9200.
							DJ.EditorSilenceDetectionGetPortion(m_nEditorIndex, 0, ref nPortionBegin, ref nPortionEnd);
							if(nPortionBegin == 0)
								nPosAudibleStart = nPortionEnd;
							else
								nPosAudibleStart = 0;
							DJ.EditorSilenceDetectionGetPortion(m_nEditorIndex, nPortionsNum - 1, ref nPortionBegin, ref nPortionEnd);
							if(nPortionEnd == nEditorSoundDuration)
								nPosAudibleEnd = nPortionBegin;
							else
								nPosAudibleEnd = nEditorSoundDuration;
						}
					}

					// AudibleRangeDetected is raised before SilencePosDetectionDone. The latter
					// takes its result from the full LParam.
					AudibleRangeDetectedEventArgs sEvtAudibleRangeDetected = new AudibleRangeDetectedEventArgs();
					sEvtAudibleRangeDetected.nPosAudibleStart = nPosAudibleStart;
					sEvtAudibleRangeDetected.nPosAudibleEnd = nPosAudibleEnd;
					if(AudibleRangeDetected != null)
						AudibleRangeDetected(this, sEvtAudibleRangeDetected);

					SilencePosDetectionDoneEventArgs sEvtSilencePosDetectionDone = new SilencePosDetectionDoneEventArgs();
					sEvtSilencePosDetectionDone.nResult = (enumErrorCodes)nLParam;
					if(SilencePosDetectionDone != null)
						SilencePosDetectionDone(this, sEvtSilencePosDetectionDone);
					break;

				case DjMessages.UM_SOUND_CONVERT_STARTED:
					ConvertSoundFileEventArgs sEvtConvertSoundFileStarted = new ConvertSoundFileEventArgs();
					// Conversion start gives the whole LParam as the file index.
					sEvtConvertSoundFileStarted.nFileIndex = nLParam;
					if(ConvertSoundFileStarted != null)
						ConvertSoundFileStarted(this, sEvtConvertSoundFileStarted);
					break;

				case DjMessages.UM_SOUND_CONVERT_PERC:
					ConvertSoundFilePercEventArgs sEvtConvertSoundFilePerc = new ConvertSoundFilePercEventArgs();
					// Conversion progress packs the file index in the low word and the percentage
					// in the high word.
					sEvtConvertSoundFilePerc.nFileIndex = (int) (((long) nLParam & 0x0000FFFF));
					sEvtConvertSoundFilePerc.nPercentage = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					if(ConvertSoundFilePerc != null)
						ConvertSoundFilePerc(this, sEvtConvertSoundFilePerc);
					break;

				case DjMessages.UM_SOUND_CONVERT_DONE:
					ConvertSoundFileDoneEventArgs sEvtConvertSoundFileDone = new ConvertSoundFileDoneEventArgs();
					sEvtConvertSoundFileDone.nFileIndex = (int) (((long) nLParam & 0x0000FFFF));
					// The high word is the result. After masking and shifting it lies between 0
					// and 65535.
					int nResultConvertSoundFileDone = (int) (((long) nLParam & 0xFFFF0000) >> 16);
					if(nResultConvertSoundFileDone != 0)
					{
						// ORing with -65536 sets the upper 16 bits, so a nonzero word becomes a
						// negative int: 0xFFFE becomes -2. Zero is left as zero.
						nResultConvertSoundFileDone |= -65536;
					}
					sEvtConvertSoundFileDone.nResult = (enumErrorCodes) nResultConvertSoundFileDone;
					if(ConvertSoundFileDone != null)
						ConvertSoundFileDone(this, sEvtConvertSoundFileDone);
					break;

				case DjMessages.UM_AUDIO_EXTRACT_START:
					EventArgs sEvtAudioExtractFromVideoStart = new EventArgs();
					if(AudioExtractFromVideoStart != null)
						AudioExtractFromVideoStart(this, sEvtAudioExtractFromVideoStart);
					break;

				case DjMessages.UM_AUDIO_EXTRACT_PERC:
					AudioExtractFromVideoPercEventArgs sEvtAudioExtractFromVideoPerc = new AudioExtractFromVideoPercEventArgs();
					sEvtAudioExtractFromVideoPerc.nPercentage = (short)nLParam;
					if(AudioExtractFromVideoPerc != null)
						AudioExtractFromVideoPerc(this, sEvtAudioExtractFromVideoPerc);
					break;

				case DjMessages.UM_AUDIO_EXTRACT_DONE:
					AudioExtractFromVideoDoneEventArgs sEvtAudioExtractFromVideoDone = new AudioExtractFromVideoDoneEventArgs();
					// The result is the low 16 bits read as a signed short before the enum cast,
					// so 0xFFFF in that word becomes -1.
					short nExtractResult = (short) nLParam;
					sEvtAudioExtractFromVideoDone.nResult = (enumErrorCodes) nExtractResult;
					if(AudioExtractFromVideoDone != null)
						AudioExtractFromVideoDone(this, sEvtAudioExtractFromVideoDone);
					break;

				case DjMessages.UM_SOUND_UPLOAD_STARTED:
					EventArgs sEvtSoundUploadStarted = new EventArgs();
					if(SoundUploadStarted != null)
						SoundUploadStarted(this, sEvtSoundUploadStarted);
					break;

				case DjMessages.UM_SOUND_UPLOAD_PERC:
					SoundUploadPercEventArgs sEvtSoundUploadPerc = new SoundUploadPercEventArgs();
					// Upload progress keeps the low 16 bits of LParam.
					sEvtSoundUploadPerc.nPercentage = (short) nLParam;
					if(SoundUploadPerc != null)
						SoundUploadPerc(this, sEvtSoundUploadPerc);
					break;

				case DjMessages.UM_SOUND_UPLOAD_DONE:
					SoundUploadDoneEventArgs sEvtSoundUploadDone = new SoundUploadDoneEventArgs();
					sEvtSoundUploadDone.nResult = (enumErrorCodes) nLParam;
					if(SoundUploadDone != null)
						SoundUploadDone(this, sEvtSoundUploadDone);
					break;

				case DjMessages.UM_JOIN_SOUNDS_STARTED:
					EventArgs sEvtSoundsJoinStarted = new EventArgs();
					if(SoundsJoinStarted != null)
						SoundsJoinStarted(this, sEvtSoundsJoinStarted);
					break;

				case DjMessages.UM_JOIN_SOUNDS_PERC:
					SoundsJoinPercEventArgs sEvtSoundsJoinPerc = new SoundsJoinPercEventArgs();
					// Join progress keeps the low 16 bits of LParam.
					sEvtSoundsJoinPerc.nPercentage = (short) nLParam;
					if(SoundsJoinPerc != null)
						SoundsJoinPerc(this, sEvtSoundsJoinPerc);
					break;

				case DjMessages.UM_JOIN_SOUNDS_DONE:
					SoundsJoinDoneEventArgs sEvtSoundsJoinDone = new SoundsJoinDoneEventArgs();
					sEvtSoundsJoinDone.nResult = (enumErrorCodes) nLParam;
					if(SoundsJoinDone != null)
						SoundsJoinDone(this, sEvtSoundsJoinDone);
					break;

				case DjMessages.UM_WAVESCROLLER_MOUSE_ACTION:
					int nMouseActionIdScroller = nLParam;
					// The scroller message has no player in WParam. The core returns both the
					// descriptor and the scroller's window handle for the id in LParam, and a
					// nonzero return drops the message.
					IntPtr hWndWaveformScroller = IntPtr.Zero;
					JalteBex.MOUSE_ACTION_DESC_2 sMouseActionScroller = new JalteBex.MOUSE_ACTION_DESC_2();
					if(DJ.WaveformScrollerMouseActionGet(nMouseActionIdScroller, sMouseActionScroller, ref hWndWaveformScroller) != 0)
						break; 

					WaveScrollerMouseNotificationEventArgs sEvtWaveScrollerMouseNotification = new WaveScrollerMouseNotificationEventArgs();
					// Only WaveScrollerMouseNotification is raised here, with the coordinates
					// included.
					sEvtWaveScrollerMouseNotification.hWndWaveformScroller = hWndWaveformScroller;
					sEvtWaveScrollerMouseNotification.nAction = (enumMouseActions) sMouseActionScroller.nAction;
					sEvtWaveScrollerMouseNotification.nFlags = (uint) sMouseActionScroller.nFlags;
					sEvtWaveScrollerMouseNotification.xPos = sMouseActionScroller.xPos;
					sEvtWaveScrollerMouseNotification.yPos = sMouseActionScroller.yPos;
					sEvtWaveScrollerMouseNotification.nPressPosInPix = sMouseActionScroller.nPressPosInPix;
					sEvtWaveScrollerMouseNotification.nPressPosInMs = sMouseActionScroller.nPressPosInMs;
					if(WaveScrollerMouseNotification != null)
						WaveScrollerMouseNotification(this, sEvtWaveScrollerMouseNotification);
					break;

				case DjMessages.UM_WAVESCROLLER_MANUAL_SCROLL:
					short hPlayerManualScroll = (short) nWParam;
					// WParam is the player and LParam the scroller's window handle, widened from
					// 32 bits.
					IntPtr hWndWaveformScrollerManualScroll = (IntPtr) nLParam;
					WaveScrollerManualScrollEventArgs sEvtWaveScrollerManualScroll = new WaveScrollerManualScrollEventArgs();
					sEvtWaveScrollerManualScroll.hWndWaveformScroller = hWndWaveformScrollerManualScroll;
					// The new position is the player's current position read while the message is
					// handled; it is not carried in the message.
					sEvtWaveScrollerManualScroll.nNewPosInMs = DJ.GetCurrentPos(hPlayerManualScroll);
					if(WaveScrollerManualScroll != null)
						WaveScrollerManualScroll (this, sEvtWaveScrollerManualScroll);
					break;

				case DjMessages.UM_WAVEANALYZER_HORZLINE_MOVED:
					WaveAnalyzerHorzLineMovingEventArgs sEvtWaveAnalyzerHorzLineMoving = new WaveAnalyzerHorzLineMovingEventArgs();
					// Horizontal lines use the same packing as vertical ones: the low word is the
					// id, and a positive high word marks a move made by code.
					sEvtWaveAnalyzerHorzLineMoving.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					short nMovedByCodeHorzLine = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					sEvtWaveAnalyzerHorzLineMoving.bMovedByCode = false;
					if(nMovedByCodeHorzLine > 0)
						sEvtWaveAnalyzerHorzLineMoving.bMovedByCode = true;

					// Start and end times and the vertical position come from two separate core
					// queries whose return values are not checked. The event is raised after both
					// queries, whatever they returned.
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoving.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoving.nStartPosInMs, ref sEvtWaveAnalyzerHorzLineMoving.nEndPosInMs);
					DJ.WaveformAnalyzerGraphicItemVertPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoving.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoving.nVertPosInPerc);
					if(WaveAnalyzerHorzLineMoving != null)
						WaveAnalyzerHorzLineMoving(this, sEvtWaveAnalyzerHorzLineMoving);
					break;

				case DjMessages.UM_WAVEANALYZER_HORZLINE_MOVE_BEGIN:
					WaveAnalyzerHorzLineEventArgs sEvtWaveAnalyzerHorzLineMoveBegin = new WaveAnalyzerHorzLineEventArgs();
					// The move-begin, move-end, reached and left messages for horizontal lines
					// take only the low word as the id and run the same two queries.
					sEvtWaveAnalyzerHorzLineMoveBegin.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoveBegin.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoveBegin.nStartPosInMs, ref sEvtWaveAnalyzerHorzLineMoveBegin.nEndPosInMs);
					DJ.WaveformAnalyzerGraphicItemVertPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoveBegin.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoveBegin.nVertPosInPerc);
					if(WaveAnalyzerHorzLineMoveBegin != null)
						WaveAnalyzerHorzLineMoveBegin(this, sEvtWaveAnalyzerHorzLineMoveBegin);
					break;

				case DjMessages.UM_WAVEANALYZER_HORZLINE_MOVE_END:
					WaveAnalyzerHorzLineEventArgs sEvtWaveAnalyzerHorzLineMoveEnd = new WaveAnalyzerHorzLineEventArgs();
					sEvtWaveAnalyzerHorzLineMoveEnd.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoveEnd.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoveEnd.nStartPosInMs, ref sEvtWaveAnalyzerHorzLineMoveEnd.nEndPosInMs);
					DJ.WaveformAnalyzerGraphicItemVertPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineMoveEnd.nUniqueID, ref sEvtWaveAnalyzerHorzLineMoveEnd.nVertPosInPerc);
					if(WaveAnalyzerHorzLineMoveEnd != null)
						WaveAnalyzerHorzLineMoveEnd(this, sEvtWaveAnalyzerHorzLineMoveEnd);
					break;

				case DjMessages.UM_WAVEANALYZER_HORZLINE_REACHED:
					WaveAnalyzerHorzLineEventArgs sEvtWaveAnalyzerHorzLineReached = new WaveAnalyzerHorzLineEventArgs();
					sEvtWaveAnalyzerHorzLineReached.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineReached.nUniqueID, ref sEvtWaveAnalyzerHorzLineReached.nStartPosInMs, ref sEvtWaveAnalyzerHorzLineReached.nEndPosInMs);
					DJ.WaveformAnalyzerGraphicItemVertPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineReached.nUniqueID, ref sEvtWaveAnalyzerHorzLineReached.nVertPosInPerc);
					if(WaveAnalyzerHorzLineReached != null)
						WaveAnalyzerHorzLineReached(this, sEvtWaveAnalyzerHorzLineReached);
					break;

				case DjMessages.UM_WAVEANALYZER_HORZLINE_LEAVED:
					WaveAnalyzerHorzLineEventArgs sEvtWaveAnalyzerHorzLineLeaved = new WaveAnalyzerHorzLineEventArgs();
					sEvtWaveAnalyzerHorzLineLeaved.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineLeaved.nUniqueID, ref sEvtWaveAnalyzerHorzLineLeaved.nStartPosInMs, ref sEvtWaveAnalyzerHorzLineLeaved.nEndPosInMs);
					DJ.WaveformAnalyzerGraphicItemVertPositionGet((short) nWParam, sEvtWaveAnalyzerHorzLineLeaved.nUniqueID, ref sEvtWaveAnalyzerHorzLineLeaved.nVertPosInPerc);
					if(WaveAnalyzerHorzLineLeaved != null)
						WaveAnalyzerHorzLineLeaved(this, sEvtWaveAnalyzerHorzLineLeaved);
					break;

				case DjMessages.UM_WAVEANALYZER_WAVERANGE_REACHED:
					WaveAnalyzerWaveRangeEventArgs sEvtWaveAnalyzerWaveRangeReached = new WaveAnalyzerWaveRangeEventArgs();
					sEvtWaveAnalyzerWaveRangeReached.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// Wave ranges read only their start and end times; no vertical position is
					// queried.
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerWaveRangeReached.nUniqueID, ref sEvtWaveAnalyzerWaveRangeReached.nStartPosInMs, ref sEvtWaveAnalyzerWaveRangeReached.nEndPosInMs);
					if(WaveAnalyzerWaveRangeReached != null)
						WaveAnalyzerWaveRangeReached(this, sEvtWaveAnalyzerWaveRangeReached);
					break;

				case DjMessages.UM_WAVEANALYZER_WAVERANGE_LEAVED:
					WaveAnalyzerWaveRangeEventArgs sEvtWaveAnalyzerWaveRangeLeaved = new WaveAnalyzerWaveRangeEventArgs();
					sEvtWaveAnalyzerWaveRangeLeaved.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					DJ.WaveformAnalyzerGraphicItemPositionGet((short) nWParam, sEvtWaveAnalyzerWaveRangeLeaved.nUniqueID, ref sEvtWaveAnalyzerWaveRangeLeaved.nStartPosInMs, ref sEvtWaveAnalyzerWaveRangeLeaved.nEndPosInMs);
					if(WaveAnalyzerWaveRangeLeaved != null)
						WaveAnalyzerWaveRangeLeaved(this, sEvtWaveAnalyzerWaveRangeLeaved);
					break;

				case DjMessages.UM_WAVEANALYZER_GRAPHITEM_CLICK:
					short hPlayerMouseActionMmsClick = (short) nWParam;
					int nMouseActionIdMmsClick = nLParam;
					JalteBex.MOUSE_ACTION_DESC_3 sMouseActionMmsClick = new JalteBex.MOUSE_ACTION_DESC_3();
					// Graphic item clicks use MOUSE_ACTION_DESC_3, which also names the clicked
					// item. A nonzero return drops the message.
					if(DJ.WaveformAnalyzerMouseActionGet3(hPlayerMouseActionMmsClick, nMouseActionIdMmsClick, sMouseActionMmsClick) != 0)
						break;

					WaveAnalyzerGraphItemClickEventArgs sEvtWaveAnalyzerGraphicItemClick = new WaveAnalyzerGraphItemClickEventArgs();
					// The descriptor's nAction field is reinterpreted as the mouse button that was
					// used.
					sEvtWaveAnalyzerGraphicItemClick.nButton = (enumMouseButtons) sMouseActionMmsClick.nAction;
					sEvtWaveAnalyzerGraphicItemClick.nUniqueID = sMouseActionMmsClick.nUniqueIdGraphItem;
					sEvtWaveAnalyzerGraphicItemClick.nFlags = sMouseActionMmsClick.nFlags;
					sEvtWaveAnalyzerGraphicItemClick.xPos = sMouseActionMmsClick.xPos;
					sEvtWaveAnalyzerGraphicItemClick.yPos = sMouseActionMmsClick.yPos;
					short nGraphicItemType = 0;
					// The item's type is looked up by id for the player in WParam. The local
					// starts at 0 and the query's return value is not checked.
					DJ.WaveformAnalyzerGraphicItemGetType((short) nWParam, sEvtWaveAnalyzerGraphicItemClick.nUniqueID, ref nGraphicItemType);
					sEvtWaveAnalyzerGraphicItemClick.nGraphicItemType = (enumGraphicItemType) nGraphicItemType;
					if(WaveAnalyzerGraphicItemClick != null)
						WaveAnalyzerGraphicItemClick(this, sEvtWaveAnalyzerGraphicItemClick);
					break;

				case DjMessages.UM_WAVEANALYZER_GRAPHITEM_DBLCLICK:
					short hPlayerMouseActionMmsDblClick = (short) nWParam;
					int nMouseActionIdMmsDblClick = nLParam;
					JalteBex.MOUSE_ACTION_DESC_3 sMouseActionMmsDblClick = new JalteBex.MOUSE_ACTION_DESC_3();
					if(DJ.WaveformAnalyzerMouseActionGet3(hPlayerMouseActionMmsDblClick, nMouseActionIdMmsDblClick, sMouseActionMmsDblClick) != 0)
						break;

					// A double click fills the same args type, in the same way as a single click.
					// Only the raised event differs.
					WaveAnalyzerGraphItemClickEventArgs sEvtWaveAnalyzerGraphItemDblClick = new WaveAnalyzerGraphItemClickEventArgs();
					sEvtWaveAnalyzerGraphItemDblClick.nButton = (enumMouseButtons) sMouseActionMmsDblClick.nAction;
					sEvtWaveAnalyzerGraphItemDblClick.nUniqueID = sMouseActionMmsDblClick.nUniqueIdGraphItem;
					sEvtWaveAnalyzerGraphItemDblClick.nFlags = sMouseActionMmsDblClick.nFlags;
					sEvtWaveAnalyzerGraphItemDblClick.xPos = sMouseActionMmsDblClick.xPos;
					sEvtWaveAnalyzerGraphItemDblClick.yPos = sMouseActionMmsDblClick.yPos;
					short nGraphicItemTypeDblClick = 0;
					DJ.WaveformAnalyzerGraphicItemGetType((short) nWParam, sEvtWaveAnalyzerGraphItemDblClick.nUniqueID, ref nGraphicItemTypeDblClick);
					sEvtWaveAnalyzerGraphItemDblClick.nGraphicItemType = (enumGraphicItemType) nGraphicItemTypeDblClick;
					if(WaveAnalyzerGraphicItemDblClick != null)
						WaveAnalyzerGraphicItemDblClick(this, sEvtWaveAnalyzerGraphItemDblClick);
					break;

				case DjMessages.UM_SOUND_COMPOSER_STARTED:
					EventArgs sEvtSoundComposerStarted = new EventArgs();
					if(SoundComposerStarted != null)
						SoundComposerStarted(this, sEvtSoundComposerStarted);
					break;

				case DjMessages.UM_SOUND_COMPOSER_PERC:
					SoundComposerPercEventArgs sEvtSoundComposerPerc = new SoundComposerPercEventArgs();
					// Composer progress keeps the low 16 bits of LParam.
					sEvtSoundComposerPerc.nPercentage = (short) nLParam;
					if(SoundComposerPerc != null)
						SoundComposerPerc(this, sEvtSoundComposerPerc);
					break;

				case DjMessages.UM_SOUND_COMPOSER_DONE:
					SoundComposerDoneEventArgs sEvtSoundComposerDone = new SoundComposerDoneEventArgs();
					// The composer result is the full 32-bit LParam.
					sEvtSoundComposerDone.nResult = (enumErrorCodes) nLParam;
					if(SoundComposerDone != null)
						SoundComposerDone(this, sEvtSoundComposerDone);
					break;

				case DjMessages.UM_VUMETER:
					VUMeterValueChangeEventArgs sEvtVUMeterValueChange = new VUMeterValueChangeEventArgs();
					// The left peak is in the low word and the right peak in the high word, so
					// 0x00400080 gives left 128 and right 64.
					sEvtVUMeterValueChange.nPeakLeft = (short) ((long) nLParam & 0x0000FFFF);
					sEvtVUMeterValueChange.nPeakRight = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					if(VUMeterValueChange != null)
						VUMeterValueChange(this, sEvtVUMeterValueChange);
					break;

				case DjMessages.UM_WAVEANALYZER_SPECTRAL_START:
					EventArgs sEvtWaveAnalyzerSpectralViewStart = new EventArgs();
					if(WaveAnalyzerSpectralViewStart != null)
						WaveAnalyzerSpectralViewStart(this, sEvtWaveAnalyzerSpectralViewStart);
					break;

				case DjMessages.UM_WAVEANALYZER_SPECTRAL_PERC:
					WaveAnalyzerSpectralViewPercEventArgs sEvtWaveAnalyzerSpectralViewPerc = new WaveAnalyzerSpectralViewPercEventArgs();
					// Spectral-view progress keeps the low 16 bits of LParam.
					sEvtWaveAnalyzerSpectralViewPerc.nPercentage = (short) nLParam;
					if(WaveAnalyzerSpectralViewPerc != null)
						WaveAnalyzerSpectralViewPerc(this, sEvtWaveAnalyzerSpectralViewPerc);
					break;

				case DjMessages.UM_WAVEANALYZER_SPECTRAL_STOP:
					WaveAnalyzerSpectralViewDoneEventArgs sEvtWaveAnalyzerSpectralViewStop = new WaveAnalyzerSpectralViewDoneEventArgs();
					sEvtWaveAnalyzerSpectralViewStop.nResult = (enumErrorCodes) nLParam;
					if(WaveAnalyzerSpectralViewDone != null)
						WaveAnalyzerSpectralViewDone(this, sEvtWaveAnalyzerSpectralViewStop);
					break;

				case DjMessages.UM_ZIP_OPERATION_START:
					EventArgs sEvtZipOperationStart = new EventArgs();
					if(ZipOperationStart != null)
						ZipOperationStart(this, sEvtZipOperationStart);
					break;

				case DjMessages.UM_ZIP_OPERATION_PERC:
					ZipOperationPercEventArgs sEvtZipOperationPerc = new ZipOperationPercEventArgs();
					// Zip progress keeps the low 16 bits of LParam.
					sEvtZipOperationPerc.nPercentage = (short) nLParam;
					if(ZipOperationPerc != null)
						ZipOperationPerc(this, sEvtZipOperationPerc);
					break;

				case DjMessages.UM_ZIP_OPERATION_STOP:
					ZipOperationDoneEventArgs sEvtZipOperationStop = new ZipOperationDoneEventArgs();
					sEvtZipOperationStop.nResult = (enumErrorCodes) nLParam;
					if(ZipOperationDone != null)
						ZipOperationDone(this, sEvtZipOperationStop);
					break;

				case DjMessages.UM_EDITOR_TRACKS_DETECTION_STARTED:
					EventArgs sEvtTracksPosDetectionStarted = new EventArgs();
					if(TracksPosDetectionStarted != null)
						TracksPosDetectionStarted(this, sEvtTracksPosDetectionStarted);
					break;

				case DjMessages.UM_EDITOR_TRACKS_DETECTION_PERC:
					TracksPosDetectionPercEventArgs sEvtTracksPosDetectionPerc = new TracksPosDetectionPercEventArgs();
					// Track-detection progress keeps the low 16 bits of LParam.
					sEvtTracksPosDetectionPerc.nPercentage = (short) nLParam;
					if(TracksPosDetectionPerc != null)
						TracksPosDetectionPerc(this, sEvtTracksPosDetectionPerc);
					break;

				case DjMessages.UM_EDITOR_TRACKS_DETECTION_DONE:
					TracksPosDetectionDoneEventArgs sEvtTracksPosDetectionDone = new TracksPosDetectionDoneEventArgs();
					sEvtTracksPosDetectionDone.nResult = (enumErrorCodes) nLParam;
					if(TracksPosDetectionDone != null)
						TracksPosDetectionDone(this, sEvtTracksPosDetectionDone);
					break;

				case DjMessages.UM_TRACKSBOARD_PLAYHEAD_POSITION:
					TracksBoardPlayHeadPositionChangeEventArgs sEvtTracksBoardPlayHeadPositionChange = new TracksBoardPlayHeadPositionChangeEventArgs();
					short hPlayerTracksPlayhead = (short) nWParam;
					// The playhead query's return value is not checked, and the event is always
					// raised. Both the availability flag and the position come from this one call.
					DJ.TrackBoardGetPlayHeadPosition(hPlayerTracksPlayhead, ref sEvtTracksBoardPlayHeadPositionChange.bPlayHeadAvailable, ref sEvtTracksBoardPlayHeadPositionChange.nPosInMs);
					if(TracksBoardPlayHeadPositionChange != null)
						TracksBoardPlayHeadPositionChange(this, sEvtTracksBoardPlayHeadPositionChange);
					break;

				case DjMessages.UM_TRACKSBOARD_RANGE:
					TracksBoardDisplayRangeChangeEventArgs sEvtTracksBoardDisplayRangeChange = new TracksBoardDisplayRangeChangeEventArgs();
					short hPlayerTracksRange = (short) nWParam;

					// The tracks-board range and width queries follow the wave analyzer pattern: a
					// nonzero return suppresses the event.
					if(DJ.TrackBoardGetDisplayRange(hPlayerTracksRange, ref sEvtTracksBoardDisplayRangeChange.nBeginPosInMs, ref sEvtTracksBoardDisplayRangeChange.nEndPosInMs) != 0)
						break;

					if(TracksBoardDisplayRangeChange != null)
						TracksBoardDisplayRangeChange(this, sEvtTracksBoardDisplayRangeChange);
					break;

				case DjMessages.UM_TRACKSBOARD_WIDTH:
					TracksBoardDisplayWidthChangeEventArgs sEvtTracksBoardDisplayWidthChange = new TracksBoardDisplayWidthChangeEventArgs();
					short hPlayerTracksWidth = (short) nWParam;

					if(DJ.TrackBoardGetDisplayWidth(hPlayerTracksWidth, ref sEvtTracksBoardDisplayWidthChange.nWidthInMs, ref sEvtTracksBoardDisplayWidthChange.nWidthInPixels) != 0)
						break;

					if(TracksBoardDisplayWidthChange != null)
						TracksBoardDisplayWidthChange(this, sEvtTracksBoardDisplayWidthChange);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_MOVE_BEGIN:
					TracksBoardItemEventArgs sEvtTracksBoardItemMoveBegin = new TracksBoardItemEventArgs();
					// Move-begin and move-end messages for tracks-board items carry only the item
					// id, in the low word.
					sEvtTracksBoardItemMoveBegin.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					if(TracksBoardItemMoveBegin != null)
						TracksBoardItemMoveBegin(this, sEvtTracksBoardItemMoveBegin);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_MOVED:
					TracksBoardItemMovingEventArgs sEvtTracksBoardItemMoving = new TracksBoardItemMovingEventArgs();
					sEvtTracksBoardItemMoving.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// Same marker rule as for lines: only a positive high word sets bMovedByCode.
					short nMovedByCodeTracks = (short) (((long) nLParam & 0xFFFF0000) >> 16);
					sEvtTracksBoardItemMoving.bMovedByCode = false;
					if(nMovedByCodeTracks > 0)
						sEvtTracksBoardItemMoving.bMovedByCode = true;

					if(TracksBoardItemMoving != null)
						TracksBoardItemMoving(this, sEvtTracksBoardItemMoving);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_MOVE_END:
					TracksBoardItemEventArgs sEvtTracksBoardItemMoveEnd = new TracksBoardItemEventArgs();
					sEvtTracksBoardItemMoveEnd.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					if(TracksBoardItemMoveEnd != null)
						TracksBoardItemMoveEnd(this, sEvtTracksBoardItemMoveEnd);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_SELECTED:
					TracksBoardItemSelectedEventArgs sEvtTracksBoardItemSelected = new TracksBoardItemSelectedEventArgs();
					sEvtTracksBoardItemSelected.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// The high word is kept here as an int from 0 to 65535, so 0xFFFF arrives as
					// 65535.
					sEvtTracksBoardItemSelected.nVolumePoint = (int) ((((long) nLParam & 0xFFFF0000) >> 16));

					if(TracksBoardItemSelected != null)
						TracksBoardItemSelected(this, sEvtTracksBoardItemSelected);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_VOLUME_CHANGE:
					TracksBoardItemSelectedEventArgs sEvtTracksBoardItemChange = new TracksBoardItemSelectedEventArgs();
					sEvtTracksBoardItemChange.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// For a volume change the high word is cast to short instead, so 0xFFFF
					// arrives as -1. Every other value is stored as its short value.
					short nVolumePointChange = (short) ((((long) nLParam & 0xFFFF0000) >> 16));
					if(nVolumePointChange == (short) -1)
						sEvtTracksBoardItemChange.nVolumePoint = -1;
					else
						sEvtTracksBoardItemChange.nVolumePoint = nVolumePointChange;

					if(TracksBoardItemVolumeChanged != null)
						TracksBoardItemVolumeChanged(this, sEvtTracksBoardItemChange);
					break;

				case DjMessages.UM_TRACKSBOARD_MOUSE_ACTION:
					short hPlayerMouseActionMmsTracks = (short) nWParam;
					int nMouseActionIdMmsTracks = nLParam;
					JalteBex.MOUSE_ACTION_DESC_2 sMouseActionMmsTracks = new JalteBex.MOUSE_ACTION_DESC_2();
					// Tracks-board mouse actions use the same descriptor fetch-and-drop pattern.
					// They are raised through TracksBoardMouseNotification with the wave
					// analyzer's notification args type.
					if(DJ.TrackBoardMouseActionGet(hPlayerMouseActionMmsTracks, nMouseActionIdMmsTracks, sMouseActionMmsTracks) != 0)
						break;

					WaveAnalyzerMouseNotificationEventArgs sMouseActionTrackNotification = new WaveAnalyzerMouseNotificationEventArgs();
					sMouseActionTrackNotification.nAction = (enumMouseActions) sMouseActionMmsTracks.nAction;
					sMouseActionTrackNotification.nFlags = (uint) sMouseActionMmsTracks.nFlags;
					sMouseActionTrackNotification.xPos = sMouseActionMmsTracks.xPos;
					sMouseActionTrackNotification.yPos = sMouseActionMmsTracks.yPos;
					sMouseActionTrackNotification.nPressPosInPix = sMouseActionMmsTracks.nPressPosInPix;
					sMouseActionTrackNotification.nPressPosInMs = sMouseActionMmsTracks.nPressPosInMs;
					if(TracksBoardMouseNotification != null)
						TracksBoardMouseNotification(this, sMouseActionTrackNotification);
					break;

				case DjMessages.UM_TRACKSBOARD_PAINT_DONE:
					// The tracks-board paint-done message reuses the wave analyzer's paint args,
					// with a handle widened from the 32-bit LParam.
					WaveAnalyzerPaintDoneEventArgs sEvtTracksBoardPaintDone = new WaveAnalyzerPaintDoneEventArgs();
					sEvtTracksBoardPaintDone.hWnd = (IntPtr) nLParam;
					if(TracksBoardPaintDone != null)
						TracksBoardPaintDone(this, sEvtTracksBoardPaintDone);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_CLICK:
					short hPlayerMouseActionMmsTracksClick = (short) nWParam;
					int nMouseActionIdMmsTracksClick = nLParam;
					JalteBex.MOUSE_ACTION_DESC_3 sMouseActionMmsTracksClick = new JalteBex.MOUSE_ACTION_DESC_3();
					// Tracks-board item clicks keep the button, item id and press time. The
					// coordinates and flags in the descriptor are not copied.
					if(DJ.TrackBoardMouseActionGet3(hPlayerMouseActionMmsTracksClick, nMouseActionIdMmsTracksClick, sMouseActionMmsTracksClick) != 0)
						break;

					TracksBoardItemClickEventArgs sEvtTracksBoardItemClick = new TracksBoardItemClickEventArgs();
					sEvtTracksBoardItemClick.nButton = (enumMouseButtons) sMouseActionMmsTracksClick.nAction;
					sEvtTracksBoardItemClick.nUniqueID = sMouseActionMmsTracksClick.nUniqueIdGraphItem;
					sEvtTracksBoardItemClick.nPressPosInMs = sMouseActionMmsTracksClick.nPressPosInMs;
					if(TracksBoardItemClick != null)
						TracksBoardItemClick(this, sEvtTracksBoardItemClick);
					break;

				case DjMessages.UM_TRACKSBOARD_ITEM_DBLCLICK:
					short hPlayerMouseActionMmsTracksDblClick = (short) nWParam;
					int nMouseActionIdMmsTracksDblClick = nLParam;
					JalteBex.MOUSE_ACTION_DESC_3 sMouseActionMmsTracksDblClick = new JalteBex.MOUSE_ACTION_DESC_3();
					if(DJ.TrackBoardMouseActionGet3(hPlayerMouseActionMmsTracksDblClick, nMouseActionIdMmsTracksDblClick, sMouseActionMmsTracksDblClick) != 0)
						break;

					TracksBoardItemClickEventArgs sEvtTracksBoardItemDblClick = new TracksBoardItemClickEventArgs();
					sEvtTracksBoardItemDblClick.nButton = (enumMouseButtons) sMouseActionMmsTracksDblClick.nAction;
					sEvtTracksBoardItemDblClick.nUniqueID = sMouseActionMmsTracksDblClick.nUniqueIdGraphItem;
					sEvtTracksBoardItemDblClick.nPressPosInMs = sMouseActionMmsTracksDblClick.nPressPosInMs;
					if(TracksBoardItemDblClick != null)
						TracksBoardItemDblClick(this, sEvtTracksBoardItemDblClick);
					break;

				case DjMessages.UM_DOWNLOADER_SESSION_COMPLETED:
					DownloaderEventArgs sEvtDownloaderSessionCompleted = new DownloaderEventArgs();
					// Downloader messages give the session's unique id in WParam.
					sEvtDownloaderSessionCompleted.nUniqueId = nWParam;
					if(DownloaderSessionCompleted != null)
						DownloaderSessionCompleted(this, sEvtDownloaderSessionCompleted);
					break;

				case DjMessages.UM_DOWNLOADER_SESSION_FAILED:
					DownloaderSessionFailedEventArgs sEvtDownloaderSessionFailed = new DownloaderSessionFailedEventArgs();
					sEvtDownloaderSessionFailed.nUniqueId = nWParam;
					// The low word of LParam, read as a signed short, is the product error code.
					// What the high word means depends on that code.
					sEvtDownloaderSessionFailed.nDjErrorCode = (enumErrorCodes) ((short)((long) nLParam & 0x0000FFFF));
				
					bool bWin32ErrorTreatmentFlag = false;
					switch (sEvtDownloaderSessionFailed.nDjErrorCode)
					{
						case enumErrorCodes.ERR_DOWNLOADER_LOCAL_FILE_FAILURE:
							// For local and remote file failures the high word carries the
							// exception cause.
							sEvtDownloaderSessionFailed.nExceptionCause = (short) (((long) nLParam & 0xFFFF0000) >> 16);
						break;

						case enumErrorCodes.ERR_DOWNLOADER_REMOTE_FILE_FAILURE:
							sEvtDownloaderSessionFailed.nExceptionCause = (short) (((long) nLParam & 0xFFFF0000) >> 16);
						break;

						case enumErrorCodes.ERR_DOWNLOADER_CONNECTION_TIMEOUT:
							// Timeouts carry no cause, so it is set to 0.
							sEvtDownloaderSessionFailed.nExceptionCause = 0;
						break;

						case enumErrorCodes.ERR_DOWNLOADER_DATA_TIMEOUT:
							sEvtDownloaderSessionFailed.nExceptionCause = 0;
						break;

						default:
							sEvtDownloaderSessionFailed.nExceptionCause = 0;
							// Any other code also gets a zero cause and is flagged so that the
							// full LParam is read as a Windows SDK error code.
							bWin32ErrorTreatmentFlag = true;
						break;
					}

					if(bWin32ErrorTreatmentFlag == true)
					{
						// The raw 32-bit value is stored, then cast to uint so it can match
						// constants above 0x7FFFFFFF, whose signed form would be negative.
						sEvtDownloaderSessionFailed.nWinSdkErrorCode = nLParam;
						switch ((uint)sEvtDownloaderSessionFailed.nWinSdkErrorCode)
						{
							case (uint)unchecked(((long) 0x80004004)):
								// OperationAbortedWin32ErrorCode
								DownloaderEventArgs sEvtDownloadStopped = new DownloaderEventArgs();
								sEvtDownloadStopped.nUniqueId = nWParam;
								if(DownloaderSessionStopped != null)
									DownloaderSessionStopped(this, sEvtDownloadStopped);
								return;

							case (uint)unchecked(((long) 0x800C0005)):
								// These two codes replace the product error code with the
								// not-found values. nWinSdkErrorCode keeps the raw value.
								sEvtDownloaderSessionFailed.nDjErrorCode = enumErrorCodes.ERR_DOWNLOADER_URL_NOT_FOUND;
							break;

							case (uint)unchecked(((long) 0x800C0006)):
								sEvtDownloaderSessionFailed.nDjErrorCode = enumErrorCodes.ERR_DOWNLOADER_FILE_NOT_FOUND;
							break;

							default:
								// for all rest WinSdk error codes we leave it as it is
							break;
						}
					}

					// For every failure that reaches this point, handlers see the event first.
					// Only then is the core told to stop the session with that id.
					if(DownloaderSessionFailed != null)
						DownloaderSessionFailed(this, sEvtDownloaderSessionFailed);

					DJ.DownloaderSessionStop(sEvtDownloaderSessionFailed.nUniqueId);
					break;

				case DjMessages.UM_DOWNLOADER_SESSION_PROGRESS:
					DownloaderSessionProgressEventArgs sEvtDownloaderSessionProgress = new DownloaderSessionProgressEventArgs();
					sEvtDownloaderSessionProgress.nUniqueId = nWParam;
					// The progress percentage is the low 16 bits of LParam.
					sEvtDownloaderSessionProgress.nProgressPerc = (short) nLParam;
					if(DownloaderSessionProgress != null)
						DownloaderSessionProgress(this, sEvtDownloaderSessionProgress);
					break;

				case DjMessages.UM_DOWNLOADER_SESSION_STARTED:
					DownloaderEventArgs sEvtDownloaderSessionStarted = new DownloaderEventArgs();
					sEvtDownloaderSessionStarted.nUniqueId = nWParam;
					if(DownloaderSessionStarted != null)
						DownloaderSessionStarted(this, sEvtDownloaderSessionStarted);
					break;

				case DjMessages.UM_TRACKSBOARD_DROP_FILE:
					TracksBoardItemEventArgs sEvtTracksBoardDropFile = new TracksBoardItemEventArgs();
					// A dropped file is reported by the id in the low word only.
					sEvtTracksBoardDropFile.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					if(TracksBoardDropFile != null)
						TracksBoardDropFile(this, sEvtTracksBoardDropFile);
					break;

				case DjMessages.UM_TRACKSBOARD_CONTROL:
					TracksBoardControlEventArgs sEvtTracksBoardControlPressed = new TracksBoardControlEventArgs();
					sEvtTracksBoardControlPressed.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// The tracks-board control message packs the item id in the low word and the
					// track number in the high word.
					sEvtTracksBoardControlPressed.nTrack = (short) ((((long) nLParam & 0xFFFF0000) >> 16));
					if(TracksBoardControlPressed != null)
						TracksBoardControlPressed(this, sEvtTracksBoardControlPressed);
					break;

				case DjMessages.UM_TRACKSBOARD_LINE_REACHED:
					TracksBoardLineEventArgs sEvtTracksBoardLineReached = new TracksBoardLineEventArgs();
					short hPlayerTracksLineReached = (short) nWParam;
					sEvtTracksBoardLineReached.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					// The line position is read by id for the player in WParam. The return value
					// is not checked and the event is always raised.
					DJ.TrackBoardVerticalLinePositionGet(hPlayerTracksLineReached, sEvtTracksBoardLineReached.nUniqueID, ref sEvtTracksBoardLineReached.nPosInMs);
					if(TracksBoardLineReached != null)
						TracksBoardLineReached(this, sEvtTracksBoardLineReached);
					break;

				case DjMessages.UM_TRACKSBOARD_LINE_MOVED:
					TracksBoardLineEventArgs sEvtTracksBoardLineMoved = new TracksBoardLineEventArgs();
					short hPlayerTracksLineMoved = (short) nWParam;
					sEvtTracksBoardLineMoved.nUniqueID = (short) ((long) nLParam & 0x0000FFFF);
					DJ.TrackBoardVerticalLinePositionGet(hPlayerTracksLineMoved, sEvtTracksBoardLineMoved.nUniqueID, ref sEvtTracksBoardLineMoved.nPosInMs);
					if(TracksBoardLineMoved != null)
						TracksBoardLineMoved(this, sEvtTracksBoardLineMoved);
					break;


				default:
					// Only messages without a case reach the base procedure. Every core message
					// that has a case is consumed here, whether or not an event was raised.
					base.WndProc(ref m);
					break;
			}
		}
	}
}
