Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Main
    ''' <summary>
    ''' The recording transaction of an eRecordPackage (written from its callers: the recorder classes and
    ''' the eRecord service). It holds the documents to record and, once the recorder has recorded them,
    ''' the endorsement; it builds the package the recorder asks for in the PRIA version that recorder reads.
    ''' </summary>
    Public Class Package

        ''' <summary>
        ''' Both the 1.2 writer and the 1.2 reader pass this as the serializer's default namespace,
        ''' so what is written and what can be read agree. A returned recordation rooted in another
        ''' namespace fails to deserialize.
        ''' </summary>
        Private Const PriaNamespace As String = "http://pria.org"

        ''' <summary>
        ''' The collection instance never changes, and callers change its contents through
        ''' Documents. Every builder below reads this list, so its order is the order of documents
        ''' in each output.
        ''' </summary>
        Private ReadOnly _documents As New DocumentsCollection
        ''' <summary>
        ''' Stays Nothing until a recorder class sets it, and nothing in this class reads it.
        ''' </summary>
        Private _endorsement As RecordingEndorsement

        ''' <summary>The documents to record, in package order.</summary>
        Public ReadOnly Property Documents As DocumentsCollection
            Get
                Return _documents
            End Get
        End Property

        ''' <summary>Set by the recorder classes when the recorder returns the recorded document.</summary>
        Public Property Endorsement As RecordingEndorsement
            Get
                Return _endorsement
            End Get
            Set(value As RecordingEndorsement)
                _endorsement = value
            End Set
        End Property

        Public ReadOnly Property DocumentCount As Integer
            Get
                Return _documents.Count
            End Get
        End Property

        ''' <summary>The pages of every document's files as one multi-page TIFF.</summary>
        Public ReadOnly Property DocumentsAsMultipage As Byte()
            Get
                ' GetMultipage is called on every read, so each read asks the collection to build
                ' the TIFF again.
                Return _documents.GetMultipage()
            End Get
        End Property

#Region " PRIA 1.2 "

        ''' <summary>The documents as a PRIA 1.2 DOCUMENT_RECORDATION.</summary>
        Public Function ToClass_Version_1_2() As Pria.DOCUMENT_RECORDATION
            ' Builds a new object graph from the current documents on each call and keeps none of
            ' it. An empty package yields an empty PRIA_DOCUMENT array rather than an error,
            ' unlike the 2.4 builders, which throw through FirstDocument.
            Dim recordation As New Pria.DOCUMENT_RECORDATION
            Dim priaDocuments As New List(Of Pria.PRIA_DOCUMENT)

            For Each doc As Document In _documents
                Dim priaDoc As New Pria.PRIA_DOCUMENT
                priaDoc._Code = doc.Code
                ' Every document is typed Other whatever its code, so the document kind travels
                ' only in _Code.
                priaDoc._Type = Pria.PRIA_DOCUMENT_Type.Other
                priaDoc._PRIAVersion = Pria.PRIA_DOCUMENT_PRIAVersion.Item12
                ' The serializer writes an optional value-type attribute only when its matching
                ' Specified flag is True; without this flag the version attribute would be left
                ' out.
                priaDoc._PRIAVersionSpecified = True

                Dim grantors As New List(Of Pria.GRANTOR)
                For Each n As Name In doc.Grantors
                    ' Only the exact string "Y" maps to Y. Any other value, including "y", an
                    ' empty string or Nothing, becomes N, so the indicator is always written.
                    grantors.Add(New Pria.GRANTOR With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName,
                                 ._UnparsedName = n.UnparsedName,
                                 ._NonPersonEntityIndicator = If(n.NonPersonEntityIndicator = "Y", Pria.GRANTOR_NonPersonEntityIndicator.Y, Pria.GRANTOR_NonPersonEntityIndicator.N),
                                 ._NonPersonEntityIndicatorSpecified = True})
                Next
                priaDoc.GRANTOR = grantors.ToArray

                Dim grantees As New List(Of Pria.GRANTEE)
                For Each n As Name In doc.Grantees
                    grantees.Add(New Pria.GRANTEE With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName,
                                 ._UnparsedName = n.UnparsedName,
                                 ._NonPersonEntityIndicator = If(n.NonPersonEntityIndicator = "Y", Pria.GRANTEE_NonPersonEntityIndicator.Y, Pria.GRANTEE_NonPersonEntityIndicator.N),
                                 ._NonPersonEntityIndicatorSpecified = True})
                Next
                priaDoc.GRANTEE = grantees.ToArray

                Dim parties As New Pria.PARTIES
                ' An absent party leaves its array Nothing, so that element is omitted. The
                ' PARTIES element itself is always set, even when both parties are absent.
                If doc.ReturnToParty IsNot Nothing Then
                    parties._RETURN_TO_PARTY = {New Pria._RETURN_TO_PARTY With {._UnparsedName = doc.ReturnToParty.UnparsedName}}
                End If
                If doc.PreparedByParty IsNot Nothing Then
                    parties._PREPARED_BY_PARTY = {New Pria._PREPARED_BY_PARTY With {._UnparsedName = doc.PreparedByParty.UnparsedName}}
                End If
                priaDoc.PARTIES = parties

                ' The date is written as yyyy-MM-dd; for example, 5 March 2024 becomes
                ' "2024-03-05".
                priaDoc.EXECUTION = New Pria.EXECUTION With {._County = doc.County, ._State = doc.State, ._Date = doc.ExecutionDate.ToString("yyyy-MM-dd")}

                Dim files As New List(Of Pria.EMBEDDED_FILE)
                ' This XmlDocument only serves as a factory for text nodes. The nodes are placed
                ' in Any, and the serializer writes them as the DOCUMENT element's content.
                Dim holder As New XmlDocument
                For Each f As File In doc.Files
                    ' The whole file is base64-encoded, so the bytes 1, 2, 3 become "AQID", and
                    ' the text is about four thirds the size of the file.
                    Dim content As New Pria.DOCUMENT With {.Any = New XmlNode() {holder.CreateTextNode(Convert.ToBase64String(f.Bytes))}}
                    files.Add(New Pria.EMBEDDED_FILE With {._Name = f.Name, ._MIMEType = f.MimeType, ._EncodingType = f.EncodingType,
                              ._Type = f.FileType, ._Description = f.Description, .DOCUMENT = content})
                Next
                priaDoc.EMBEDDED_FILE = files.ToArray

                priaDocuments.Add(priaDoc)
            Next
            recordation.PRIA_DOCUMENT = priaDocuments.ToArray
            Return recordation
        End Function

        ''' <summary>The PRIA 1.2 package as XML text (no declaration: the recorder classes wrap it).</summary>
        Public Function ToPriaString_Version_1_2() As String
            Dim serializer As New XmlSerializer(GetType(Pria.DOCUMENT_RECORDATION), PriaNamespace)
            ' The declaration is omitted because the recorder classes wrap this text. Since the
            ' target is a StringBuilder, the result is a .NET string whatever Encoding says.
            Dim settings As New XmlWriterSettings With {.OmitXmlDeclaration = True, .Encoding = New UTF8Encoding(False)}
            Dim builder As New StringBuilder
            ' The Using block disposes the writer, which flushes it before the builder is read;
            ' reading the builder inside the block could return truncated text.
            Using writer As XmlWriter = XmlWriter.Create(builder, settings)
                serializer.Serialize(writer, ToClass_Version_1_2())
            End Using
            Return builder.ToString
        End Function

        ''' <summary>Reads a PRIA 1.2 DOCUMENT_RECORDATION returned by a recorder.</summary>
        Public Function ToClass_Version_1_2(ByVal xml As String) As Pria.DOCUMENT_RECORDATION
            Dim serializer As New XmlSerializer(GetType(Pria.DOCUMENT_RECORDATION), PriaNamespace)
            ' The text is turned into UTF-8 bytes and read back by a StreamReader, which defaults
            ' to UTF-8, so characters survive the round trip. Malformed XML or an unexpected root
            ' makes Deserialize throw InvalidOperationException.
            Using stream As New MemoryStream(Encoding.UTF8.GetBytes(xml))
                Using reader As New StreamReader(stream)
                    Return CType(serializer.Deserialize(reader), Pria.DOCUMENT_RECORDATION)
                End Using
            End Using
        End Function

#End Region

#Region " PRIA 2.4.1 / 2.4.2 "

        ''' <summary>The first document as a PRIA 2.4.1 PRIA_DOCUMENT (Norrenia converts it to its batch format).</summary>
        Public Function ToClass_Version_2_4_1() As Pria24.PRIA_DOCUMENT_Type
            ' Only the first document is converted and any others are ignored; an empty package
            ' throws here.
            Dim doc As Document = FirstDocument()
            Dim priaDoc As New Pria24.PRIA_DOCUMENT_Type
            priaDoc._Code = doc.Code
            priaDoc.PRIAVersionIdentifier = "2.4.1"
            ' The document code doubles as the free-text description of the recordable document
            ' type.
            priaDoc.RecordableDocumentTypeOtherDescription = doc.Code
            ' NonPersonEntityIndicator is copied as it is, with no Y/N mapping as in the 1.2
            ' builder. No EMBEDDED_FILE is set anywhere in this builder, so its result carries no
            ' file content.
            priaDoc.GRANTOR = doc.Grantors.Select(Function(n) New Pria24.PRIA_GRANTOR_Type With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName, ._UnparsedName = n.UnparsedName, .NonPersonEntityIndicator = n.NonPersonEntityIndicator}).ToArray
            priaDoc.GRANTEE = doc.Grantees.Select(Function(n) New Pria24.PRIA_GRANTEE_Type With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName, ._UnparsedName = n.UnparsedName, .NonPersonEntityIndicator = n.NonPersonEntityIndicator}).ToArray
            priaDoc.PARTIES = New Pria24.PRIA_PARTIES_Type
            If doc.ReturnToParty IsNot Nothing Then
                priaDoc.PARTIES._RETURN_TO_PARTY = {New Pria24.PRIA_PARTIES_RETURN_TO_PARTY_Type With {._UnparsedName = doc.ReturnToParty.UnparsedName}}
            End If
            If doc.PreparedByParty IsNot Nothing Then
                priaDoc.PARTIES._PREPARED_BY_PARTY = {New Pria24.PRIA_PARTIES_PREPARED_BY_PARTY_Type With {._UnparsedName = doc.PreparedByParty.UnparsedName}}
            End If
            priaDoc.EXECUTION = New Pria24.PRIA_EXECUTION_Type With {._Date = doc.ExecutionDate.ToString("yyyy-MM-dd"), ._County = doc.County, ._State = doc.State}
            Return priaDoc
        End Function

        ''' <summary>The first document as a PRIA 2.4.2 PRIA_DOCUMENT for OnCore's 2.4.2 service.</summary>
        Public Function ToClass_Version_2_4_2_OnCore() As Pria242.PRIA_DOCUMENT_Type
            ' This public overload fixes the document to the first one. The private overload takes
            ' any document, so the NewVision request can convert every document through it.
            Return ToClass_Version_2_4_2_OnCore(FirstDocument())
        End Function

        Private Function ToClass_Version_2_4_2_OnCore(ByVal doc As Document) As Pria242.PRIA_DOCUMENT_Type
            Dim priaDoc As New Pria242.PRIA_DOCUMENT_Type
            priaDoc._Code = doc.Code
            ' _PRIAVersion carries "2.4.2" while PRIAVersionIdentifier carries "2.4.1". Both are
            ' sent exactly as set, so changing either one changes what the receiving service
            ' reads.
            priaDoc._PRIAVersion = "2.4.2"
            priaDoc.PRIAVersionIdentifier = "2.4.1"
            priaDoc.RecordableDocumentTypeOtherDescription = doc.Code
            priaDoc.GRANTOR = doc.Grantors.Select(Function(n) New Pria242.PRIA_GRANTOR_Type With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName, ._UnparsedName = n.UnparsedName, .NonPersonEntityIndicator = n.NonPersonEntityIndicator}).ToArray
            priaDoc.GRANTEE = doc.Grantees.Select(Function(n) New Pria242.PRIA_GRANTEE_Type With {._FirstName = n.FirstName, ._MiddleName = n.MiddleName, ._LastName = n.LastName, ._UnparsedName = n.UnparsedName, .NonPersonEntityIndicator = n.NonPersonEntityIndicator}).ToArray
            ' This builder sets no PARTIES, so the return-to and prepared-by parties are not sent
            ' in 2.4.2 output.
            priaDoc.EXECUTION = New Pria242.PRIA_EXECUTION_Type With {._Date = doc.ExecutionDate.ToString("yyyy-MM-dd"), ._County = doc.County, ._State = doc.State}
            Dim holder As New XmlDocument
            ' Each file's payload is a 2.4 DOCUMENT_Type holding one base64 text node, built the
            ' same way as in the 1.2 builder. ToArray runs the lazy Select at once, while holder
            ' is still in use.
            priaDoc.EMBEDDED_FILE = doc.Files.Select(Function(f) New Pria242.PRIA_EMBEDDED_FILE_Type With {.EmbeddedFileName = f.Name, .MIMEType = f.MimeType, .FileEncodingType = f.EncodingType,
                .DOCUMENT = New Pria24.DOCUMENT_Type With {.Any = New XmlNode() {holder.CreateTextNode(Convert.ToBase64String(f.Bytes))}}}).ToArray
            Return priaDoc
        End Function

#End Region

#Region " NewVision and PropertyInfo (PRIA 2.0 requests) "

        ''' <summary>
        ''' NewVision's PRIA 2.0 request; NewVision replaces [USERNAME] and [PACKETID] before sending.
        ''' </summary>
        Public Function Create20NewVisionPackage() As String
            ' "[USERNAME]" and "[PACKETID]" are literal placeholder text that the caller replaces
            ' in the returned string.
            Dim request As New Pria242.PRIA_REQUEST_GROUP_Type With {.PRIAVersionIdentifier = "2.0"}
            request.SUBMITTING_PARTY = {New Pria242.PRIA_SUBMITTING_PARTY_Type With {.LoginAccountIdentifier = "[USERNAME]"}}
            Dim priaRequest As New Pria242.PRIA_REQUEST_Type With {._Type = Pria242.PRIA_PRIARequestType_Enumerated.RecordDocuments, ._TypeSpecified = True,
                .RECORDING_TRANSACTION_IDENTIFIER = New Pria242.PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type With {._Value = "[PACKETID]"}}
            Dim documents As New List(Of Pria242.PRIA_DOCUMENT_Type)
            ' Every document goes through the 2.4.2 builder in package order. An empty package
            ' gives an empty PRIA_DOCUMENT array and no exception.
            For i As Integer = 0 To _documents.Count - 1
                documents.Add(ToClass_Version_2_4_2_OnCore(_documents(i)))
            Next
            priaRequest.PACKAGE = {New Pria242.PRIA_PACKAGE_Type With {.PRIA_DOCUMENT = documents.ToArray}}
            request.REQUEST = {New Pria242.REQUEST_Type With {.PRIA_REQUEST = {priaRequest}}}

            Dim builder As New StringBuilder
            Using w As XmlWriter = XmlWriter.Create(builder, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                ' Registering only the empty prefix for this namespace makes the serializer write
                ' it as the default xmlns. It also stops the serializer from adding its own xsi
                ' and xsd declarations.
                Dim ns As New XmlSerializerNamespaces
                ns.Add("", "http://www.pria.us")
                ' No default namespace is passed to this serializer, so element namespaces come
                ' from the attributes of the generated types.
                Dim serializer As New XmlSerializer(GetType(Pria242.PRIA_REQUEST_GROUP_Type))
                serializer.Serialize(w, request, ns)
            End Using
            Return builder.ToString
        End Function

        ''' <summary>PropertyInfo's PRIA 2.0 submission request.</summary>
        Public Function Create20PropertyInfoPackage(ByVal username As String, ByVal password As String, ByVal reference As String, ByVal countyFIPSCode As String, ByVal stateFIPSCode As String, ByVal submitter As eRecordSubmitterParty) As String
            Return WritePria20Request(username, password, reference, countyFIPSCode, stateFIPSCode, submitter)
        End Function

        ''' <summary>PropertyInfo's status request for one submitted transaction.</summary>
        Public Function GeneratePropertyInfoStatusRequest(ByVal reference As String, ByVal username As String, ByVal password As String, ByVal countyFIPSCode As String, ByVal stateFIPSCode As String) As String
            Dim builder As New StringBuilder
            Using w As XmlWriter = XmlWriter.Create(builder, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                ' Child elements are written without a namespace argument and no prefix, so they
                ' fall in the root's default namespace when the text is read back.
                w.WriteStartElement("REQUEST_GROUP", "http://www.pria.us/request")
                w.WriteAttributeString("PRIAVersionIdentifier", "2.0")
                w.WriteStartElement("REQUEST")
                w.WriteAttributeString("_Type", "StatusRequest")
                ' The credentials go out as plain attributes of REQUESTING_PARTY, in the same
                ' shape as in the submission request.
                WriteRequestingParty(w, username, password)
                w.WriteStartElement("PRIA_REQUEST")
                w.WriteStartElement("TRANSACTION_IDENTIFIER")
                w.WriteAttributeString("_Value", reference)
                w.WriteEndElement()
                w.WriteStartElement("RECORDING_JURISDICTION")
                w.WriteAttributeString("_CountyFIPSCode", countyFIPSCode)
                w.WriteAttributeString("_StateFIPSCode", stateFIPSCode)
                w.WriteEndElement()
                ' These three calls close PRIA_REQUEST, REQUEST and REQUEST_GROUP in that order.
                ' One call too few or too many would change the nesting.
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            Return builder.ToString
        End Function

        Private Function WritePria20Request(ByVal username As String, ByVal password As String, ByVal reference As String, ByVal countyFIPSCode As String, ByVal stateFIPSCode As String, ByVal submitter As eRecordSubmitterParty) As String
            Dim builder As New StringBuilder
            Using w As XmlWriter = XmlWriter.Create(builder, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                w.WriteStartElement("REQUEST_GROUP", "http://www.pria.us/request")
                w.WriteAttributeString("PRIAVersionIdentifier", "2.0")
                w.WriteStartElement("REQUEST")
                w.WriteAttributeString("_Type", "Submission")
                WriteRequestingParty(w, username, password)
                ' The submitter is optional; when it is Nothing, the whole SUBMITTING_PARTY
                ' element is left out.
                If submitter IsNot Nothing Then
                    w.WriteStartElement("SUBMITTING_PARTY")
                    w.WriteAttributeString("_UnparsedName", submitter.UnparsedName)
                    w.WriteAttributeString("_StreetAddress", submitter.Address)
                    w.WriteAttributeString("_City", submitter.City)
                    w.WriteAttributeString("_State", submitter.State)
                    w.WriteAttributeString("_PostalCode", submitter.Zip)
                    w.WriteAttributeString("_TelephoneNumber", submitter.PhoneNumber)
                    w.WriteEndElement()
                End If
                w.WriteStartElement("PRIA_REQUEST")
                w.WriteStartElement("TRANSACTION_IDENTIFIER")
                w.WriteAttributeString("_Value", reference)
                w.WriteEndElement()
                w.WriteStartElement("RECORDING_JURISDICTION")
                w.WriteAttributeString("_CountyFIPSCode", countyFIPSCode)
                w.WriteAttributeString("_StateFIPSCode", stateFIPSCode)
                w.WriteEndElement()
                w.WriteStartElement("PACKAGE")
                ' Each document becomes one PRIA_DOCUMENT written straight to the stream, with its
                ' grantors, grantees, execution and files in that fixed order.
                For Each doc As Document In _documents
                    w.WriteStartElement("PRIA_DOCUMENT")
                    w.WriteAttributeString("PRIAVersionIdentifier", "2.0")
                    w.WriteAttributeString("_Code", doc.Code)
                    ' _Code takes doc.Code while RecordableDocumentType takes doc.Type, so the two
                    ' attributes can differ.
                    w.WriteAttributeString("RecordableDocumentType", doc.Type)
                    For Each n As Name In doc.Grantors
                        WriteName(w, "GRANTOR", n)
                    Next
                    For Each n As Name In doc.Grantees
                        WriteName(w, "GRANTEE", n)
                    Next
                    w.WriteStartElement("EXECUTION")
                    w.WriteAttributeString("_Date", doc.ExecutionDate.ToString("yyyy-MM-dd"))
                    w.WriteAttributeString("_County", doc.County)
                    w.WriteAttributeString("_State", doc.State)
                    w.WriteEndElement()
                    For Each f As File In doc.Files
                        w.WriteStartElement("EMBEDDED_FILE")
                        w.WriteAttributeString("_Name", f.Name)
                        w.WriteAttributeString("_MIMEType", f.MimeType)
                        w.WriteAttributeString("_EncodingType", f.EncodingType)
                        ' The file travels as base64 text inside a child DOCUMENT element; base64
                        ' contains no characters that need escaping.
                        w.WriteElementString("DOCUMENT", Convert.ToBase64String(f.Bytes))
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                ' These four calls close PACKAGE, PRIA_REQUEST, REQUEST and REQUEST_GROUP,
                ' matching the four elements still open.
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            Return builder.ToString
        End Function

        ''' <summary>
        ''' Both PRIA 2.0 requests share this helper, so the login shape is the same for submission
        ''' and status.
        ''' </summary>
        Private Shared Sub WriteRequestingParty(ByVal w As XmlWriter, ByVal username As String, ByVal password As String)
            w.WriteStartElement("REQUESTING_PARTY")
            w.WriteAttributeString("_LoginAccountIdentifier", username)
            w.WriteAttributeString("_LoginAccountPassword", password)
            w.WriteEndElement()
        End Sub

        Private Shared Sub WriteName(ByVal w As XmlWriter, ByVal element As String, ByVal n As Name)
            w.WriteStartElement(element)
            ' A name part that is empty or Nothing is skipped, while _UnparsedName and
            ' NonPersonEntityIndicator are always written, even when empty. For example, a company
            ' with only an unparsed name gets no first, middle or last attributes.
            If Not String.IsNullOrEmpty(n.FirstName) Then w.WriteAttributeString("_FirstName", n.FirstName)
            If Not String.IsNullOrEmpty(n.MiddleName) Then w.WriteAttributeString("_MiddleName", n.MiddleName)
            If Not String.IsNullOrEmpty(n.LastName) Then w.WriteAttributeString("_LastName", n.LastName)
            w.WriteAttributeString("_UnparsedName", n.UnparsedName)
            w.WriteAttributeString("NonPersonEntityIndicator", n.NonPersonEntityIndicator)
            w.WriteEndElement()
        End Sub

#End Region

        Private Function FirstDocument() As Document
            ' This check makes the 2.4 builders fail with a clear message instead of an index
            ' error from the collection.
            If _documents.Count = 0 Then
                Throw New InvalidOperationException("The package holds no document.")
            End If
            Return _documents(0)
        End Function

    End Class
End Namespace
