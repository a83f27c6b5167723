namespace AudioSoundEditor
{
    /// <summary>
    /// Holds the settings object of every export format and the format the exports use.
    /// </summary>
    public class EncodeFormatsMan
    {
        internal enumSaveFormats m_nFormatToUse = enumSaveFormats.SAVE_WAV;

        public EncodeWAV WAV = new EncodeWAV();
        public EncodeMP3 MP3 = new EncodeMP3();
        public EncodeWMA WMA = new EncodeWMA();
        public EncodeOGG OGG = new EncodeOGG();
        public EncodeAAC AAC = new EncodeAAC();
        public EncodeMP2 MP2 = new EncodeMP2();
        public EncodeFLAC FLAC = new EncodeFLAC();
        public EncodeAIFF AIFF = new EncodeAIFF();
        public EncodeAU AU = new EncodeAU();
        public EncodeCAF CAF = new EncodeCAF();
        public EncodeIRCAM IRCAM = new EncodeIRCAM();
        public EncodeNIST NIST = new EncodeNIST();
        public EncodePAF PAF = new EncodePAF();
        public EncodePVF PVF = new EncodePVF();
        public EncodeSVX SVX = new EncodeSVX();
        public EncodeVOC VOC = new EncodeVOC();
        public EncodeW64 W64 = new EncodeW64();
        public EncodeRAW RAW = new EncodeRAW();
        public EncodeACM ACM = new EncodeACM();
        public EncodeOPUS OPUS = new EncodeOPUS();
        public EncodeAACPlus AACPlus = new EncodeAACPlus();

        /// <summary>
        /// The format ExportToFile, ConvertFile and the other exports write.
        /// </summary>
        public enumSaveFormats FormatToUse
        {
            get { return m_nFormatToUse; }
            set { m_nFormatToUse = value; }
        }

        internal void Init(AudioSoundEditor sender)
        {
            WAV.Init(sender); MP3.Init(sender); WMA.Init(sender); OGG.Init(sender); AAC.Init(sender);
            MP2.Init(sender); FLAC.Init(sender); AIFF.Init(sender); AU.Init(sender); CAF.Init(sender);
            IRCAM.Init(sender); NIST.Init(sender); PAF.Init(sender); PVF.Init(sender); SVX.Init(sender);
            VOC.Init(sender); W64.Init(sender); RAW.Init(sender); ACM.Init(sender);
        }
    }

    /// <summary>
    /// Opus output settings, sent to the engine with every export.
    /// </summary>
    public class EncodeOPUS
    {
        internal int m_nEncodeMode, m_nBitrate, m_nDownmixMode;
        internal string m_strCustomString = "";
    }

    /// <summary>
    /// AAC+ output settings, sent to the engine with every export.
    /// </summary>
    public class EncodeAACPlus
    {
        internal int m_nEncodeMode, m_nEncodeCBR;
        internal string m_strCustomString = "";
    }
}
