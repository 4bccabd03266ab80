Imports GarsaVio

' Form1 is one default instance, so these tests run one at a time, each from a first start.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The file is deleted on creation and on Dispose, so each test starts without saved settings
    ''' and leaves none behind.
    ''' </summary>
    Private ReadOnly IniPath As String = IO.Path.Combine(Application.StartupPath, "GarsaVio_INI.txt")

    Public Sub New()
        IO.File.Delete(IniPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing runs FormClosing, which saves the INI file, and leaves the default instance
        ' disposed.
        GarsaVio.My.MyProject.Forms.Form1.Close()
        IO.File.Delete(IniPath)
    End Sub

    ''' <summary>
    ''' My.Forms gives a new Form1 once the old one is disposed, so each call after a Close runs
    ''' Load again.
    ''' </summary>
    Private Shared Function StartForm1() As Form1
        GarsaVio.My.MyProject.Forms.Form1.Show()
        Return GarsaVio.My.MyProject.Forms.Form1
    End Function

    <Fact>
    Sub StartShowsTitleAndSelectsFirstVoice()
        Dim f = StartForm1()
        Assert.Equal("GarsaVio - V1.0", f.Text)
        Assert.Equal(2, f.lv_Voices.Items.Count)
        Assert.Equal(0, f.GetVoiceIndex())
    End Sub

    <Fact>
    Sub ClosingSavesSettingsAndStartSkipsBadValue()
        Dim f = StartForm1()
        f.SetVoiceIndex(1)
        f.txt_SlotTTS.Text = "7"
        f.txt_RoundToDigits.Text = "4"
        f.txt_MinChange.Text = "0,5"
        f.txt_MinTime.Text = "9"
        f.tbar_Speed.Value = 3
        f.tbar_Volume.Value = 40
        f.Close()
        ' 99 is written over the saved speed, and the asserts below expect it to be dropped,
        ' leaving the speed at 0 while the other saved values return.
        IO.File.WriteAllText(IniPath, Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(IniPath), "TTS_Speed=.*", "TTS_Speed=99"))

        f = StartForm1()
        Assert.Equal(1, f.GetVoiceIndex())
        Assert.Equal({"7", "4", "0,5", "9"}, {f.txt_SlotTTS.Text, f.txt_RoundToDigits.Text, f.txt_MinChange.Text, f.txt_MinTime.Text})
        Assert.Equal(0, f.tbar_Speed.Value)
        Assert.Equal(40, f.tbar_Volume.Value)
    End Sub

    <Fact>
    Sub WindowSavedOffScreenIsPulledBackIntoReach()
        Dim f = StartForm1()
        f.Left = -5000
        f.Top = 9000
        f.Close()

        f = StartForm1()
        Assert.True(Screen.PrimaryScreen.WorkingArea.IntersectsWith(f.Bounds), f.Bounds.ToString)
    End Sub

    <Fact>
    Sub MovingSpeedReachesSynthesizer()
        Dim f = StartForm1()
        f.tbar_Speed.Value = -4
        ' The speed trackbar's ValueChanged runs ApplyVoiceParams, which hands the value to TTS.
        Assert.Equal(-4, TTS.Rate)
        Assert.Equal(f.tbar_Volume.Value, TTS.Volume)
    End Sub

    <Fact>
    Sub SlotValueIsSpokenRoundedAndSmallChangeIsNot()
        Dim spoken As New IO.StringWriter
        Dim stdout = Console.Out
        Console.SetOut(spoken)
        Try
            Dim f = StartForm1()
            f.txt_SlotTTS.Text = "998"
            f.txt_RoundToDigits.Text = "3"
            f.txt_MinChange.Text = "1"
            f.txt_MinTime.Text = "0"
            ' 12.345 rounds to 12.3 at 3 digits and is spoken, then 12.8 differs by 0.5, under the
            ' minimum change of 1, so it is not spoken.
            SlotWriter.Main({"998", "12.345"})
            PumpMessages(1000)
            SlotWriter.Main({"998", "12.8"})
            PumpMessages(500)
        Finally
            Console.SetOut(stdout)
        End Try
        ' Each stub line ends in ': text', so the text after the last colon lists what was spoken.
        Assert.Equal({"12.3"}, spoken.ToString.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(":"c).Last.Trim))
    End Sub

    ''' <summary>
    ''' Runs the message loop so Timer1 ticks fire on this thread, since sleeping alone would hold
    ''' them back.
    ''' </summary>
    Private Shared Sub PumpMessages(ByVal ms As Integer)
        Dim until = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Class
