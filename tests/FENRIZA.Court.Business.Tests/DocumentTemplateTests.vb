Imports FENRIZA.Court.Business

''' <summary>
''' Template merge: a template field is evaluated against the object the parser owns.
''' </summary>
Public Class DocumentTemplateTests

  Public Class HearingInfo
    Public Property Location As String
  End Class

  <Fact>
  Public Sub AFieldTakesTheValueOfTheOwnersMember()
    Using parser As New ElvaRo.FENRIZAParser(False, False)
      parser.OwnerObject = New HearingInfo With {.Location = "Courtroom 4"}
      Assert.Equal("Courtroom 4", BaseDocumentTemplate.Parse("Location", parser))
    End Using
  End Sub

  <Fact>
  Public Sub AFieldTheOwnerDoesNotHaveMergesBlank()
    Using parser As New ElvaRo.FENRIZAParser(False, False)
      parser.OwnerObject = New HearingInfo With {.Location = "Courtroom 4"}
      Assert.Equal("", BaseDocumentTemplate.Parse("JudgeName", parser))
    End Using
  End Sub
End Class
