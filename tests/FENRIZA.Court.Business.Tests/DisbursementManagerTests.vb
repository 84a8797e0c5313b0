Imports FENRIZA.Court.Business

''' <summary>
''' A bond refund split by cDisbursementManager: the money left after fees and checks goes either
''' to the depositor or, when claimed, to the county, never to both.
''' </summary>
Public Class DisbursementManagerTests

  <Fact>
  Public Sub TheRemainderGoesBackToTheDepositorWhenTheCountyClaimIsWithdrawn()
    For Each muni In {False, True}
      Dim dm As New cDisbursementManager(muni)
      dm.AmountToDisburse = 100D
      dm.ClaimRemainderForCounty = True
      Assert.Equal(100D, dm.ClaimRemainderAmount)
      Assert.Equal(0D, dm.AmountToRefundToDepositor)

      dm.ClaimRemainderForCounty = False
      Assert.Equal(100D, dm.AmountToRefundToDepositor)
      Assert.Equal(0D, dm.ClaimRemainderAmount)
    Next
  End Sub

End Class
