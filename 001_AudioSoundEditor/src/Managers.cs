namespace AudioSoundEditor
{
    // Managers the library only hands the editor to (InitEditor and InitEditorNoPlayback call their
    // Init); nothing else of them is called, so they keep nothing.

    public class EffectsMan
    {
        internal void Init(AudioSoundEditor sender) { }
    }

    public class TagsEditorMan
    {
        internal void Init(AudioSoundEditor sender) { }
    }

    public class SoundComposerMan
    {
        internal void Init(AudioSoundEditor sender) { }
    }

    public class ZipMan
    {
        internal void Init(AudioSoundEditor sender) { }
    }

    public class TracksBoard
    {
        internal void Init(AudioSoundEditor sender) { }
    }

    public class DownloaderEd
    {
        internal void Init(AudioSoundEditor sender) { }
    }
}
