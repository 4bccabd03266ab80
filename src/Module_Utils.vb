''' <summary>
''' Rounds to nDigits significant digits: 1234.5 with 2 gives factor 10^-2, 12.345 rounds to 12,
''' result 1200.
''' </summary>
Module Module_Utils
    Friend Function RoundToNdigits(ByVal n As Double, ByVal nDigits As Integer) As Double
        Try
            If n = 0 Then Return 0
            Dim fact As Double = 10 ^ CInt(nDigits - Int(Math.Log10(Math.Abs(n))) - 1)
            n *= fact
            n = Math.Round(n)
            n /= fact
        Catch

        End Try
        Return n
    End Function
End Module
