''' <summary>
''' Window whose Load handler passes the list view to ListInstalledVoiceNames and whose Speak button
''' passes the text box contents to SpeakText.
''' </summary>
Public Class MainForm
    Inherits Form

    Friend WithEvents VoiceList As New ListView With {.Dock = DockStyle.Fill}
    Friend WithEvents SpeechText As New TextBox With {.Dock = DockStyle.Bottom}
    Friend WithEvents SpeakButton As New Button With {.Dock = DockStyle.Bottom, .Text = "Speak"}

    Public Sub New()
        Text = "SlotsToSpeech"
        ClientSize = New Size(520, 320)
        ' Docking runs from the last added control back to the first, so the button takes the
        ' bottom edge, the text box sits above it, and the list fills the rest.
        Controls.AddRange({VoiceList, SpeechText, SpeakButton})
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ListInstalledVoiceNames(VoiceList)
    End Sub

    Private Sub SpeakButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpeakButton.Click
        SpeakText(SpeechText.Text)
    End Sub

End Class
