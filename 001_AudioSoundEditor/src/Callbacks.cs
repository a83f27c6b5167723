/*
 * Declares the delegate types a host can pass to the engine in place of window messages, grouped
 * by the name of the part that raises them. Every type has the same shape, a short index and an
 * int value, and none returns anything. Because the types are distinct, each registration point
 * can accept only its own delegate type even though the signatures match.
 */
namespace AudioSoundEditor
{
    // Callbacks the engine can call instead of posting window messages (JalteBex.DJx64's
    // Callback*Set). The control registers none: its notifications arrive in WndProc. Each gets
    // the editor or player the notification is about and the notification's value.
    public delegate void CallbackAppendAutomationFilePerc(short nPlayer, int nValue);
    /// <summary>
    /// With identical signatures, one handler method can be converted to any of these types.
    /// However, an existing instance of one type cannot be assigned to a variable of another and
    /// must be rewrapped, as in new CallbackConvertFileDone(handler.Invoke). An int index has to be
    /// cast to short, and in an unchecked context (short)40000 wraps to -25536.
    /// </summary>
    public delegate void CallbackConvertFileDone(short nPlayer, int nValue);
    public delegate void CallbackConvertFilePerc(short nPlayer, int nValue);
    public delegate void CallbackCurveDesignerPointsChange(short nPlayer, int nValue);
    public delegate void CallbackEditPerc(short nPlayer, int nValue);
    public delegate void CallbackForDownloaderEvents(short nPlayer, int nValue);
    public delegate void CallbackPercentage(short nPlayer, int nValue);
    public delegate void CallbackSoundComposerPerc(short nPlayer, int nValue);
    public delegate void CallbackSoundPlaybackDone(short nPlayer, int nValue);
    public delegate void CallbackSoundPlaybackStatusChanged(short nPlayer, int nValue);
    /// <summary>
    /// The Tracksboard types run through CallbackTracksboardWidth. Nothing declared here fixes what
    /// nValue holds for each notification, so its meaning must be taken from the notification that
    /// fires it.
    /// </summary>
    public delegate void CallbackTracksboardControl(short nPlayer, int nValue);
    public delegate void CallbackTracksboardDropFile(short nPlayer, int nValue);
    public delegate void CallbackTracksboardItemClicked(short nPlayer, int nValue);
    public delegate void CallbackTracksboardItemDblClicked(short nPlayer, int nValue);
    public delegate void CallbackTracksboardItemMoved(short nPlayer, int nValue);
    public delegate void CallbackTracksboardItemSelected(short nPlayer, int nValue);
    public delegate void CallbackTracksboardItemVolumeChanged(short nPlayer, int nValue);
    public delegate void CallbackTracksboardLineMoved(short nPlayer, int nValue);
    public delegate void CallbackTracksboardLineReached(short nPlayer, int nValue);
    public delegate void CallbackTracksboardMouseNotif(short nPlayer, int nValue);
    public delegate void CallbackTracksboardPaintDone(short nPlayer, int nValue);
    public delegate void CallbackTracksboardPlayHeadPos(short nPlayer, int nValue);
    public delegate void CallbackTracksboardRange(short nPlayer, int nValue);
    public delegate void CallbackTracksboardWidth(short nPlayer, int nValue);
    public delegate void CallbackVstEditorResized(short nPlayer, int nValue);
    public delegate void CallbackVstParamChanged(short nPlayer, int nValue);
    public delegate void CallbackVuMeterValueChange(short nPlayer, int nValue);
    /// <summary>
    /// These two spectral-view types use the prefix WaveAnalyzer rather than WaveformAnalyzer, so a
    /// search on the longer prefix misses them.
    /// </summary>
    public delegate void CallbackWaveAnalyzerSpectralViewDone(short nPlayer, int nValue);
    public delegate void CallbackWaveAnalyzerSpectralViewStart(short nPlayer, int nValue);
    /// <summary>
    /// The WaveformAnalyzer types run through CallbackWaveformAnalyzerWidth, and several come in
    /// Reached/Leaved or Moved pairs that a handler may need to match up.
    /// </summary>
    public delegate void CallbackWaveformAnalyzerGraphicItemClick(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerGraphicItemDblClick(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerHorzLineLeaved(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerHorzLineMoved(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerHorzLineReached(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerLineMoved(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerLineReached(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerMouseNotif(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerPaintDone(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerRange(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerSelection(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerWaveRangeLeaved(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerWaveRangeReached(short nPlayer, int nValue);
    public delegate void CallbackWaveformAnalyzerWidth(short nPlayer, int nValue);
    /// <summary>
    /// The last two types belong to the WaveformScroller, separate from the analyzer types above
    /// even though both have a MouseNotif member.
    /// </summary>
    public delegate void CallbackWaveformScrollerManualScroll(short nPlayer, int nValue);
    public delegate void CallbackWaveformScrollerMouseNotif(short nPlayer, int nValue);
}
