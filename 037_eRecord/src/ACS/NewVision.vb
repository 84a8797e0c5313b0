' Connects the base recording package to a remote recording service through two web-service
' proxies, one for sending and one for collecting results. The outbound path is Submit with a
' document, Guid and URL. It first merges each document's single-page TIFF embedded files into one
' multipage TIFF through an XmlSerializer round trip, then sends the package. The return path is
' Retrieve, which asks for results by packet id and keeps the response root in the package node.
' On status code P it hands the response to CreateEndorsement, which reads the recording data and
' decodes the returned files. Username, Password and URL come from the constructor; many other
' overrides just return fixed values.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.Serialization

Namespace ACS

    Public Class NewVision
        Inherits eRecord.Main.eRecordPackage

        ''' <summary>
        ''' The agent key becomes Username and the endpoint becomes URL. Retrieve uses URL and sends
        ''' Username as PACKET_FROM, while the sending Submit uses its own sUrl argument.
        ''' </summary>
        Public Sub New(ByVal endpoint As String, ByVal agentKey As String, ByVal agentPassword As String)
            MyBase.New()
            Username = agentKey
            Password = agentPassword
            URL = endpoint
        End Sub

        ''' <summary>
        ''' Holds the root element of the last XML response read by Retrieve, or whatever is
        ''' assigned through PackageNode.
        ''' </summary>
        Private _packageNode As Xml.XmlNode
        Private _wait As Boolean = True
        Private _transactionNumber As Integer
        Private _signed As Boolean

        ''' <summary>
        ''' The letters match the single-letter status codes, but Retrieve compares the raw strings
        ''' "P" and "R" rather than these members.
        ''' </summary>
        Public Enum nvStatus
            U 'Unknown
            R 'Rejected
            V 'Validation Process
            A 'Auto Process
            D 'Do Process Manually
            P 'Processed
        End Enum

        Dim _status As New nvStatus

        ''' <summary>
        ''' Reports success without inspecting the certificate bytes.
        ''' </summary>
        Public Overloads Overrides Function CountyCertificate(ByRef certificate As Byte()) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns Nothing unless rawData, trimmed and lower-cased, starts with "&lt;?xml". rawData
        ''' must not be Nothing, since its Length is read first.
        ''' </summary>
        Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As eRecord.Main.RecordingEndorsement
            Dim response As Main.RecordingEndorsement = Nothing
            If rawData.Length > 0 AndAlso rawData.Trim.ToLower.StartsWith("<?xml") Then
                Dim doc As XmlDocument = New XmlDocument
                doc.LoadXml(rawData)
                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("pria", "http://www.pria.us")
                Dim xmlRoot As XmlElement = doc.DocumentElement
                Dim statusNode As XmlNode = doc.GetElementsByTagName("STATUS")(0)

                ' DirectCast requires obj to be an XmlNode; Retrieve passes the whole XmlDocument,
                ' which qualifies.
                Dim XMLDocNode As XmlNode = DirectCast(obj, XmlNode).ChildNodes(0)
                ' Only the first PAYMENT, _FEES and RECORDING_ENDORSEMENT elements are read. Each
                ' must exist with the attributes used below, because the lookups are dereferenced
                ' without checks.
                Dim paymentNode As XmlNode = doc.GetElementsByTagName("PAYMENT")(0)
                Dim feesNode As XmlNode = doc.GetElementsByTagName("_FEES")(0)
                Dim endorsementNode As XmlNode = doc.GetElementsByTagName("RECORDING_ENDORSEMENT")(0)
                Dim numberOfPages As Integer
                Dim recordedDateTime As DateTime
                ' These two stay empty; the date and time from the response go only into
                ' recordedDateTime.
                Dim recordingDate As String = String.Empty
                Dim recordingTime As String = String.Empty
                Dim instrumentNumber As String = String.Empty
                Dim bookType As String = String.Empty
                Dim bookNumber As String = String.Empty
                Dim pageNumber As String = String.Empty
                Dim recordingFee As Decimal
                Dim returnedFiles As New List(Of eRecord.Main.File)
                Dim paymentType As String = String.Empty
                Dim receiptNumber As String = String.Empty
                Dim documentIdentifier As String = String.Empty

                With endorsementNode
                    numberOfPages = Convert.ToInt32(.Attributes("_NumberOfPages").Value)
                    ' Joins date and time with a space and parses the result with
                    ' Convert.ToDateTime, so the current culture decides how it is read.
                    recordedDateTime = Convert.ToDateTime(String.Format("{0} {1}", .Attributes("_RecordedDate").Value.ToString, .Attributes("_RecordedTime").Value.ToString))
                    instrumentNumber = .Attributes("_Number").Value.ToString
                    bookType = "OR"
                    bookNumber = .Attributes("_Volume").Value.ToString
                    ' The page number comes from the first _VOLUME_PAGE element anywhere in the
                    ' response.
                    pageNumber = doc.GetElementsByTagName("_VOLUME_PAGE")(0).Attributes("_Number").Value.ToString

                    paymentType = paymentNode.Attributes("_PaymentType").Value
                    ' The receipt number is the inherited Reference, not a value from the
                    ' response.
                    receiptNumber = Reference
                    ' This identifier also becomes the prefix of every returned file name.
                    documentIdentifier = paymentNode.Attributes("PaymentReferenceIdentifier").Value
                    recordingFee = Convert.ToDecimal(feesNode.Attributes("_TotalAmount").Value)

                    Dim file As Main.File
                    Dim documentType As Main.RecordEnums.eFileType
                    Dim responseFormat As String
                    Dim bytes As Byte()

                    'for each embedded file, create a File object
                    Dim filename As String = documentIdentifier
                    Dim fileExt As String = String.Empty
                    Dim fileNodes As XmlNodeList = doc.GetElementsByTagName("EMBEDDED_FILE")
                    For i As Integer = 0 To fileNodes.Count - 1
                        Dim fileNode As Xml.XmlNode = fileNodes(i)
                        documentType = eRecord.Main.eRecordPackage.MIMEStringToFileType(fileNode.Attributes("_MIMEType").Value)
                        fileExt = eRecord.Main.eRecordPackage.eFileTypeToFileExtension(documentType)
                        ' For example, identifier "ABC", page "12", the second file and extension
                        ' "tif" give "ABC_12_2.tif". TrimStart makes the extension work with or
                        ' without a leading dot.
                        filename = String.Format("{0}_{1}_{2}.{3}", documentIdentifier, pageNumber.ToString, i + 1, fileExt.TrimStart("."c))
                        ' Decodes the first child's text as base64; malformed text throws
                        ' FormatException, which Retrieve's Catch records in Errors.
                        bytes = Convert.FromBase64String(fileNode.ChildNodes(0).InnerText)
                        file = New Main.File(bytes, documentType, filename)
                        returnedFiles.Add(file)
                    Next

                End With

                'create the Endorement object
                response = New Main.RecordingEndorsement(numberOfPages, recordedDateTime, recordingDate, recordingTime,
                                                         instrumentNumber, bookType, bookNumber, pageNumber,
                                                         recordingFee, returnedFiles.ToArray, paymentType, receiptNumber, documentIdentifier) With {.RawData = rawData}

            End If

            Return response
        End Function

        ''' <summary>
        ''' No document type list is offered, and dateStamp is left unchanged.
        ''' </summary>
        Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
            Return String.Empty
        End Function

        ''' <summary>
        ''' Status is not queried remotely here; Retrieve is where status is read.
        ''' </summary>
        Public Overrides Function GetStatus(referenceNumber As Object) As String
            Return String.Empty
        End Function

        Public Overrides Property PackageNode As XmlNode
            Get
                Return _packageNode
            End Get
            Set(value As XmlNode)
                _packageNode = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty DataSet with no tables, whatever the document type.
        ''' </summary>
        Public Overrides Function RequiredFields(documentType As String) As DataSet
            Return New DataSet
        End Function

        ''' <summary>
        ''' Returns True only when the response is XML, has a STATUS element with code P, and
        ''' CreateEndorsement finishes without throwing.
        ''' </summary>
        Public Overrides Function Retrieve(referenceNumber As Object) As Boolean

            'this id is based on AgentKey / Packet_from and packet_id
            Dim Response As String

            Dim success As Boolean = False

            ' referenceNumber must not be Nothing, and its text is inserted as the PACKET_ID
            ' value.
            Dim requestString As String = String.Format("<PACKET_FROM>{0}</PACKET_FROM><PACKET_ID>{1}</PACKET_ID>", Username, referenceNumber.ToString)

            Try
                ' The Using block disposes the proxy even when the call or the parsing throws.
                Using service As New Proxies.NewVisions.erecord_response_service(URL)
                    Response = service.erecord_response(requestString)

                    ' A non-XML response leaves success False and Errors unchanged.
                    If Response.Length > 0 AndAlso Response.Trim.ToLower.StartsWith("<?xml") Then
                        Dim doc As XmlDocument = New XmlDocument
                        doc.LoadXml(Response)
                        ' Index 1 skips the XML declaration, which the check above requires to
                        ' come first, so this is the root element.
                        _packageNode = doc.ChildNodes(1)
                        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                        nsmgr.AddNamespace("pria", "http://www.pria.us")
                        Dim xmlRoot As XmlElement = doc.DocumentElement
                        Dim statusNode As XmlNode = doc.GetElementsByTagName("STATUS")(0)
                        ' Without a STATUS element the method returns False and sets no error
                        ' text.
                        If statusNode IsNot Nothing Then
                            Dim code As String = statusNode.Attributes("_Code").Value
                            If String.Equals(code, "P", StringComparison.CurrentCultureIgnoreCase) Then
                                Transaction.Endorsement = CreateEndorsement(doc, Response)
                                success = True
                            Else
                                ' Status is "Rejected" for code R and is cleared for any other
                                ' non-P code. In both cases the STATUS markup goes to Errors.
                                If String.Equals(code, "R", StringComparison.CurrentCultureIgnoreCase) Then
                                    Status = "Rejected"
                                Else
                                    Status = ""
                                End If
                                Errors = statusNode.InnerXml.ToString
                                success = False
                            End If
                        End If
                        doc = Nothing
                    End If
                End Using
            Catch ex As Exception
                ' Covers proxy, parsing and endorsement failures alike; success is assigned only
                ' after the endorsement is stored, so it stays False here.
                Errors = ex.ToString
            End Try

            Return success
        End Function

        ''' <summary>
        ''' This overload and the next five send nothing and report failure; only the overload
        ''' taking a URL submits.
        ''' </summary>
        Public Overloads Overrides Function Submit(ByVal doc As String, ByVal id As String, document As System.Xml.XmlDocument) As Boolean
            Return False
        End Function

        Public Overloads Overrides Function Submit(ByVal doc As String, ByVal id As String) As Boolean
            Return False
        End Function

        Public Overloads Overrides Function Submit() As Boolean
            Return False
        End Function

        Public Overloads Overrides Function Submit(ByVal wait As Boolean) As Boolean
            Return False
        End Function

        Public Overloads Overrides Function Submit(ByVal document As XmlDocument) As Boolean
            Return False
        End Function

        Public Overloads Overrides Function Submit(document As XmlDocument, Guid As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Status receives whatever the service returns, and True means only that the call did not
        ''' throw.
        ''' </summary>
        Public Overloads Overrides Function Submit(ByVal document As XmlDocument, Guid As String, sUrl As String) As Boolean
            'calls to the SinglePagesToMultiPageDocument method

            Dim requestString As String

            ' PACKET_ID carries Guid, the same element Retrieve sends with its reference number.
            requestString = String.Format("<XML_FORMAT>{0}</XML_FORMAT><PACKET_FROM>{0}</PACKET_FROM><PACKET_ID>{1}</PACKET_ID>", Username, Guid)

            Try
                Using service As New Proxies.NewVisions.erecord_request_service(sUrl)
                    ' The conversion runs before the request, so a deserialization or TIFF merge
                    ' failure also ends in the Catch.
                    Status = service.erecord_request(requestString, SinglePagesToMultiPageDocument(document))
                End Using
            Catch ex As Exception
                Errors = ex.ToString()
                Return False
            End Try
            ' Returns False when the call throws, with the exception text in Errors.
            Return True
        End Function

        Public Overrides Function ToString() As String
            Dim result As String = String.Empty
            ' Builds the package text from Transaction and replaces the [USERNAME] and [PACKETID]
            ' placeholders with Username and Reference.
            result = Transaction.Create20NewVisionPackage().Replace("[USERNAME]", Username).Replace("[PACKETID]", Reference)
            Return result
        End Function

        Public Overloads Overrides Function CheckForImageMatch(ByVal submittedXml As String, ByVal returnedFiles() As eRecord.Main.File) As Boolean
            'new visions doesn't support image matching.
            Return False
        End Function

        ''' <summary>
        ''' Fixed value, not read from the service.
        ''' </summary>
        Public Overrides Function Version() As String
            Return "2.0"
        End Function

        ''' <summary>
        ''' Deserializes the document into the generated request-group types and walks REQUEST,
        ''' PRIA_REQUEST, PACKAGE and PRIA_DOCUMENT, skipping empty arrays at each level. It then
        ''' serializes the result back into a new XmlDocument; the input document is not changed.
        ''' </summary>
        Public Function SinglePagesToMultiPageDocument(xml As XmlDocument) As XmlDocument

            Dim pria As Pria242.PRIA_REQUEST_GROUP_Type = Nothing
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(Pria242.PRIA_REQUEST_GROUP_Type))
            Dim newDoc As XmlDocument

            'Serialize the XmlDocument into a Pria RequestGroup Object
            Using reader As New StringReader(xml.InnerXml)
                ' The root element must match what PRIA_REQUEST_GROUP_Type expects, or Deserialize
                ' throws InvalidOperationException.
                pria = DirectCast(serializer.Deserialize(reader), Pria242.PRIA_REQUEST_GROUP_Type)
            End Using

            'Using single page TIFF merge the single page TIFFs into one multipage TIF doc in the EMBEDDED_FILE.DOCUMENT Node
            If pria IsNot Nothing Then

                If pria.REQUEST IsNot Nothing AndAlso pria.REQUEST.Length > 0 Then
                    For Each request As Pria242.REQUEST_Type In pria.REQUEST
                        If request.PRIA_REQUEST IsNot Nothing AndAlso request.PRIA_REQUEST.Length > 0 Then

                            For Each priaReq As Pria242.PRIA_REQUEST_Type In request.PRIA_REQUEST
                                If priaReq.PACKAGE IsNot Nothing AndAlso priaReq.PACKAGE.Length > 0 Then

                                    For Each pkg As Pria242.PRIA_PACKAGE_Type In priaReq.PACKAGE
                                        If pkg.PRIA_DOCUMENT IsNot Nothing AndAlso pkg.PRIA_DOCUMENT.Length > 0 Then

                                            For Each doc As Pria242.PRIA_DOCUMENT_Type In pkg.PRIA_DOCUMENT
                                                ' Documents with zero or one embedded file are left
                                                ' as they are.
                                                If doc.EMBEDDED_FILE IsNot Nothing AndAlso doc.EMBEDDED_FILE.Length > 1 Then

                                                    Dim firstFile As New Pria242.PRIA_EMBEDDED_FILE_Type
                                                    ' The existing first file is kept as the container,
                                                    ' so its other attributes carry over to the merged
                                                    ' file.
                                                    firstFile = doc.EMBEDDED_FILE.ElementAt(0)
                                                    firstFile._Description = "multi-page"
                                                    ' For example, files holding 1, 1 and 2 pages give
                                                    ' 4.
                                                    firstFile._NumberOfPages = doc.EMBEDDED_FILE.Sum(Function(x) x._NumberOfPages)

                                                    ' Files with no DOCUMENT content or an empty first
                                                    ' value are skipped, and the rest keep their order,
                                                    ' which sets the page order. Each file's DOCUMENT
                                                    ' must not be Nothing.
                                                    Dim imgBytes As List(Of Byte()) = doc.EMBEDDED_FILE.Where(Function(x) x.DOCUMENT.Any IsNot Nothing AndAlso x.DOCUMENT.Any.Length > 0 AndAlso Not String.IsNullOrEmpty(x.DOCUMENT.Any(0).Value)).Select(Function(x) Convert.FromBase64String(x.DOCUMENT.Any(0).Value)).ToList
                                                    ' The first file's own image was already decoded
                                                    ' into imgBytes, so overwriting its content here
                                                    ' loses no pages.
                                                    firstFile.DOCUMENT.Any(0).Value = Convert.ToBase64String(eRecord.Business.TIFF.ConvertSinglePageTIFsToMultiPageTIF(imgBytes))

                                                    ' The embedded file array is replaced by a
                                                    ' one-element array holding only the merged file.
                                                    doc.EMBEDDED_FILE = New Pria242.PRIA_EMBEDDED_FILE_Type(0) {}
                                                    doc.EMBEDDED_FILE(0) = firstFile
                                                End If
                                            Next

                                        End If
                                    Next

                                End If
                            Next

                        End If
                    Next
                End If

            End If

            newDoc = New XmlDocument

            'Then serialize the Object into a xml document
            Using str As New StringWriter()
                ' No XML declaration is written, so the returned document begins with the root
                ' element.
                Using writer As XmlWriter = XmlWriter.Create(str, New XmlWriterSettings() With { _
                                                             .OmitXmlDeclaration = True})
                    Dim ns As XmlSerializerNamespaces = New XmlSerializerNamespaces
                    ' The empty prefix makes the output use the PRIA namespace as its default
                    ' namespace, without a prefix on elements.
                    ns.Add("", "http://www.pria.us")
                    serializer.Serialize(writer, pria, ns)
                End Using
                newDoc.LoadXml(str.ToString)
            End Using

            Return newDoc
        End Function


    End Class


End Namespace
