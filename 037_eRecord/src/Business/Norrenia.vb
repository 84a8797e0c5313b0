' Adapts a recording transaction to the Norrenia electronic recording web service: the base
' transaction's PRIA 2.4.1 document is converted into a single-entry BatchEntries object,
' serialized to XML with its namespace declarations rewritten, and sent as UTF-8 bytes through the
' eRecordPRIA proxy. The reference number taken from the submit reply drives later GetStatus and
' Retrieve calls. Retrieve downloads the return file only once the status letter is C or D,
' deserializes it and turns a registered document into a RecordingEndorsement. URL is used by
' every proxy call, and Username and Password accompany each submit, status and retrieve call. The
' shared _packageNode holds whichever outgoing batch or incoming response was built last, and
' Submit() and ToString() need the base Transaction and CaseNumber filled, because both build the
' package from them.
Imports eRecord.Business
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.Net


Namespace Business

Public Class Norrenia
    Inherits Main.eRecordPackage

    ''' <summary>
    ''' Stored by the Submit overloads that take a wait flag.
    ''' </summary>
    Private _wait As Boolean = False
    ''' <summary>
    ''' Captured when the instance is created and used by CreatePackage for the batch ID and every
    ''' batch timestamp, so all packages built from one instance share this time unless
    ''' Submit(currDateTime, wait) replaces it.
    ''' </summary>
    Private _currDateTime As DateTime = DateTime.Now

    ''' <summary>
    ''' Holds the root of the last batch built by Submit() or ToString(), and is replaced by the
    ''' first child node of the response when CreateEndorsement runs.
    ''' </summary>
    Private _packageNode As XmlNode
    ''' <summary>
    ''' Chooses how the case number is placed in the legal description; see
    ''' ConvertPria241ToNorrenia_LegalDescription.
    ''' </summary>
    Private _prefixLegalDescription As Boolean = False

    ''' <summary>
    ''' Exposes _packageNode directly, so a caller sees whichever package or response was built
    ''' last.
    ''' </summary>
    Public Overrides Property PackageNode As XmlNode
        Get
            Return _packageNode
        End Get
        Set(value As XmlNode)
            _packageNode = value
        End Set
    End Property

    ''' <summary>
    ''' Constructor for Norrenia.
    ''' </summary>
    ''' <param name="endpoint">The production endpoint for this document package.</param>
    ''' <param name="agentKey">This value is provider to you by the host institution.</param>
    ''' <param name="agentPassword">This value is provider to you by the host institution.</param>
    ''' <remarks>
    ''' 20151106
    '''     Added password and username. These are now variables supplied by the abtract template.
    ''' </remarks>
    Public Sub New(ByVal endpoint As String, _
                    ByVal agentKey As String, _
                    ByVal agentPassword As String, _
                    ByVal prefixLegalDescription As Boolean)
        ' The agent key also becomes the AccountID of each batch built by CreatePackage.
        Me.Username = agentKey
        Me.Password = agentPassword
        Me.URL = endpoint
        _prefixLegalDescription = prefixLegalDescription
    End Sub

#Region "IArchitecture"

    ''' <summary>
    ''' Reports success without contacting the service and leaves certificate as the caller passed
    ''' it.
    ''' </summary>
    Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean
        ' As of 11/4, not sure if this is required. Norrenia does not
        ' have an endpoint for this method.
        Return True
    End Function

    Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
        ' There is no Document Types endpoint for Norrenia. 
        Return String.Empty
    End Function

    Public Overrides Function RequiredFields(ByVal documentType As String) As DataSet
        ' There is no Required Fields endpoint for Norrenia. 
        Return New DataSet
    End Function

    ''' <summary>
    ''' Not supported for this service; it always returns False without sending anything. Only
    ''' Submit(), Submit(wait) and Submit(document) reach the service.
    ''' </summary>
    Public Overrides Function Submit( _
        ByVal doc As String, _
         ByVal id As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Likewise always returns False without sending anything.
    ''' </summary>
    Public Overrides Function Submit( _
        ByVal doc As String, _
         ByVal id As String, _
         ByVal document As XmlDocument) As Boolean
        Return False
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Creates a new submit batch. Norrenia will supply the template.
    ''' </summary>
    ''' <param name="currDateTime">Used to track the timing of the entire submission, 
    '''                             from creating the batch to sending it to the county.</param>
    ''' <returns> 
    '''     A collection of Batches.
    ''' </returns>
    ''' <remarks>
    '''     As of 01/21/15, eRecording only sends one-batch at a time.
    ''' </remarks>
    ''' <history>
    ''' 	6/16/2014	Created
    '''     9/15/14     Set the batch ID from the current time. Add the
    '''                 type of document to the batch name (court cases).
    '''     1/30/15     Pull the DocTitle from PARTIES/DOCUMENT/CROSS_REFERENCE_INSTRUMENT_NUMBER
    ''' </history>
    '''******************************************************************************
    Private Function CreatePackage(ByVal currDateTime As DateTime) As PriaNorrenia.BatchEntries
        ' CaseNumber and the legal-description flag are also read inside this conversion, so both
        ' must be set before a package is built.
        Dim norreniaDocument As PriaNorrenia.DOCUMENT = ConvertPria241ToNorrenia241_Document(MyBase.Transaction.ToClass_Version_2_4_1)

        ' Define a new batch
        Dim retVal As New PriaNorrenia.BatchEntries
        ' BatchEntry starts as Nothing; Array.Resize on a Nothing array creates a new one-element
        ' array, so exactly one batch entry is produced.
        Array.Resize(retVal.BatchEntry, 1)

        Dim data As New PriaNorrenia.typeBatchEntry
        With data
            .AccountID = Username
            ' The parts are joined without zero padding: at 14:05:03.042 they are "14", "5" and
            ' "42", giving "14542".
            .BatchID = currDateTime.Hour.ToString & currDateTime.Minute.ToString & currDateTime.Millisecond.ToString ' Hour & Minute & Millisecond
            .BatchDateCreated = currDateTime
            .BatchDateSubmitted = currDateTime

            ' The count comes from the transaction, while BatchDocs below always holds the single
            ' converted document.
            .BatchDocCount = Transaction.DocumentCount.ToString
            Array.Resize(.BatchDocs, 1)
            .BatchDocs.SetValue(norreniaDocument, 0)

            .BatchDocumentLevel = PriaNorrenia.typeDocumentLevelEnum.LEVEL2

            ' CaseNumber must not be Nothing, because its Length is read; an empty case number
            ' falls back to a fixed batch name.
            If Me.CaseNumber.Length = 0 Then '14-09-15
                .BatchName = "CourtCase Document" '14-09-15
            Else '14-09-15
                .BatchName = Me.CaseNumber
            End If '14-09-15

            .BatchTimeCreated = currDateTime
            .BatchTimeSubmitted = currDateTime
        End With
        ' SetValue stores the filled entry in the single slot created above.
        retVal.BatchEntry.SetValue(data, 0)

        Return retVal
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Retrieves the recorded document for the submission.
    ''' </summary>
    ''' <param name="referenceNumber">The number Norrenia assigned this submission upon submit.</param>
    ''' <returns> 
    '''     True if the document was recorded.
    ''' </returns>
    ''' <history>
    ''' 	6/16/2014	Created
    '''     8/29/14     Specify target framework when creating
    '''                 the service. Fixes trailing byte issue.
    '''     8/27/2015   Set the Reference Number
    ''' </history>
    '''******************************************************************************
    Public Overrides Function Retrieve(ByVal referenceNumber As Object) As Boolean
        ' Starts False and is set True only for a registered document, so every path that leaves
        ' without an explicit Return yields False.
        Dim recorded As Boolean
        Try
            Dim canRetrieve As Boolean = False
            ' GetStatus must run first because it refreshes Me.Status, which the next line reads.
            Dim metadata_start As String = Me.GetStatus(referenceNumber)
            ' Only the first character of the stored status is used as the code; an empty status
            ' makes Substring throw, which the Catch turns into False.
            Dim statusCode As String = Me.Status.Substring(0, 1)

            ' A submission is only retrieved if its final state is achieved.
            '
            ' N - "Received, but not processed yet" and "submitted to county"
            ' A - "Processing" (acquiring data)
            ' Q - "Processing" (QC review)
            ' I - "Processing" (Ready for submission)
            '
            Select Case statusCode
                ' These codes leave canRetrieve False, so no file is downloaded and the method
                ' returns False.
                Case "N", "A", "Q", "I"
                    canRetrieve = False
                ' Only C and D allow the download; any letter not listed here falls through and
                ' also leaves canRetrieve False.
                Case "C", "D"
                    canRetrieve = True
            End Select

            If canRetrieve Then
                Using service As New Proxies.Norrenia.eRecordPRIA(Me.URL)
                    ' The reference is converted to Int64, so it must be numeric text or a number;
                    ' a failed conversion is caught below and returns False.
                    Dim dataBytes As Byte() = service.GetReturnFile(Me.Username, Me.Password, Convert.ToInt64(referenceNumber))
                    ' The bytes are decoded as ASCII, so any byte above 127 becomes '?'. This same
                    ' string is later kept as the endorsement's raw data.
                    Dim xmlString As String = New ASCIIEncoding().GetString(dataBytes)

                    Dim xmlDoc As New XmlDocument()
                    xmlDoc.LoadXml(xmlString)

                    ' Only the first RECORDED_DOCUMENT element is adjusted, and only in the
                    ' in-memory document.
                    Dim xmlNodeList As XmlNodeList = xmlDoc.GetElementsByTagName("RECORDED_DOCUMENT")

                    If xmlNodeList IsNot Nothing AndAlso xmlNodeList.Count > 0 Then
                        Dim recordedDocumentNode As XmlNode = xmlNodeList(0)

                        If recordedDocumentNode IsNot Nothing Then
                            ' Get the "Type" and "Book Type" attributes.
                            Dim eTypeNode As XmlNode = recordedDocumentNode.Attributes.GetNamedItem("_Type")
                            Dim bookTypeNode As XmlNode = recordedDocumentNode.Attributes.GetNamedItem("_BookType")

                            ' Change the "Type" from RECORDER_ASSIGNED_NUMBER to 
                            ' "Other"
                            If eTypeNode IsNot Nothing Then
                                ' The rewritten value is what Deserialize sees, because it reads
                                ' xmlDoc.OuterXml rather than xmlString.
                                eTypeNode.Value = "Other"
                            End If

                            ' Change the "BookType" from var to "Other"
                            If bookTypeNode IsNot Nothing Then
                                ' With the book type forced to Other, CreateEndorsement reports
                                ' the book type as "OR" whenever this attribute was present.
                                bookTypeNode.Value = "Other"
                            End If
                        End If
                    End If

                    ' Deserialized from the modified document, whereas the untouched xmlString is
                    ' what CreateEndorsement keeps as raw data.
                    Dim response As PriaNorrenia.BatchEntries = Deserialize(xmlDoc.OuterXml)

                    ' An empty BatchEntry array skips to the end and returns False; only the first
                    ' entry and its first document are examined.
                    If response.BatchEntry.Length > 0 Then
                        Dim doc As PriaNorrenia.DOCUMENT = response.BatchEntry(0).BatchDocs(0)
                        ' Reference is set whether or not the document turns out to be recorded.
                        Me.Reference = referenceNumber.ToString

                        ' A DocStatus of 0 is the only outcome that builds an endorsement and
                        ' returns True.
                        If CInt(doc.DocStatus) = 0 Then ' Status: Registered
                            recorded = True
                            MyBase.Transaction.Endorsement = CreateEndorsement(response.BatchEntry(0), xmlString)
                        ElseIf doc.DocStatus = PriaNorrenia.typeStatusEnum.ERRORS _
                            Or doc.DocStatus = PriaNorrenia.typeStatusEnum.REJECTED _
                            Or statusCode = "E" AndAlso response.BatchEntry(0).BatchErrors.Length > 0 Then
                            ' Each error is appended as "(number) message" plus a newline, so
                            ' number 12 with message "Bad page" adds "(12) Bad page". Entries
                            ' missing either part add a generic line instead. Errors is appended
                            ' to and never reset here, so text builds up across calls.
                            For Each errorInfo As PriaNorrenia.typeErrorInfo In response.BatchEntry(0).BatchErrors
                                If Not errorInfo.ErrorNo Is Nothing AndAlso Not errorInfo.ErrorMessage Is Nothing Then
                                    Errors &= String.Format("({0}) {1}{2}", errorInfo.ErrorNo, errorInfo.ErrorMessage, Environment.NewLine)
                                Else
                                    Errors = Errors & "Unknown Error occurred, or not defined." & Environment.NewLine
                                End If
                            Next
                        End If
                        ' Errors, rejections and any other non-zero status also return False.
                        Return recorded
                    End If
                End Using
            End If
        Catch ex As Exception
            ' Any exception, including a malformed return file or a proxy failure, is reported
            ' only as False; Errors is not updated here.
            Return False
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Retrieves the status of the submission.
    ''' </summary>
    ''' <param name="referenceNumber">The number Norrenia assigned this submission upon submit.</param>
    ''' <returns> 
    '''     Status (String)
    ''' </returns>
    ''' <history>
    ''' 	6/16/2014	Created
    '''     8/29/14     Specify target framework when creating
    '''                 the service. Fixes trailing byte issue.
    ''' </history>
    '''******************************************************************************
    Public Overrides Function GetStatus(ByVal referenceNumber As Object) As String
        ' Ends up holding the trimmed status on success or the exception message on failure. A
        ' reply without a colon is returned unchanged.
        Dim returnString As String = String.Empty

        Try
            Using service As New Proxies.Norrenia.eRecordPRIA(Me.URL)
                ' Get the latest status.
                returnString = service.GetStatus(Username, Password, Convert.ToInt64(referenceNumber))

                ' The reply is split on colons and the second piece is trimmed, so "Status: C"
                ' yields "C"; text after a second colon is dropped.
                Dim details() As String = returnString.Split(":".ToCharArray)
                If details.Length > 1 Then
                    ' Me.Status is updated only when a colon is present, so a reply without one
                    ' leaves the previous status in place.
                    Me.Status = details(1).Trim
                    returnString = Me.Status
                End If
            End Using
        Catch ex As Exception
            ' The exception text is returned as if it were the status while Me.Status stays
            ' unchanged, so a caller that compares the result must allow for message text.
            returnString = ex.Message
        End Try

        Return returnString
    End Function

    ''' <summary>
    ''' The date and the flag are applied only when wait is supplied; when wait is omitted it stays
    ''' Nothing, currDateTime is ignored and the instance's original timestamp is used.
    ''' </summary>
    Public Overloads Function Submit(ByVal currDateTime As DateTime, Optional ByVal wait? As Boolean = Nothing) As Boolean
        If Not wait Is Nothing Then
            _wait = wait
            _currDateTime = currDateTime
        End If

        ' Delegates to the parameterless Submit, which builds the package from _currDateTime.
        Return Submit()
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Creates the package (Submission) and sends it to 
    '''     the hosting institution.
    ''' </summary>
    ''' <returns> 
    '''     True if transaction sucessful.
    ''' </returns>
    ''' <history>
    ''' 	6/16/2014	Created
    '''     9/15/14     Use _currentDateTime stamp if it's set by the main 
    '''                 application.  It will be set by the CLI application, 
    '''                 otherwise ignore it.
    ''' </history>
    '''******************************************************************************
    Public Overrides Overloads Function Submit() As Boolean
        ' A typed submimssion.
        Dim batch As PriaNorrenia.BatchEntries = CreatePackage(_currDateTime)

        ' Create the XML CLASS.
        Dim serializedXML As String = Serialize(batch)

        ' Create a blank document object
        Dim document As New XmlDocument

        ' Read the serialized XML into the document object
        document.LoadXml(serializedXML)

        ' Assign the package to the node created above.
        _packageNode = document.ChildNodes.Item(0)

        ' Create a new document
        Dim newDocument As New XmlDocument

        ' Add the xml declaration to the top of the document
        Dim newDeclarationNode As XmlDeclaration = newDocument.CreateXmlDeclaration("1.0", "", Nothing)

        ' The new document is still empty, so DocumentElement is Nothing, and InsertBefore with a
        ' Nothing reference appends the declaration as the first node. The empty encoding and
        ' Nothing standalone produce a bare <?xml version="1.0"?> line.
        Dim root As Xml.XmlElement = newDocument.DocumentElement
        ' This must happen before the package is appended so that the declaration precedes the
        ' root element; the imported root comes from Serialize, which has already stripped its own
        ' declaration.
        newDocument.InsertBefore(newDeclarationNode, root)

        ' Append the package to the document
        newDocument.AppendChild(newDocument.ImportNode(_packageNode, True))

        ' Send it along.
        Return Submit(newDocument)
    End Function

    ''' <summary>
    ''' Stores the flag, then builds and sends the package exactly as Submit() does.
    ''' </summary>
    Public Overrides Function Submit(ByVal wait As Boolean) As Boolean
        _wait = wait
        Return Submit()
    End Function

    ''' <summary>
    ''' Not supported; always returns False without sending.
    ''' </summary>
    Public Overrides Function Submit(ByVal document As XmlDocument, ByVal Guid As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Not supported; always returns False without sending.
    ''' </summary>
    Public Overrides Function Submit(ByVal document As XmlDocument, ByVal Guid As String, ByVal sUrl As String) As Boolean
        Return False
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Send the submission to the hosting institution. 
    ''' </summary>
    ''' <returns> 
    '''     true/false (Boolean)
    ''' </returns>
    ''' <history>
    ''' 	6/16/2014	Created
    ''' </history>
    '''******************************************************************************
    Public Overrides Function Submit(ByVal document As System.Xml.XmlDocument) As Boolean
        Dim returnString As String = String.Empty
        ' The whole document, including the declaration added by Submit(), becomes UTF-8 bytes
        ' that SubmitFile receives as the file content.
        Dim base64 As Byte() = ToBase64(document.OuterXml.ToString)

        Try
            Using p As New Proxies.Norrenia.eRecordPRIA(Me.URL)
                returnString = p.SubmitFile(Username, Password, base64)

                ' A reply containing a colon counts as accepted, and the text after the first
                ' colon becomes the reference, untrimmed; "OK:12345" gives Reference "12345".
                Dim details() As String = returnString.Split(":".ToCharArray)
                If details.Length > 1 Then
                    Me.Reference = details(1)
                    ' Status is refreshed from the service at once with the new reference; if that
                    ' lookup fails, Status receives the exception message instead.
                    Me.Status = GetStatus(Me.Reference)
                    Return True
                Else
                    ' A reply without a colon is treated as the error text, and the function falls
                    ' through to its default False.
                    Me.Errors = returnString
                End If
            End Using

        Catch pEx As System.Net.WebException
            ' Network failures and other exceptions are recorded in Errors, and Exit Function
            ' returns the default False.
            Me.Errors = pEx.Message
            Exit Function
        Catch ex As Exception
            Me.Errors = ex.Message
            Exit Function
        End Try
    End Function

    Public Overrides Function CreateEndorsement(ByVal obj As Object, ByVal rawData As String) As Main.RecordingEndorsement
#Region "Conversion - Norrenia to eRecord.Endorsement"

        ' obj must be a typeBatchEntry, or the implicit conversion throws. Only the first
        ' document, its first recorded document and its first endorsement are read, so each of
        ' those arrays must be non-empty.
        Dim response As PriaNorrenia.typeBatchEntry = obj
        Dim resp As PriaNorrenia.DOCUMENT = response.BatchDocs(0)
        Dim doc As PriaNorrenia.RECORDED_DOCUMENT = resp.RECORDED_DOCUMENT(0)
        Dim ord As PriaNorrenia.RECORDING_ENDORSEMENT = resp.RECORDING_ENDORSEMENT(0)

        ' Store the raw data
        Dim xmlDoc As New XmlDocument()
        ' rawData is parsed again so that _packageNode reflects the response rather than the
        ' submitted batch; malformed text throws out of this method.
        xmlDoc.LoadXml(rawData)
        ' Assign the package to the node created above.
        _packageNode = xmlDoc.ChildNodes.Item(0)

        ' Updates status.
        Me.Status = System.Enum.GetName(GetType(PriaNorrenia.typeStatusEnum), resp.DocStatus)

        Dim NumberOfPages As Integer
        Dim RecordingDate As Date

        Dim CountyName As String = String.Empty
        Dim StateName As String = String.Empty
        Dim InstrumentNumber As String = String.Empty
        Dim BookType As String = String.Empty
        Dim BookNumber As String = String.Empty
        Dim PageNumber As String = String.Empty
        Dim Amount As Decimal

        Dim Files As New List(Of Main.File)

        Dim ControlNumber As String = String.Empty
        Dim BatchControlNumber As String = String.Empty
        Dim BatchName As String = String.Empty

        ' Get all of the return information.
        With ord
            ' Convert turns Nothing into 0 pages and the minimum date, and it throws on text it
            ' cannot parse.
            NumberOfPages = Convert.ToInt32(._NumberOfPages)
            RecordingDate = Convert.ToDateTime(._RecordedDate)

            ' County and state stay empty strings when the response omits them.
            If Not ._RecordedCounty Is Nothing Then
                CountyName = ._RecordedCounty
            End If

            If Not ._RecordedState Is Nothing Then
                StateName = ._RecordedState
            End If
        End With
        ' The Other book type is reported as "OR"; any other value uses its enum member name.
        If doc._BookType = PriaNorrenia.RECORDED_DOCUMENT_BookType.Other Then
            BookType = "OR"
        Else
            BookType = System.Enum.GetName(GetType(PriaNorrenia.RECORDED_DOCUMENT_BookType), doc._BookType)
        End If
        ' Book, page and instrument numbers are copied as given and also form the image file name
        ' below.
        BookNumber = doc._BookNumber
        PageNumber = doc._PageNumber
        InstrumentNumber = doc._InstrumentNumber

        BatchName = "NONE"  ' response not received in Response XML from Norrenia for the court case document submission
        ' Both control numbers reuse the batch ID echoed in the response.
        ControlNumber = response.BatchID
        BatchControlNumber = response.BatchID

        ' Loop: Fees
        If Not ord._FEES Is Nothing AndAlso ord._FEES.Length > 0 Then
            ' Loop: Fee Descriptions
            For Each fee As PriaNorrenia._FEE In ord._FEES(0)._FEE
                ' Only fees in the first _FEES entry are summed, so amounts "10.50" and "4.00"
                ' give 14.50. That entry's _FEE list must not be Nothing, because For Each over
                ' Nothing throws.
                Amount += Convert.ToDecimal(fee._Amount)
            Next
        Else
            ' With no fee entries the total is zero.
            Amount = 0.0
        End If

        ' Create a new instance of an endorsement
        Dim Endorsement As Main.RecordingEndorsement

        ' The returned image is always labelled TIFF, whatever bytes EMBEDDED_DOCUMENT holds.
        Dim detailFileType As Main.RecordEnums.eFileType = Main.RecordEnums.eFileType.Tiff
        Dim detailName As String = String.Empty
        Dim detailImage As Byte() = resp.EMBEDDED_DOCUMENT
        Dim detailExt As String = String.Empty

        detailExt = Main.eRecordPackage.eFileTypeToFileExtension(detailFileType)
        ' The file is named book_page_instrument: book "123", page "45" and instrument "9876" give
        ' "123_45_9876", and missing parts leave empty segments such as "__9876".
        detailName = String.Format("{0}_{1}_{2}", _
                                                BookNumber, _
                                                PageNumber, _
                                                InstrumentNumber)

        ' The endorsement carries exactly this one file.
        Dim detailFile As New Main.File(detailImage, detailFileType, detailName)
        Files.Add(detailFile)

#End Region

        ' Creating a new endorsement.
        Endorsement = New Main.RecordingEndorsement(NumberOfPages, _
                                                    RecordingDate, _
                                                    CountyName, _
                                                    StateName, _
                                                    InstrumentNumber, _
                                                    BookType, _
                                                    BookNumber, _
                                                    PageNumber, _
                                                    Amount, _
                                                    Files.ToArray, _
                                                    BatchName, _
                                                    ControlNumber, _
                                                    BatchControlNumber)

        ' Keeps the response text exactly as passed, which Retrieve supplies from before its
        ' attribute rewrite.
        Endorsement.RawData = rawData
        Return Endorsement
    End Function

#End Region

#Region "IAdministration"
    ''' <summary>
    ''' Builds the same declaration-plus-batch XML that Submit() sends, without sending it. It
    ''' overwrites _packageNode as a side effect.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' A typed submimssion.
        Dim batch As PriaNorrenia.BatchEntries = CreatePackage(_currDateTime)
        Dim serializedXML As String = Serialize(batch)

        Dim document As New XmlDocument
        document.LoadXml(serializedXML)

        ' Assign the package to the node created above.
        _packageNode = document.ChildNodes.Item(0)

        Dim newDocument As New XmlDocument
        Dim newDeclarationNode As XmlDeclaration = newDocument.CreateXmlDeclaration("1.0", "", Nothing)
        Dim root As Xml.XmlElement = newDocument.DocumentElement
        newDocument.InsertBefore(newDeclarationNode, root)
        newDocument.AppendChild(newDocument.ImportNode(_packageNode, True))

        Return newDocument.OuterXml
    End Function

    Public Overrides Function Version() As String
        Dim assemblyVersion As String = String.Empty

        Try
            Using service As New Proxies.Norrenia.eRecordPRIA(Me.URL)
                ' Returns the service's version string, or an empty string with Errors set when
                ' the call fails.
                assemblyVersion = service.Version
            End Using
        Catch ex As WebException
            Errors = ex.Message
        Catch ex As Exception
            Errors = ex.Message
        End Try

        Return assemblyVersion
    End Function

    Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles() As Main.File) As Boolean
        ' Always reports no match.
        Return False
    End Function

    ''' <summary>
    ''' Appends one line, prefixed with the local date and time, to eRecord.Log in the user's temp
    ''' folder and creates the file on first use. GetTempPath ends with a directory separator, so
    ''' plain concatenation forms the path.
    ''' </summary>
    Public Sub WriteLog(ByVal sLogEntry As String)
        Dim AppFolder As String: AppFolder = System.IO.Path.GetTempPath
        Dim AppFolderTargetFile As String: AppFolderTargetFile = "eRecord.Log"

        Dim AppFolderTargetFileInfo As New System.IO.DirectoryInfo(AppFolder)

        If System.IO.File.Exists(AppFolder & AppFolderTargetFile) Then
            Dim OW As StreamWriter
            OW = File.AppendText(AppFolder & AppFolderTargetFile)
            OW.WriteLine(Date.Now.ToString & " " & sLogEntry)

            OW.Close()
        Else
            Dim OW As FileStream
            OW = File.Create(AppFolder & AppFolderTargetFile)
            Dim W As New StreamWriter(OW)
            W.WriteLine(Date.Now.ToString & " " & sLogEntry)

            W.Close()
            OW.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes an entry to the Windows event log under AppName, registering the source in LogName
    ''' first if it does not exist. Any failure, such as lacking rights to create the source,
    ''' returns False instead of throwing.
    ''' </summary>
    Public Function WriteToEventLog(ByVal Entry As String, Optional ByVal AppName As String = "eRecord", Optional ByVal EventType As EventLogEntryType = EventLogEntryType.Information, Optional ByVal LogName As String = "Application") As Boolean
        Dim objEventLog As New EventLog

        Try
            If Not EventLog.SourceExists(AppName) Then EventLog.CreateEventSource(AppName, LogName)
            objEventLog.Source = AppName
            objEventLog.WriteEntry(Entry, EventType)
            Return True
        Catch Ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Converts a PRIA 24 1 document, and adds extended properties for "CaseNumber"
    ''' </summary>
    ''' <param name="priaDocument"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 02/16/2016
    '''     Must insert the batch Document Level for Norrenia
    ''' </remarks>
    Private Function ConvertPria241ToNorrenia241_Document(ByVal priaDocument As Pria24.PRIA_DOCUMENT_Type) As PriaNorrenia.DOCUMENT
        Dim norreniaDoc As New PriaNorrenia.DOCUMENT

        ' Define the EXECUTION_DATE
        Dim execDate As New PriaNorrenia._DOC_EXECUTION_DATE

        With priaDocument
            ' The image comes from the transaction's combined multipage document, not from
            ' priaDocument.
            norreniaDoc.EMBEDDED_DOCUMENT = MyBase.Transaction.DocumentsAsMultipage

            ' priaDocument.EXECUTION must not be Nothing, because its date is read directly.
            execDate._DocumentExecutionDate = .EXECUTION._Date

            norreniaDoc._DOC_EXECUTION_DATE = execDate
            norreniaDoc._DocumentCode = ._Code
            ' The title is taken from the document type's "other" description.
            norreniaDoc._DocumentTitle = .RecordableDocumentTypeOtherDescription

            ' Legal descriptions.
            norreniaDoc._LEGAL_DESCRIPTION = ConvertPria241ToNorrenia_LegalDescription(Me.CaseNumber, _prefixLegalDescription)

            ' The grantee and grantor helpers accept Nothing and return empty arrays.
            norreniaDoc._GRANTEE = ConvertPria241ToNorrenia_Grantee(.GRANTEE)
            norreniaDoc._GRANTOR = ConvertPria241ToNorrenia_Grantor(.GRANTOR)

            ' PARTIES, by contrast, must be present, because its helper dereferences it.
            norreniaDoc._PARTIES = ConvertPria241ToNorrenia_Parties(.PARTIES)

            norreniaDoc.MORTGAGE_AMOUNT = New PriaNorrenia.MORTGAGE_AMOUNT
            ' Mortgage amounts are fixed at zero for every document.
            norreniaDoc.MORTGAGE_AMOUNT._AdvancedFundsAmount = "0"
            norreniaDoc.MORTGAGE_AMOUNT._MortgageAmount = "0.00"

            ' Signatures: Defaults only at this point
            Dim signatures As PriaNorrenia.SIGNATURES
            Dim notary As PriaNorrenia.NOTARY

            ' Exactly one signature block is added, with empty strings so that the serializer
            ' writes the fields as empty values rather than omitting them; the electronic
            ' signature gets a bare Object.
            Array.Resize(norreniaDoc.SIGNATURES, 1)
            signatures = New PriaNorrenia.SIGNATURES
            norreniaDoc.SIGNATURES.SetValue(signatures, 0)

            signatures._ELECTRONIC_SIGNATURE = New Object
            signatures._SignatoryFirstName = ""
            signatures._SignatoryLastName = ""
            signatures._SignatoryMiddleNameInit = ""
            signatures._SignatorySuffixLineage = ""
            signatures._SignatoryUnparsedName = ""

            signatures._SignatoryCapacity = ""
            signatures._SignatoryOrganizationName = ""
            signatures._SignatoryOrganizationPosition = ""

            signatures._SignatureDate = ""

            ' The single notary block follows the same pattern as the signature block.
            Array.Resize(norreniaDoc.NOTARY, 1)
            notary = New PriaNorrenia.NOTARY
            norreniaDoc.NOTARY.SetValue(notary, 0)

            notary._NOTARY_ELECTRONIC_SIGNATURE = New Object
            notary._FirstName = ""
            notary._MiddleNameInit = ""
            notary._LastName = ""
            notary._UnparsedName = ""

            notary._AppearanceDate = ""
            notary._CommissionNumber = ""
            notary._CommissionExpirationDate = ""
            notary._CommissionState = ""
            notary._CommissionCounty = ""
            notary._VenueJurisdiction = ""
        End With

        ' return the document.
        Return norreniaDoc
    End Function

    ''' <summary>
    ''' Always returns a one-element array. Every field is an empty string rather than Nothing, so
    ''' the serializer emits the platted, address and unplatted blocks with empty values.
    ''' </summary>
    Private Shared Function ConvertPria241ToNorrenia_LegalDescription(ByVal caseNumber As String, ByVal prefixLegalDescription As Boolean) As PriaNorrenia._LEGAL_DESCRIPTION()
        Dim positions As New List(Of PriaNorrenia._LEGAL_DESCRIPTION)
        Dim legalDescription As New PriaNorrenia._LEGAL_DESCRIPTION

        With legalDescription
            ._ParcelIdentificationNumber = ""

            ._PLATTED_LAND = New PriaNorrenia._PLATTED_LAND
            ._PLATTED_LAND._BlockNumber = ""
            ._PLATTED_LAND._CondoBuildingNbr = ""
            ._PLATTED_LAND._CondoGarageNbr = ""
            ._PLATTED_LAND._CondoUnitNbr = ""
            ._PLATTED_LAND._LotNumber = ""
            ._PLATTED_LAND._PlatCode = ""
            ._PLATTED_LAND._PlatName = ""
            ._PLATTED_LAND._SectionNumber = ""
            ._PLATTED_LAND._SubdivisionName = ""

            ._PROPERTY_ADDRESS = New PriaNorrenia._PROPERTY_ADDRESS
            ._PROPERTY_ADDRESS._CityName = ""
            ._PROPERTY_ADDRESS._CountyFIPSCode = ""
            ._PROPERTY_ADDRESS._CountyName = ""
            ._PROPERTY_ADDRESS._PostalCode = ""
            ._PROPERTY_ADDRESS._StateFIPSCode = ""
            ._PROPERTY_ADDRESS._StateName = ""
            ._PROPERTY_ADDRESS._StreetDirection = ""
            ._PROPERTY_ADDRESS._StreetName = ""
            ._PROPERTY_ADDRESS._StreetNumber = ""
            ._PROPERTY_ADDRESS._StreetType = ""
            ._PROPERTY_ADDRESS._UnparsedFIPSCode = ""
            ._PROPERTY_ADDRESS._UnparsedStreetAddress = ""

            ._UNPLATTED_LAND = New PriaNorrenia._UNPLATTED_LAND
            ._UNPLATTED_LAND._MetesAndBounds = ""
            ._UNPLATTED_LAND._Quarter2Section = ""
            ._UNPLATTED_LAND._Quarter3Section = ""
            ._UNPLATTED_LAND._Quarter4Section = ""
            ._UNPLATTED_LAND._QuarterSection = ""
            ._UNPLATTED_LAND._RangeNbr = ""
            ._UNPLATTED_LAND._SectionNbr = ""
            ._UNPLATTED_LAND._TownNbr = ""

            ._OTHER_LEGAL = New PriaNorrenia._OTHER_LEGAL
            ' With the flag set, the type is "Case" and the description holds the case number,
            ' such as "CV-100". Otherwise the case number itself becomes the type and the
            ' description stays Nothing, so it is not written.
            If prefixLegalDescription Then
                ._OTHER_LEGAL._OtherLegalType = "Case"
                ._OTHER_LEGAL._OtherLegalDescription = caseNumber
            Else
                ._OTHER_LEGAL._OtherLegalType = caseNumber
            End If
        End With
        positions.Add(legalDescription)
        Return positions.ToArray
    End Function

    ''' <summary>
    ''' Builds one _GRANTEE per input entry in the same order; Nothing input yields an empty array.
    ''' </summary>
    Private Shared Function ConvertPria241ToNorrenia_Grantee(ByVal grantees As Pria24.PRIA_GRANTEE_Type()) As PriaNorrenia._GRANTEE()
        Dim positions As New List(Of PriaNorrenia._GRANTEE)

        If Not grantees Is Nothing Then
            Dim grantee As PriaNorrenia._GRANTEE
            Dim mGrantee As Pria24.PRIA_GRANTEE_Type
            Dim person As PriaNorrenia._INDIVIDUAL_GRANTEE_NAME
            Dim organization As PriaNorrenia._ORGANIZATION_GRANTEE_NAME

            For i As Integer = 0 To grantees.Length - 1
                mGrantee = grantees(i)
                grantee = New PriaNorrenia._GRANTEE
                organization = New PriaNorrenia._ORGANIZATION_GRANTEE_NAME
                person = New PriaNorrenia._INDIVIDUAL_GRANTEE_NAME

                ' Only the exact value "N" is treated as a person; any other value, including
                ' Nothing, is handled as an organization.
                If mGrantee.NonPersonEntityIndicator = "N" Then
                    With person
                        ._FirstName = mGrantee._FirstName
                        ._LastName = mGrantee._LastName
                        ._MiddleNameInit = mGrantee._MiddleName
                        ._UnparsedName = mGrantee._UnparsedName
                    End With
                    ' Both name objects are always attached, and the one that does not apply
                    ' carries empty strings.
                    organization._GranteeOrgName = ""
                Else
                    person._FirstName = ""
                    person._LastName = ""
                    person._MiddleNameInit = ""
                    ' For organizations the unparsed name fills both the person's unparsed name
                    ' and the organization name.
                    person._UnparsedName = mGrantee._UnparsedName
                    organization._GranteeOrgName = mGrantee._UnparsedName
                End If

                With grantee
                    ._INDIVIDUAL_GRANTEE_NAME = person
                    ._ORGANIZATION_GRANTEE_NAME = organization
                End With

                positions.Add(grantee)
            Next 'End For
        End If

        Return positions.ToArray
    End Function
    ''' <summary>
    ''' Mirrors ConvertPria241ToNorrenia_Grantee field for field, for grantors.
    ''' </summary>
    Private Shared Function ConvertPria241ToNorrenia_Grantor(ByVal grantors As Pria24.PRIA_GRANTOR_Type()) As PriaNorrenia._GRANTOR()
        Dim positions As New List(Of PriaNorrenia._GRANTOR)

        If Not grantors Is Nothing Then
            Dim grantor As PriaNorrenia._GRANTOR
            Dim mGrantor As Pria24.PRIA_GRANTOR_Type
            Dim person As PriaNorrenia._INDIVIDUAL_GRANTOR_NAME
            Dim organization As PriaNorrenia._ORGANIZATION_GRANTOR_NAME

            For i As Integer = 0 To grantors.Length - 1
                mGrantor = grantors(i)
                grantor = New PriaNorrenia._GRANTOR
                organization = New PriaNorrenia._ORGANIZATION_GRANTOR_NAME
                person = New PriaNorrenia._INDIVIDUAL_GRANTOR_NAME

                ' Only the exact value "N" marks a person; anything else is handled as an
                ' organization.
                If mGrantor.NonPersonEntityIndicator = "N" Then
                    With person
                        ._FirstName = mGrantor._FirstName
                        ._LastName = mGrantor._LastName
                        ._MiddleNameInit = mGrantor._MiddleName
                        ._UnparsedName = mGrantor._UnparsedName
                    End With
                    organization._GrantorOrgName = ""
                Else
                    person._FirstName = ""
                    person._LastName = ""
                    person._MiddleNameInit = ""
                    person._UnparsedName = mGrantor._UnparsedName
                    organization._GrantorOrgName = mGrantor._UnparsedName
                End If

                With grantor
                    ._INDIVIDUAL_GRANTOR_NAME = person
                    ._ORGANIZATION_GRANTOR_NAME = organization
                End With

                positions.Add(grantor)
            Next 'End For
        End If

        Return positions.ToArray
    End Function
    ''' <summary>
    ''' parties must not be Nothing. Always returns one each of bill-to, return-to, drafted-by and
    ''' taxable parties, so missing source data still produces empty party entries.
    ''' </summary>
    Private Shared Function ConvertPria241ToNorrenia_Parties(ByVal parties As Pria24.PRIA_PARTIES_Type) As PriaNorrenia._PARTIES
        Dim mParties As New PriaNorrenia._PARTIES

        Dim BillToParty As New PriaNorrenia._BILL_TO_PARTY
        Dim ReturnToParty As New PriaNorrenia._RETURN_TO_PARTY
        Dim draftedByParty As New PriaNorrenia._DRAFTED_BY_PARTY
        Dim taxableParty As New PriaNorrenia._TAXABLE_PARTY

        Array.Resize(mParties._BILL_TO_PARTY, 1)
        Array.Resize(mParties._RETURN_TO_PARTY, 1)
        Array.Resize(mParties._DRAFTED_BY_PARTY, 1)
        Array.Resize(mParties._TAXABLE_PARTY, 1)

        ' SetValue stores references, so filling BillToParty and the others below changes the
        ' entries already placed in the arrays.
        mParties._BILL_TO_PARTY.SetValue(BillToParty, 0)
        mParties._RETURN_TO_PARTY.SetValue(ReturnToParty, 0)
        mParties._DRAFTED_BY_PARTY.SetValue(draftedByParty, 0)
        mParties._TAXABLE_PARTY.SetValue(taxableParty, 0)

        If Not parties.BILL_TO_PARTY Is Nothing AndAlso parties.BILL_TO_PARTY.Length > 0 Then
            With parties.BILL_TO_PARTY(0)
                ' Only the first source entry's unparsed name is copied; any further entries are
                ' ignored.
                BillToParty._UnparsedName = ._UnparsedName
            End With
        End If

        If Not parties._RETURN_TO_PARTY Is Nothing AndAlso parties._RETURN_TO_PARTY.Length > 0 Then
            With parties._RETURN_TO_PARTY(0)
                ReturnToParty._UnparsedName = ._UnparsedName
            End With
        End If

        ' The prepared-by party supplies the drafted-by name, and the taxable party is never
        ' filled.
        If Not parties._PREPARED_BY_PARTY Is Nothing AndAlso parties._PREPARED_BY_PARTY.Length > 0 Then
            With parties._PREPARED_BY_PARTY(0)
                draftedByParty._UnparsedName = ._UnparsedName
            End With
        End If

        Return mParties
    End Function

    ''' <summary>
    ''' Converts a Norrenia document file to XML.
    ''' </summary>
    ''' <param name="p"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 3/14/2016
    '''     Updated XMLNS, simplified the code.
    ''' </remarks>
    Private Function Serialize(ByVal p As PriaNorrenia.BatchEntries) As String
        Dim sb As New StringBuilder
        Dim writer As New StringWriter(sb)
        Dim result As String = String.Empty

        Try
            ' Creating a new XML serialization schema using the 
            ' object we created.
            Dim ser As New XmlSerializer(p.GetType())

            ' Writing and sfile
            ser.Serialize(writer, p)

            ' The serializer output is edited as text: the default xsd and xsi declarations, the
            ' XML declaration and empty default-namespace attributes are stripped.
            result = writer.ToString

            result = result.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
            result = result.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")
            ' A StringWriter makes the declaration say utf-16. It is removed so that Submit() can
            ' add its own, and Trim drops any whitespace left in its place.
            result = result.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "").Trim
            result = result.Replace("xmlns=""""", "")

            ' The xsi namespace is put back on the root together with a schemaLocation, hung on
            ' the default-namespace attribute, so this replacement takes effect only when that
            ' exact namespace text appears.
            result = result.Replace("xmlns=""HartIC_eRecording_PRIA_in-schema""", "xmlns=""HartIC_eRecording_PRIA_in-schema"" xsi:schemaLocation=""HartIC_eRecording_PRIA_in-schema HartIC_eRecording_PRIA_in.xsd"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""")

        Catch ex As Exception
            ' Errors are rethrown unchanged to the caller.
            Throw
        End Try

        Return result
    End Function

    '''******************************************************************************
    ''' <summary>
    '''     Converts a raw response file into an instance of the object.
    ''' </summary>
    ''' <param name="xml">Raw data in XML format (returned from submission)</param>
    ''' <returns> 
    '''     An instance of "BatchEntries"
    ''' </returns>
    ''' <history>
    ''' 	6/16/2014	Created
    ''' </history>
    '''******************************************************************************
    Private Function Deserialize(xml As String) As PriaNorrenia.BatchEntries
        Dim retVal As New PriaNorrenia.BatchEntries
        ' The serializer uses the same default namespace that Serialize writes on the root, so
        ' response elements bind only when they are in that namespace.
        Dim ser As New XmlSerializer(retVal.GetType(), "HartIC_eRecording_PRIA_in-schema")

        Dim byteArray() As Byte
        ' The text is re-encoded as UTF-8, which the StreamReader's default decoding reads back
        ' unchanged.
        byteArray = System.Text.Encoding.UTF8.GetBytes(xml)

        Using memoryStream As New IO.MemoryStream(byteArray)
            Using reader As IO.StreamReader = New IO.StreamReader(memoryStream)
                ' Deserialize returns Object, which is assigned here through an implicit
                ' conversion. Malformed XML throws to the caller, and in Retrieve that becomes
                ' False.
                retVal = ser.Deserialize(reader)
            End Using ' StreamReader.
        End Using ' MemoryStream.
        Return retVal
    End Function

    ''' <summary>
    ''' Passing False leaves out a byte-order mark; GetBytes does not emit one in any case, so the
    ''' result starts directly with the XML text.
    ''' </summary>
    Private Function ToBase64(ByVal xml As String) As Byte()
        ' Returns the UTF-8 bytes of the string.
        Return New System.Text.UTF8Encoding(False).GetBytes(xml)
    End Function
End Class

End Namespace
