namespace AudioSoundEditor
{
    // Managers whose calls reach the engine through the editor given to Init. The library uses
    // only their Init so far: InitEditor and InitEditorNoPlayback hand them the editor.

    public class EffectsMan
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }

    public class TagsEditorMan
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }

    public class SoundComposerMan
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }

    public class ZipMan
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }

    public class TracksBoard
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }

    public class DownloaderEd
    {
        private AudioSoundEditor m_editor;
        internal void Init(AudioSoundEditor sender) { m_editor = sender; }
    }
}
