namespace AudioSoundEditor
{
    public partial class AudioSoundEditor
    {
        /// <summary>
        /// Asks the engine to make a loaded sound ready for playback as soon as it is loaded.
        /// </summary>
        public enumErrorCodes EnableSoundPreloadForPlayback(bool bEnable)
        {
            m_errorLast = (enumErrorCodes)DJ.EnableSoundPreloadForPlayback((short)(m_nEditorIndex + 2000), bEnable);
            return m_errorLast;
        }

        /// <summary>
        /// Has the waveform analyzer analyse each sound as soon as it is loaded, so no AnalyzeFullSound
        /// call is needed.
        /// </summary>
        public enumErrorCodes EnableAutoWaveAnalysisOnLoad(bool bEnable)
        {
            m_errorLast = (enumErrorCodes)DJ.EnableAutoWaveAnalysisOnLoad((short)(m_nEditorIndex + 2000), bEnable);
            return m_errorLast;
        }
    }
}
