Imports System.Xml
Imports System.Xml.Serialization
Imports FENRIZA.Court.Business

''' <summary>
''' Laserfiche image request: one COWIMAGEDATA file holding the case's IMAGEINFO; columns left
''' empty are not written.
''' </summary>
Public Class LaserficheRequestTests

  <Fact>
  Public Sub TheRequestHoldsTheCasesImageInfoWithoutEmptyColumns()
    Dim request As New LaserficheImageRequest() With {.ImageInfo = New LaserficheImageInfo() With {.RecordType = "CRIMINAL", .CourtCaseNumber = "2024-CF-000123", .DLState = "FL"}}
    Dim namespaces As New XmlSerializerNamespaces(New XmlQualifiedName() {XmlQualifiedName.Empty})
    Dim xml = FENRIZAXmlSerialization.SerializeUtf8(request, namespaces)
    Assert.EndsWith("<COWIMAGEDATA><IMAGEINFO><RecordType>CRIMINAL</RecordType><CourtCaseNumber>2024-CF-000123</CourtCaseNumber><DLState>FL</DLState></IMAGEINFO></COWIMAGEDATA>", xml)
  End Sub
End Class
