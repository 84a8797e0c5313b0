Imports System.IO
Imports FENRIZA.Court.Business

''' <summary>
''' Template merge: the {Field} tokens of a Word template are replaced by the values given for
''' them; a token without a value stays as it is.
''' </summary>
Public Class TemplateMergeTests

  ' A one-paragraph .docx: "Case {CaseNumber} is set in {Location}."
  Private Const TemplateDocx As String = "UEsDBBQAAAAIAH14jl3MVIwQ4AAAAJwBAAATAAAAW0NvbnRlbnRfVHlwZXNdLnhtbH2Qy07DMBBFf8XyFsUTukAIJekCyhJYlA+w7Eli4Zc8bil/z6QtXaDC0r6PM7rd+hC82GMhl2Ivb1UrBUaTrItTL9+3z829XA/d9isjCbZG6uVca34AIDNj0KRSxsjKmErQlZ9lgqzNh54QVm17BybFirE2demQQ/eEo975KjYH/j5hC3qS4vFkXFi91Dl7Z3RlHfbR/qI0Z4Li5NFDs8t0wwYJVwmL8jfgnHvlHYqzKN50qS86sAs+U7Fgk9kFTqr/a67cmcbRGbzkl7ZckkEiHjh4dVGCdvHnfjjOPXwDUEsDBBQAAAAIAH14jl02V97cogAAABgBAAALAAAAX3JlbHMvLnJlbHONzzsOwjAMBuCrRN6pCwNCqGkXhNQVlQNEiZtGNA8l4XV7MjBQxMBo+/dnuekedmY3isl4x2Fd1cDISa+M0xzOw3G1g65tTjSLXBJpMiGxsuIShynnsEdMciIrUuUDuTIZfbQilzJqDEJehCbc1PUW46cBS5P1ikPs1RrY8Az0j+3H0Ug6eHm15PKPE1+JIouoKXO4+6hQvdtVYQHbBhcvti9QSwMEFAAAAAgAfXiOXUZYRM2pAAAA3wAAABEAAAB3b3JkL2RvY3VtZW50LnhtbEWOywrCMBBFfyVkb1NdiJQ+FoIrcaUfkKZjG2gyIZNapfTfTerCzRmGezncsnmbkb3Ak0Zb8X2WcwZWYadtX/HH/bI78aYu56JDNRmwgcW+pWKu+BCCK4QgNYCRlKEDG7MneiNDfH0vZvSd86iAKOrMKA55fhRGasuTssXuk65L8AmhPksCtiTeJtOCX5kmRhCYtmy5opIh7lyzUqRyot/oNv6E4j+2/gJQSwECFAMUAAAACAB9eI5dzFSMEOAAAACcAQAAEwAAAAAAAAAAAAAAgAEAAAAAW0NvbnRlbnRfVHlwZXNdLnhtbFBLAQIUAxQAAAAIAH14jl02V97cogAAABgBAAALAAAAAAAAAAAAAACAAREBAABfcmVscy8ucmVsc1BLAQIUAxQAAAAIAH14jl1GWETNqQAAAN8AAAARAAAAAAAAAAAAAACAAdwBAAB3b3JkL2RvY3VtZW50LnhtbFBLBQYAAAAAAwADALkAAAC0AgAAAAA="

  <Fact>
  Public Sub TheTokensOfATemplateAreFilledWithTheirValues()
    ' SingleValues pairs a token name with its text; only CaseNumber is given and Lists is empty,
    ' so {Location} has no value and must stay as written.
    Dim values = "{""SingleValues"":[{""Field"":""CaseNumber"",""Value"":""2024-CF-000123""}],""Lists"":[]}"
    Dim processor As New AsposeWordsProcessor(Nothing)
    ' The template bytes come from the Base64 constant, and with returnWord:=True the result is
    ' opened below as a Word document so that the merged text can be read back.
    Dim filled = processor.GetWordFilledPath(New cDocumentTemplateVersion(Nothing, Nothing), Nothing, 0, Convert.FromBase64String(TemplateDocx), values, highlight:=False, returnWord:=True)
    Dim text = New Aspose.Words.Document(New MemoryStream(filled)).Range.Text
    ' Trim drops the break characters that end a document's Range.Text.
    Assert.Equal("Case 2024-CF-000123 is set in {Location}.", text.Trim())
  End Sub

  <Fact>
  Public Sub AWordDocumentIsConvertedToPdf()
    ' WordToPDFA converts the same one-paragraph template; every PDF file starts with the ASCII
    ' header %PDF, so the first four bytes show that a PDF came back, though not what it contains.
    Dim pdf = New AsposeWordsProcessor(Nothing).WordToPDFA(Convert.FromBase64String(TemplateDocx))
    Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(pdf, 0, 4))
  End Sub
End Class
