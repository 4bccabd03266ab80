''' <summary>
''' Speaks the number held in a shared slot, using the voice, speed and volume chosen on this form.
''' Load selects the first voice and loads the saved settings while EventsAreEnabled is False, which
''' keeps the change handlers quiet. It then applies the parameters once and starts Timer1. On each
''' tick the slot value is rounded and spoken only when it passes the minimum change and the minimum
''' time.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = AppTitleAndVersion()
        EventsAreEnabled = False
        ListInstalledVoiceNames(lv_Voices)
        SetVoiceIndex(0)
        Load_INI()
        EventsAreEnabled = True
        ApplyVoiceParams()
        Timer1.Start()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Save_INI()
        Timer1.Stop()
        CloseAllSpeechObjects()
    End Sub

    Private Sub ApplyVoiceParams() Handles lv_Voices.SelectedIndexChanged, tbar_Speed.ValueChanged, tbar_Volume.ValueChanged
        ' SelectedItems(0) below needs a selection, and GetVoiceIndex gives -1 when there is none.
        If Not EventsAreEnabled OrElse GetVoiceIndex() < 0 Then Return
        TTS_SetParams(lv_Voices.SelectedItems(0).Text, tbar_Speed.Value, tbar_Volume.Value)
    End Sub

    ''' <summary>
    ''' NaN means nothing has been spoken yet, so the first value skips both limits.
    ''' </summary>
    Private LastSpokenValue As Double = Double.NaN
    Private LastSpeechTime As Date
    Private Sub Timer1_Tick() Handles Timer1.Tick
        Dim value As Single = ReadSlot(Val(txt_SlotTTS.Text))
        If Single.IsNaN(value) Then Return
        Dim rounded As Double = RoundToNdigits(value, Val(txt_RoundToDigits.Text))
        If Not Double.IsNaN(LastSpokenValue) Then
            If Math.Abs(rounded - LastSpokenValue) < Val(txt_MinChange.Text) Then Return
            If (Now - LastSpeechTime).TotalSeconds < Val(txt_MinTime.Text) Then Return
        End If
        LastSpokenValue = rounded
        LastSpeechTime = Now
        SpeakText(rounded.ToString)
    End Sub

    Friend Function GetVoiceIndex() As Integer
        If lv_Voices.SelectedIndices.Count = 0 Then Return -1
        Return lv_Voices.SelectedIndices(0)
    End Function
    Friend Sub SetVoiceIndex(ByVal index As Integer)
        lv_Voices.Items(index).Selected = True
    End Sub
End Class
