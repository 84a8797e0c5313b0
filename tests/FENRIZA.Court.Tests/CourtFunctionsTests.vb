Imports System
Imports FENRIZA.Court
Imports Xunit

Public Class CourtFunctionsTests

    ' Job: driver-licence / SID number from a name (054's compact form, which 010 reads, and 018's
    ' dashed form).
    <Fact>
    Public Sub DriverLicenseFromName_BuildsTheNumberFromSoundexNameCodesYearAndDayCode()
        Assert.Equal("FLS530461700950", CourtFunctions.Names.DriverLicenseFromName(CourtFunctions.Names.eGender.M, "Smith", "John", "A", New Date(1970, 3, 15), CourtFunctions.Names.eState.FL))
        ' Female adds 500 (FL) or 600 (IL) to the day code; IL counts 31 days a month.
        Assert.EndsWith("705950", CourtFunctions.Names.DriverLicenseFromName(CourtFunctions.Names.eGender.Female, "Smith", "John", "A", New Date(1970, 3, 15), CourtFunctions.Names.eState.FL))
        Assert.Equal("ILS530461706770", CourtFunctions.Names.DriverLicenseFromName(CourtFunctions.Names.eGender.F, "Smith", "John", "A", New Date(1970, 3, 15), CourtFunctions.Names.eState.IL))
        Assert.Equal("", CourtFunctions.Names.DriverLicenseFromName(CourtFunctions.Names.eGender.M, "Smith", "", "A", New Date(1970, 3, 15), CourtFunctions.Names.eState.FL))
        Assert.Equal("FL S530-460-85-095-0", NameFunctions.DriverLicenseFromName(NameFunctions.eGender.M, "Smith", "John", "", New Date(1985, 3, 15), NameFunctions.eState.FL))
    End Sub

    ' Job: amounts in words for cheques, and Roman numerals.
    <Fact>
    Public Sub GetCheckStringAndRomanNumerals_ConvertNumbersToText()
        Assert.Equal("ONE THOUSAND TWO HUNDRED THIRTY FOUR DOLLARS & FIFTY CENTS", CourtFunctions.Numbers.GetCheckString(1234.5D))
        Assert.Equal("ONE DOLLAR & ZERO CENTS", CourtFunctions.Numbers.GetCheckString(1D))
        Assert.Equal("MCMLXXXVII", CourtFunctions.Numbers.NumberToRoman(1987))
        Assert.Equal(1994L, CourtFunctions.Numbers.RomanToNumber("MCMXCIV"))
        Assert.Equal(42L, CourtFunctions.Numbers.RomanToNumber("xlii"))
        Assert.Equal(-1L, CourtFunctions.Numbers.RomanToNumber("VV"))
    End Sub

    ' Job: SSN and height formatting (as 010 cParty uses them).
    <Fact>
    Public Sub FormatSSNAndHeight_GiveTheStoredForms()
        Assert.Equal("123-45-6789", CourtFunctions.Numbers.FormatSSN("123 45 6789"))
        Assert.Equal("5-11", CourtFunctions.Numbers.FormatHeightString("5'11"""))
        Assert.Equal("5-09", CourtFunctions.Numbers.FormatHeightString("59"))
        Assert.Equal("tall", CourtFunctions.Numbers.FormatHeightString("tall"))
    End Sub

    ' Job: citation-number check (mod-11 check digit, or a short Base36 number ending P/E).
    <Fact>
    Public Sub ValidateCitationNumber_AcceptsCheckDigitOrBase36Forms()
        Assert.True(CourtFunctions.Citations.ValidateCitationNumber("12345671"))
        Assert.False(CourtFunctions.Citations.ValidateCitationNumber("12345672"))
        Assert.Equal(0, CourtFunctions.Citations.GetCheckDigit("1234566"))
        Assert.True(CourtFunctions.Citations.ValidateCitationNumber("1234566x"))
        Assert.True(CourtFunctions.Citations.ValidateCitationNumber("A1Z9KP"))
        Assert.False(CourtFunctions.Citations.ValidateCitationNumber("A1#9KP"))
        Assert.False(CourtFunctions.Citations.ValidateCitationNumber("A1Z9KQ"))
    End Sub

End Class
