Imports ElvaRo

Public Class NumbersTests

    <Fact>
    Public Sub GetCheckString_SpellsFortyForATensDigitOfFour()
        ' 45 splits into a tens digit 4 ("FORTY") and a units digit 5 ("FIVE"). A zero fraction is
        ' still spelled out as "ZERO CENTS".
        Assert.Equal("FORTY FIVE DOLLARS & ZERO CENTS", Numbers.GetCheckString(45D))
    End Sub

    <Fact>
    Public Sub RomanToNumber_RejectsInvalidSubtractivePairs()
        ' A result of 0 marks an invalid numeral. No exception is thrown for a smaller numeral
        ' placed before a larger one that it may not precede.
        Assert.Equal(0L, Numbers.RomanToNumber("LC"))
        Assert.Equal(0L, Numbers.RomanToNumber("IVI"))
    End Sub

End Class
