Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Clearing a text field that holds text (assigning Nothing, as a cleared bound field or a null
''' column does) and saving the row: the field reads and is saved as an empty string.
''' </summary>
Public Class TextFieldClearTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  <Theory>
  <InlineData(GetType(cMasterGL), "GLCode")>
  <InlineData(GetType(cPackageCaseDocket), "RejectReason")>
  <InlineData(GetType(cPaymentPlanSchedule), "TermType")>
  <InlineData(GetType(cProduct), "ProductName")>
  <InlineData(GetType(cQuerySaveHeader), "SourceTableName")>
  <InlineData(GetType(cRecordingDocumentType), "GrantorCasePartyTypes")>
  <InlineData(GetType(cRenreTia), "CaseNumber")>
  <InlineData(GetType(cRenreTiaDetail), "BidderName")>
  <InlineData(GetType(cSentenceTemplate), "CourtChargeLevel")>
  <InlineData(GetType(cSequenceNumber), "SequenceType")>
  Public Sub AFieldClearedWithNothingIsSavedEmpty(ByVal rowType As Type, ByVal field As String)
    Dim row As FENRIZABaseClassItem = CType(Activator.CreateInstance(rowType, _db, CType(Nothing, cGlobal)), FENRIZABaseClassItem)
    Dim text = rowType.GetProperty(field)
    text.SetValue(row, "ABC")
    row.Save()
    _srv.ClearCalls()

    text.SetValue(row, Nothing)
    Assert.Equal("", text.GetValue(row))
    row.Save()
    Assert.Equal("", _srv.Calls.First(Function(c) c.Text.Contains("UPDATE ")).Values("@" & field))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
