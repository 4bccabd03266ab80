' Stores and restores the main form's window bounds and text-to-speech settings in a plain-text
' file in the startup folder, named after the assembly with "_INI.txt" appended. Save_INI writes
' one "Name= value" line per setting through TabString. Load_INI reads the file back one line at a
' time: ExtractParamName splits each line, and a Select Case assigns the value to the matching
' control. After loading, LimitFormPosition clamps the form so that it stays reachable on the
' union of all screen working areas.
Imports System.IO

Module Module_SaveLoad
    Friend EventsAreEnabled As Boolean

    Friend Function AppTitleAndVersion(Optional ByVal Title As String = "") As String
        If Title = "" Then Title = Replace(My.Application.Info.AssemblyName, "_", " ")
        Dim V() As String = Split(My.Application.Info.Version.ToString, ".")
        Return Title + " - V" + V(0) + "." + V(1)
    End Function

    Private SB As Rectangle
    Friend Sub LimitFormPosition(ByVal f As Form)
        ' A maximized or minimized form is left alone, because its bounds are managed by the
        ' window state.
        If f.WindowState <> FormWindowState.Normal Then Return
        GetMaxScreenBounds()
        EnsureFormVisible(f)
    End Sub
    Private Sub GetMaxScreenBounds()
        For Each scrn As Screen In Screen.AllScreens
            SB = Rectangle.Union(SB, scrn.WorkingArea)
        Next
    End Sub
    Private Sub EnsureFormVisible(ByVal frm As Form)
        With frm
            ' The size is first capped to the screen union and then floored at 32x24. The position
            ' is then limited so that the form's left edge stays at least 50 px left of the right
            ' border, its top stays 100 px above the bottom, and at least 150 px of its width
            ' stays visible on the left side. For example, with width 800 and Left -1000, Left
            ' becomes 150-800 = -650.
            .Width = Math.Min(.Width, SB.Width)
            .Height = Math.Min(.Height, SB.Height)
            .Width = Math.Max(.Width, 32)
            .Height = Math.Max(.Height, 24)
            .Left = Math.Min(.Left, SB.Right - 50)
            .Top = Math.Min(.Top, SB.Bottom - 100)
            .Left = Math.Max(.Left, SB.Left + 150 - .Width)
            .Top = Math.Max(.Top, SB.Top - 10)
        End With
    End Sub
    Friend Function GetFormRectangle(ByVal frm As Form) As Rectangle
        ' When the form is maximized or minimized, RestoreBounds is used so that the saved size is
        ' the normal-window one.
        If frm.WindowState = FormWindowState.Normal Then
            Return frm.Bounds
        Else
            Return frm.RestoreBounds
        End If
    End Function

    Private Function TabString(ByVal Name As String, Optional ByVal Value As Double = Double.NaN, Optional ByVal fmt As String = "") As String
        ' Values are padded to start 22 characters after the name: "TTS_Speed" (9 chars) gets 13
        ' spaces after "=". With no value, only the name is returned, which is how section headers
        ' are written.
        Dim spaces As Integer = Math.Max(0, 22 - Name.Length)
        If Double.IsNaN(Value) Then
            Return Name
        Else
            Return Name + "=" + StrDup(spaces, " ") + Value.ToString(fmt)
        End If
    End Function
    Private Function TabString(ByVal Name As String, ByVal Value As Boolean) As String
        Dim spaces As Integer = Math.Max(0, 22 - Name.Length)
        Return Name + "=" + StrDup(spaces, " ") + Value.ToString
    End Function
    Private Function TabString(ByVal Name As String, ByVal Value As String) As String
        Dim spaces As Integer = Math.Max(0, 22 - Name.Length)
        Return Name + "=" + StrDup(spaces, " ") + Value
    End Function

    ' usare in Load_INI per avere su Windows formato independente da linguaggio e regione
    ' Se il punto è normale allora aggiusta la virgola, altrimenti la valuta diventa 1000 volte più grande
    Private Function Val_Double(ByVal l As String) As Double
        Return Val(l.Replace(",", "."))
    End Function
    ''' <summary>
    ''' Val reads leading digits and stops at the first other character, returning 0 for empty text;
    ''' the Double result is converted to Integer on return.
    ''' </summary>
    Private Function Val_Int(ByVal l As String) As Integer
        Return Val(l)
    End Function
    ''' <summary>
    ''' Returns the trimmed text before the first "=" and leaves the trimmed remainder in s through
    ''' ByRef. For example, "TTS_Speed=   3" gives "TTS_Speed" and s = "3". Lines without "=" come
    ''' back whole with s emptied, so headers match no Case in Load_INI.
    ''' </summary>
    Private Function ExtractParamName(ByRef s As String) As String
        Dim i As Integer = InStr(s, "=")
        If i > 0 Then
            ExtractParamName = Trim(Left(s, i - 1))
            s = Trim(Mid(s, i + 1))
        Else
            ExtractParamName = Trim(s)
            s = ""
        End If
    End Function

    Private Function AssemblyName() As String
        AssemblyName = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
    End Function

    Friend Sub Save_INI()
        Dim sw As StreamWriter
        Dim path As String = Application.StartupPath + "\" + AssemblyName() + "_INI.txt"
        sw = Nothing

        Try
            sw = File.CreateText(path)
            sw.WriteLine(" Program Params")
            sw.WriteLine("===========================================")

            Dim r = GetFormRectangle(Form1)
            sw.WriteLine(TabString("Form1_Top", r.Top))
            sw.WriteLine(TabString("Form1_Left", r.Left))
            sw.WriteLine(TabString("Form1_Width", r.Width))
            sw.WriteLine(TabString("Form1_Height", r.Height))
            ' The window state is written as its numeric value, which Load_INI reads back through
            ' CInt(Val(s)).
            sw.WriteLine(TabString("Form1_WindowState", Form1.WindowState))

            '---------------------------------------------------------------------------

            sw.WriteLine(TabString(""))
            sw.WriteLine(TabString(" TTS Params"))
            sw.WriteLine("===========================================")
            sw.WriteLine(TabString("TTS_VoiceIndex", Form1.GetVoiceIndex()))
            sw.WriteLine(TabString("TTS_Slot", Form1.txt_SlotTTS.Text.Trim()))
            sw.WriteLine(TabString("TTS_RoundToDigits", Form1.txt_RoundToDigits.Text.Trim()))
            sw.WriteLine(TabString("TTS_MinChange", Form1.txt_MinChange.Text.Trim()))
            sw.WriteLine(TabString("TTS_MinTime", Form1.txt_MinTime.Text.Trim()))
            sw.WriteLine(TabString("TTS_Speed", Form1.tbar_Speed.Value))
            sw.WriteLine(TabString("TTS_Volume", Form1.tbar_Volume.Value))

        Catch
            ' Errore apertura file, non fare niente, si continua senza leggere le impostazioni.
        End Try
        Try
            ' Closing has its own Try so that a failure to open the file, which leaves sw as
            ' Nothing, is absorbed here too.
            sw.Close()
        Catch
            ' Errore (improbabile) in chiusura, non fare niente.
        End Try
    End Sub

    Friend Sub Load_INI()
        ' Any failing assignment, such as a trackbar value outside its range, is skipped and
        ' reading continues with the next line.
        On Error Resume Next
        Dim s As String
        Dim path As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
        If My.Computer.FileSystem.FileExists(path) Then

            Dim sr As StreamReader = File.OpenText(path)
            Do While Not sr.EndOfStream
                s = sr.ReadLine
                Select Case ExtractParamName(s)
                    Case "Form1_Top" : Form1.Top = Val(s)
                    Case "Form1_Left" : Form1.Left = Val(s)
                    Case "Form1_Width" : Form1.Width = Val(s)
                    Case "Form1_Height" : Form1.Height = Val(s)
                    Case "Form1_WindowState" : Form1.WindowState = CType(CInt(Val(s)), FormWindowState)

                    Case "TTS_VoiceIndex" : Form1.SetVoiceIndex(Val_Int(s))
                    Case "TTS_Slot" : Form1.txt_SlotTTS.Text = s.Trim
                    Case "TTS_RoundToDigits" : Form1.txt_RoundToDigits.Text = s.Trim
                    Case "TTS_MinChange" : Form1.txt_MinChange.Text = s.Trim
                    Case "TTS_MinTime" : Form1.txt_MinTime.Text = s.Trim
                    Case "TTS_Speed" : Form1.tbar_Speed.Value = Val_Int(s)
                    Case "TTS_Volume" : Form1.tbar_Volume.Value = Val_Int(s)
                End Select
            Loop
            sr.Close()
        End If
        ' This runs even when no file exists; it has no effect unless the restored window state is
        ' Normal.
        LimitFormPosition(Form1)
    End Sub
End Module
