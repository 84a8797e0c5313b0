Imports FENRIZA.SharedRemoting

''' <summary>
''' Load, insert, update and delete of a table class, run through FENRIZADataBase and SqlClient
''' against the FakeSqlServer on 127.0.0.1, which records the SQL and parameters it receives.
''' </summary>
Public Class TableMappingTests
  Implements IDisposable

  ''' <summary>
  ''' Each test class instance gets its own fake server, so the calls it records and the results
  ''' queued on it never leak from one test into another.
  ''' </summary>
  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    ' The database object reaches the fake over its connection string; disposing it before the
    ' fake (see Dispose) keeps that order.
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    ' Party 9 is what the save tests expect to see as @CreateByUserID on insert and as
    ' @ModifyByUserID on update.
    _db.CurrentUser.PartyID = 9
    ' The key is text found in the item load query ("... FROM tblWidget WITH(NOLOCK) ..."), so
    ' Load(7) gets this one-row table.
    _srv.AddResult("FROM tblWidget", Rows(New Object() {7, "Sprocket", 3, True}))
    ' The collection load query uses the bracketed name "FROM [tblWidget]", so it and the
    ' command-based loads get both rows, 7 and 8.
    _srv.AddResult("FROM [tblWidget]", Rows(New Object() {7, "Sprocket", 3, True}, New Object() {8, "Gear", 11, False}))
  End Sub

  ''' <summary>
  ''' Builds a table with the eight mapped columns in the order the expected SELECT lists them. Each
  ''' array supplies WidgetID, Name, Amount and Active. The audit columns are fixed for every row:
  ''' creator 1, created 2020-01-02, modifier and modify date DBNull.
  ''' </summary>
  Private Shared Function Rows(ParamArray values As Object()()) As DataTable
    Dim t As New DataTable()
    t.Columns.Add("WidgetID", GetType(Integer))
    t.Columns.Add("Name", GetType(String))
    t.Columns.Add("Amount", GetType(Integer))
    t.Columns.Add("Active", GetType(Boolean))
    t.Columns.Add("CreateByUserID", GetType(Integer))
    t.Columns.Add("CreateDate", GetType(Date))
    t.Columns.Add("ModifyByUserID", GetType(Integer))
    t.Columns.Add("ModifyDate", GetType(Date))
    For Each v As Object() In values
      ' DBNull for the modify columns mirrors a row that was never updated.
      t.Rows.Add(v(0), v(1), v(2), v(3), 1, New Date(2020, 1, 2), DBNull.Value, DBNull.Value)
    Next
    Return t
  End Function

  ''' <summary>
  ''' Loads widget 7 ("Sprocket", amount 3) and then forgets the load's SELECT, so the recorded
  ''' calls hold only what the test's own Save or Delete sends.
  ''' </summary>
  Private Function LoadedWidget() As cWidget
    Dim w As New cWidget(_db)
    w.Load(7)
    _srv.ClearCalls()
    Return w
  End Function

  ''' <summary>
  ''' Single throws unless exactly one recorded statement begins with the prefix, so each lookup
  ''' also asserts the statement was sent once. The comparison is ordinal and case-sensitive.
  ''' </summary>
  Private Function CallStarting(ByVal prefix As String) As FakeSqlServer.SqlCall
    Return _srv.Calls.Single(Function(c) c.Text.StartsWith(prefix, StringComparison.Ordinal))
  End Function

  <Fact>
  Public Sub LoadByIdSelectsTheMappedColumnsAndFillsTheItem()
    Dim w As New cWidget(_db)
    ' Load returns the number of rows read, here 1.
    Assert.Equal(1, w.Load(7))

    Dim c = CallStarting("SELECT ")
    ' The id is written into the WHERE text as the literal 7 rather than sent as a parameter.
    Assert.Equal("SELECT WidgetID, Name, Amount, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate FROM tblWidget WITH(NOLOCK) WHERE WidgetID = 7", c.Text)
    Assert.Equal("Sprocket", w.Name)
    Assert.Equal(3, w.Amount)
    Assert.True(w.Active)
    Assert.Equal(New Date(2020, 1, 2), w.CreateDate)
    ' Filling the fields from the row must not count as a change, or the next Save would write
    ' them back.
    Assert.False(w.IsDirty)
  End Sub

  <Fact>
  Public Sub CollectionLoadReadsEveryRowKeyedById()
    Using ws As New cWidgets(_db)
      Assert.Equal(2, ws.Load())
      ' FieldByName reads the value by column name without casting to cWidget; item 8 is the
      ' second row.
      Assert.Equal("Gear", ws.GetFENRIZABaseItemByID(8).FieldByName("Name"))
      Assert.Equal(3, DirectCast(ws.GetFENRIZABaseItemByID(7), cWidget).Amount)
    End Using
    ' The collection query differs from the item query: it has a SET NOCOUNT ON prefix, the
    ' bracketed table name and "WITH  (NOLOCK)". TrimEnd drops any trailing whitespace before the
    ' exact comparison.
    Assert.Equal("SET NOCOUNT ON;SELECT WidgetID, Name, Amount, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate FROM [tblWidget] WITH  (NOLOCK)", _srv.Calls.Single().Text.TrimEnd())
  End Sub

  <Fact>
  Public Sub SaveOfANewItemInsertsTheSetColumnsTakesTheIdentityAndAudits()
    Dim w As New cWidget(_db)
    w.Name = "Bolt"
    w.Amount = 5
    ' Only Name and Amount are set; ID is still 0, so Save takes the insert path.
    Assert.True(w.Save() > 0)

    Assert.Equal(42, w.ID)
    Dim insert = CallStarting("INSERT INTO tblWidget")
    ' WidgetID, the primary key, is left out. Every other mapped column is listed, including
    ' Active, which was never set, and the four audit columns.
    Assert.Equal("INSERT INTO tblWidget (Name,Amount,Active,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate) VALUES (@Name,@Amount,@Active,@CreateByUserID,@CreateDate,@ModifyByUserID,@ModifyDate)", insert.Text)
    Assert.Equal("Bolt", insert.Values("@Name"))
    ' Insert parameters are compared as strings ("5", "9"), while the update test compares
    ' integers.
    Assert.Equal("5", insert.Values("@Amount"))
    Assert.Equal("9", insert.Values("@CreateByUserID"))
    ' Both dates get the same value on insert.
    Assert.Equal(insert.Values("@CreateDate"), insert.Values("@ModifyDate"))
    Assert.Contains(_srv.Calls, Function(c) c.Text = "SELECT @@IDENTITY")

    Dim audit = CallStarting("INSERT INTO tblAudit")
    Assert.Equal("INSERT", audit.Values("@Action"))
    Assert.Equal("tblWidget", audit.Values("@SourceTableName"))
    Assert.Equal(42, audit.Values("@SourceTableID"))
    ' Name is the only cWidget column marked OBTS:=True, and the audit row is expected to carry
    ' @OBTS as "1".
    Assert.Equal("1", audit.Values("@OBTS"))
    Assert.Contains("<Name>Bolt</Name>", CStr(audit.Values("@NewXML")))
    Assert.False(w.IsDirty)
  End Sub

  <Fact>
  Public Sub SaveOfAChangedItemUpdatesOnlyTheChangedColumnsAndAuditsOldAndNew()
    Dim w As cWidget = LoadedWidget()
    w.Name = "Cog"
    Assert.Equal(1, w.Save())

    Dim update = CallStarting("SET NOCOUNT OFF; UPDATE")
    ' The update sets ModifyByUserID by parameter and ModifyDate by the server's GETDATE(), then
    ' only the changed Name. Amount, Active and the create columns are not sent.
    Assert.Equal("SET NOCOUNT OFF; UPDATE tblWidget SET  ModifyByUserID = @ModifyByUserID  , ModifyDate = GETDATE()  , Name = @Name WHERE WidgetID = @WidgetID", update.Text)
    Assert.Equal("Cog", update.Values("@Name"))
    Assert.Equal(9, update.Values("@ModifyByUserID"))
    Assert.Equal(7, update.Values("@WidgetID"))

    Dim audit = CallStarting("INSERT INTO tblAudit")
    Assert.Equal("UPDATE", audit.Values("@Action"))
    ' Both audit snapshots hold only the changed column, the loaded value before and the new one
    ' after.
    Assert.Equal("<Name>Sprocket</Name>", audit.Values("@OldXml"))
    Assert.Equal("<Name>Cog</Name>", audit.Values("@NewXML"))
    Assert.False(w.IsDirty)
  End Sub

  <Fact>
  Public Sub UpdateThatTouchesNoRowKeepsTheChangesAndWritesNoAudit()
    Dim w As cWidget = LoadedWidget()
    w.Amount = 4
    ' The fake now reports that no row was updated.
    _srv.RowsAffected = 0

    ' Save returns the affected row count, 0 here. The change flag on Amount stays set, so a later
    ' Save resends it, and no audit row is written for a write that did nothing.
    Assert.Equal(0, w.Save())
    Assert.True(w.HasFieldChanged("Amount"))
    Assert.DoesNotContain(_srv.Calls, Function(c) c.Text.StartsWith("INSERT INTO tblAudit"))
  End Sub

  <Fact>
  Public Sub DeleteRemovesTheRowByIdAndAuditsTheWholeRow()
    Dim w As cWidget = LoadedWidget()
    w.Delete(True)

    Dim delete = CallStarting("DELETE FROM")
    ' Unlike the load, the delete sends the key as the parameter @ID.
    Assert.Equal("DELETE FROM tblWidget WHERE WidgetID = @ID", delete.Text)
    Assert.Equal(7, delete.Values("@ID"))
    Dim audit = CallStarting("INSERT INTO tblAudit")
    Assert.Equal("DELETE", audit.Values("@Action"))
    ' The DELETE audit keeps the removed row's values in @OldXml.
    Assert.Contains("Sprocket", CStr(audit.Values("@OldXml")))
    ' After the delete, the item's fields are back at their defaults ("" for Name).
    Assert.Equal("", w.Name)
  End Sub

  <Fact>
  Public Sub CollectionLoadsFromADataTableReadThroughACommandAndFindsItemsByField()
    Using ws As New cWidgets(_db)
      Dim cmd = _db.GetCommand("SELECT WidgetID, Name, Amount, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate FROM [tblWidget] WHERE Amount > @Amount")
      cmd.Parameters.Add(_db.Param("@Amount", 1))
      ' Load with a DataTable fills the collection from rows that were already read and returns
      ' their count.
      Assert.Equal(2, ws.Load(_db.GetDataTable(cmd)))
      Dim gear As cWidget = ws.GetItemByFieldValue("Name", "Gear")
      Assert.Equal(8, gear.ID)
      Assert.False(gear.Active)
      ' A value no item holds gives Nothing rather than an error.
      Assert.Null(ws.GetItemByFieldValue("Name", "Nut"))
    End Using
    ' The only statement sent is the command's own SELECT, and its parameter keeps the integer 1.
    Assert.Equal(1, _srv.Calls.Single().Values("@Amount"))
  End Sub

  <Fact>
  Public Sub AByteParamIsSentAsItsByteValue()
    Dim cmd = _db.GetCommand("SELECT WidgetID, Name, Amount, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate FROM [tblWidget] WHERE Amount > @Amount")
    ' With DbType.Byte given, the value arrives as the Byte 5, not widened to Integer.
    cmd.Parameters.Add(_db.Param("@Amount", CByte(5), DbType.Byte))
    Assert.Equal(2, _db.GetDataTable(cmd).Rows.Count)
    Assert.Equal(CByte(5), _srv.Calls.Single().Values("@Amount"))
  End Sub

  <Fact>
  Public Sub DeleteParentCompleteIsRaisedOnceTheDeleteHasRunAndTheRowIsCleared()
    Dim w As cWidget = LoadedWidget()
    Dim seen As IPTGRow = Nothing
    Dim deletesBefore As Integer = -1
    ' The handler records the row it receives and counts the DELETE statements sent so far. A
    ' count of 1 proves the event is raised after the DELETE has run.
    AddHandler w.DeleteParentComplete, Sub(row As IPTGRow)
                                         seen = row
                                         deletesBefore = _srv.Calls.Where(Function(c) c.Text.StartsWith("DELETE FROM")).Count()
                                       End Sub
    w.Delete(True)
    Assert.Same(w, seen)
    Assert.Equal(1, deletesBefore)
    Assert.Equal("", w.Name)
  End Sub

  ''' <summary>
  ''' The database is disposed before the fake server it connects to.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
