' Stand-in for the speech device: System.Speech is not in Mono. It keeps the chosen voice, rate
' and volume, and "speaks" by writing one line to standard output.

Namespace System.Speech.Synthesis
    Public Enum SynthesizerState
        Ready
    End Enum

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As Globalization.CultureInfo
        Public ReadOnly Property Gender As String
        Public ReadOnly Property Age As String
        Public ReadOnly Property Id As String

        Friend Sub New(ByVal name As String, ByVal culture As String, ByVal gender As String, ByVal age As String)
            Me.Name = name
            Me.Culture = New Globalization.CultureInfo(culture)
            Me.Gender = gender
            Me.Age = age
            Id = "TTS_" + name.Replace(" ", "_")
        End Sub
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
        Friend Sub New(ByVal info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        ''' <summary>
        ''' Two fixed voices stand in for the voices installed on the machine.
        ''' </summary>
        Private Shared ReadOnly Voices As New Collections.ObjectModel.ReadOnlyCollection(Of InstalledVoice)({
            New InstalledVoice(New VoiceInfo("Stub Elsa", "it-IT", "Female", "Adult")),
            New InstalledVoice(New VoiceInfo("Stub Paul", "en-US", "Male", "Adult"))})
        Private Voice As VoiceInfo = Voices(0).VoiceInfo

        ''' <summary>
        ''' This stub keeps any Rate and Volume, while System.Speech rejects a rate outside -10 to
        ''' 10 and a volume outside 0 to 100.
        ''' </summary>
        Public Property Rate As Integer
        Public Property Volume As Integer = 100
        ' Text is written at once, so nothing is ever left being said.
        Public ReadOnly Property State As SynthesizerState = SynthesizerState.Ready

        Public Function GetInstalledVoices() As Collections.ObjectModel.ReadOnlyCollection(Of InstalledVoice)
            Return Voices
        End Function

        Public Sub SelectVoice(ByVal name As String)
            Voice = Voices.First(Function(v) v.VoiceInfo.Name = name).VoiceInfo
        End Sub

        Public Sub SpeakAsync(ByVal textToSpeak As String)
            Console.WriteLine("TTS voice=" + Voice.Name + " rate=" + Rate.ToString + " volume=" + Volume.ToString + ": " + textToSpeak)
        End Sub

        Public Sub SpeakAsyncCancelAll()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
