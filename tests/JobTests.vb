''' <summary>
''' Exercises MainForm directly: one test matches the list view's columns, and its rows by Id,
''' against TTS.GetInstalledVoices; the other clicks Speak with ALSA's default device redirected to
''' a file and checks that sound was written.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub ListsInstalledVoices()
        Using form As New MainForm
            form.Show()
            Dim voices = TTS.GetInstalledVoices
            Assert.NotEmpty(voices)
            Assert.Equal({"Name", "Culture", "Gender", "Age", "Id"}, form.VoiceList.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            Assert.Equal(voices.Count, form.VoiceList.Items.Count)
            For i = 0 To voices.Count - 1
                Assert.Equal(voices(i).VoiceInfo.Id, form.VoiceList.Items(i).SubItems(4).Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SpeaksTypedText()
        Dim home = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Path.GetRandomFileName)).FullName
        Dim sound = Path.Combine(home, "sound.raw")
        ' Routes ALSA's default device through a file plugin into sound.raw, so playback is
        ' captured without a sound card.
        File.WriteAllText(Path.Combine(home, ".asoundrc"), "pcm.!default {type plug; slave.pcm {type file; slave.pcm null; file """ & sound & """}}")
        Environment.SetEnvironmentVariable("HOME", home)
        Using form As New MainForm
            form.Show()
            form.SpeechText.Text = "Hello"
            form.SpeakButton.PerformClick()
        End Using
        ' Any nonzero byte shows that more than silence was written.
        Assert.Contains(File.ReadAllBytes(sound), Function(b) b <> 0)
    End Sub

End Class
