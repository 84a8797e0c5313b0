Imports FENRIZA.Court.Business

''' <summary>
''' Pro-rata distribution: a disbursement's share of a payment is its part of what is owed,
''' cut (not rounded) to cents.
''' </summary>
Public Class ProRataTests

  <Fact>
  Public Sub AShareIsItsPartOfThePaymentCutToCents()
    Using disbs As New cFeeDisbursementThumbnails(1, 1)
      ' 100 owed out of 300, paying 50: a third of 50 is 16.666..., which becomes 16.66
      Assert.Equal(16.66D, disbs.DivideWithCommonSense(100D / 300D, 1D / 50D))
    End Using
  End Sub
End Class
