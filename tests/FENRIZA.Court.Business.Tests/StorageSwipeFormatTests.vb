Imports FENRIZA.Court.Business

''' <summary>
''' Reading a storage item's swipe text by its format (cFormatInfo): each {{field}} is the text
''' between the separators around it.
''' </summary>
Public Class StorageSwipeFormatTests

  <Fact>
  Public Sub ASwipeGivesEveryFieldOfItsFormatEvenWhenSeparatorsAreMissing()
    Dim format As New cFormatInfo(Nothing)
    format.ApplyFormat("{{A}}-{{B}}/{{C}}")
    Assert.Equal("12", format.GetFieldValue("A", "12/34"))
    Assert.Equal("", format.GetFieldValue("B", "12/34"))
    Assert.Equal("34", format.GetFieldValue("C", "12/34"))
    Assert.Equal("", format.GetFieldValue("C", "12"))
  End Sub

End Class
