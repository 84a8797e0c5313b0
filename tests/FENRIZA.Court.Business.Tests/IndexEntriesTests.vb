Imports FENRIZA.Court.Business

''' <summary>
''' Placing a document in the record-on-appeal index (cIndexEntries.AddAnItem) when cases are
''' kept apart: a document dated after every document of its case goes right after the last of
''' them, ahead of the next case. A manual start page set again moves the whole page range.
''' </summary>
Public Class IndexEntriesTests

  Private Shared Function Document(ByVal caseNumber As String, ByVal filed As Date) As cIndexEntry
    Dim entry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Document, False)
    entry.CaseNumber = caseNumber
    entry.ItemDate = filed
    Return entry
  End Function

  <Fact>
  Public Sub ALaterDocumentStaysWithItsOwnCase()
    Using entries As New cIndexEntries()
      Dim a1 = Document("2024-CA-0001", New Date(2024, 1, 2))
      Dim b1 = Document("2024-CA-0002", New Date(2024, 1, 5))
      entries.Add(a1)
      entries.Add(b1)
      Dim a2 = Document("2024-CA-0001", New Date(2024, 1, 9))

      entries.AddAnItem(a2, False, False)

      Assert.Same(a2, entries(1))
      Assert.Same(b1, entries(2))
      Assert.Equal(1, a2.Index)
    End Using
  End Sub

  <Fact>
  Public Sub AManualStartPageSetAgainMovesTheWholeRange()
    Dim entry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Document, False)
    For i As Integer = 1 To 3
      entry.Documents.Add(New cRecordDocument())
    Next
    entry.RenumberPages = False
    entry.SetManualStartPage(10)

    entry.SetManualStartPage(20)

    Assert.Equal(20, entry.StartPage)
    Assert.Equal("020 - 022", entry.PageText)
  End Sub

End Class
