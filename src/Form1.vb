Public Class Form1
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = AppTitleAndVersion()
        EventsAreEnabled = False
        ListInstalledVoiceNames(lv_Voices)
        SetVoiceIndex(0)
        Load_INI()
        EventsAreEnabled = True
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Save_INI()
        CloseAllSpeechObjects()
    End Sub

    Friend Function GetVoiceIndex() As Integer
        If lv_Voices.SelectedIndices.Count = 0 Then Return -1
        Return lv_Voices.SelectedIndices(0)
    End Function
    Friend Sub SetVoiceIndex(ByVal index As Integer)
        lv_Voices.Items(index).Selected = True
    End Sub
End Class
