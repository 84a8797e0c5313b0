' Builds PRIA-style recording batches from the current transaction, sends them to a SOAP proxy,
' polls their status and turns the recorded result into an endorsement. Submit calls
' CreatePackage, which converts the transaction into a single-document batch. Serialize then
' reshapes that batch's XML, and the UTF-8 bytes of the result are uploaded. The reference number
' the service returns is later passed to GetStatus and Retrieve. Retrieve cleans and deserializes
' the returned file and hands the first batch entry to CreateEndorsement. The shared state is the
' base-class Username, Password, URL, Reference, Status and Errors, together with the cached
' _packageNode, which Submit, ToString and CreateEndorsement each overwrite.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Text
Imports eRecord.Main

Namespace Business
    ''' <summary>
    ''' Implements the eRecordPackage contract against the eRecordPRIA proxy; every remote call
    ''' reuses the credentials and endpoint stored by the constructor.
    ''' </summary>
    Public Class Norrenia_Aumentum
        Inherits eRecordPackage

#Region " Fields & Properties "

        ''' <summary>
        ''' Set by the wait-taking Submit overloads and kept for later calls.
        ''' </summary>
        Private _wait As Boolean = False
        ''' <summary>
        ''' Timestamp stamped into the batch ID and all batch dates; it starts as the construction
        ''' time and changes only when the date-taking Submit is given a wait value.
        ''' </summary>
        Private _currDateTime As DateTime = DateTime.Now
        ''' <summary>
        ''' Holds the last XML package built or received; Submit, ToString and CreateEndorsement
        ''' each replace it.
        ''' </summary>
        Private _packageNode As XmlNode
        ''' <summary>
        ''' Chooses how the case number is written into the legal description; see
        ''' ConvertPria241ToNorrenia_LegalDescription.
        ''' </summary>
        Private _prefixLegalDescription As Boolean = False

        ''' <summary>
        ''' Exposes the most recently built or returned package root node, so it reflects whichever
        ''' of Submit, ToString or CreateEndorsement ran last.
        ''' </summary>
        Public Overrides Property PackageNode As XmlNode
            Get
                Return _packageNode
            End Get
            Set(value As XmlNode)
                _packageNode = value
            End Set

        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' The agent key and password become the base Username and Password sent on every proxy
        ''' call, and the endpoint becomes the URL each proxy is constructed with.
        ''' </summary>
        Sub New(endpoint As String, agentKey As String, agentPassword As String, prefixLegalDescription As Boolean)

            Username = agentKey
            Password = agentPassword
            URL = endpoint
            _prefixLegalDescription = prefixLegalDescription

        End Sub

#End Region


#Region " Methods "

        ''' <summary>
        ''' Returns True without reading or filling the certificate argument.
        ''' </summary>
        Overrides Function CountyCertificate(ByRef certificate As Byte()) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns an empty string and leaves the dateStamp argument unchanged.
        ''' </summary>
        Overrides Function DocumentTypes(ByRef dateStamp As String) As String
            Return String.Empty
        End Function

        ''' <summary>
        ''' Returns an empty DataSet whatever documentType is passed.
        ''' </summary>
        Overrides Function RequiredFields(documentType As String) As DataSet
            Return New DataSet()
        End Function

        ''' <summary>
        ''' These two string-based overloads do not submit anything and always report False.
        ''' </summary>
        Overrides Function Submit(doc As String, id As String) As Boolean
            Return False
        End Function

        Overrides Function Submit(doc As String, id As String, document As XmlDocument) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Wraps the converted transaction document in a BatchEntries holding exactly one entry
        ''' with exactly one document, stamped with the given time.
        ''' </summary>
        Private Function CreatePackage(currDateTime As DateTime) As PriaNorrenia.BatchEntries
            Dim doc As PriaNorrenia.DOCUMENT = ConvertPria241ToNorrenia241_Document(Transaction.ToClass_Version_2_4_1())

            Dim batchEntries As New PriaNorrenia.BatchEntries()
            Dim batchEntry As PriaNorrenia.typeBatchEntry = Nothing

            ' Array.Resize on a Nothing array creates a new one-element array, so the entry slot
            ' exists before SetValue fills it.
            Array.Resize(batchEntries.BatchEntry, 1)
            batchEntry = New PriaNorrenia.typeBatchEntry()
            With batchEntry
                .AccountID = Me.Username
                ' The parts are concatenated without padding, so 9:05 and 37 ms gives "9537";
                ' different times can therefore produce the same ID.
                .BatchID = currDateTime.Hour.ToString() + currDateTime.Minute.ToString() + currDateTime.Millisecond.ToString()
                .BatchDateCreated = currDateTime
                .BatchDateSubmitted = currDateTime
                ' The count comes from the transaction, while BatchDocs below always carries a
                ' single document, into which the transaction's documents are merged as one
                ' multipage file.
                .BatchDocCount = Me.Transaction.DocumentCount.ToString()

                Array.Resize(.BatchDocs, 1)
                .BatchDocs.SetValue(doc, 0)
                .BatchDocumentLevel = PriaNorrenia.typeDocumentLevelEnum.LEVEL2
                ' An empty case number falls back to a fixed batch name; CaseNumber must not be
                ' Nothing here, because .Length would then throw.
                If CaseNumber.Length = 0 Then
                    .BatchName = "CourtCase Document"
                Else
                    .BatchName = CaseNumber
                End If
                .BatchTimeCreated = currDateTime
                .BatchTimeSubmitted = currDateTime
            End With
            ' The entry is filled in first and then stored in the slot made by the Resize above.
            batchEntries.BatchEntry.SetValue(batchEntry, 0)
            Return batchEntries
        End Function

        ''' <summary>
        ''' Returns True only when the service reports the document as recorded; in that case it
        ''' also sets Reference and Transaction.Endorsement. Failures, including any exception,
        ''' return False, and error details are appended to Errors.
        ''' </summary>
        Overrides Function Retrieve(ByVal referenceNumber As Object) As Boolean

            Dim HasProcessed As Boolean = False
            Dim returnedFile As Byte()
            Try
                Dim proceedWithRetrieval As Boolean = False
                ' Called for its side effect: GetStatus stores the status code in Status, and the
                ' code is read back on the next line.
                GetStatus(referenceNumber)

                ' Only the first character of the status is used; if Status is empty, Substring
                ' throws and the Catch returns False.
                Dim statusChar As String = Status.Substring(0, 1)
                ' Only "C" and "D" lead to a download; "E" and any unlisted code leave
                ' proceedWithRetrieval False.
                Select Case statusChar
                    Case "N", "A", "Q", "I"
                        proceedWithRetrieval = False
                    Case "C"
                        proceedWithRetrieval = True
                    Case "E"
                    Case "D"
                        proceedWithRetrieval = True
                End Select

                If proceedWithRetrieval Then

                    ' A new proxy is created per call and disposed by Using.
                    Using newInstance As New Proxies.Norrenia_Aumentum.eRecordPRIA(URL)
                        returnedFile = newInstance.GetReturnFile(Username, Password, Convert.ToInt64(referenceNumber))

                        ' The returned bytes are decoded as ASCII text; this untouched string is
                        ' what CreateEndorsement later stores as RawData.
                        Dim xDocument As String = (New ASCIIEncoding).GetString(returnedFile)
                        Dim xmlDOC As New XmlDocument()
                        xmlDOC.LoadXml(xDocument)
                        ' Overwrites the recorded-document type attributes before deserialization;
                        ' see CleanupRecordedXml.
                        xmlDOC = CleanupRecordedXml(xmlDOC)


                        ' Deserialize expects the root in the batch namespace; a mismatched
                        ' document throws and ends in the Catch.
                        Dim bEntries As PriaNorrenia.BatchEntries = Deserialize(xmlDOC.OuterXml)
                        ' When the batch has no entries, execution drops out of the Using and the
                        ' Try, and the function ends with its default value, False.
                        If bEntries.BatchEntry.Length > 0 Then
                            Dim doc As PriaNorrenia.DOCUMENT = bEntries.BatchEntry(0).BatchDocs(0)
                            Reference = referenceNumber.ToString()
                            ' Only the first document of the first entry is checked.
                            If doc.DocStatus = PriaNorrenia.typeStatusEnum.RECORDED Then
                                HasProcessed = True

                                Transaction.Endorsement = Me.CreateEndorsement(bEntries.BatchEntry(0), xDocument)

                            ElseIf doc.DocStatus = PriaNorrenia.typeStatusEnum.ERRORS Or doc.DocStatus = PriaNorrenia.typeStatusEnum.REJECTED Or statusChar = "E" Then
                                ' ERROR Condition
                                If bEntries.BatchEntry(0).BatchErrors.Length > 0 Then
                                    ' Each error is appended as a separate line; for example
                                    ' ErrorNo "12" with message "Bad" adds "(12) Bad" followed by
                                    ' a newline. BatchErrors must not be Nothing, or .Length above
                                    ' throws into the Catch.
                                    For Each err As PriaNorrenia.typeErrorInfo In bEntries.BatchEntry(0).BatchErrors
                                        If Not err.ErrorNo Is Nothing AndAlso Not err.ErrorMessage Is Nothing Then
                                            ' Errors is appended to rather than replaced, so
                                            ' messages from earlier calls on the same instance are
                                            ' kept.
                                            Errors += String.Format("({0}) {1}{2}", err.ErrorNo, err.ErrorMessage, Environment.NewLine)
                                        Else
                                            Errors += "Unknown Error occurred, or not defined." + Environment.NewLine
                                        End If
                                    Next
                                End If
                            End If

                            ' Reached whenever an entry exists, whether it was recorded, rejected
                            ' or in another state.
                            Return HasProcessed

                        End If
                    End Using

                End If
            Catch ex As Exception
                ' Any failure, including a failed download, bad XML or a missing array, returns
                ' False and leaves Errors unchanged.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the status code when the service reply contains a colon. Otherwise it returns
        ''' the reply as it stands, and on failure the exception message; Status is updated only in
        ''' the first case.
        ''' </summary>
        Overrides Function GetStatus(ByVal referenceNumber As Object) As String
            Dim statusText As String = String.Empty
            Try
                Using newInstance As New Proxies.Norrenia_Aumentum.eRecordPRIA(URL)
                    statusText = newInstance.GetStatus(Me.Username, Me.Password, Convert.ToInt64(referenceNumber))
                    ' The text after the first colon is used; for example "abc:C " sets Status to
                    ' "C". Any further colon-separated parts are ignored.
                    Dim aStatus As String() = statusText.Split(":".ToCharArray())
                    If aStatus.Length > 1 Then
                        Me.Status = aStatus(1).Trim()
                        statusText = Me.Status
                    End If
                End Using
            Catch ex As Exception
                ' The exception message is returned in place of a status, and Status keeps its
                ' previous value.
                statusText = ex.Message
            End Try
            Return statusText
        End Function

#Region "Overloads"

        ''' <summary>
        ''' _wait and _currDateTime change only when wait is supplied, so calling this without wait
        ''' ignores currDateTime and reuses the stored timestamp.
        ''' </summary>
        Overloads Function Submit(currDateTime As DateTime, Optional wait As Boolean? = Nothing) As Boolean
            If wait.HasValue Then
                _wait = wait.Value
                _currDateTime = currDateTime
            End If
            Return Submit()
        End Function

        ''' <summary>
        ''' Builds the package XML, keeps its root in _packageNode, and places it behind a fresh
        ''' version-1.0 declaration before the document-based Submit uploads it.
        ''' </summary>
        Overrides Function Submit() As Boolean
            Dim batchEntries As PriaNorrenia.BatchEntries = Me.CreatePackage(_currDateTime)
            Dim sXmlDoc As String = Serialize(batchEntries)

            Dim xDoc As New XmlDocument()
            xDoc.LoadXml(sXmlDoc)
            ' The serialized string starts with the root element, because Serialize removes the
            ' XML declaration, so ChildNodes(0) is the batch root.
            _packageNode = xDoc.ChildNodes(0)
            Dim doc As XmlDocument = New XmlDocument()
            Dim docNode As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "", Nothing)
            ' On a new empty document DocumentElement is Nothing, so InsertBefore puts the
            ' declaration in as the first child.
            Dim rootNode As XmlElement = doc.DocumentElement
            doc.InsertBefore(docNode, rootNode)

            ' ImportNode copies the root into this document's ownership; it is appended after the
            ' declaration, which keeps the declaration first as XML requires.
            doc.AppendChild(doc.ImportNode(_packageNode, True))

            Return Submit(doc)
        End Function

        ''' <summary>
        ''' Stores the flag and then builds and sends the package with the current _currDateTime.
        ''' </summary>
        Overrides Function Submit(wait As Boolean) As Boolean
            _wait = wait
            Return Submit()
        End Function

        ''' <summary>
        ''' These GUID-based overloads do not send anything and always return False.
        ''' </summary>
        Overrides Function Submit(ByVal document As XmlDocument, Guid As String) As Boolean
            Return False
        End Function

        Overrides Function Submit(ByVal document As XmlDocument, Guid As String, sUrl As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Uploads the document and returns True only when the reply contains a colon. On success
        ''' Reference and Status are set; otherwise Errors is replaced with the reply or the
        ''' exception message.
        ''' </summary>
        Overrides Function Submit(ByVal document As XmlDocument) As Boolean
            Dim resultStatus As Boolean
            Dim fileId As String = String.Empty
            ' The XML text is sent as UTF-8 bytes without a byte-order mark.
            Dim fileBlob As Byte() = ToBase64(document.OuterXml.ToString())
            Try

                Using newInstance As New Proxies.Norrenia_Aumentum.eRecordPRIA(URL)

                    fileId = newInstance.SubmitFile(Username, Password, fileBlob)
                    ' The reference is the text after the first colon, taken untrimmed; for
                    ' example "ok:12345" gives Reference "12345".
                    Dim refStatus As String() = fileId.Split(":".ToCharArray())
                    If refStatus.Length > 1 Then
                        Reference = refStatus(1)
                        ' GetStatus already sets Status, but this assignment also stores its
                        ' return value, which is an exception message if the status call fails.
                        Status = GetStatus(Reference)
                        resultStatus = True
                    Else
                        ' A reply without a colon is treated as an error message and overwrites
                        ' Errors.
                        Errors = fileId
                    End If

                End Using

            Catch ex As Net.WebException
                Errors = ex.Message
            Catch ex As Exception
                Errors = ex.Message
            End Try

            Return resultStatus

        End Function

#End Region

        ''' <summary>
        ''' Reads only the first document, its first RECORDED_DOCUMENT and its first
        ''' RECORDING_ENDORSEMENT. It also reloads rawData into _packageNode and sets Status to the
        ''' enum name of the document status.
        ''' </summary>
        Overrides Function CreateEndorsement(ByVal obj As Object, rawData As String) As RecordingEndorsement

            Dim bEntry As PriaNorrenia.typeBatchEntry = DirectCast(obj, PriaNorrenia.typeBatchEntry)
            Dim doc As PriaNorrenia.DOCUMENT = bEntry.BatchDocs(0)
            ' These indexes throw if the returned document lacks either array.
            Dim recordedDoc As PriaNorrenia.RECORDED_DOCUMENT = doc.RECORDED_DOCUMENT(0)
            Dim rec As PriaNorrenia.RECORDING_ENDORSEMENT = doc.RECORDING_ENDORSEMENT(0)

            Dim xDoc As New XmlDocument()
            xDoc.LoadXml(rawData)
            _packageNode = xDoc.ChildNodes(0)
            ' Status becomes the enum member name, such as RECORDED, rather than the one-letter
            ' code GetStatus stores.
            Me.Status = [Enum].GetName(GetType(PriaNorrenia.typeStatusEnum), doc.DocStatus)

            Dim noOfPages As Integer, recordingDate As DateTime, county As String = (String.Empty), state As String = (String.Empty)
            Dim documentCode As String = String.Empty, instrument As String = String.Empty, book As String = String.Empty, page As String = String.Empty
            Dim recordingFee As Decimal
            Dim imagedDocs As New List(Of Main.File)
            Dim recordingPath = String.Empty, countyName As String = String.Empty, fipsCode As String = String.Empty

            noOfPages = Convert.ToInt32(rec._NumberOfPages)
            recordingDate = Convert.ToDateTime(rec._RecordedDate)
            If Not rec._RecordedCounty Is Nothing Then
                county = rec._RecordedCounty
            End If
            If Not rec._RecordedState Is Nothing Then
                state = rec._RecordedState
            End If
            ' The Other book type maps to the code "OR"; any other book type uses its enum member
            ' name.
            If recordedDoc._BookType = PriaNorrenia.RECORDED_DOCUMENT_BookType.Other Then
                documentCode = "OR"
            Else
                documentCode = [Enum].GetName(GetType(PriaNorrenia.RECORDED_DOCUMENT_BookType), recordedDoc._BookType)
            End If
            book = recordedDoc._BookNumber
            page = recordedDoc._PageNumber
            instrument = recordedDoc._InstrumentNumber
            recordingPath = "NONE"
            ' Both countyName and fipsCode receive the batch ID, not county data.
            countyName = bEntry.BatchID
            fipsCode = bEntry.BatchID
            ' Only the first FEES group is summed; for example fee amounts "10.00" and "2.50" give
            ' 12.50. With no FEES the total is 0.
            If Not rec._FEES Is Nothing AndAlso rec._FEES.Length > 0 Then
                For Each fee As PriaNorrenia._FEE In rec._FEES(0)._FEE
                    recordingFee += Convert.ToDecimal(fee._Amount)
                Next
            Else
                recordingFee = 0
            End If

            Dim fileType As RecordEnums.eFileType = RecordEnums.eFileType.Tiff, filename As String = String.Empty
            Dim embeddedDoc As Byte() = doc.EMBEDDED_DOCUMENT, Name As String = String.Empty
            Dim fileExt As String = eRecordPackage.eFileTypeToFileExtension(fileType)
            ' The image file name joins book, page and instrument; for example "12", "34" and
            ' "567" give "12_34_567".
            filename = String.Format("{0}_{1}_{2}", book, page, instrument)
            Dim imagedDoc As New Main.File(embeddedDoc, fileType, filename)
            imagedDocs.Add(imagedDoc)

            ' The endorsement always carries exactly one image file, the embedded document typed
            ' as TIFF, along with the unparsed service text as RawData.
            Return New RecordingEndorsement(noOfPages, recordingDate, county, state, instrument, documentCode, book, page, recordingFee, imagedDocs.ToArray(), recordingPath, countyName, fipsCode) With {.RawData = rawData}

        End Function

        ''' <summary>
        ''' Builds the same declaration-plus-package XML that Submit uploads, without sending it; it
        ''' also replaces _packageNode as a side effect.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim batchEntries As PriaNorrenia.BatchEntries = Me.CreatePackage(_currDateTime)
            Dim sXmlDoc As String = Serialize(batchEntries)

            Dim xDoc As New XmlDocument()
            xDoc.LoadXml(sXmlDoc)
            ' The serializer output has had its declaration stripped, so the first child node is
            ' the batch root.
            _packageNode = xDoc.ChildNodes(0)

            Dim doc As XmlDocument = New XmlDocument()
            Dim docNode As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "", Nothing)
            Dim rootNode As XmlElement = doc.DocumentElement
            doc.InsertBefore(docNode, rootNode)

            doc.AppendChild(doc.ImportNode(_packageNode, True))

            Return doc.OuterXml
        End Function

        ''' <summary>
        ''' The match test compares only byte lengths: it passes when the first returned file is as
        ''' long as the first embedded document in the submitted batch. A missing batch, entry,
        ''' document, image or returned file gives False.
        ''' </summary>
        Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles As Main.File()) As Boolean
            Dim isMatchSuccessful As Boolean = False
            Dim submittedBatch As PriaNorrenia.BatchEntries = Deserialize(submittedXml)
            If Not submittedBatch Is Nothing AndAlso Not submittedBatch.BatchEntry Is Nothing AndAlso submittedBatch.BatchEntry.Length > 0 AndAlso
                   Not submittedBatch.BatchEntry(0) Is Nothing AndAlso Not submittedBatch.BatchEntry(0).BatchDocs Is Nothing AndAlso
                    submittedBatch.BatchEntry(0).BatchDocs.Length > 0 Then

                Dim submittedFile As Byte() = submittedBatch.BatchEntry(0).BatchDocs(0).EMBEDDED_DOCUMENT
                If Not submittedFile Is Nothing AndAlso Not returnedFiles Is Nothing AndAlso returnedFiles.Length > 0 Then

                    ' Only length is compared, not content, and only the first returned file is
                    ' checked.
                    isMatchSuccessful = (returnedFiles(0).RawData.Length = submittedFile.Length)

                End If

            End If

            Return isMatchSuccessful
        End Function


        ''' <summary>
        ''' Returns the service's version text; on failure it returns an empty string and replaces
        ''' Errors with the exception message.
        ''' </summary>
        Public Overrides Function Version() As String
            Dim ver As String = String.Empty
            Try
                Using newInstance As New Proxies.Norrenia_Aumentum.eRecordPRIA(URL)
                    ver = newInstance.Version()
                End Using
            Catch ex As Net.WebException
                Errors = ex.Message
            Catch ex As Exception
                Errors = ex.Message
            End Try
            Return ver
        End Function

        ''' <summary>
        ''' Appends a timestamped line to eRecord.Log in the user's temp folder, creating the file
        ''' on first use.
        ''' </summary>
        Public Sub WriteLog(ByVal sLogEntry As String)
            Dim sPath As String = Path.GetTempPath()
            Dim sFileName As String = "eRecord.Log"
            Dim di As DirectoryInfo = New DirectoryInfo(sPath)

            ' GetTempPath ends with a directory separator, so simple concatenation yields a valid
            ' file path.
            If System.IO.File.Exists(sPath & sFileName) Then

                Dim sw As StreamWriter = System.IO.File.AppendText(sPath & sFileName)
                sw.WriteLine(Date.Now.ToString & " " & sLogEntry)
                sw.Close()

            Else
                Dim logStream As FileStream = System.IO.File.Create(sPath & sFileName)
                Dim sw As StreamWriter = New StreamWriter(logStream)

                sw.WriteLine(Date.Now.ToString & " " & sLogEntry)
                sw.Close()
                logStream.Close()
            End If

        End Sub

        ''' <summary>
        ''' Writes to the Windows event log under AppName and returns False on any exception,
        ''' including a failed source registration, which normally requires administrative rights.
        ''' </summary>
        Function WriteToEventLog(ByVal Entry As String, Optional ByVal AppName As String = "eRecord", Optional ByVal EventType As EventLogEntryType = EventLogEntryType.Information, Optional ByVal LogName As String = "Application") As Boolean
            Dim objEventLog As New EventLog()

            Try
                'Register the App as an Event Source
                If Not EventLog.SourceExists(AppName) Then
                    EventLog.CreateEventSource(AppName, LogName)
                End If

                objEventLog.Source = AppName

                'WriteEntry is overloaded; this is one
                'of the simpler versions
                objEventLog.WriteEntry(Entry, EventType)
                ' Assigning to the function name sets its return value.
                WriteToEventLog = True
            Catch Ex As Exception
                WriteToEventLog = False
            End Try

        End Function


        ''' <summary>
        ''' Maps a PRIA 2.4.1 document onto the batch DOCUMENT type. Title, code, execution date and
        ''' parties come from the source, the image comes from the transaction, and the legal
        ''' description comes from the case number. The mortgage, signature and notary sections are
        ''' always filled with fixed placeholder values.
        ''' </summary>
        Private Function ConvertPria241ToNorrenia241_Document(ByVal priaDocument As Pria24.PRIA_DOCUMENT_Type) As PriaNorrenia.DOCUMENT
            Dim doc As PriaNorrenia.DOCUMENT = New PriaNorrenia.DOCUMENT()
            Dim executionDate As PriaNorrenia._DOC_EXECUTION_DATE = New PriaNorrenia._DOC_EXECUTION_DATE()
            Dim pria As Pria24.PRIA_DOCUMENT_Type = priaDocument

            ' The image bytes come from the transaction's merged multipage document rather than
            ' from priaDocument.
            doc.EMBEDDED_DOCUMENT = Transaction.DocumentsAsMultipage

            executionDate._DocumentExecutionDate = pria.EXECUTION._Date
            doc._DOC_EXECUTION_DATE = executionDate
            doc._DocumentCode = pria._Code
            doc._DocumentTitle = pria.RecordableDocumentTypeOtherDescription

            ' The legal description uses only the case number and the prefix flag; no property
            ' data is taken from the PRIA document.
            doc._LEGAL_DESCRIPTION = ConvertPria241ToNorrenia_LegalDescription(Me.CaseNumber, Me._prefixLegalDescription)
            doc._GRANTEE = ConvertPria241ToNorrenia_Grantee(pria.GRANTEE)
            doc._GRANTOR = ConvertPria241ToNorrenia_Grantor(pria.GRANTOR)
            doc._PARTIES = ConvertPria241ToNorrenia_Parties(pria.PARTIES)

            ' Mortgage amounts are fixed at zero whatever the source document holds.
            doc.MORTGAGE_AMOUNT = New PriaNorrenia.MORTGAGE_AMOUNT()
            doc.MORTGAGE_AMOUNT._AdvancedFundsAmount = "0"
            doc.MORTGAGE_AMOUNT._MortgageAmount = "0.00"

            ' Add SIgnature Block
            Array.Resize(doc.SIGNATURES, 1)
            ' One signature block is always present, with every field empty.
            Dim sig As PriaNorrenia.SIGNATURES = New PriaNorrenia.SIGNATURES()
            doc.SIGNATURES.SetValue(sig, 0)

            ' The electronic signature slots here and in the notary block hold plain new Objects.
            sig._ELECTRONIC_SIGNATURE = New Object
            sig._SignatoryFirstName = ""
            sig._SignatoryLastName = ""
            sig._SignatoryMiddleNameInit = ""
            sig._SignatorySuffixLineage = ""
            sig._SignatoryUnparsedName = ""
            sig._SignatoryCapacity = ""
            sig._SignatoryOrganizationName = ""
            sig._SignatoryOrganizationPosition = ""
            sig._SignatureDate = ""

            'Add Notary Block
            Array.Resize(doc.NOTARY, 1)
            ' One notary block is always present with empty fields; it is stored in the array
            ' before its fields are set, which works because the block is an object the array
            ' refers to.
            Dim not_block As PriaNorrenia.NOTARY = New PriaNorrenia.NOTARY()
            doc.NOTARY.SetValue(not_block, 0)

            not_block._NOTARY_ELECTRONIC_SIGNATURE = New Object
            not_block._FirstName = ""
            not_block._MiddleNameInit = ""
            not_block._LastName = ""
            not_block._UnparsedName = ""
            not_block._AppearanceDate = ""
            not_block._CommissionNumber = ""
            not_block._CommissionExpirationDate = ""
            not_block._CommissionState = ""
            not_block._CommissionCounty = ""
            not_block._VenueJurisdiction = ""

            Return doc
        End Function

        ''' <summary>
        ''' Always returns a one-element array in which every property and land field is empty; only
        ''' the other-legal section carries the case number.
        ''' </summary>
        Private Shared Function ConvertPria241ToNorrenia_LegalDescription(ByVal caseNumber As String, ByVal prefixLegalDescription As Boolean) As PriaNorrenia._LEGAL_DESCRIPTION()
            Dim legalDescriptions As New List(Of PriaNorrenia._LEGAL_DESCRIPTION)()
            Dim legalDesc As New PriaNorrenia._LEGAL_DESCRIPTION()
            With legalDesc
                ' LEGAL_DESCRIPTION - PARCEL IDENTIFICATION NUMBER
                ._ParcelIdentificationNumber = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS
                ._PROPERTY_ADDRESS = New PriaNorrenia._PROPERTY_ADDRESS
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - CITY
                ._PROPERTY_ADDRESS._CityName = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - COUNTY FIPS
                ._PROPERTY_ADDRESS._CountyFIPSCode = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - COUNTY
                ._PROPERTY_ADDRESS._CountyName = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - ZIP
                ._PROPERTY_ADDRESS._PostalCode = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - STATE FIPS
                ._PROPERTY_ADDRESS._StateFIPSCode = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - STATE
                ._PROPERTY_ADDRESS._StateName = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - DIRECTION OF STREET
                ._PROPERTY_ADDRESS._StreetDirection = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - STREET NAME
                ._PROPERTY_ADDRESS._StreetName = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - NUMBER OF STREET
                ._PROPERTY_ADDRESS._StreetNumber = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - TYPE OF STREET
                ._PROPERTY_ADDRESS._StreetType = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - FIPS CODE
                ._PROPERTY_ADDRESS._UnparsedFIPSCode = ""
                ' LEGAL_DESCRIPTION - PROPERTY ADDRESS - UNPARSED STREET ADDRESS
                ._PROPERTY_ADDRESS._UnparsedStreetAddress = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND
                ._UNPLATTED_LAND = New PriaNorrenia._UNPLATTED_LAND
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - METES AND BOUNDS
                ._UNPLATTED_LAND._MetesAndBounds = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - QUARTER 2 SECTION
                ._UNPLATTED_LAND._Quarter2Section = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - QUARTER 3 SECTION
                ._UNPLATTED_LAND._Quarter3Section = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - QUARTER 4 SECTION
                ._UNPLATTED_LAND._Quarter4Section = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - QUARTER SECTION
                ._UNPLATTED_LAND._QuarterSection = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - RANGE
                ._UNPLATTED_LAND._RangeNbr = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - SECTION
                ._UNPLATTED_LAND._SectionNbr = ""
                ' LEGAL_DESCRIPTION - UNPLATTED LAND - TOWNSHIP
                ._UNPLATTED_LAND._TownNbr = ""
                ' LEGAL_DESCRIPTION - OTHER LEGAL
                ._OTHER_LEGAL = New PriaNorrenia._OTHER_LEGAL
                ' With the flag set, the type is the literal "Case" and the description is the
                ' case number.
                If prefixLegalDescription Then
                    ._OTHER_LEGAL._OtherLegalType = "Case"
                    ._OTHER_LEGAL._OtherLegalDescription = caseNumber
                Else
                    ' Without the flag, the case number goes into the type field and the
                    ' description is left unset.
                    ._OTHER_LEGAL._OtherLegalType = caseNumber
                End If
                ' LEGAL_DESCRIPTION - PLATTED LAND
                ._PLATTED_LAND = New PriaNorrenia._PLATTED_LAND
                ' LEGAL_DESCRIPTION - PLATTED LAND - BLOCK
                ._PLATTED_LAND._BlockNumber = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - CONDOMINIUM - BUILDING
                ._PLATTED_LAND._CondoBuildingNbr = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - CONDOMINIUM - GARAGE
                ._PLATTED_LAND._CondoGarageNbr = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - CONDOMINIUM - UNIT
                ._PLATTED_LAND._CondoUnitNbr = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - LOT
                ._PLATTED_LAND._LotNumber = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - PLAT
                ._PLATTED_LAND._PlatCode = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - NAME
                ._PLATTED_LAND._PlatName = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - SECTION
                ._PLATTED_LAND._SectionNumber = ""
                ' LEGAL_DESCRIPTION - PLATTED LAND - SUBDIVISION
                ._PLATTED_LAND._SubdivisionName = ""
                ' Add LEGAL_DESCRIPTION to LEGAL_DESCRIPTIONS
                legalDescriptions.Add(legalDesc)
            End With

            Return legalDescriptions.ToArray()
        End Function

        ''' <summary>
        ''' Converts each grantee; Nothing in gives an empty array. "N" in NonPersonEntityIndicator
        ''' means an individual whose name parts are copied. Any other value, including Nothing, is
        ''' treated as an organization named by the unparsed name.
        ''' </summary>
        Private Shared Function ConvertPria241ToNorrenia_Grantee(ByVal grantees As Pria24.PRIA_GRANTEE_Type()) As PriaNorrenia._GRANTEE()
            Dim grants As New List(Of PriaNorrenia._GRANTEE)()
            If grantees IsNot Nothing Then
                For Each grantee As Pria24.PRIA_GRANTEE_Type In grantees
                    ' Both an individual and an organization name object are attached to every
                    ' grantee; the branch decides which one is filled.
                    Dim grant As New PriaNorrenia._GRANTEE()
                    Dim orgName As New PriaNorrenia._ORGANIZATION_GRANTEE_NAME()
                    Dim indName As New PriaNorrenia._INDIVIDUAL_GRANTEE_NAME()
                    ' GRANTEE - NAME 
                    If grantee.NonPersonEntityIndicator = "N" Then
                        ' GRANTEE - NAME - FIRST, MI, LAST
                        indName._FirstName = grantee._FirstName
                        indName._LastName = grantee._LastName
                        indName._MiddleNameInit = grantee._MiddleName
                        indName._UnparsedName = grantee._UnparsedName
                        ' GRANTEE - NAME - ORGANIZATION
                        orgName._GranteeOrgName = ""
                    Else
                        ' GRANTEE - NAME - FIRST, MI, LAST
                        indName._FirstName = ""
                        indName._LastName = ""
                        indName._MiddleNameInit = ""
                        indName._UnparsedName = grantee._UnparsedName
                        ' GRANTEE - NAME - ORGANIZATION
                        orgName._GranteeOrgName = grantee._UnparsedName
                    End If
                    grant._INDIVIDUAL_GRANTEE_NAME = indName
                    grant._ORGANIZATION_GRANTEE_NAME = orgName
                    grants.Add(grant)
                Next
            End If
            Return grants.ToArray()
        End Function

        ''' <summary>
        ''' Follows the same rules as the grantee conversion: "N" copies the individual name parts,
        ''' and any other indicator value puts the unparsed name into the organization name.
        ''' </summary>
        Private Shared Function ConvertPria241ToNorrenia_Grantor(ByVal grantors As Pria24.PRIA_GRANTOR_Type()) As PriaNorrenia._GRANTOR()
            Dim grants As New List(Of PriaNorrenia._GRANTOR)()
            If grantors IsNot Nothing Then
                For Each grantor As Pria24.PRIA_GRANTOR_Type In grantors
                    Dim grant As New PriaNorrenia._GRANTOR()
                    Dim orgName As New PriaNorrenia._ORGANIZATION_GRANTOR_NAME()
                    Dim indName As New PriaNorrenia._INDIVIDUAL_GRANTOR_NAME()
                    ' GRANTOR - NAME 
                    If grantor.NonPersonEntityIndicator = "N" Then
                        ' GRANTOR - NAME - FIRST, MI, LAST
                        indName._FirstName = grantor._FirstName
                        indName._LastName = grantor._LastName
                        indName._MiddleNameInit = grantor._MiddleName
                        indName._UnparsedName = grantor._UnparsedName
                        ' GRANTOR - NAME - ORGANIZATION
                        orgName._GrantorOrgName = ""
                    Else
                        ' GRANTOR - NAME - FIRST, MI, LAST
                        indName._FirstName = ""
                        indName._LastName = ""
                        indName._MiddleNameInit = ""
                        indName._UnparsedName = grantor._UnparsedName
                        ' GRANTOR - NAME - ORGANIZATION
                        orgName._GrantorOrgName = grantor._UnparsedName
                    End If
                    grant._INDIVIDUAL_GRANTOR_NAME = indName
                    grant._ORGANIZATION_GRANTOR_NAME = orgName
                    grants.Add(grant)
                Next
            End If
            Return grants.ToArray()
        End Function

        ''' <summary>
        ''' Always returns one each of bill-to, return-to, drafted-by and taxable party. Only the
        ''' unparsed names of the first bill-to, return-to and prepared-by parties are copied, and
        ''' the taxable party stays empty. parties itself must not be Nothing.
        ''' </summary>
        Private Shared Function ConvertPria241ToNorrenia_Parties(ByVal parties As Pria24.PRIA_PARTIES_Type) As PriaNorrenia._PARTIES
            Dim _parties As New PriaNorrenia._PARTIES()
            Dim billToParty As New PriaNorrenia._BILL_TO_PARTY()
            Dim returnToParty As New PriaNorrenia._RETURN_TO_PARTY()
            Dim prepared_byParty As New PriaNorrenia._DRAFTED_BY_PARTY()
            Dim taxableParty As New PriaNorrenia._TAXABLE_PARTY()
            ' The slots are filled before their names are set; this is correct because the arrays
            ' hold the same party objects updated below.
            Array.Resize(_parties._BILL_TO_PARTY, 1)
            Array.Resize(_parties._RETURN_TO_PARTY, 1)
            Array.Resize(_parties._DRAFTED_BY_PARTY, 1)
            Array.Resize(_parties._TAXABLE_PARTY, 1)
            _parties._BILL_TO_PARTY.SetValue(billToParty, 0)
            _parties._RETURN_TO_PARTY.SetValue(returnToParty, 0)
            _parties._DRAFTED_BY_PARTY.SetValue(prepared_byParty, 0)
            _parties._TAXABLE_PARTY.SetValue(taxableParty, 0)
            ' BILL TO
            If parties.BILL_TO_PARTY IsNot Nothing AndAlso parties.BILL_TO_PARTY.Length > 0 Then
                ' Only the first entry of each source array is used.
                Dim biller As Pria24.PRIA_BILL_TO_PARTY_Type = parties.BILL_TO_PARTY(0)
                billToParty._UnparsedName = biller._UnparsedName
            End If
            ' RETURN TO
            If parties._RETURN_TO_PARTY IsNot Nothing AndAlso parties._RETURN_TO_PARTY.Length > 0 Then
                Dim returner As Pria24.PRIA_PARTIES_RETURN_TO_PARTY_Type = parties._RETURN_TO_PARTY(0)
                returnToParty._UnparsedName = returner._UnparsedName
            End If
            ' PREPARED BY
            If parties._PREPARED_BY_PARTY IsNot Nothing AndAlso parties._PREPARED_BY_PARTY.Length > 0 Then
                Dim preparer As Pria24.PRIA_PARTIES_PREPARED_BY_PARTY_Type = parties._PREPARED_BY_PARTY(0)
                prepared_byParty._UnparsedName = preparer._UnparsedName
            End If

            ' If a source list is missing or empty, its party slot still exists with no name set.
            Return _parties
        End Function

        ''' <summary>
        ''' Serializes the batch and reshapes the namespace declarations. The result has no XML
        ''' declaration and has a schemaLocation on the root, so Submit and ToString can add their
        ''' own declaration. Errors are rethrown unchanged.
        ''' </summary>
        Private Function Serialize(ByVal p As PriaNorrenia.BatchEntries) As String
            Dim stringWriter As New StringWriter(New StringBuilder())
            Dim retStr As String = String.Empty
            Try
                Dim xmlSer As New XmlSerializer(p.GetType())
                xmlSer.Serialize(stringWriter, p)
                retStr = stringWriter.ToString()
                ' The default xsd and xsi declarations are removed here, and xsi is added back
                ' below next to schemaLocation so it is declared only once.
                retStr = retStr.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
                retStr = retStr.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")
                ' StringWriter output carries a UTF-16 declaration; removing it keeps the text
                ' free of an encoding label that would not match the UTF-8 bytes actually sent.
                retStr = retStr.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "").Trim()
                retStr = retStr.Replace("xmlns=""""", "")
                ' The target namespace declaration is extended with schemaLocation and the xsi
                ' prefix it needs; if the root has no such declaration, nothing is added.
                retStr = retStr.Replace("xmlns=""HartIC_eRecording_PRIA_in-schema""", "xmlns=""HartIC_eRecording_PRIA_in-schema"" xsi:schemaLocation=""HartIC_eRecording_PRIA_in-schema HartIC_eRecording_PRIA_in.xsd"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""")
            Catch ex As Exception
                Throw
            End Try
            Return retStr
        End Function

        ''' <summary>
        ''' Parses XML text into BatchEntries. Any parse or namespace error propagates to the
        ''' caller; Retrieve and CheckForImageMatch call it, and only Retrieve catches the error.
        ''' </summary>
        Private Function Deserialize(ByVal xml As String) As PriaNorrenia.BatchEntries
            Dim bEntries As New PriaNorrenia.BatchEntries()
            ' The second argument gives the default namespace that elements must carry to be
            ' recognized.
            Dim xmlSer As New XmlSerializer(bEntries.GetType(), "HartIC_eRecording_PRIA_in-schema")
            ' UTF-8 bytes are read back through StreamReader without loss, because UTF-8 is its
            ' default encoding.
            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(xml)
            Using stream As New MemoryStream(byteArray)
                Using reader As New StreamReader(stream)
                    bEntries = CType(xmlSer.Deserialize(reader), PriaNorrenia.BatchEntries)
                End Using
            End Using
            Return bEntries
        End Function

        ''' <summary>
        ''' Changes the document in place and returns the same instance: only the first
        ''' RECORDED_DOCUMENT element is touched, and its _Type and _BookType attributes, where
        ''' present, are set to "Other". A document without that element comes back unchanged.
        ''' </summary>
        Private Function CleanupRecordedXml(ByVal xDoc As XmlDocument) As XmlDocument
            Dim recDct As XmlNodeList = xDoc.GetElementsByTagName("RECORDED_DOCUMENT")
            If Not recDct Is Nothing AndAlso recDct.Count > 0 Then
                Dim recDctNode As XmlNode = recDct(0)
                If Not recDctNode Is Nothing Then
                    Dim recDctTypeNode As XmlNode = recDctNode.Attributes.GetNamedItem("_Type")
                    Dim recDctBookTypeNode As XmlNode = recDctNode.Attributes.GetNamedItem("_BookType")
                    ' Because deserialization reads these values, Retrieve's deserialized batch
                    ' always sees Other for any attribute present, while the raw text passed to
                    ' CreateEndorsement keeps the service's original values.
                    If Not recDctTypeNode Is Nothing Then recDctTypeNode.Value = "Other"
                    If Not recDctBookTypeNode Is Nothing Then recDctBookTypeNode.Value = "Other"
                End If
            End If
            Return xDoc
        End Function

        ''' <summary>
        ''' The result is raw UTF-8 text bytes; the proxy call in Submit sends them as they are.
        ''' </summary>
        Private Function ToBase64(xml As String) As Byte()
            ' Returns the UTF-8 bytes of the XML text.
            Return New UTF8Encoding(False).GetBytes(xml)
        End Function

#End Region

    End Class
End Namespace
