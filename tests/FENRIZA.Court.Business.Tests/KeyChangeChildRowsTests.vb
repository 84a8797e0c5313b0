Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Child rows cached by a record (evidence storage items, e-file parcels, ICP sentencing buttons)
''' read again after the record's key changes, against the FakeSqlServer on 127.0.0.1, which
''' answers every read with no rows and records the key asked for.
''' </summary>
Public Class KeyChangeChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  Private Function LastKeyRead(ByVal table As String, ByVal param As String) As Object
    Return _srv.Calls.Last(Function(c) c.Text.Contains("FROM " & table & " ")).Values(param)
  End Function

  <Fact>
  Public Sub AnEvidenceGivenAnotherKeyReadsTheStorageItemsOfThatKey()
    Dim ev As New cEvidence(_db, Nothing)
    ev.EvidenceID = 5
    ev.StorageItems.Count()
    ev.EvidenceID = 6
    ev.StorageItems.Count()
    Assert.Equal(6, LastKeyRead("tblStorageItem", "@EvidenceID"))
  End Sub

  <Fact>
  Public Sub AnEfileGivenAnotherKeyReadsTheParcelsOfThatKey()
    Dim ef As New cEfile(_db, Nothing)
    ef.EfileID = 5
    ef.EFileParcels.Count()
    ef.EfileID = 6
    ef.EFileParcels.Count()
    Assert.Equal(6, LastKeyRead("tblEFileParcel", "@EFileID"))
  End Sub

  <Fact>
  Public Sub AnIcpPresentationGivenAnotherKeyReadsTheSentencingButtonsOfThatKey()
    Dim icp As New cIcpPresentation(_db, Nothing)
    icp.IcpPresentationID = 5
    icp.IcpPresentationSentencingButtons.Count()
    icp.IcpPresentationID = 6
    icp.IcpPresentationSentencingButtons.Count()
    Assert.Equal(6, LastKeyRead("tblIcpPresentationSentencingButton", "@IcpPresentationID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
