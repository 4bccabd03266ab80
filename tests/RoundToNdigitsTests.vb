Imports GarsaVio

Public Class RoundToNdigitsTests
    <Fact>
    Sub KeepsSignificantDigitsAboveAndBelowOneAndSign()
        ' N counts significant digits, not decimals: 1234.5 kept to 2 digits is 1200, and 0.012345
        ' kept to 3 is 0.0123.
        Assert.Equal(1200, RoundToNdigits(1234.5, 2))
        Assert.Equal(0.0123, RoundToNdigits(0.012345, 3))
        Assert.Equal(-12.3, RoundToNdigits(-12.345, 3))
        Assert.Equal(0, RoundToNdigits(0, 3))
        Assert.Equal(98765.4321, RoundToNdigits(98765.4321, 10))
    End Sub
End Class
