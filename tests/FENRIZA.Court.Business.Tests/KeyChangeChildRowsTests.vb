Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Child rows cached by a record, read again after the record's key setter is given another key,
''' against the FakeSqlServer on 127.0.0.1. The server answers each read of a child table with one
''' child row whose ID is ten times the key asked for (and every other read with no rows), so the
''' cached collection shows which key it was read for. Each key setter is its own code, so every
''' class (and each collection group) has its own row.
''' </summary>
Public Class KeyChangeChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase
  ''' <summary>The child tables answered with a row: "FROM tblX " to the child row class.</summary>
  Private ReadOnly _childTypes As New Dictionary(Of String, Type)
  ''' <summary>The parameter of the parent key in the child reads ("@EvidenceID").</summary>
  Private _keyParam As String

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _srv.Answer = AddressOf ChildRowOfTheKeyAsked
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  Private Function ChildRowOfTheKeyAsked(ByVal c As FakeSqlServer.SqlCall) As DataTable
    For Each kv In _childTypes
      If Not c.Text.Contains(kv.Key) Then Continue For
      Dim key As Integer = CInt(c.Values(_keyParam))
      Dim child = NewRow(kv.Value)
      Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{child.IDFieldName, key * 10}, {_keyParam.Substring(1), key}}
      Return RowTables.RowOf(kv.Value, values)
    Next
    Return Nothing
  End Function

  Private Function NewRow(ByVal rowType As Type) As FENRIZABaseClassItem
    Return CType(Activator.CreateInstance(rowType, _db, CType(Nothing, cGlobal)), FENRIZABaseClassItem)
  End Function

  ''' <summary>The row class a collection class holds (the T of its FENRIZABaseClassCollection(Of T)).</summary>
  Private Shared Function ItemTypeOf(ByVal collectionType As Type) As Type
    Dim t = collectionType
    While Not (t.IsGenericType AndAlso t.GetGenericTypeDefinition() Is GetType(FENRIZABaseClassCollection(Of )))
      t = t.BaseType
    End While
    Return t.GetGenericArguments()(0)
  End Function

  Private Function LastKeyRead(ByVal table As String) As Integer
    Return Convert.ToInt32(_srv.Calls.Last(Function(c) c.Text.Contains(table)).Values(_keyParam))
  End Function

  <Theory>
  <InlineData(GetType(cEfile), "EfileID", "EFileParcels")>
  <InlineData(GetType(cEvidence), "EvidenceID", "StorageItems")>
  <InlineData(GetType(cIcpPresentation), "IcpPresentationID", "IcpPresentationSentencingButtons")>
  <InlineData(GetType(cPurge), "PurgeID", "Evidences")>
  <InlineData(GetType(cScanBatch), "ScanBatchID", "ScanBatchQueues")>
  <InlineData(GetType(cStorageContainer), "StorageContainerID", "ChildContainers")>
  <InlineData(GetType(cStorageItem), "StorageItemID", "StorageItemGroups")>
  <InlineData(GetType(cTransaction), "TransactionID", "TransactionDetails", "TransactionPayments")>
  <InlineData(GetType(cTransactionDetail), "TransactionDetailID", "TransactionDetailFeeDisbursements")>
  Public Sub ARecordGivenAnotherKeyReadsTheChildRowsOfThatKey(ByVal rowType As Type, ByVal keyProperty As String, ByVal ParamArray collections As String())
    Dim row = NewRow(rowType)
    _keyParam = "@" & keyProperty
    Dim tables As New List(Of String)
    For Each name In collections
      Dim childType = ItemTypeOf(rowType.GetProperty(name).PropertyType)
      Dim table = "FROM " & NewRow(childType).GetTableName & " "
      _childTypes(table) = childType
      tables.Add(table)
    Next
    Dim key = rowType.GetProperty(keyProperty)
    Dim childIDs = Function(name As String) CType(rowType.GetProperty(name).GetValue(row), IEnumerable).Cast(Of FENRIZABaseClassItem)().Select(Function(c) c.ID).ToList()

    key.SetValue(row, 5)
    For Each name In collections
      Assert.Equal({50}, childIDs(name))
    Next
    key.SetValue(row, 6)
    For Each name In collections
      Assert.Equal({60}, childIDs(name))
    Next
    For Each table In tables
      Assert.Equal(6, LastKeyRead(table))
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
