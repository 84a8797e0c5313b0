Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The child rows of a storage container and of a storage item, read through FENRIZADataBase
''' against the FakeSqlServer on 127.0.0.1 before and after the key is set to another row.
''' </summary>
Public Class StorageChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  Private Function LastKey(ByVal table As String, ByVal param As String) As Integer
    Return Convert.ToInt32(_srv.Calls.Last(Function(c) c.Text.Contains("FROM " & table & " ")).Values(param))
  End Function

  <Fact>
  Public Sub ChildContainersAreReadAgainForANewStorageContainerID()
    Dim sc As New cStorageContainer(_db, Nothing)
    sc.StorageContainerID = 3
    sc.ChildContainers.Count()
    sc.StorageContainerID = 4
    sc.ChildContainers.Count()
    Assert.Equal(4, LastKey("tblChildContainer", "@StorageContainerID"))
  End Sub

  <Fact>
  Public Sub GroupsAreReadAgainForANewStorageItemID()
    Dim si As New cStorageItem(_db, Nothing)
    si.StorageItemID = 11
    si.StorageItemGroups.Count()
    si.StorageItemID = 12
    si.StorageItemGroups.Count()
    Assert.Equal(12, LastKey("tblStorageItemGroup", "@StorageItemID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
