''' <summary>
''' Holds one shared SpeechSynthesizer used for listing voices, applying the voice, rate and volume,
''' and speaking text asynchronously. Both CloseAllSpeechObjects and TTS_SetParams first cancel
''' queued speech and wait for the synthesizer to be Ready. As a result, disposal and parameter
''' changes never happen mid-utterance.
''' </summary>
Module Module_Speech
    Friend TTS As New Speech.Synthesis.SpeechSynthesizer
    Friend Sub CloseAllSpeechObjects()
        TTS_StopAsyncSpeak()
        TTS.Dispose()
    End Sub

    Friend Sub ListInstalledVoiceNames(ByVal list As ListView)
        list.View = View.Details
        list.FullRowSelect = True
        list.HideSelection = False
        list.Columns.Add("Name", 150, HorizontalAlignment.Left)
        list.Columns.Add("Culture", 50, HorizontalAlignment.Left)
        list.Columns.Add("Gender", 50, HorizontalAlignment.Left)
        list.Columns.Add("Age", 50, HorizontalAlignment.Left)
        list.Columns.Add("Id", 200, HorizontalAlignment.Left)
        For Each v As Speech.Synthesis.InstalledVoice In TTS.GetInstalledVoices
            Dim L As New ListViewItem(v.VoiceInfo.Name)
            L.SubItems.Add(v.VoiceInfo.Culture.ToString)
            L.SubItems.Add(v.VoiceInfo.Gender.ToString)
            L.SubItems.Add(v.VoiceInfo.Age.ToString)
            L.SubItems.Add(v.VoiceInfo.Id.ToString)
            list.Items.Add(L)
        Next
    End Sub

    Friend Sub TTS_SetParams(ByVal voice As String, ByVal speed As Integer, ByVal volume As Integer)
        TTS_StopAsyncSpeak()
        ' The voice is chosen by name, which is the first column filled by
        ' ListInstalledVoiceNames.
        TTS.SelectVoice(voice)
        TTS.Rate = speed
        TTS.Volume = volume
    End Sub
    Friend Sub SpeakText(ByVal text As String)
        TTS.SpeakAsync(text)
    End Sub
    Friend Sub TTS_StopAsyncSpeak()
        TTS.SpeakAsyncCancelAll()
        ' This polls every 10 ms and blocks the calling thread until cancellation completes.
        Do : Threading.Thread.Sleep(10)
        Loop Until TTS.State = Speech.Synthesis.SynthesizerState.Ready
    End Sub
End Module
