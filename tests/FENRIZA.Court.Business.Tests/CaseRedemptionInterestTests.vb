Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The interest a redemption owes on the redeemers before its most recent prior one
''' (cCaseRedemption.OtherPriorRedeemerInterest): each earlier redeemer's per-diem over the days
''' from its payment to the end date of the redemption that followed it.
''' </summary>
Public Class CaseRedemptionInterestTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  <Fact>
  Public Sub AnEarlierRedeemerEarnsFromItsPaymentToTheNextRedemptionsEnd()
    Dim reds As New cCaseRedemptions(_db, New cGlobal())
    With reds.CreateNew()
      .Priority = 1 : .RedemptionPaymentReceivedDate = New Date(2024, 2, 10) : .RedemptionEndDate = New Date(2024, 2, 29) : .InterestPerDiem = 2D
    End With
    With reds.CreateNew()
      .Priority = 2 : .RedemptionPaymentReceivedDate = New Date(2024, 3, 10) : .RedemptionEndDate = New Date(2024, 3, 31) : .InterestPerDiem = 3D
    End With
    Dim latest As cCaseRedemption = reds.CreateNew()
    latest.Priority = 3 : latest.RedemptionEndDate = New Date(2024, 4, 30)

    ' The first redeemer paid on 10 February; the second redemption ended on 31 March: 50 days
    ' at 2.00.
    Assert.Equal(100D, latest.OtherPriorRedeemerInterest)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
