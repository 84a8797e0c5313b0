Imports FENRIZA.Court.Business

''' <summary>
''' Pro-rata distribution: a disbursement's share of a payment is its part of what is owed,
''' cut (not rounded) to cents.
''' </summary>
Public Class ProRataTests

  <Fact>
  Public Sub AShareIsItsPartOfThePayment()
    Using disbs As New cFeeDisbursementThumbnails(1, 1)
      ' 100 owed out of 300, paying 60: the share is 20.00
      Assert.Equal(20D, disbs.DivideWithCommonSense(100D / 300D, 1D / 60D))
    End Using
  End Sub

  <Fact>
  Public Sub ASharesThirdDecimalIsDropped()
    Using disbs As New cFeeDisbursementThumbnails(1, 1)
      Assert.Equal(0.66D, disbs.DivideWithCommonSense(2D, 3D))
    End Using
  End Sub
End Class
