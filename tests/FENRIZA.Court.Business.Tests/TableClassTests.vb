Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A court table class (cDivision over tblDivision) saving and deleting through FENRIZADataBase
''' and SqlClient against the FakeSqlServer on 127.0.0.1, which records the SQL it receives.
''' </summary>
Public Class TableClassTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' This is one tblDivision row for DivisionID 3; the values in Rows.Add follow the column
    ' order, so the six integer columns come first: DivisionID 3, CountyBranchID 0,
    ' AssignJudgeMethod 2, then 1, 1, 1.
    Dim t As New DataTable()
    For Each col In {"DivisionID", "CountyBranchID", "AssignJudgeMethod", "CreateByUserID", "ModifyByUserID", "CourtID"}
      t.Columns.Add(col, If(col = "AssignJudgeMethod", GetType(Short), GetType(Integer))) ' AssignJudgeMethod is a smallint
    Next
    t.Columns.Add("DivisionCode", GetType(String))
    t.Columns.Add("DivisionName", GetType(String))
    t.Columns.Add("CaseLoadPercent", GetType(Decimal))
    t.Columns.Add("CreateDate", GetType(Date))
    t.Columns.Add("ModifyDate", GetType(Date))
    t.Rows.Add(3, 0, 2, 1, 1, 1, "CIV", "Civil", 0.5D, New Date(2020, 1, 2), New Date(2020, 1, 2))
    ' This table is registered under the text FROM tblDivision, and the Load(3) calls below read
    ' this row.
    _srv.AddResult("FROM tblDivision", t)
  End Sub

  ''' <summary>
  ''' Returns the first recorded call whose text contains the given text anywhere; First throws if
  ''' no call matches.
  ''' </summary>
  Private Function CallStarting(ByVal text As String) As FakeSqlServer.SqlCall
    Return _srv.Calls.First(Function(c) c.Text.Contains(text))
  End Function

  <Fact>
  Public Sub ANewDivisionIsInsertedAChangedOneUpdatedAndADeletedOneRemoved()
    Dim d As New cDivision(_db, Nothing)
    d.DivisionCode = "FAM"
    d.DivisionName = "Family"
    Assert.True(d.Save() > 0)
    Dim insert = CallStarting("INSERT INTO tblDivision")
    Assert.Contains("DivisionCode", insert.Text)
    ' The key is not sent with the insert; the assertion that follows checks the ID the new
    ' division holds once Save returns.
    Assert.DoesNotContain("DivisionID", insert.Text)
    Assert.Equal("FAM", insert.Values("@DivisionCode"))
    Assert.Equal(42, d.DivisionID)

    Dim loaded As New cDivision(_db, Nothing)
    Assert.Equal(1, loaded.Load(3))
    ' Calls made by Load are dropped so that CallStarting finds the UPDATE of this Save.
    _srv.ClearCalls()
    loaded.DivisionName = "Civil Division"
    Assert.Equal(1, loaded.Save())
    Dim update = CallStarting("UPDATE tblDivision SET")
    Assert.Contains("DivisionName = @DivisionName", update.Text)
    ' The update ends with a WHERE clause on DivisionID alone.
    Assert.EndsWith("WHERE DivisionID = @DivisionID", update.Text)
    Assert.Equal("Civil Division", update.Values("@DivisionName"))

    loaded.Delete(True)
    Assert.Equal("DELETE FROM tblDivision WHERE DivisionID = @ID", CallStarting("DELETE FROM").Text)
    ' The delete binds the loaded row's ID, 3, to @ID.
    Assert.Equal(3, CallStarting("DELETE FROM").Values("@ID"))
  End Sub

  <Fact>
  Public Sub ACodeLongerThanItsColumnIsRefused()
    Dim d As New cDivision(_db, Nothing)
    ' A 51-character code exceeds the column, so the setter throws and the code keeps its empty
    ' starting value.
    Assert.Throws(Of ElvaRo.MaxLengthExceededException)(Sub() d.DivisionCode = New String("X"c, 51))
    Assert.Equal("", d.DivisionCode)
  End Sub

  <Fact>
  Public Sub ACourtTypeWithPrivateBaseFieldsLoadsAndChanges()
    ' cBaseCourtType keeps its backing fields Private in the base class: loading and changing must still reach them.
    Dim t As New DataTable()
    ' This adds one column per private instance field declared on cBaseCourtType, named without
    ' its first character, so a field named one character plus CourtTypeID gives column
    ' CourtTypeID; fields starting with _FKT_ get no column.
    For Each f In GetType(cBaseCourtType).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
      If f.IsPrivate AndAlso Not f.Name.StartsWith("_FKT_") Then t.Columns.Add(f.Name.Substring(1), f.FieldType)
    Next
    Dim row As DataRow = t.NewRow()
    ' Columns not set here keep the DataTable default of DBNull in the row that Load reads.
    row("CourtTypeID") = 5 : row("CourtType") = "CA" : row("CourtTypeDescription") = "Circuit Civil"
    t.Rows.Add(row)
    _srv.AddResult("FROM tblCourtType", t)
    Dim ct As New cCourtType(_db, Nothing)
    Assert.Equal(1, ct.Load(5))
    Assert.Equal(5, ct.CourtTypeID)
    ct.CourtTypeDescription = "Circuit Civil Division"
    Assert.Equal("Circuit Civil Division", ct.CourtTypeDescription)
  End Sub

  <Fact>
  Public Sub ASentenceCommitmentClearedWithNothingIsSavedEmpty()
    ' The key ends in a space, so statement text naming a longer table that begins with
    ' tblCaseChargeSentence does not contain it.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM tblCaseChargeSentence ", RowOf(GetType(cCaseChargeSentence), New Dictionary(Of String, Object) From {{"CaseChargeSentenceID", 7}, {"Commitment", "JAIL"}})}})
    Dim s As New cCaseChargeSentence(_db, Nothing)
    Assert.Equal(1, s.Load(7))
    ' A bound control clears the field with Nothing: the row is updated with the field empty.
    s.Commitment = Nothing
    Assert.Equal(1, s.Save())
    Assert.Equal("", CallStarting("UPDATE tblCaseChargeSentence SET").Values("@Commitment"))
  End Sub

  <Fact>
  Public Sub ACodeSetToNothingIsClearedAndSaved()
    Dim d As New cDivision(_db, Nothing)
    d.Load(3)
    d.DivisionCode = Nothing
    ' Assigning Nothing leaves the code reading empty before any save.
    Assert.Equal("", d.DivisionCode)
    Assert.Equal(1, d.Save())
    Assert.Equal("", CallStarting("UPDATE tblDivision SET").Values("@DivisionCode"))
  End Sub

  <Fact>
  Public Sub AStatusCodeSetToNothingIsClearedAndSaved()
    _srv.AddResult("FROM tblCourtTypeProcessActionTypeStatus", RowOf(GetType(cCourtTypeProcessActionTypeStatus), New Dictionary(Of String, Object) From {{"CourtTypeProcessActionTypeStatusID", 7}, {"StatusCode", "OPEN"}}))
    Dim s As New cCourtTypeProcessActionTypeStatus(_db, Nothing)
    s.Load(7)
    s.StatusCode = Nothing
    Assert.Equal(1, s.Save())
    Assert.Equal("", CallStarting("UPDATE tblCourtTypeProcessActionTypeStatus SET").Values("@StatusCode"))
  End Sub

  <Fact>
  Public Sub CourtTypeDivisionsThatFailedToLoadAreReadAgain()
    _srv.AddResult("FROM tblCourtTypeDivision", RowOf(GetType(cCourtTypeDivision), New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 8}, {"DivisionID", 3}}))
    Dim d As New cDivision(_db, Nothing)
    d.Load(3)
    ' From here every statement containing this text fails, so the first read of
    ' CourtTypeDivisions throws; once FailOn is cleared, the next read must query again and find
    ' the one row.
    _srv.FailOn = "FROM tblCourtTypeDivision"
    Assert.ThrowsAny(Of Exception)(Function() d.CourtTypeDivisions)
    _srv.FailOn = Nothing
    Assert.Equal(1, d.CourtTypeDivisions.Count)
  End Sub

  <Fact>
  Public Sub CourtTypeDivisionsAreReadAgainForANewDivisionID()
    _srv.AddResult("FROM tblCourtTypeDivision", RowOf(GetType(cCourtTypeDivision), New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 8}, {"DivisionID", 3}}))
    Dim d As New cDivision(_db, Nothing)
    d.Load(3)
    Assert.Equal(1, d.CourtTypeDivisions.Count)
    ' Changing DivisionID must make the next read of CourtTypeDivisions query again; Count forces
    ' that read, and the last such query must carry 4 in @DivisionID.
    d.DivisionID = 4
    d.CourtTypeDivisions.Count()
    Assert.Equal(4, _srv.Calls.Last(Function(c) c.Text.Contains("FROM tblCourtTypeDivision")).Values("@DivisionID"))
  End Sub

  ''' <summary>
  ''' The database is disposed before the fake server it connects to.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
