Module Module_Slots
    Private SlotsView As IO.MemoryMappedFiles.MemoryMappedViewAccessor

    ' Slots are 1000 Single values, slot N at byte 4*N, in the file "Slots" of the temp folder,
    ' which the program that writes them holds open at the same time.
    Friend Function ReadSlot(ByVal slot As Double) As Single
        If Not (slot >= 0 AndAlso slot < 1000) Then Return Single.NaN
        If SlotsView Is Nothing Then
            Dim fs As New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), "Slots"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            If fs.Length < 4000 Then fs.SetLength(4000)
            SlotsView = IO.MemoryMappedFiles.MemoryMappedFile.CreateFromFile(fs, Nothing, 4000, IO.MemoryMappedFiles.MemoryMappedFileAccess.ReadWrite, Nothing, IO.HandleInheritability.None, False).CreateViewAccessor()
        End If
        Return SlotsView.ReadSingle(4 * Int(slot))
    End Function
End Module
