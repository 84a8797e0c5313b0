Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Clearing a text field that holds text (assigning Nothing, as a cleared bound field or a null
''' column does) on a row saved through the FakeSqlServer on 127.0.0.1: the field reads empty and
''' the row saves again with the column set to an empty string, instead of throwing
''' NullReferenceException.
''' Each generated setter is its own code, so every class (and each field group) has its own row.
''' </summary>
Public Class TextFieldClearTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  <Theory>
  <InlineData(GetType(cCaseChargeRecommendation), "CourtOffenseActivity", "TextField1", "CourtChargeStatus", "SentenceNotes")>
  <InlineData(GetType(cCaseChargeSentence), "ConfinementTypeCode", "DLActionCode", "SentenceAction", "SentenceNotes")>
  <InlineData(GetType(cCheckApproval), "Comment", "Status")>
  <InlineData(GetType(cCitationImport), "Trooper2ID", "Trooper2Unit", "AdditionalDefendants", "Phone", "Misc", "Officer2Name", "CaseFacts")>
  <InlineData(GetType(cDocumentTemplateVersion), "Title")>
  <InlineData(GetType(cJailBookingDocument), "DocketCode")>
  <InlineData(GetType(cJALVEVIA), "CitationNumber")>
  <InlineData(GetType(cMasterGL), "GLCode")>
  <InlineData(GetType(cPackageCaseDocket), "RejectReason")>
  <InlineData(GetType(cPartyUnMerge), "UnMergeSql")>
  <InlineData(GetType(cPaymentPlanSchedule), "TermType")>
  <InlineData(GetType(cProduct), "ProductName")>
  <InlineData(GetType(cQuerySaveHeader), "SourceTableName")>
  <InlineData(GetType(cRecordingDocumentType), "GrantorCasePartyTypes")>
  <InlineData(GetType(cRenreTia), "CaseNumber")>
  <InlineData(GetType(cRenreTiaDetail), "BidderName")>
  <InlineData(GetType(cSentenceTemplate), "CourtChargeLevel", "CourtOffenseActivity", "SentenceNotes", "CourtFinalPlea", "DLActionCode", "SpecialSentenceProvision3", "TrialType")>
  <InlineData(GetType(cSequenceNumber), "SequenceType")>
  <InlineData(GetType(cService), "ServiceName", "ServiceDescription")>
  <InlineData(GetType(cStatute), "StatuteLongDescription", "Chapter")>
  Public Sub TextFieldsHoldingTextClearedWithNothingReadEmptyAndAreSavedEmpty(ByVal rowType As Type, ByVal ParamArray fields As String())
    Dim row As FENRIZABaseClassItem = CType(Activator.CreateInstance(rowType, _db, CType(Nothing, cGlobal)), FENRIZABaseClassItem)
    For Each field In fields
      rowType.GetProperty(field).SetValue(row, "ABC")
    Next
    Assert.Equal(1, row.Save())
    _srv.ClearCalls()

    For Each field In fields
      rowType.GetProperty(field).SetValue(row, Nothing)
    Next
    For Each field In fields
      Assert.Equal("", rowType.GetProperty(field).GetValue(row))
    Next
    Assert.Equal(1, row.Save())

    Dim update = _srv.Calls.First(Function(c) c.Text.Contains("UPDATE " & row.GetTableName & " SET"))
    For Each field In fields
      Assert.Equal("", update.Values("@" & field))
    Next
  End Sub

  <Fact>
  Public Sub ChargeTextFieldsHoldingTextClearedWithNothingReadEmpty()
    ' A charge's changes reach its handlers, which read the court's settings: it needs a loaded cGlobal.
    ' Its Save runs the charge rules, so only what the fields read is checked here.
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim charge As New cCaseCharge(g.Database, g)
    charge.SAOCaseNumber = "ABC"
    charge.TextField1 = "ABC"
    charge.TrialType = "ABC"
    charge.SentenceNotes = "ABC"

    charge.SAOCaseNumber = Nothing
    charge.TextField1 = Nothing
    charge.TrialType = Nothing
    charge.SentenceNotes = Nothing
    Assert.Equal("", charge.SAOCaseNumber)
    Assert.Equal("", charge.TextField1)
    Assert.Equal("", charge.TrialType)
    Assert.Equal("", charge.SentenceNotes)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
