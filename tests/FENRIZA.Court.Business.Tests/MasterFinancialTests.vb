Imports FENRIZA.Court.Business

''' <summary>
''' Applying the payments of a receipt (cMasterFinancial.ApplyPayments), with the globals of a
''' data layer on the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class MasterFinancialTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ABatchReceiptStillAppliesAfterTheCaseOfAFeeDrivenRelatedFeeIsRemoved()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    g.Load("Court")
    Using mf As New cMasterFinancial(g)
      mf.Mode = ReceiptMode.BatchTransaction
      mf.AddItem(New cCaseMasterFinancial(-1, "", "", 0, g))
      mf.AddItem(New cCaseMasterFinancial(5, "CR-5", "DOE", 1, g))
      ' A non-case fee of 10 brought on by fee 50 of case 5; then case 5 leaves the receipt.
      Dim related As New cFeeThumbnail(Nothing, 10D)
      related.RelatedParentObjectCaseID = 5
      related.RelatedParentObjectID = 50
      related.RelatedParentObjectType = GetType(cFeeThumbnail)
      mf(-1).Fees.AddItem(related)
      mf.RemoveCase(5)

      Assert.Null(Record.Exception(Sub() mf.ApplyPayments(g)))
    End Using
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
