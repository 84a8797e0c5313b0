Imports FENRIZA.Court.Business

''' <summary>
''' Fee calculation: the minimum/maximum bounds a fee disbursement carries as "min|x~max|y".
''' </summary>
Public Class FeeCalcTests

  <Fact>
  Public Sub MinAndMaxAreReadFromTheDisbursementBounds()
    Dim mm As New cFeeCalcMinMax("min|5~max|100")
    Assert.Equal(5D, mm.Min)
    Assert.Equal(100D, mm.Max)
  End Sub

  <Fact>
  Public Sub ABoundThatIsNotGivenStaysUnset()
    Dim mm As New cFeeCalcMinMax("MAX|250")
    Assert.Equal(-1D, mm.Min)
    Assert.Equal(250D, mm.Max)
  End Sub
End Class
