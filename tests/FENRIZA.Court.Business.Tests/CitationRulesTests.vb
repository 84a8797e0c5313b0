Imports FENRIZA.Court.Business

''' <summary>
''' The Florida citation check digit: digits stay, letters become their two-digit alphabet
''' position, weights 1 to 6 run from the right, and the sum Mod 11 is the digit (0 and 10 give "X").
''' Both routines of cCitation (the one citation entry uses and the one ValidateTCATS compares
''' against) must agree.
''' </summary>
Public Class CitationRulesTests

  <Fact>
  Public Sub CheckDigitOfACitationNumberWithALetter()
    Dim computed As String = Nothing
    Assert.True(cCitation.ComputeFloridaCheckDigit("12B", computed))
    ' "12B" expands to "1202": 2x1 + 0x2 + 2x3 + 1x4 = 12, 12 Mod 11 = 1.
    Assert.Equal("1", computed)
    Assert.Equal("1", cCitation.GetCalculatedCheckDigit("12B"))
  End Sub

  <Fact>
  Public Sub ARemainderOfZeroIsWrittenAsX()
    Dim computed As String = Nothing
    ' "12A" expands to "1201", which sums to 11.
    cCitation.ComputeFloridaCheckDigit("12a", computed)
    Assert.Equal("X", computed)
    Assert.Equal("X", cCitation.GetCalculatedCheckDigit("12A"))
  End Sub

  <Fact>
  Public Sub WeightsRestartAfterTheSixthDigit()
    Dim computed As String = Nothing
    ' "A123456" expands to "01123456": 6x1 + 5x2 + 4x3 + 3x4 + 2x5 + 1x6 + 1x1 + 0x2 = 57, 57 Mod 11 = 2.
    cCitation.ComputeFloridaCheckDigit("A123456", computed)
    Assert.Equal("2", computed)
    Assert.Equal("2", cCitation.GetCalculatedCheckDigit("A123456"))
  End Sub

End Class
