' Fills Word templates whose placeholders are brace tokens such as {Case.Number} or
' {<R>Party.Name}, and converts documents to PDF/A-1a or DOCX with Aspose.Words.
' GetFieldListFromWord scans a template with the Find callbacks and produces the JSON field list.
' AddPrompts and AddSpecialFields then add prompt-driven and special values to that list.
' GetWordFilledPath and GetWordFilledPathAsync deserialize the list and run ReplaceTableValues
' before ReplaceFieldValue over the document. Signature, seal and date tokens are resolved through
' lazily loaded images, and AddSignatureToLocation can finally stamp a signature at a fixed page
' position.
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports Aspose.Words.Layout
Imports Newtonsoft.Json
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.[Shared]
Imports FENRIZA.[Shared].ImageConversion

''' <summary>
''' Shared members read global state from CourtDataLayer and work without an instance; instance
''' members use the cGlobal given to the constructor for database access and template field
''' definitions.
''' </summary>
Public Class AsposeWordsProcessor
    'regex to match all merge fields in the form of {value}
    Private Const _docRegexFind As String = "\{((?!<S?L?RA?>)<[A-Za-z0-9]+>)?(\[[^\[^\]^\}^\{]*\])?([^\[^\]^\}^\{]*)\}"
    'regex to match all merge fields in the form of {value}
    Private Const _docTableRegexFind As String = "\{<S?L?RA?>(<[A-Za-z0-9]+>)?(\[[^\[^\]^\}^\{]*\])?([^\[^\]^\}^\{]*)\}"
    'replace this string for multiples of a column value
    Private Const _replaceText As String = "{{{REPLACE ME}}}"
    ''' <summary>
    ''' Supplies the database used to load case events and the template field catalogue used by
    ''' GetFieldListFromWord.
    ''' </summary>
    Private _global As cGlobal
    ''' <summary>
    ''' Maps each special field key to a filler that sets the field's Value from a loaded record.
    ''' ReplaceFieldValue matches hidden keys as substrings of the token text, so the key
    ''' "signatureparty" also serves "{signatureparty.Name}".
    ''' </summary>
    Private _specialFields As New Dictionary(Of String, Action(Of cGlobal, ElvaRo.FENRIZAParser, DocumentTemplateFieldAndValue))
    ''' <summary>
    ''' Matches tokens such as Signature(12) or Signature(Case.JudgeId), ignoring case; group 1
    ''' captures the party id or the expression inside the parentheses.
    ''' </summary>
    Private Shared _anySignatureMatch As Regex = New Regex("Signature\(([A-Za-z\.0-9]+)\)", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
    ''' <summary>
    ''' ReplaceHelper.ReplaceQuotes rewrites each entry to a straight double quote before field
    ''' names are stored or compared.
    ''' </summary>
    Private Shared _replaceQuotes() As String = New String() {"""", """"}

    ''' <summary>
    ''' The license is applied here, so each later Aspose call made through this instance runs with
    ''' it.
    ''' </summary>
    Public Sub New(gl As cGlobal)
        Dim licence As New Aspose.Words.License()
        licence.SetLicense("Aspose.Words.lic")
        _global = gl
    End Sub

    ''' <summary>
    ''' New code, converts Word to Pdf using aspose and opens from a file, then save that to file
    ''' </summary>
    ''' <param name="open">File to open</param>
    ''' <param name="save">File to save to</param>
    ''' <returns>Byte array to check</returns>
    ''' <remarks></remarks>
    Public Function WordToPdf(open As String, save As String) As Byte()
        'licensed version
        Dim doc As New Aspose.Words.Document(open)
        ' The PDF is written to the target path and then read back, so the caller receives exactly
        ' the bytes that are on disk.
        doc.Save(save, Aspose.Words.SaveFormat.Pdf)
        Return File.ReadAllBytes(save)
    End Function
    ''' <summary>
    ''' Converts document fileContent to bytes and save with pdfcompliance to pdfCompliance makes files pdfa
    ''' </summary>
    ''' <param name="fileContent">File in bytes</param>
    ''' <returns>Byte array to check</returns>
    ''' <remarks>https://docs.aspose.com/words/csharp/converting-documents/</remarks>
    Public Function WordToPDFA(fileContent As Byte()) As Byte()
        ' The whole document is loaded from the byte array before saving; PdfA1a compliance
        ' produces an archival PDF/A-1a file.
        Using strm As MemoryStream = New MemoryStream(fileContent)
            Dim doc As Aspose.Words.Document = New Aspose.Words.Document(strm)
            Using msPDF = New MemoryStream()
                doc.Save(msPDF, New Aspose.Words.Saving.PdfSaveOptions() With {.Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a})
                Return msPDF.ToArray()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Same PDF/A-1a conversion for a stream the caller owns; the stream is read here but not
    ''' closed.
    ''' </summary>
    Public Function WordToPDFA(strm As Stream) As Byte()
        Dim doc As Aspose.Words.Document = New Aspose.Words.Document(strm)
        Using msPDF = New MemoryStream()
            doc.Save(msPDF, New Aspose.Words.Saving.PdfSaveOptions() With {.Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a})
            Return msPDF.ToArray()
        End Using
    End Function

    Public Function WordToPDFAStrm(strm As Stream) As Stream
        Dim doc As Aspose.Words.Document = New Aspose.Words.Document(strm)
        Using msPDF = New MemoryStream()
            doc.Save(msPDF, New Aspose.Words.Saving.PdfSaveOptions() With {.Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a})
            Return msPDF
        End Using
    End Function

    ''' <summary>
    ''' Delegates to GetCurrentUserSignaturePNGBitmap, where a partyId of zero or less selects the
    ''' logged-in party.
    ''' </summary>
    Private Function GetSignature(partyId As Integer, sizeLoc As SignatureBlockSizeAndLocation, casenumber As String) As Image

        Return GetCurrentUserSignaturePNGBitmap(partyId, sizeLoc, casenumber)

    End Function

    Private Sub ConstructSpecialFields(specialFields As DocumentTemplateSpecialFields)
        ' The dictionary is rebuilt on every call, so the lambdas capture the party, case event
        ' and signature date of this fill request, and the ids of an earlier call are discarded.
        _specialFields = New Dictionary(Of String, Action(Of cGlobal, ElvaRo.FENRIZAParser, DocumentTemplateFieldAndValue))
        _specialFields.Add("signatureparty", Sub(x, y, z) FillSignatureParty(x, y, z, specialFields.PartyId))
        _specialFields.Add("scheduledcaseevent", Sub(x, y, z) FillCaseEventInfo(x, y, z, specialFields.CaseEventId))
        _specialFields.Add("signaturedate", Sub(x, y, z) FillSignatureDateInfo(x, y, z, specialFields.SignatureDate))
    End Sub

    ''' <summary>
    ''' Loads the case event, makes it the parser owner and strips the "scheduledcaseevent." prefix,
    ''' so "scheduledcaseevent.Location" is parsed as "Location" against the event. An id of zero or
    ''' less leaves the field value untouched.
    ''' </summary>
    Private Sub FillCaseEventInfo(g As cGlobal, parser As ElvaRo.FENRIZAParser, field As DocumentTemplateFieldAndValue, caseEventId As Integer)
        If (caseEventId > 0) Then
            Dim caseEvent As cCaseEvent = New cCaseEvent(_global.Database, _global)
            caseEvent.Load(caseEventId)
            parser.OwnerObject = caseEvent
            Dim fieldName As String = System.Text.RegularExpressions.Regex.Replace(field.Field, "scheduledcaseevent.", "", RegexOptions.IgnoreCase)
            field.Value = BaseDocumentTemplate.Parse(fieldName, parser)
        End If

    End Sub

    ''' <summary>
    ''' A date equal to Date.MinValue means not signed, and the field is then left unchanged.
    ''' Otherwise the current date and time replace the passed date; the bare key gets a short date
    ''' string, and a longer key such as "signaturedate.Year" loses its prefix and is parsed with
    ''' that time as owner.
    ''' </summary>
    Private Sub FillSignatureDateInfo(g As cGlobal, parser As ElvaRo.FENRIZAParser, field As DocumentTemplateFieldAndValue, signatureDate As Date)
        If (signatureDate > Date.MinValue) Then
            signatureDate = System.DateTime.Now
            parser.OwnerObject = signatureDate
            If (String.Compare(field.Field, "signaturedate", True) = 0) Then
                field.Value = signatureDate.ToShortDateString()
            Else
                Dim fieldName As String = System.Text.RegularExpressions.Regex.Replace(field.Field, "signaturedate.", "", RegexOptions.IgnoreCase)
                field.Value = BaseDocumentTemplate.Parse(fieldName, parser)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The party is loaded only for a positive id and used only when Load returns a positive
    ''' result; otherwise Value stays as it was. With "signatureparty.FullName", "FullName" is
    ''' parsed against the party.
    ''' </summary>
    Private Sub FillSignatureParty(g As cGlobal, parser As ElvaRo.FENRIZAParser, field As DocumentTemplateFieldAndValue, partyId As Integer)
        Dim party As cParty = New cParty(g.Database, g)
        If (partyId > 0) Then
            If (party.Load(partyId) > 0) Then
                parser.OwnerObject = party
                Dim fieldName As String = System.Text.RegularExpressions.Regex.Replace(field.Field, "signatureparty.", "", RegexOptions.IgnoreCase)
                field.Value = BaseDocumentTemplate.Parse(fieldName, parser)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one hidden special entry per dictionary key to the single values, plus fixed
    ''' LoggedInUserSignature and ClerkSeal entries. Nothing happens when fieldList is Nothing. Only
    ''' the signaturedate entry is flagged Sign, which sends it through the signing branch of
    ''' ReplaceFieldValue.
    ''' </summary>
    Public Sub AddSpecialFields(fieldList As DocumentTemplateInformation, specialFields As DocumentTemplateSpecialFields)
        If fieldList IsNot Nothing Then
            Using parser = New ElvaRo.FENRIZAParser(False, False)
                ConstructSpecialFields(specialFields)
                For Each fld In _specialFields
                    Dim newField As New DocumentTemplateFieldAndValue() _
                        With {
                            .Sign = (String.Compare(fld.Key, "signaturedate", True) = 0),
                            .Hidden = True,
                            .Field = fld.Key,
                            .SpecialField = True
                        }
                    ' ReplaceFieldValue calls GetValue with the full token text. Field is swapped
                    ' to that text so the filler can strip its prefix, then restored because later
                    ' matches look entries up by Field. For "{signatureparty.Name}" the filler
                    ' sees "signatureparty.Name", while matching still uses "signatureparty".
                    newField.GetValue = Function(f As String) As String
                                            Dim current As String = newField.Field
                                            newField.Field = f
                                            fld.Value.Invoke(_global, parser, newField)
                                            newField.Field = current
                                            Return newField.Value
                                        End Function
                    fieldList.SingleValues.Add(newField)
                Next
                ' These two entries have no filler; ReplaceFieldValue recognises them by their
                ' flags and inserts images instead of text.
                fieldList.SingleValues.Add(New DocumentTemplateFieldAndValue() With {.Sign = False, .Hidden = True, .Field = "LoggedInUserSignature", .CurrentUserSignature = True, .SpecialField = True})
                fieldList.SingleValues.Add(New DocumentTemplateFieldAndValue() With {.Sign = False, .Hidden = True, .Field = "ClerkSeal", .ClerkSeal = True, .SpecialField = True})
            End Using
        End If
    End Sub

    ''' <summary>
    ''' For each prompt selection, evaluates the prompt's record collection on the case and picks
    ''' the records whose IDs were selected. Each "PromptName.X" field is then parsed as "X" against
    ''' the chosen record. Values are computed on a fresh deserialization of the template's saved
    ''' values and copied into the matching entries of fieldList, which is returned. With no
    ''' selections, fieldList is returned unchanged.
    ''' </summary>
    Public Shared Function AddPrompts(fieldList As DocumentTemplateInformation, template As cDocumentTemplateVersion, c As cCase) As DocumentTemplateInformation

        If template.PromptSelections.Count = 0 Then Return fieldList

        Using parser As New ElvaRo.FENRIZAParser(False, False)
            ' FieldValues is preferred; when it is blank, the FieldList JSON supplies the entries
            ' to fill.
            Dim vals As DocumentTemplateInformation = JsonConvert.DeserializeObject(Of DocumentTemplateInformation)(If(String.IsNullOrWhiteSpace(template.FieldValues), template.FieldList, template.FieldValues))
            For Each prompt In template.PromptSelections
                parser.OwnerObject = c
                'match the prompt
                Dim tempPrompt As cDocumentTemplatePrompt = template.Prompts.FirstOrDefault(Function(x) x.DocumentTemplatePromptID = prompt.DocumentTemplatePromptID)
                Dim intVals = vals.SingleValues.Where(Function(x) x.Field.StartsWith(tempPrompt.PromptName + "."))
                Dim listVals = vals.Lists.Where(Function(x) x.Field.StartsWith(tempPrompt.PromptName + "."))
                If (tempPrompt Is Nothing) Then Continue For
                Dim found As Boolean = False
                Dim foundClass As String = Nothing

                ' The prompt type is pluralised to name a collection on the case: "Party" becomes
                ' "Parties" and "Event" becomes "Events", and the text "{{Parties}}" is then
                ' evaluated against the case.
                Dim temp As String = If(tempPrompt.PromptType.EndsWith("y"), tempPrompt.PromptType.Remove(tempPrompt.PromptType.Length - 1, 1) + "ie", tempPrompt.PromptType) + "s"
                parser.Text = "{{" + temp + "}}"
                If intVals.Count > 0 Then
                    ' The prompt prefix is removed before parsing, so for prompt "Plaintiff" the
                    ' field "Plaintiff.Name" is parsed as "Name" against the owner chosen in the
                    ' record loop.
                    For Each vl In intVals
                        ' Eval re-reads the collection text, and the loop may switch the owner to
                        ' a record. For that reason the owner and text are put back to the case
                        ' whenever a record is not selected.
                        For Each rec In parser.Eval(found, foundClass, Nothing)
                            'check the conditional compare
                            If Not String.IsNullOrWhiteSpace(tempPrompt.ConditionalCompare) AndAlso (TypeOf rec Is FENRIZABaseClassItem) Then
                                parser.OwnerObject = rec
                                If Not cAutoDocketField.Compare(tempPrompt.ConditionalCompare, rec, c, CourtDataLayer.GlobalsShared, c, parser) Then Continue For
                            End If

                            Dim id As Integer = 0
                            If (TypeOf rec Is FENRIZABaseClassItem) Then
                                id = CType(rec, FENRIZABaseClassItem).ID
                            End If
                            ' The first selected record becomes the owner for parsing. Records
                            ' that are not FENRIZABaseClassItem count as ID 0.
                            If prompt.Selections.Contains(id) Then
                                'found the value we need'
                                parser.OwnerObject = rec
                                ' Stops at the first selected record, so a single value uses one
                                ' record even when several IDs are selected.
                                Exit For
                            Else
                                parser.OwnerObject = c
                                parser.Text = "{{" + temp + "}}"
                            End If
                        Next
                        'parse value
                        vl.Value = BaseDocumentTemplate.Parse(vl.Field.Replace(tempPrompt.PromptName + ".", ""), parser)
                        'parse hidden field
                        parser.OwnerObject = c
                        parser.Text = "{{" + temp + "}}"
                        vl.Hidden = False
                        ' The entry in fieldList with the same Field receives the value and
                        ' becomes visible, so the caller's list, not vals, carries the result.
                        Dim fld = fieldList.SingleValues.FirstOrDefault(Function(x) x.Field = vl.Field)
                        fld.Value = vl.Value
                        fld.Hidden = False
                    Next
                End If
                ' List fields get one row per qualifying record. A record qualifies when its ID is
                ' selected or, for fields marked All, when its ID is in AllSelections. Records
                ' that are not FENRIZABaseClassItem use ID 0.
                If listVals.Count > 0 Then
                    For Each li In listVals
                        li.Values = New List(Of DocumentTemplateListValue)()
                        'move though all values ,find the correct value based on found and foundclass
                        For Each rec In parser.Eval(found, foundClass, Nothing)
                            Dim id As Integer = 0
                            If (TypeOf rec Is FENRIZABaseClassItem) Then
                                id = CType(rec, FENRIZABaseClassItem).ID
                            End If
                            If prompt.Selections.Contains(id) OrElse (li.All AndAlso prompt.AllSelections.Contains(id)) Then
                                'found the value we need'
                                parser.OwnerObject = rec
                                'fill the list with the value base on the parser, add a row to the list
                                li.Values.Add(New DocumentTemplateListValue() With {.Id = id, .Value = BaseDocumentTemplate.Parse(li.Field.Replace(tempPrompt.PromptName + ".", ""), parser)})
                                'parse hidden field
                                li.Hidden = False
                            End If
                            ' Reset after every record so that the next Eval and the next row
                            ' start from the case.
                            parser.OwnerObject = c
                            parser.Text = "{{" + temp + "}}"
                        Next
                        Dim fld = fieldList.Lists.FirstOrDefault(Function(x) x.Field = li.Field)
                        ' The caller's rows are replaced, not appended, so calling this again does
                        ' not duplicate rows.
                        fld.Values.Clear()
                        fld.Values.AddRange(li.Values)
                        fld.Hidden = False
                    Next
                End If

            Next

        End Using
        Return fieldList
    End Function

    ''' <summary>
    ''' Accepts byteFile and then replaces all the tokens in the word doc with the field display or the actual value if filltemplate is passed. 
    ''' </summary>
    ''' <param name="template">version of the template you are using (cDocumentTemplateVersion)</param>
    ''' <param name="c">cCase document pulled from</param>
    ''' <param name="partyId">Id of the party needed for signatures</param>
    ''' <param name="fileContent">Content of the word file in bytes</param>
    ''' <param name="fieldVals">Json string of entered field values</param>
    ''' <param name="highlight">If you want to highlight the tokens (doc display only no fill)</param>
    ''' <param name="sign">Boolean that can be passed in to determine if the document is signed or not</param>
    ''' <param name="sizeLoc">Containes information on location of signature block (used if converting to pdf</param>
    ''' <param name="returnWord">Should we return back word, used if you want to upload word doc to the db</param>
    ''' <returns>The converted document in bytes</returns>
    ''' <remarks>https://docs.aspose.com/words/net/find-and-replace-text-with-regular-expressions/</remarks>
    Public Function GetWordFilledPath(template As cDocumentTemplateVersion, c As cCase, partyId As Integer, fileContent As Byte(), fieldVals As String, Optional highlight As Boolean = True, Optional sign As Boolean = False, Optional sizeLoc As SignatureBlockSizeAndLocation = Nothing, Optional returnWord As Boolean = False, Optional casenumber As String = Nothing, Optional signature As Bitmap = Nothing) As Byte()
        ' Loads the template, deserializes the field values and adds special fields. It then runs
        ' the table/list pass and the single-field pass; each callback returns ReplaceAction.Skip
        ' because it edits runs directly. Output is DOCX when returnWord is set, otherwise
        ' PDF/A-1a. A blank fieldVals leaves vals as Nothing, so no tokens are replaced and the
        ' template is only converted.
        Using stream As New MemoryStream(fileContent)
            'Instantiate the document
            Dim doc As Aspose.Words.Document = New Aspose.Words.Document(stream)
            Dim vals As DocumentTemplateInformation = If(String.IsNullOrWhiteSpace(fieldVals), Nothing, JsonConvert.DeserializeObject(Of DocumentTemplateInformation)(fieldVals))
            ' The signed date is set only once. A template already signed keeps its date, and an
            ' unsigned request leaves Date.MinValue, which FillSignatureDateInfo treats as not
            ' signed.
            If sign AndAlso template.SignedDate = Date.MinValue Then
                template.SignedDate = _global.Database.GetCurrentDateTime()
            End If

            ' The signing party is passed only when sign is set; otherwise PartyId 0 makes
            ' FillSignatureParty leave party fields unfilled.
            AddSpecialFields(vals, New DocumentTemplateSpecialFields With {.PartyId = If(sign, partyId, 0), .CaseEventId = If(template IsNot Nothing, template.CaseEventId, 0), .SignatureDate = template.SignedDate})


            ' Each image is wrapped in Lazy, so the database lookup and watermarking run only when
            ' a token first asks for that image, and at most once per document.
            Dim partySig As New Lazy(Of Image)(Function() As Image
                                                   ' AddSpecialFields always adds a
                                                   ' LoggedInUserSignature entry, so this check holds
                                                   ' whenever vals was filled. Party id 0 makes
                                                   ' GetCurrentUserSignaturePNGBitmap use the logged-in
                                                   ' party.
                                                   If vals.SingleValues.Any(Function(x) String.Compare(x.Field, "LoggedInUserSignature", False) = 0) Then
                                                       Return GetCurrentUserSignaturePNGBitmap(0, Nothing, casenumber)
                                                   End If
                                                   Return Nothing
                                               End Function)

            ' The seal image is loaded only when a {ClerkSeal} token reaches ReplaceFieldValue;
            ' the party id and case number arguments play no part in the seal lookup.
            Dim clerkSeal As New Lazy(Of Image)(Function() As Image
                                                    If vals.SingleValues.Any(Function(x) String.Compare(x.Field, "ClerkSeal", False) = 0) Then
                                                        Return GetClerkSealPNGBitmap(0, Nothing, Nothing)
                                                    End If
                                                    Return Nothing
                                                End Function)

            ' An explicit signature bitmap wins. Otherwise the party signature is loaded when any
            ' entry is flagged Sign or a fixed location is given. Because AddSpecialFields adds
            ' signaturedate with Sign set, the first condition holds whenever vals was filled.
            Dim sig As New Lazy(Of Image)(Function() As Image
                                              If signature IsNot Nothing Then Return signature
                                              If vals.SingleValues.Any(Function(x) x.Sign) OrElse sizeLoc IsNot Nothing Then
                                                  Return GetCurrentUserSignaturePNGBitmap(partyId, sizeLoc, casenumber)
                                              End If
                                              Return Nothing
                                          End Function)

            ' Resolves the argument of Signature(...). A numeric id is used directly; anything
            ' else is parsed as an expression against the template's base item. "Signature(12)"
            ' loads party 12, while "Signature(Case.JudgeId)" evaluates "{{Case.JudgeId}}" and
            ' uses the result if it is an integer. A result of zero or less yields no image.
            Dim signaturesSig As Func(Of String, Image) = Function(id As String) As Image
                                                              Dim intval As Integer = 0
                                                              If Not Int32.TryParse(id, intval) Then
                                                                  Using parser = New ElvaRo.FENRIZAParser(False, False)
                                                                      parser.OwnerObject = template.BaseItem

                                                                      parser.Text = "{{" + id + "}}"
                                                                      Int32.TryParse(Convert.ToString(parser.Eval(1)), intval)
                                                                  End Using
                                                              End If
                                                              If (intval > 0) Then
                                                                  Return GetCurrentUserSignaturePNGBitmap(intval, Nothing, casenumber)
                                                              End If
                                                              Return Nothing
                                                          End Function

            If vals IsNot Nothing Then
                'Define the range of text to replace
                doc.Range.Replace(New Regex(_docTableRegexFind), New ReplaceTableValues(vals.Lists, highlight), False)
                ' Runs after the table pass. This pattern can also match a "{<R>...}" token with
                ' the tag inside its field group, so table and list tokens that were already
                ' resolved stay out of this pass.
                doc.Range.Replace(New Regex(_docRegexFind), New ReplaceFieldValue(vals.SingleValues, sign, sig, partySig, signaturesSig, highlight, template, clerkSeal), False)

                ' Stamping follows replacement, so page layout reflects the filled values. A
                ' different Document instance may come back, hence the reassignment.
                doc = AddSignatureToLocation(sizeLoc, doc, sig)
            End If
            'Save the document
            Using ms As New MemoryStream
                If returnWord Then
                    doc.Save(ms, Aspose.Words.SaveFormat.Docx)
                Else
                    doc.Save(ms, New Aspose.Words.Saving.PdfSaveOptions() With {.Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a})
                End If
                Return ms.ToArray()
            End Using

        End Using
    End Function

    ''' <summary>
    ''' Same pipeline as GetWordFilledPath, with two differences: the signed date comes from today,
    ''' and the party and logged-in signatures come from cParty.GetSignatureAsBitmapAsync using the
    ''' given connection string and explicit party ids. Those images bypass
    ''' JpegToTransparentPngBitmap; the clerk seal still goes through the shared lookups.
    ''' </summary>
    Public Function GetWordFilledPathAsync(template As cDocumentTemplateVersion, c As cCase, partyId As Integer, fileContent As Byte(), fieldVals As String, today As Date, connectionString As String, loggedinpartyid As Integer, Optional highlight As Boolean = True, Optional sign As Boolean = False, Optional sizeLoc As SignatureBlockSizeAndLocation = Nothing, Optional returnWord As Boolean = False, Optional casenumber As String = Nothing, Optional signature As Bitmap = Nothing) As Byte()
        Using stream As New MemoryStream(fileContent)
            'Instantiate the document
            Dim doc As Aspose.Words.Document = New Aspose.Words.Document(stream)
            Dim vals As DocumentTemplateInformation = If(String.IsNullOrWhiteSpace(fieldVals), Nothing, JsonConvert.DeserializeObject(Of DocumentTemplateInformation)(fieldVals))
            If sign AndAlso template.SignedDate = Date.MinValue Then
                template.SignedDate = today
            End If

            AddSpecialFields(vals, New DocumentTemplateSpecialFields With {.PartyId = If(sign, partyId, 0), .CaseEventId = If(template IsNot Nothing, template.CaseEventId, 0), .SignatureDate = template.SignedDate})


            Dim partySig As New Lazy(Of Image)(Function() As Image
                                                   If vals.SingleValues.Any(Function(x) String.Compare(x.Field, "LoggedInUserSignature", False) = 0) Then
                                                       Return cParty.GetSignatureAsBitmapAsync(loggedinpartyid, connectionString)
                                                   End If
                                                   Return Nothing
                                               End Function)

            Dim clerkSeal As New Lazy(Of Image)(Function() As Image
                                                    If vals.SingleValues.Any(Function(x) String.Compare(x.Field, "ClerkSeal", False) = 0) Then
                                                        Return GetClerkSealPNGBitmap(0, Nothing, Nothing)
                                                    End If
                                                    Return Nothing
                                                End Function)

            Dim sig As New Lazy(Of Image)(Function() As Image
                                              If signature IsNot Nothing Then Return signature
                                              If vals.SingleValues.Any(Function(x) x.Sign) OrElse sizeLoc IsNot Nothing Then
                                                  Return cParty.GetSignatureAsBitmapAsync(partyId, connectionString)
                                              End If
                                              Return Nothing
                                          End Function)

            Dim signaturesSig As Func(Of String, Image) = Function(id As String) As Image
                                                              Dim intval As Integer = 0
                                                              If Not Int32.TryParse(id, intval) Then
                                                                  Using parser = New ElvaRo.FENRIZAParser(False, False)
                                                                      parser.OwnerObject = template.BaseItem

                                                                      parser.Text = "{{" + id + "}}"
                                                                      Int32.TryParse(Convert.ToString(parser.Eval(1)), intval)
                                                                  End Using
                                                              End If
                                                              If (intval > 0) Then
                                                                  Return cParty.GetSignatureAsBitmapAsync(intval, connectionString)
                                                              End If
                                                              Return Nothing
                                                          End Function

            If vals IsNot Nothing Then
                'Define the range of text to replace
                doc.Range.Replace(New Regex(_docTableRegexFind), New ReplaceTableValues(vals.Lists, highlight), False)
                doc.Range.Replace(New Regex(_docRegexFind), New ReplaceFieldValue(vals.SingleValues, sign, sig, partySig, signaturesSig, highlight, template, clerkSeal), False)
                doc = AddSignatureToLocation(sizeLoc, doc, sig)
            End If
            'Save the document
            Using ms As New MemoryStream
                If returnWord Then
                    doc.Save(ms, Aspose.Words.SaveFormat.Docx)
                Else
                    doc.Save(ms, New Aspose.Words.Saving.PdfSaveOptions() With {.Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a})
                End If
                Return ms.ToArray()
            End Using

        End Using
    End Function

    ''' <summary>
    ''' Code for getting the partys signature
    ''' </summary>
    ''' <param name="partyId">Id of party</param>
    ''' <returns>Array of bytes</returns>
    ''' <remarks>Referenced in BaseDocumentTemplate</remarks>
    Public Shared Function GetSignature(partyId As Integer) As Byte()
        ' Loads the party through the shared data layer and returns its stored signature bytes,
        ' resized when a fixed width is configured.
        Dim party As cParty = New cParty(CourtDataLayer.DataBaseShared, CourtDataLayer.GlobalsShared)
        party.Load(partyId)
        Dim signature As Byte() = party.GetSignatureAsByteArray()
        Return ResizeIfNeeded(signature)
    End Function

    ''' <summary>
    ''' When ClientSignatureFixedWidth is above 1, the image is resized to that width through
    ''' Tiff.ResizeImage; a value of 0 or 1 returns the bytes untouched.
    ''' </summary>
    Private Shared Function ResizeIfNeeded(Signature As Byte()) As Byte()
        Dim width As Integer = CourtDataLayer.GlobalsShared.Settings.ClientSignatureFixedWidth
        If (width > 1) Then
            Return Tiff.ResizeImage(Signature, width)
        End If
        Return Signature
    End Function
    ''' <summary>
    ''' Used for named party signatures in ReplaceFieldValue, which still passes the result through
    ''' GetSignatureBitmap for the watermark.
    ''' </summary>
    Private Shared Function ResizeIfNeededImage(Signature As Byte()) As Image
        Dim sig As Byte() = ResizeIfNeeded(Signature)
        ' The stream is not disposed: the image reads from it for its whole lifetime.
        Return Image.FromStream(New MemoryStream(sig))
    End Function

    ''' <summary>
    ''' A partyId of zero or less selects the logged-in party. Returns Nothing when the party has no
    ''' stored signature bytes.
    ''' </summary>
    Public Shared Function GetCurrentUserSignaturePNGBitmap(Optional partyId As Integer = 0, Optional sizeLoc As SignatureBlockSizeAndLocation = Nothing, Optional casenumber As String = Nothing) As Image
        Dim Signature() As Byte = If(partyId <= 0, GetSignature(CourtDataLayer.GlobalsShared.LoggedInParty.PartyID), GetSignature(partyId))
        If Signature IsNot Nothing Then
            Return JpegToTransparentPngBitmap(Signature, casenumber)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The seal is stored as the signature of the party whose id is held in the "_CourtSealPin"
    ''' lookup of the "ReportVariables" group. It is converted with the sign date forced off and
    ''' useasis set.
    ''' </summary>
    Public Shared Function GetClerkSealPNGBitmap(Optional partyId As Integer = 0, Optional sizeLoc As SignatureBlockSizeAndLocation = Nothing, Optional casenumber As String = Nothing) As Image
        Dim clerkSealId As Integer = Convert.ToInt32(CourtDataLayer.GlobalsShared.Lookups.GetByCodeLookupGroup("_CourtSealPin", "ReportVariables").LookupKey)
        Dim sealbytes = GetSignature(clerkSealId)
        If sealbytes IsNot Nothing Then
            Return JpegToTransparentPngBitmap(sealbytes, casenumber, True, True)
        Else
            Return Nothing
        End If
    End Function

    Private Shared Function JpegToTransparentPngBitmap(ByVal jpeg As Byte(), Optional casenumber As String = Nothing, Optional ByVal overrideSignDateWithFalse As Boolean = False, Optional ByVal useasis As Boolean = False) As Image

        ' The setting must be a Boolean string such as "True" or "False"; Convert.ToBoolean throws
        ' FormatException on any other text.
        Dim addSignatureWatermark As String = CourtDataLayer.GlobalsShared.Settings.GetBySettingKey("WebAddSignatureWatermark").SettingValue
        Dim addSignDate As Boolean = Convert.ToBoolean(addSignatureWatermark)
        If overrideSignDateWithFalse Then
            addSignDate = False
        End If

        ' The source bitmap and its stream are disposed once the watermarking call returns.
        Using ms_Jpeg As New MemoryStream(jpeg)
            Using bmpImage As Bitmap = Image.FromStream(ms_Jpeg)
                Return GetSignatureBitmap(casenumber, addSignDate, bmpImage, useasis)
            End Using

        End Using
    End Function

    Private Shared Function GetSignatureBitmap(bmpImageToConvert As Image, Optional casenumber As String = Nothing) As Image

        Dim addSignatureWatermark As String = CourtDataLayer.GlobalsShared.Settings.GetBySettingKey("WebAddSignatureWatermark").SettingValue
        Dim addSignDate As Boolean = Convert.ToBoolean(addSignatureWatermark)
        Return GetSignatureBitmap(casenumber, addSignDate, bmpImageToConvert)

    End Function

    ''' <summary>
    ''' All watermark settings reach Tiff.AddWaterMarkToSignature through this method: whether to
    ''' add the sign date, the case number and useasis.
    ''' </summary>
    Private Shared Function GetSignatureBitmap(casenumber As String, addSignDate As Boolean, bmpImageToConvert As Image, Optional useasis As Boolean = False) As Image
        Return FENRIZA.[Shared].ImageConversion.Tiff.AddWaterMarkToSignature(bmpImageToConvert, addSignDate, casenumber, useasis)
    End Function

    ''' <summary>
    ''' Does nothing without a location or an image. Otherwise it finds the first body paragraph
    ''' whose layout start page equals sizeLoc.PageNumber and inserts the image there as a floating
    ''' shape. The shape is placed X and Y points from the page's top-left corner, and 30 points are
    ''' added to its height.
    ''' </summary>
    Private Shared Function AddSignatureToLocation(sizeLoc As SignatureBlockSizeAndLocation, doc As Aspose.Words.Document, partySignature As Lazy(Of Image)) As Aspose.Words.Document
        If sizeLoc IsNot Nothing Then
            If partySignature.Value IsNot Nothing Then
                Dim collector As New LayoutCollector(doc)
                ' index counts the body paragraphs that come before the first paragraph starting
                ' on the requested page.
                Dim index As Integer = 0
                For Each para As Aspose.Words.Paragraph In doc.SelectNodes("//Body/Paragraph")
                    If (collector.GetStartPageIndex(para) = sizeLoc.PageNumber) Then
                        Exit For
                    Else
                        index += 1
                    End If
                Next
                ' The document is saved to DOCX and reloaded before inserting. The paragraph index
                ' found on the old instance is reused on the new one, which relies on the reload
                ' keeping the order of body paragraphs.
                Using ms As New MemoryStream()
                    doc.Save(ms, Aspose.Words.SaveFormat.Docx)
                    doc = New Aspose.Words.Document(ms)
                End Using

                Dim builder As Aspose.Words.DocumentBuilder = New Aspose.Words.DocumentBuilder(doc)
                builder.MoveTo(doc.SelectNodes("//Body/Paragraph")(index))
                builder.InsertImage(partySignature.Value, Aspose.Words.Drawing.RelativeHorizontalPosition.Page, sizeLoc.X, Aspose.Words.Drawing.RelativeVerticalPosition.Page, sizeLoc.Y, sizeLoc.Width, sizeLoc.Height + 30, Aspose.Words.Drawing.WrapType.None)
            End If
        End If
        Return doc
    End Function

    'This code will fetch the list of fields from the word file 
    Public Function GetFieldListFromWord(file As Byte(), template As cDocumentTemplate) As String
        ' Both passes return Skip, so the document is only scanned. FindFieldValue collects single
        ' tokens and FindTableValues collects table and list tokens into vals, which is then
        ' serialized to JSON as the template's field list.
        Dim vals As DocumentTemplateInformation = New DocumentTemplateInformation()
        vals.SingleValues = New List(Of DocumentTemplateFieldAndValue)
        vals.Lists = New List(Of DocumentTemplateList)
        Using stream As New MemoryStream(file)
            'Instantiate the document
            Dim opts As New Aspose.Words.LoadOptions()
            Dim doc As Aspose.Words.Document = New Aspose.Words.Document(stream, opts)
            Dim fields As DocumentTemplateFields = _global.DocumentTemplateFields
            doc.Range.Replace(New Regex(_docRegexFind), New FindFieldValue(vals.SingleValues, fields, template), False)
            doc.Range.Replace(New Regex(_docTableRegexFind), New FindTableValues(vals.Lists, fields, template), False)

        End Using
        Return JsonConvert.SerializeObject(vals)
    End Function

    ''' <summary>
    ''' Collects table and list tokens of the form "{&lt;R&gt;[Display]Field}". Entries are
    ''' deduplicated by Display, so a column token repeated in the document yields one list.
    ''' </summary>
    Private Class FindTableValues
        Implements Aspose.Words.Replacing.IReplacingCallback
        Dim _list As List(Of DocumentTemplateList)
        Dim _fields As DocumentTemplateFields
        Private hiddenItems As New List(Of String)

        Public Sub New(list As List(Of DocumentTemplateList), fields As DocumentTemplateFields, template As cDocumentTemplate)
            _list = list
            _fields = fields
            hiddenItems = template.Prompts.Select(Function(x) x.PromptName).ToList()
        End Sub

        Function Replacing(e As Aspose.Words.Replacing.ReplacingArgs) As Aspose.Words.Replacing.ReplaceAction Implements Aspose.Words.Replacing.IReplacingCallback.Replacing
            ' The regex always has three groups: 1 is an optional type tag such as "<Money>", 2 is
            ' optional bracketed display text, and 3 is the raw field name. For
            ' "{<R><Money>[Fees]Case.Fees}" the display is "Fees" and the field "Case.Fees";
            ' without brackets the display falls back to the field name.
            If e.Match.Groups.Count = 4 Then
                Dim fld As String = e.Match.Groups(2).Value
                Dim rawFld As String = e.Match.Groups(3).Value
                fld = If(String.IsNullOrWhiteSpace(fld), rawFld, fld.Replace("]", "").Replace("[", ""))
                ' Tokens with an empty field name are not recorded.
                If Not String.IsNullOrWhiteSpace(rawFld) AndAlso Not _list.Any(Function(x) x.Display = fld) Then
                    ' The type tag is looked up without its angle brackets ("<Money>" becomes
                    ' "Money"). A list is hidden when its field starts with a prompt name,
                    ' compared in upper case, so that AddPrompts can fill and reveal it. All marks
                    ' "<RA>" tokens, for which AddPrompts also accepts AllSelections.
                    Dim rawUpper As String = ReplaceHelper.ReplaceQuotes(rawFld).ToUpper()
                    _list.Add(
                        New DocumentTemplateList() With {
                        .Field = ReplaceHelper.ReplaceQuotes(rawFld),
                        .TemplateField = _fields.FirstOrDefault(Function(x) x.FieldName = ReplaceHelper.ReplaceLessThanGreaterThan(e.Match.Groups(1).Value)),
                        .Display = fld,
                        .Hidden = hiddenItems.Any(Function(x) rawUpper.StartsWith(x.ToUpper())),
                        .All = e.Match.Value.Contains("<RA>")
                    }
                )
                End If
            End If
            Return Aspose.Words.Replacing.ReplaceAction.Skip
        End Function
    End Class
    ''' <summary>
    ''' Collects single-value tokens. Tokens containing "&lt;R&gt;" are left out because this
    ''' pattern also matches them with the tag inside the field group.
    ''' </summary>
    Private Class FindFieldValue
        Implements Aspose.Words.Replacing.IReplacingCallback
        Private enums As New List(Of String)
        Private hiddenItems As New List(Of String)
        Dim _list As List(Of DocumentTemplateFieldAndValue)
        Dim _fields As DocumentTemplateFields
        Public Sub New(list As List(Of DocumentTemplateFieldAndValue), fields As DocumentTemplateFields, template As cDocumentTemplate)
            _list = list
            _fields = fields
            ' enums lists the DocumentTemplateDataField names, each treated as a signing field;
            ' hiddenItems adds the hidden-field enum names and the template's prompt names.
            enums = System.Enum.GetNames(GetType(DocumentTemplateDataField)).ToList()
            hiddenItems = System.Enum.GetNames(GetType(DocumentTemplateHiddenField)).Union(template.Prompts.Select(Function(x) x.PromptName)).ToList()
        End Sub

        Function Replacing(e As Aspose.Words.Replacing.ReplacingArgs) As Aspose.Words.Replacing.ReplaceAction Implements Aspose.Words.Replacing.IReplacingCallback.Replacing
            ' The groups are the same as in FindTableValues: tag, bracketed display and raw field
            ' name.
            If e.Match.Groups.Count = 4 Then
                Dim fld As String = e.Match.Groups(2).Value
                Dim rawFld As String = e.Match.Groups(3).Value
                fld = If(String.IsNullOrWhiteSpace(fld), rawFld, fld.Replace("]", "").Replace("[", ""))
                Dim crap As String = ReplaceHelper.ReplaceQuotes(rawFld)
                Dim rawUpper As String = crap.ToUpper()
                ' Deduplicated by Display: the first token with a given display text wins.
                If Not _list.Any(Function(x) x.Display = fld) AndAlso Not e.Match.ToString().Contains("<R>") Then
                    ' Sign is set for data-field enum names and for names containing "Signature",
                    ' except LoggedInUserSignature and Signature(...) tokens. "JudgeSignature" is
                    ' therefore Sign, while "Signature(12)" is Hidden and AnySignature but not
                    ' Sign. Hidden also uses containment, so prompt "Plaintiff" hides
                    ' "Plaintiff.Name".
                    _list.Add(
                        New DocumentTemplateFieldAndValue() With {
                        .Display = fld,
                        .Field = crap,
                        .TemplateField = _fields.FirstOrDefault(Function(x) x.FieldName = ReplaceHelper.ReplaceLessThanGreaterThan(e.Match.Groups(1).Value)),
                        .Sign = enums.Contains(crap) OrElse (crap.Contains("Signature") AndAlso Not crap.Contains("LoggedInUserSignature") AndAlso Not _anySignatureMatch.IsMatch(rawFld)),
                        .Hidden = hiddenItems.Any(Function(x) rawUpper.Contains(x.ToUpper())) OrElse _anySignatureMatch.IsMatch(rawFld),
                        .CurrentUserSignature = (String.Compare(rawFld, "LoggedInUserSignature", False) = 0),
                        .ClerkSeal = (String.Compare(rawFld, "ClerkSeal", False) = 0),
                        .AnySignature = rawFld IsNot Nothing AndAlso _anySignatureMatch.IsMatch(rawFld)
                    })
                End If
            End If
            Return Aspose.Words.Replacing.ReplaceAction.Skip
        End Function

    End Class
    ''' <summary>
    ''' Writes values into single-value tokens. Ordinary fields get text; signature, seal and
    ''' Signature(...) tokens get images; signing dates are written only when _sign is set. The
    ''' first run of each match receives the output.
    ''' </summary>
    Private Class ReplaceFieldValue
        Implements Aspose.Words.Replacing.IReplacingCallback
        Dim _values As IEnumerable(Of DocumentTemplateFieldAndValue)
        Dim _signature As Lazy(Of Image)
        Dim _currentUserSignature As Lazy(Of Image)
        Dim _clerkSeal As Lazy(Of Image)
        Dim _sign As Boolean
        Dim _highlight As Boolean
        Dim _template As cDocumentTemplateVersion
        Private _anySignature As Func(Of String, Image)

        Public Sub New(fieldVals As List(Of DocumentTemplateFieldAndValue), sign As Boolean, signature As Lazy(Of Image), currentSignature As Lazy(Of Image), anySignature As Func(Of String, Image), highlight As Boolean, template As cDocumentTemplateVersion, clerkseal As Lazy(Of Image))
            _values = fieldVals
            _signature = signature
            _sign = sign
            _highlight = highlight
            _currentUserSignature = currentSignature
            _template = template
            _anySignature = anySignature
            _clerkSeal = clerkseal
        End Sub

        ''' <summary>
        ''' Special entries are tried first. Hidden entries match when their Field occurs anywhere
        ''' in the token, ignoring case; other entries need an exact case-insensitive match. So
        ''' "{signatureparty.Name}" is caught by the hidden "signatureparty" entry before any
        ''' ordinary entry.
        ''' </summary>
        Function Replacing(e As Aspose.Words.Replacing.ReplacingArgs) As Aspose.Words.Replacing.ReplaceAction Implements Aspose.Words.Replacing.IReplacingCallback.Replacing
            ' Get field values from the match
            Dim runs As List(Of Aspose.Words.Run) = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length)

            ' Determine if the value needs to be replaced
            Dim val As DocumentTemplateFieldAndValue = _values.OrderBy(Function(x) If(x.SpecialField, 0, 1)).FirstOrDefault(Function(x) If(x.Hidden, e.Match.Groups(3).Value.ToUpper().Contains(x.Field.ToUpper()), String.Equals(x.Field, ReplaceHelper.ReplaceQuotes(e.Match.Groups(3).Value), StringComparison.CurrentCultureIgnoreCase)))
            ' A token with no matching entry is left as it is in the document.
            If val IsNot Nothing Then
                Dim fieldString As String = e.Match.Groups(3).Value
                ' GetRuns has split the Word runs at the token boundaries, so only the token's own
                ' text is rewritten.
                For i As Integer = 0 To runs.Count - 1
                    Dim run As Aspose.Words.Run = runs(i)

                    ' The first run will contain the actual value
                    If Not val.Sign Then

                        If i = 0 Then
                            'look for signature in the doc
                            If val.AnySignature Then
                                ' The argument is read from the stored Field and resolved through
                                ' _anySignature; the run text is cleared only when an image is
                                ' found.
                                Dim sigMatch As Match = _anySignatureMatch.Match(val.Field)
                                If sigMatch.Groups.Count > 1 Then
                                    Dim img = _anySignature.Invoke(sigMatch.Groups(1).Value)
                                    If img IsNot Nothing Then
                                        AddSignature(e, run, img)
                                    End If
                                End If
                            ElseIf Not val.CurrentUserSignature AndAlso Not val.ClerkSeal Then
                                run.Font.HighlightColor = If(_highlight, Color.Yellow, run.Font.HighlightColor)
                                ' A filler (special fields) takes priority over the stored Value,
                                ' and appending String.Empty turns Nothing into "".
                                Dim value As String = If(val.GetValue IsNot Nothing, val.GetValue.Invoke(fieldString), val.Value) + String.Empty

                                If Not String.IsNullOrWhiteSpace(value) Then
                                    run.Text = value
                                    ' Line feeds become vertical tabs, Word's manual line break,
                                    ' and carriage returns are dropped, so multi-line values stay
                                    ' in one paragraph.
                                    run.Text = run.Text.Replace(vbLf, vbVerticalTab).Replace(vbCr, "")
                                    ' Money values are reformatted as currency in the current
                                    ' culture, e.g. "1234.5" becomes "$1,234.50" under en-US; text
                                    ' that does not parse as Decimal is kept as is.
                                    If val.Type = FieldType.Money Then
                                        Dim tryParse As Decimal = CType(Nothing, Decimal)
                                        If Decimal.TryParse(run.Text, tryParse) Then
                                            run.Text = String.Format("{0:C}", tryParse)
                                        End If

                                    End If

                                Else
                                    ' With no value, preview mode shows "[Display]" so the token
                                    ' stays visible, or a single space for Boolean template
                                    ' fields. Final output simply removes the token.
                                    If _highlight Then
                                        If val.TemplateField IsNot Nothing AndAlso val.TemplateField.Type = FieldType.Boolean Then
                                            run.Text = " "
                                        Else
                                            run.Text = "[" + val.Display + "]"
                                        End If
                                    Else
                                        run.Text = ""
                                    End If

                                End If
                            ElseIf Not (_currentUserSignature.Value Is Nothing) AndAlso e.Match.Value = "{LoggedInUserSignature}" Then
                                ' Images are inserted only when the whole token is exactly
                                ' "{LoggedInUserSignature}" or "{ClerkSeal}", and only when the
                                ' image could be loaded.
                                AddSignature(e, run, _currentUserSignature.Value)
                            ElseIf Not (_clerkSeal.Value Is Nothing) AndAlso e.Match.Value = "{ClerkSeal}" Then
                                AddSignature(e, run, _clerkSeal.Value)

                            End If

                        Else
                            run.Text = String.Empty
                        End If
                    Else
                        ' Signing fields produce output only when the request signs; otherwise
                        ' only named party signatures are inserted. Later runs of the match are
                        ' emptied in both cases.
                        If _sign Then
                            If i = 0 Then
                                ' SigningDate prints the current short date and short time. The
                                ' SignatureDate entry is handled only when the token text contains
                                ' "signaturedate".
                                If fieldString = DocumentTemplateDataField.SigningDate.ToString() OrElse String.Compare(val.Field, DocumentTemplateHiddenField.SignatureDate.ToString(), True) = 0 Then
                                    Dim now = System.DateTime.Now
                                    If fieldString = DocumentTemplateDataField.SigningDate.ToString() Then
                                        Dim textVal As String = (now.ToShortDateString() + (" " + now.ToShortTimeString()))
                                        run.Text = textVal
                                    ElseIf String.Compare(val.Field, DocumentTemplateHiddenField.SignatureDate.ToString(), True) = 0 AndAlso e.Match.Value.IndexOf("signaturedate", StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                                        Using parser = New ElvaRo.FENRIZAParser(False, False)
                                            Dim parsed As Boolean = False
                                            ' "signaturedate" and an optional dot are stripped and
                                            ' the rest is wrapped in one more pair of braces:
                                            ' "{signaturedate.Year}" becomes "{Year}" and then
                                            ' "{{Year}}", parsed with the current time as owner.
                                            ' "{signaturedate}" reduces to "{}" and prints the
                                            ' date and time. The parser result is written only
                                            ' when parsed stays False.
                                            Dim v As String = Regex.Replace(e.Match.Value, "signaturedate\.?", "", RegexOptions.IgnoreCase)
                                            If v = "{}" Then
                                                run.Text = (now.ToShortDateString() + (" " + now.ToShortTimeString()))
                                            Else
                                                v = "{" + v + "}"
                                                parser.OwnerObject = now
                                                parser.Text = v
                                                Dim result As String = parser.Run(parsed, True)
                                                run.Text = If(parsed = False, result, String.Empty)
                                            End If
                                        End Using
                                    End If
                                ElseIf fieldString = DocumentTemplateDataField.Signature.ToString() OrElse fieldString.Contains("Signature") Then
                                    ' The plain "Signature" token uses the request's signature
                                    ' image. Other names containing "Signature" use the template
                                    ' signature entry whose EnteredValue equals the token's field
                                    ' text.
                                    If fieldString = DocumentTemplateDataField.Signature.ToString() Then
                                        AddPartySignature(e, run, _signature.Value)
                                    Else
                                        Dim party = _template.Signatures.FirstOrDefault(Function(x) x.EnteredValue = fieldString)
                                        If party IsNot Nothing Then

                                            AddPartySignature(e, run, GetSignatureBitmap(ResizeIfNeededImage(party.GetSignatureBytes()), _template.CaseNumber))
                                        End If
                                    End If
                                End If
                            Else
                                run.Text = String.Empty
                            End If
                        Else
                            If i = 0 Then
                                ' Without signing, named party signatures from the template are
                                ' still inserted, but the signature date field is excluded.
                                If fieldString.Contains("Signature") AndAlso String.Compare(val.Field, DocumentTemplateHiddenField.SignatureDate.ToString(), True) <> 0 Then
                                    Dim party = _template.Signatures.FirstOrDefault(Function(x) x.EnteredValue = fieldString)
                                    If party IsNot Nothing Then
                                        AddPartySignature(e, run, GetSignatureBitmap(ResizeIfNeededImage(party.GetSignatureBytes()), _template.CaseNumber))
                                    End If
                                End If
                            Else
                                run.Text = String.Empty
                            End If
                        End If
                    End If
                Next
            End If

            Return Aspose.Words.Replacing.ReplaceAction.Skip
        End Function

        ''' <summary>
        ''' Inserts the image at the match node through a DocumentBuilder and clears the run. Unlike
        ''' AddSignature, a missing image only clears the run.
        ''' </summary>
        Private Sub AddPartySignature(e As Aspose.Words.Replacing.ReplacingArgs, run As Aspose.Words.Run, signature As Image)
            Dim builder As Aspose.Words.DocumentBuilder = New Aspose.Words.DocumentBuilder(e.MatchNode.Document)
            builder.MoveTo(e.MatchNode)
            If signature IsNot Nothing Then builder.InsertImage(signature)
            run.Text = String.Empty
        End Sub

        Private Sub AddSignature(e As Aspose.Words.Replacing.ReplacingArgs, run As Aspose.Words.Run, signature As Image)
            Dim builder As Aspose.Words.DocumentBuilder = New Aspose.Words.DocumentBuilder(e.MatchNode.Document)
            builder.MoveTo(e.MatchNode)
            builder.InsertImage(signature)
            run.Text = String.Empty
        End Sub
    End Class
    ''' <summary>
    ''' Tokens containing "&lt;LR&gt;" are rendered inline as a joined list; any other table token
    ''' expands its table so that each list value gets its own row.
    ''' </summary>
    Private Class ReplaceTableValues
        Implements Aspose.Words.Replacing.IReplacingCallback
        Dim _lists As List(Of DocumentTemplateList)
        Dim _highlight As Boolean
        Public Sub New(lists As List(Of DocumentTemplateList), highlight As Boolean)
            _lists = lists
            _highlight = highlight
        End Sub
        Function Replacing(e As Aspose.Words.Replacing.ReplacingArgs) As Aspose.Words.Replacing.ReplaceAction Implements Aspose.Words.Replacing.IReplacingCallback.Replacing
            ' Find the matched text

            If (e.Match.Value.Contains("<LR>")) Then
                HandleList(e)
            Else
                HandleTable(e)
            End If

            Return Aspose.Words.Replacing.ReplaceAction.Skip

        End Function

        Private Sub HandleList(e As Aspose.Words.Replacing.ReplacingArgs)
            Dim runs As List(Of Aspose.Words.Run) = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length)

            ' Lists use the same matching rule as single fields: hidden lists match by
            ' containment, the others need an exact case-insensitive match.
            Dim val As DocumentTemplateList = _lists.FirstOrDefault(Function(x) If(x.Hidden, e.Match.Groups(3).Value.ToUpper().Contains(x.Field.ToUpper()), String.Equals(x.Field, ReplaceHelper.ReplaceQuotes(e.Match.Groups(3).Value), StringComparison.CurrentCultureIgnoreCase)))
            If val IsNot Nothing Then
                Dim fieldString As String = e.Match.Groups(3).Value

                For i As Integer = 0 To runs.Count - 1
                    Dim run As Aspose.Words.Run = runs(i)

                    ' The first run will contain the actual value
                    If i = 0 Then

                        run.Font.HighlightColor = If(_highlight, Color.Yellow, run.Font.HighlightColor)

                        ' All values but the last are joined with ", " and the last is added with
                        ' " and ": ["Ann","Bob","Cy"] gives "Ann, Bob and Cy". One value prints
                        ' alone, and no values print "".
                        Dim onlyAndString As String = ", "
                        Dim result = String.Join(onlyAndString, val.Values.Select(Function(x) If(String.IsNullOrWhiteSpace(x.Value), "", x.Value.Trim())).Take(If(val.Values.Count > 1, val.Values.Count - 1, val.Values.Count)))
                        If (val.Values.Count > 1) Then result += " and " + val.Values(val.Values.Count - 1).Value
                        run.Text = result + String.Empty
                        run.Text = run.Text.Replace(vbLf, vbVerticalTab).Replace(vbCr, "")

                    Else
                        run.Text = String.Empty
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' The token is replaced by a placeholder, copies of the token's row are appended, and each
        ''' value is written into the placeholder of its row. Value 0 goes to row 1 and value n to
        ''' row n+1, so the token is expected in the row just below a single header row.
        ''' </summary>
        Private Sub HandleTable(e As Aspose.Words.Replacing.ReplacingArgs)
            Dim cell As Aspose.Words.Tables.Cell = GetCell(e.MatchNode)
            Dim table As Aspose.Words.Tables.Table = GetTable(cell)
            Dim columnIdx As Integer = cell.ParentRow.IndexOf(cell)
            Dim runs As List(Of Aspose.Words.Run) = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length)
            ' Unlike list tokens, table tokens match by exact, case-sensitive Field.
            Dim val As DocumentTemplateList = _lists.FirstOrDefault(Function(x) x.Field = ReplaceHelper.ReplaceQuotes(e.Match.Groups(3).Value))
            If val IsNot Nothing Then

                For i As Integer = 0 To runs.Count - 1
                    Dim run As Aspose.Words.Run = runs(i)

                    ' The first run will contain the actual value
                    If i = 0 Then
                        run.Font.HighlightColor = If(_highlight, Color.Yellow, run.Font.HighlightColor)
                        ' The placeholder marks the spot that ReplaceText fills later; cloned
                        ' cells and rows carry it along.
                        run.Text = _replaceText

                    Else
                        run.Text = String.Empty
                    End If
                Next


                ' Number of rows to add so that data rows equal the value count. With a header and
                ' one template row (2 rows) and 3 values, 3 - 2 + 1 = 2 rows are added; a zero or
                ' negative result adds none.
                Dim newRowsCount As Integer =
                    val.Values.Count - table.Rows.Count + 1

                'Remove the unnecessary data rows from the source table


                For rowIdx As Integer = 2 To table.Rows.Count - 1
                    ' Rows already below the template row get this column reset to a copy of the
                    ' template cell, placeholder included, so they can receive values too.
                    table.Rows(rowIdx).Cells(
                        columnIdx
                        ).ChildNodes.Clear()


                    Dim sourceCell As Aspose.Words.Tables.Cell =
                        CType(table.Rows(1).Cells(columnIdx).Clone(True), Aspose.Words.Tables.Cell)
                    For Each cn In sourceCell.ChildNodes
                        table.Rows(
                        rowIdx
                        ).Cells(
                        columnIdx
                        ).AppendChild(
                        cn)
                    Next


                Next

                ' Clones of the token's row, which now holds the placeholder, are appended at the
                ' end of the table.
                For newRowIdx As Integer = 0 To newRowsCount - 1
                    Dim sourceRow As New Aspose.Words.Tables.Row(table.Document)
                    table.Rows.Add(cell.ParentRow.Clone(True))
                Next

                Dim parent As Aspose.Words.Tables.Cell = table.Rows(1).Cells(columnIdx)

                ' Loop starts from 1 because the default/initial field value is already present in the document
                If val.Values.Count > 1 Then
                    ' Values 1 to n-1 are written before value 0. With 3 values, rows 2 and 3 get
                    ' values 1 and 2, and row 1 then gets value 0, or "" when the list is empty.
                    For currentValue As Integer = 1 To val.Values.Count - 1
                        ' Register a replacer to insert the current field value to the appropriate row of the se cloned cells
                        Dim toReplace As Aspose.Words.Tables.Cell = table.Rows(currentValue + 1).Cells(columnIdx)
                        ReplaceText(toReplace, val.Values(currentValue).Value)
                    Next
                End If
                ReplaceText(parent, If(val.Values.Count > 0, val.Values(0).Value, ""))
            End If

        End Sub

        ''' <summary>
        ''' Walks the node tree and replaces each run whose whole text is the placeholder. A Nothing
        ''' value becomes "", and line breaks are converted as for single fields.
        ''' </summary>
        Private Sub ReplaceText(ByVal node As Aspose.Words.Node, ByVal replace As String)
            ' Handle null values
            If replace Is Nothing Then
                replace = ""
            End If

            ' This could be the target cell node. If so, replace it
            If node Is Nothing OrElse (TypeOf (node) Is Aspose.Words.Run AndAlso DirectCast(node, Aspose.Words.Run).Text = _replaceText) Then
                DirectCast(node, Aspose.Words.Run).Text = replace.Replace(vbLf, vbVerticalTab).Replace(vbCr, "")

                ' If the cell is a container, recursively replace the content of all child nodes
            ElseIf TypeOf (node) Is Aspose.Words.CompositeNode Then
                For Each _node In DirectCast(node, Aspose.Words.CompositeNode).ChildNodes
                    ReplaceText(_node, replace)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Walks up the parents to the enclosing cell; returns Nothing when the token is not inside
        ''' a table.
        ''' </summary>
        Private Function GetCell(ByVal node As Aspose.Words.Node) As Aspose.Words.Node

            If node Is Nothing OrElse TypeOf (node) Is Aspose.Words.Tables.Cell Then
                Return node
            Else
                Return GetCell(node.ParentNode)
            End If

        End Function

        ''' <summary>
        ''' Walks up from the cell found by GetCell to the enclosing table.
        ''' </summary>
        Private Function GetTable(ByVal node As Aspose.Words.Node) As Aspose.Words.Node

            If TypeOf (node) Is Aspose.Words.Tables.Table Then
                Return node
            Else
                Return GetTable(node.ParentNode)
            End If
        End Function
    End Class
    ''' <summary>
    ''' Shared helpers for splitting runs and normalising field names; the private constructor
    ''' prevents instances.
    ''' </summary>
    Private NotInheritable Class ReplaceHelper
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Returns the runs that cover exactly the match. The run holding the start is split at
        ''' offset; whole runs are collected while they fit in the remaining length, skipping
        ''' sibling nodes that are not runs; a run that overshoots is split so that its first part
        ''' ends the match. Runs "Dear {Na" and "me} Smith", with "{Name}" at offset 5 and length 6,
        ''' give "{Na" and "me}", leaving "Dear " and " Smith" as separate runs.
        ''' </summary>
        Public Shared Function GetRuns(currentNode As Aspose.Words.Node, offset As Integer, length As Integer) As List(Of Aspose.Words.Run)
            ' If the value starts somewhere in the middle of the node, we need to split it
            If offset > 0 Then
                currentNode = SplitRun(DirectCast(currentNode, Aspose.Words.Run), offset)
            End If

            ' Collect all runs until the first run including the first character of the desired value
            Dim processedLength As Integer = length
            Dim runs As New List(Of Aspose.Words.Run)()

            While processedLength > 0 AndAlso (Not currentNode Is Nothing) AndAlso currentNode.GetText().Length <= processedLength
                runs.Add(DirectCast(currentNode, Aspose.Words.Run))
                processedLength -= currentNode.GetText().Length

                ' The last operation located within the current node
                Do
                    currentNode = currentNode.NextSibling
                Loop While Not currentNode Is Nothing AndAlso currentNode.NodeType <> Aspose.Words.NodeType.Run
            End While

            ' If the previously collected runs end before the end of the value then we need to split the node
            If Not currentNode Is Nothing AndAlso processedLength > 0 Then
                SplitRun(DirectCast(currentNode, Aspose.Words.Run), processedLength)
                runs.Add(DirectCast(currentNode, Aspose.Words.Run))
            End If

            Return runs
        End Function

        ''' <summary>
        ''' The original run keeps the text before position, and a clone with the same formatting
        ''' receives the rest, inserted right after it; the clone is returned.
        ''' </summary>
        Private Shared Function SplitRun(run As Aspose.Words.Run, position As Integer) As Aspose.Words.Run
            Dim afterRun As Aspose.Words.Run = DirectCast(run.Clone(True), Aspose.Words.Run)
            afterRun.Text = run.Text.Substring(position)
            run.Text = run.Text.Substring(0, position)

            run.ParentNode.InsertAfter(afterRun, run)
            Return afterRun
        End Function
        ''' <summary>
        ''' Rewrites each string in _replaceQuotes to a straight double quote; applied to field
        ''' names before they are stored or compared.
        ''' </summary>
        Public Shared Function ReplaceQuotes(input As String) As String
            For Each val As String In AsposeWordsProcessor._replaceQuotes
                input = input.Replace(val, """")

            Next

            Return input
        End Function

        ''' <summary>
        ''' Strips all angle brackets, so "&lt;Money&gt;" becomes "Money" for the field catalogue
        ''' lookup.
        ''' </summary>
        Public Shared Function ReplaceLessThanGreaterThan(input As String) As String
            Return input.Replace("<", "").Replace(">", "")
        End Function
    End Class
End Class
