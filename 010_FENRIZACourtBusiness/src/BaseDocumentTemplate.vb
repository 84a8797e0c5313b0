Imports Newtonsoft.Json

''' <summary>
''' Used by AsposeWordsProcessor and cDocumentTemplate: the field helpers
''' of the document templates. Parse evaluates one template field (a member path such as
''' "Location" or "Party.ProperName") against the parser's OwnerObject; GetJson stores the
''' template's field list as JSON.
''' </summary>
Public NotInheritable Class BaseDocumentTemplate
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The value of the field for the parser's current owner, as text. A field that cannot be
    ''' evaluated gives an empty string, so the merged document shows a blank and not the token.
    ''' The parser's Text is left set to the field's token.
    ''' </summary>
    Public Shared Function Parse(field As String, parser As ElvaRo.FENRIZAParser) As String
        If parser Is Nothing OrElse String.IsNullOrWhiteSpace(field) Then Return String.Empty
        parser.Text = "{{" & field.Trim() & "}}"
        Dim hasError As Boolean = False
        Return parser.Run(hasError, True)
    End Function

    Public Shared Function GetJson(Of T)(data As T) As String
        Return JsonConvert.SerializeObject(data)
    End Function
End Class
