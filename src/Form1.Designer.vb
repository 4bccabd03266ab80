<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lv_Voices = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_SlotTTS = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_RoundToDigits = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_MinChange = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_MinTime = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbar_Speed = New System.Windows.Forms.TrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbar_Volume = New System.Windows.Forms.TrackBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        '
        'lv_Voices
        '
        Me.lv_Voices.Location = New System.Drawing.Point(12, 12)
        Me.lv_Voices.MultiSelect = False
        Me.lv_Voices.Size = New System.Drawing.Size(520, 110)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 135)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Slot"
        '
        'txt_SlotTTS
        '
        Me.txt_SlotTTS.Location = New System.Drawing.Point(130, 132)
        Me.txt_SlotTTS.Size = New System.Drawing.Size(80, 20)
        Me.txt_SlotTTS.Text = "1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 161)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Round to digits"
        '
        'txt_RoundToDigits
        '
        Me.txt_RoundToDigits.Location = New System.Drawing.Point(130, 158)
        Me.txt_RoundToDigits.Size = New System.Drawing.Size(80, 20)
        Me.txt_RoundToDigits.Text = "3"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 187)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Text = "Min change"
        '
        'txt_MinChange
        '
        Me.txt_MinChange.Location = New System.Drawing.Point(130, 184)
        Me.txt_MinChange.Size = New System.Drawing.Size(80, 20)
        Me.txt_MinChange.Text = "1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 213)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "Min time (s)"
        '
        'txt_MinTime
        '
        Me.txt_MinTime.Location = New System.Drawing.Point(130, 210)
        Me.txt_MinTime.Size = New System.Drawing.Size(80, 20)
        Me.txt_MinTime.Text = "2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(230, 135)
        Me.Label5.Size = New System.Drawing.Size(60, 20)
        Me.Label5.Text = "Speed"
        '
        'tbar_Speed
        '
        Me.tbar_Speed.Location = New System.Drawing.Point(290, 130)
        Me.tbar_Speed.Minimum = -10
        Me.tbar_Speed.Size = New System.Drawing.Size(240, 45)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(230, 187)
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.Text = "Volume"
        '
        'tbar_Volume
        '
        Me.tbar_Volume.Location = New System.Drawing.Point(290, 182)
        Me.tbar_Volume.Maximum = 100
        Me.tbar_Volume.Size = New System.Drawing.Size(240, 45)
        Me.tbar_Volume.TickFrequency = 10
        Me.tbar_Volume.Value = 100
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(544, 242)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lv_Voices, Me.Label1, Me.txt_SlotTTS, Me.Label2, Me.txt_RoundToDigits, Me.Label3, Me.txt_MinChange, Me.Label4, Me.txt_MinTime, Me.Label5, Me.tbar_Speed, Me.Label6, Me.tbar_Volume})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    End Sub

    Friend WithEvents lv_Voices As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_SlotTTS As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_RoundToDigits As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_MinChange As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_MinTime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbar_Speed As System.Windows.Forms.TrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbar_Volume As System.Windows.Forms.TrackBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
