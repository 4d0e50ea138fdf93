' Keeps one shared speech synthesizer, used both to fill a ListView with the installed voices and
' to speak text aloud.
Imports System.Speech.Synthesis
Imports System.Speech.Recognition

Module Module_Speech

    Friend TTS As New SpeechSynthesizer
    Friend SR As New SpeechRecognizer

    Friend Sub ListInstalledVoiceNames(ByVal list As ListView)

        list.View = View.Details
        list.FullRowSelect = True
        ' Keeps the selected voice row highlighted even after the list loses focus.
        list.HideSelection = False

        list.Columns.Add("Name", 150, HorizontalAlignment.Left)
        list.Columns.Add("Culture", 50, HorizontalAlignment.Left)
        list.Columns.Add("Gender", 50, HorizontalAlignment.Left)
        list.Columns.Add("Age", 50, HorizontalAlignment.Left)
        list.Columns.Add("Id", 200, HorizontalAlignment.Left)

        ' Subitems are added in the same order as the five columns, so each value appears under
        ' its own header.
        Dim item As ListViewItem
        For Each voice As InstalledVoice In TTS.GetInstalledVoices
            item = New ListViewItem(voice.VoiceInfo.Name)
            item.SubItems.Add(voice.VoiceInfo.Culture.ToString)
            item.SubItems.Add(voice.VoiceInfo.Gender.ToString)
            item.SubItems.Add(voice.VoiceInfo.Age.ToString)
            item.SubItems.Add(voice.VoiceInfo.Id)
            list.Items.Add(item)
        Next

    End Sub

    Friend Sub SpeakText(ByVal text As String)

        ' Speak is synchronous, so the calling thread waits until the whole text has been spoken
        ' in the synthesizer's current voice.
        TTS.Speak(text)

    End Sub

End Module
