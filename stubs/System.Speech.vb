' Stand-in for Windows' System.Speech, which Mono lacks: only the members SlotsToSpeech calls.
' The voices and the speech come from Debian's espeak-ng, played through aplay on ALSA's default device.
Namespace System.Speech.Synthesis

    Public Enum VoiceGender
        NotSet
        Male
        Female
        Neutral
    End Enum

    Public Enum VoiceAge
        NotSet
        Child
        Teen
        Adult
        Senior
    End Enum

    Public Class VoiceInfo
        Public Property Name As String
        Public Property Culture As CultureInfo
        Public Property Gender As VoiceGender
        Public Property Age As VoiceAge
        Public Property Id As String
    End Class

    Public Class InstalledVoice
        Public Property VoiceInfo As VoiceInfo
    End Class

    Public Class SpeechSynthesizer

        ' One voice per line of espeak-ng --voices: Pty, Language, Age/Gender, VoiceName, File.
        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Dim voices As New List(Of InstalledVoice)
            For Each line In Run("espeak-ng --voices", Nothing).Split(ControlChars.Lf).Skip(1)
                Dim column = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If column.Length < 5 Then Continue For
                Dim culture = CultureInfo.InvariantCulture
                Try
                    culture = New CultureInfo(column(1))
                Catch ex As CultureNotFoundException
                End Try
                voices.Add(New InstalledVoice With {.VoiceInfo = New VoiceInfo With {
                    .Name = column(3), .Culture = culture, .Age = VoiceAge.NotSet, .Id = column(4),
                    .Gender = If(column(2).EndsWith("F"), VoiceGender.Female, VoiceGender.Male)}})
            Next
            Return voices.AsReadOnly
        End Function

        ' Returns once the whole text is spoken.
        Public Sub Speak(ByVal textToSpeak As String)
            Run("espeak-ng --stdout | aplay -q", textToSpeak)
        End Sub

        Private Shared Function Run(ByVal command As String, ByVal input As String) As String
            Dim start As New ProcessStartInfo("sh", "-c """ & command & """") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
            Using shell = Process.Start(start)
                shell.StandardInput.Write(input)
                shell.StandardInput.Close()
                Dim output = shell.StandardOutput.ReadToEnd
                shell.WaitForExit()
                Return output
            End Using
        End Function

    End Class

End Namespace

Namespace System.Speech.Recognition

    ' The program only creates it.
    Public Class SpeechRecognizer
    End Class

End Namespace
