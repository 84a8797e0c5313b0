Imports FENRIZA.Court.Business

''' <summary>
''' Interest on a case fee: each accrual period earns simple or compound interest on its
''' principal over a 365-day year; the last period of a run counts its end day too.
''' </summary>
Public Class InterestTests

  Private Shared Function Period(type As cCaseFee.eInterestType) As cInterestAccrual
    Return New cInterestAccrual With {.Principal = 1000D, .Percentage = 0.05D, .StartDate = New Date(2024, 1, 1), .EndDate = New Date(2024, 1, 31), .InterestType = type}
  End Function

  <Fact>
  Public Sub SimpleInterestAccruesOnThePrincipalForTheDaysOfThePeriod()
    Dim p = Period(cCaseFee.eInterestType.Simple)
    p.Calculate()
    Assert.True(p.Calculated)
    Assert.Equal(4.11D, p.InterestAccrued)
  End Sub

  <Fact>
  Public Sub TheLastPeriodCountsItsEndDay()
    Dim p = Period(cCaseFee.eInterestType.Simple)
    p.Calculate(True)
    Assert.Equal(4.25D, p.InterestAccrued)
  End Sub

  <Fact>
  Public Sub CompoundInterestEarnsOnEarlierInterest()
    Dim p = Period(cCaseFee.eInterestType.Compound)
    p.Calculate()
    Assert.Equal(4.12D, p.InterestAccrued)
  End Sub

  <Fact>
  Public Sub APeriodWithoutAnEndDateIsNotCalculated()
    Dim p = Period(cCaseFee.eInterestType.Simple)
    p.EndDate = Nothing
    p.Calculate()
    Assert.False(p.Calculated)
    Assert.Equal(0D, p.InterestAccrued)
  End Sub
End Class
