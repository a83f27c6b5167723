''' <summary>
''' The audio editor as the program makes it: SuperClass_Audio on its Control_Wave, loading a WAV and
''' playing it through the control's Play and Stop buttons.
''' </summary>
Public Class AudioTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a WAV with a random name in the temp folder, since xUnit builds a new
    ''' instance per test; Dispose deletes it again.
    ''' </summary>
    Private ReadOnly wav As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".wav")
    ''' <summary>
    ''' The editor is built the way the program builds it, from a file spec whose ClassName is
    ''' "Audio".
    ''' </summary>
    Private ReadOnly audio As New SuperClass_Audio(New Class_FileSpecs With {.ClassName = "Audio"})

    Public Sub New()
        ' 2 seconds of 8 kHz mono 16-bit sound, a 440 Hz tone.
        Using w As New BinaryWriter(File.Create(wav))
            ' At 8000 samples a second, 16000 samples last 2 seconds; at 2 bytes each the data
            ' chunk is 32000 bytes, so the RIFF size is 36 + 32000.
            Dim samples As Integer = 16000
            w.Write("RIFF".ToCharArray) : w.Write(36 + samples * 2) : w.Write("WAVEfmt ".ToCharArray)
            ' The fmt chunk holds 16 bytes: PCM (1), one channel, 8000 Hz, a byte rate of 16000
            ' (8000 × 2), a block of 2 bytes and 16 bits a sample.
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(16000) : w.Write(CShort(2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray) : w.Write(samples * 2)
            For i As Integer = 0 To samples - 1
                ' Each sample advances the phase by 2π·440/8000; an amplitude of 12000 stays
                ' inside the Short range.
                w.Write(CShort(Math.Sin(i * 2 * Math.PI * 440 / 8000) * 12000))
            Next
        End Using
        ' Every test starts from a sound that has loaded.
        Assert.True(audio.Load(wav))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        audio.CloseProperly()
        File.Delete(wav)
    End Sub

    <Fact>
    Public Sub WavLoadsWithItsDuration()
        Assert.Equal(wav, audio.DocPath)
        Assert.False(audio.DocChanged)
        ' 16000 samples at 8000 Hz give 2000 ms.
        Assert.Equal(2000, audio.editor.AudioSoundEditor1.GetSoundDuration())
    End Sub

    <Fact>
    Public Sub PlayWithASelectionPlaysThatRange()
        Dim sound = audio.editor.AudioSoundEditor1
        ' Selects the range from 500 to 800 ms before pressing Play.
        sound.DisplayWaveformAnalyzer.SetSelection(True, 500, 800)
        audio.editor.SimpleButton1.PerformClick()
        Threading.Thread.Sleep(100)
        ' After about 100 ms, the position should lie inside the selection and short of its end.
        Assert.InRange(sound.GetPlaybackPosition(), 550, 790)
        Threading.Thread.Sleep(700)
        ' By now the play has reached the end of the selection, so the position rests at 800.
        Assert.Equal(800, sound.GetPlaybackPosition())
    End Sub

    <Fact>
    Public Sub PlayWithoutASelectionPlaysTheSoundUntilStop()
        Dim sound = audio.editor.AudioSoundEditor1
        audio.editor.SimpleButton1.PerformClick()
        Threading.Thread.Sleep(300)
        ' After 300 ms the sound is still playing: the position has moved but has not reached the
        ' 2000 ms end.
        Assert.InRange(sound.GetPlaybackPosition(), 250, 1990)
        audio.editor.SimpleButton2.PerformClick()
        Threading.Thread.Sleep(100)
        ' Stop puts the position back to the start.
        Assert.Equal(0, sound.GetPlaybackPosition())
    End Sub

    <Fact>
    Public Sub SaveAsAndSaveFromMainWriteTheSound()
        Window.Activate()
        Dim p = NewProject("Sounds")
        AddExisting("Audio", wav)
        Dim saved As String = Path.Combine(p.SolutionFolder, "saved.wav")
        ' Save As writes through the file picker, and the bytes must match the WAV that was added.
        PickingFile(saved, Sub() Window.tabpopup_SaveAs.PerformClick())
        Assert.Equal(File.ReadAllBytes(wav), File.ReadAllBytes(saved))
        Click(Window.tidybar_SaveAll)
        Run("OpenSolution", p.SolutionContainerPath)
        ' After Save All and a reopen, the project's file spec points to the Save As path.
        Assert.Equal(saved, Globals.Project.FileSpecs(0).DocPath)
        File.Delete(saved)
        ' Save from Main must write the file again after it has been deleted.
        Click(Window.tidybar_Save)
        Assert.Equal(File.ReadAllBytes(wav), File.ReadAllBytes(saved))
        ' A sound that can't be written says so.
        Messages.Clear()
        ' The folder "gone" does not exist, so the save cannot write.
        Globals.GetActiveEditor().DocPath = Path.Combine(p.SolutionFolder, "gone", "saved.wav")
        Click(Window.tidybar_Save)
        Assert.Single(Messages)
        Run("CloseSolution")
    End Sub

End Class
