' Stand-in for the hardware I/O program that fills the slots: "SlotWriter <slot> <value>" writes
' that one Single into slot N (byte 4*N) of the file "Slots" in the temp folder, and ends.

Public Module SlotWriter
    Public Sub Main(ByVal args() As String)
        Using fs As New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "Slots"), IO.FileMode.OpenOrCreate, IO.FileAccess.Write, IO.FileShare.ReadWrite)
            fs.Position = 4 * CInt(args(0))
            fs.Write(BitConverter.GetBytes(CSng(Val(args(1)))), 0, 4)
        End Using
    End Sub
End Module
