' Builds PRIA 2.4.2 request XML for a recording transaction and exchanges it with the recording
' service through two proxies. Proxies.OnCore.svcErecord handles the certificate, version,
' document type, required field and package submission calls.
' Proxies.OnCore_PRIA_2_4_2.CIISeRecord handles status polling and XmlDocument submission. The
' constructor stores the endpoint and credentials on the base class, and the service calls read
' URL, Username and Password from there, reporting through the base Errors, Status and Reference
' members. Retrieve drives polling: GetStatus builds its request via CreateRequestXML and
' CreatePRIA_2_4_2_Request, and a RecordedAndStamped reply becomes _packageNode and the
' transaction's endorsement via CreateEndorsement and ProcessEndorsement.
Imports eRecord.Main.RecordEnums
Imports System.Text
Imports System.Net
Imports System.IO
Namespace Business
''' <summary>
''' Represents a concrete composition of the eRecordPackage abstract class
''' </summary>
''' <remarks>This class has methods to support recording transaction models for PRIA 2.4.2 with
''' OnCore as a vendor</remarks>
Public Class OnCore_PRIA_2_4_2
    Inherits Main.eRecordPackage

#Region " Private Properties "
    ''' <summary>
    ''' Set by Submit() to the transaction XML it sends, and by Retrieve to the whole status reply
    ''' document once the package is RecordedAndStamped; exposed as PackageNode.
    ''' </summary>
    Private _packageNode As System.Xml.XmlNode
    ''' <summary>
    ''' Passed to Submit_PRIA_Package on every Submit(); it starts True and changes only through
    ''' Submit(wait), after which the new value stays for later calls.
    ''' </summary>
    Private _wait As Boolean = True
    ''' <summary>
    ''' Passed to Submit_PRIA_Package and read back afterwards, so Submit() can use the transaction
    ''' number as Reference and the enum as Status.
    ''' </summary>
    Private _transactionNumber As Int32
    Private _signed As Boolean
    ''' <summary>
    ''' Starts as NotRecorded, so Submit() returns True only when the service call leaves it at
    ''' Recorded.
    ''' </summary>
    Private _status As Proxies.OnCore.enTransactionStatus = Proxies.OnCore.enTransactionStatus.NotRecorded
    Private _priaVersion As String = Nothing
#End Region

#Region " Public Properties"
    Public Property PriaVersion() As String
        Get
            Return _priaVersion
        End Get
        Set(ByVal value As String)
            _priaVersion = value
        End Set
    End Property
    Public Overrides Property PackageNode() As System.Xml.XmlNode
        Get
            Return _packageNode
        End Get
        Set(ByVal value As System.Xml.XmlNode)
            _packageNode = value
        End Set
    End Property
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Only stores the endpoint and agent credentials on the base class; no service is contacted
    ''' until one of the calls below runs.
    ''' </summary>
    Public Sub New(endpoint As String, agentKey As String, agentPassword As String)
        MyBase.Username = agentKey
        MyBase.Password = agentPassword
        MyBase.URL = endpoint
    End Sub
#End Region

#Region " Other "

    Public Overrides Function ToString() As String
        ' Produces a full RecordDocuments request for Transaction rather than a description of the
        ' object, serializes it and then patches the XML as text.
        Dim request As New Pria242.PRIA_REQUEST_GROUP_Type()
        Dim requestingParty As New Pria242.PRIA_REQUESTING_PARTY_Type()
        Dim submittingParty As New Pria242.PRIA_SUBMITTING_PARTY_Type()
        ' The submitting party carries the login credentials inside the request XML itself.
        submittingParty.LoginAccountIdentifier = MyBase.Username
        submittingParty.LoginAccountPassword = MyBase.Password
        'build eRecordingRequest
        request.PRIAVersionIdentifier = "2.4.2"
        'build requestingParty
        Dim contactDetails As New Pria242.PRIA_CONTACT_DETAIL_Type()
        Dim contactPoint As New Pria242.PRIA_CONTACT_POINT_Type() With {._PreferenceIndicator = "Y", ._RoleType = Pria242.PRIA_ContactPointRoleTypeEnumerated.Work, ._Type = Pria242.PRIA_ContactPointTypeEnumerated.Phone}
        contactDetails.CONTACT_POINT = New Pria242.PRIA_CONTACT_POINT_Type() {contactPoint}
        requestingParty.CONTACT_DETAIL = New Pria242.PRIA_CONTACT_DETAIL_Type() {contactDetails}
        ' The same contact detail instance, holding one preferred work phone point, is shared by
        ' the requesting and submitting parties.
        submittingParty.CONTACT_DETAIL = New Pria242.PRIA_CONTACT_DETAIL_Type() {contactDetails}
        Dim dt = Date.Now()
        Dim offset = TimeZoneInfo.Local.GetUtcOffset(dt)
        Dim currDateTimeOffset = New DateTimeOffset(dt, offset)
        ' Round-trip format keeps the local offset, so a local time of 14:30 at an offset of -5
        ' hours is written with a time part like 14:30:00.0000000-05:00.
        Dim request1 As New Pria242.REQUEST_Type() With {.RequestDateTime = currDateTimeOffset.ToString("o")}

        Dim priaReq As New Pria242.PRIA_REQUEST_Type() With {._Type = Pria242.PRIA_PRIARequestType_Enumerated.RecordDocuments, ._RelatedDocumentsIndicator = "Y"}
        ' The package always holds exactly one document, the one
        ' Transaction.ToClass_Version_2_4_2_OnCore() returns.
        Dim pkg = New Pria242.PRIA_PACKAGE_Type() With {.PRIA_DOCUMENT = New Pria242.PRIA_DOCUMENT_Type() {Transaction.ToClass_Version_2_4_2_OnCore()}}
        ' A single on-account payment with amount 0 and sequence 1 is attached to the package.
        Dim pmnt = New Pria242.PRIA_PAYMENT_Type() With {._MethodType = Pria242.PRIA_PaymentMethodType_Enumerated.OnAccount, ._MethodTypeSpecified = True, ._MethodTypeOtherDescription = "", ._Amount = "0", ._SequenceIdentifier = "1"}
        pkg.PAYMENT = New Pria242.PRIA_PAYMENT_Type() {pmnt}
        priaReq.PACKAGE = New Pria242.PRIA_PACKAGE_Type() {pkg}
        request1.PRIA_REQUEST = New Pria242.PRIA_REQUEST_Type() {priaReq}
        request.REQUESTING_PARTY = New Pria242.PRIA_REQUESTING_PARTY_Type() {requestingParty}
        request.SUBMITTING_PARTY = New Pria242.PRIA_SUBMITTING_PARTY_Type() {submittingParty}
        request.REQUEST = New Pria242.REQUEST_Type() {request1}

        ' A StringWriter reports UTF-16, so the serializer writes a utf-16 declaration, which is
        ' removed below.
        Dim xmlString As New StringWriter(New StringBuilder())
        Dim priaXML As String = String.Empty
        Try

            Dim serializer As New System.Xml.Serialization.XmlSerializer(request.GetType())
            serializer.Serialize(xmlString, request)
            priaXML = xmlString.ToString()
            ' Removing the declaration and both namespace declarations leaves the root element
            ' first with unqualified names.
            priaXML = priaXML.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "").Trim()
            priaXML = priaXML.Replace("xmlns=""""", "")
            priaXML = priaXML.Replace("xmlns=""http://www.pria.us""", "")

            ' The attribute is added to every tag starting with <PRIA_DOCUMENT unless that exact
            ' attribute text already appears anywhere; the replacement two steps later keys on
            ' this attribute.
            If priaXML.IndexOf("PRIAVersionIdentifier=""2.4.1""") <= -1 Then
                priaXML = priaXML.Replace("<PRIA_DOCUMENT", "<PRIA_DOCUMENT PRIAVersionIdentifier=""2.4.1""")
            End If

            ' Matches only an opening PRIA_REQUEST tag followed by a space, so a tag written with
            ' no attributes is left unchanged.
            priaXML = priaXML.Replace("<PRIA_REQUEST ", "<PRIA_REQUEST _Type=""RecordDocuments"" ")
            ' Each version attribute followed by a space gains DocumentNonRecordableIndicator="N"
            ' before it and RecordableDocumentSequenceIdentifier="1" after it; an occurrence
            ' followed directly by > or / is not matched.
            priaXML = priaXML.Replace("PRIAVersionIdentifier=""2.4.1"" ", "DocumentNonRecordableIndicator=""N"" PRIAVersionIdentifier=""2.4.1"" RecordableDocumentSequenceIdentifier=""1"" ")
            ' Drops a zero page count attribute entirely; any nonzero _NumberOfPages value stays
            ' in the XML.
            priaXML = priaXML.Replace("_NumberOfPages=""0""", "")
        Catch ex As Exception
            Throw
        End Try

        Return priaXML
    End Function

#End Region

#Region " Overrides "

    ''' <summary>
    ''' The certificate comes back through the ByRef argument; the result is True once the call
    ''' returns without an exception, whatever the service wrote to Errors.
    ''' </summary>
    Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean
        Dim rc As Boolean = False
        Try
            Using proxy As New Proxies.OnCore.svcErecord(URL)
                'timeout increased
                proxy.Timeout = 300000

                proxy.Get_County_Certificate(Username, Password, certificate, MyBase.Errors)
                rc = True
            End Using
        Catch ex As System.Net.WebException
            MyBase.Errors = ex.Message
        Catch ex As Exception
            ' Every exception is caught here, so callers see False and the message in Errors
            ' instead of a throw.
            MyBase.Errors = ex.Message
        End Try
        Return rc
    End Function

    Public Overrides Function Submit(doc As String, id As String, document As System.Xml.XmlDocument) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns the version string from the service, or an empty string with the exception message
    ''' in Errors when the call throws.
    ''' </summary>
    Public Overrides Function Version() As String
        Dim rc As String = String.Empty
        Try
            Using proxy As New Proxies.OnCore.svcErecord(URL)
                'timeout increased
                proxy.Timeout = 300000

                rc = proxy.Version()
            End Using
        Catch ex As System.Net.WebException
            MyBase.Errors = ex.Message
        Catch ex As Exception
            MyBase.Errors = ex.Message
        End Try
        Return rc
    End Function

    ''' <summary>
    ''' StatusUpdate maps to its own enumerated type, while the other two recognized names are sent
    ''' as Other with the name itself as the description. Any other name leaves pType at its zero
    ''' default with no description.
    ''' </summary>
    Private Function CreateRequestXML(ByVal requestType As String, ByVal referenceNumber As String) As String
        Dim pType As Pria242.PRIA_PRIARequestType_Enumerated
        Dim reqDescription As String = Nothing

        Select Case requestType
            Case Is = "StatusUpdate"
                pType = Pria242.PRIA_PRIARequestType_Enumerated.StatusUpdate
            Case Is = "StatusUpdateWithDataAndStampedSinglePageImages"
                pType = Pria242.PRIA_PRIARequestType_Enumerated.Other
                reqDescription = requestType
            Case Is = "GetSubmittedPackage"
                pType = Pria242.PRIA_PRIARequestType_Enumerated.Other
                reqDescription = requestType
        End Select

        Return CreatePRIA_2_4_2_Request(referenceNumber, reqDescription, pType)
    End Function

    ''' <summary>
    ''' Builds a minimal request group with one submitting party holding the credentials and one
    ''' REQUEST with one PRIA_REQUEST identified by the recorder transaction number.
    ''' </summary>
    Private Function CreatePRIA_2_4_2_Request(referenceNumber As String, reqDescription As String, pType As Pria242.PRIA_PRIARequestType_Enumerated) As String
        Dim retVal As String
        Try
            Dim statusRequestXML As String = String.Empty
            Dim statusRequest As New Pria242.PRIA_REQUEST_GROUP_Type()

            Dim submittingParty As New Pria242.PRIA_SUBMITTING_PARTY_Type()
            submittingParty.LoginAccountIdentifier = Username
            submittingParty.LoginAccountPassword = Password
            statusRequest.SUBMITTING_PARTY = New Pria242.PRIA_SUBMITTING_PARTY_Type() {submittingParty}
            statusRequest.PRIAVersionIdentifier = "2.4.2"

            Dim request As New Pria242.REQUEST_Type()

            Dim priaReq As New Pria242.PRIA_REQUEST_Type()
            ' A plain StatusUpdate therefore sends no _TypeOtherDescription at all.
            If Not String.IsNullOrEmpty(reqDescription) Then
                priaReq._TypeOtherDescription = reqDescription
            End If
            priaReq._Type = pType
            ' Setting _TypeSpecified makes XmlSerializer emit _Type; without it the type attribute
            ' would be omitted from the request.
            priaReq._TypeSpecified = True

            'Pria24 Changes
            priaReq.RECORDING_TRANSACTION_IDENTIFIER = New Pria242.PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type() With {._Type = Pria242.PRIA_RecordingTransactionIdentifierType_Enumerated.Recorder, ._TypeSpecified = True, ._Value = referenceNumber.ToString}
            request.PRIA_REQUEST = New Pria242.PRIA_REQUEST_Type() {priaReq}
            statusRequest.REQUEST = New Pria242.REQUEST_Type() {request}

            Dim xmlString As New StringWriter(New StringBuilder())
            Dim serializer As New System.Xml.Serialization.XmlSerializer(statusRequest.GetType())
            serializer.Serialize(xmlString, statusRequest)
            statusRequestXML = xmlString.ToString()

            ' Same cleanup as in ToString: the utf-16 declaration from the StringWriter and the
            ' pria namespace declaration are removed as text.
            statusRequestXML = statusRequestXML.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "").Trim()
            statusRequestXML = statusRequestXML.Replace("xmlns=""http://www.pria.us""", "")

            ' A plain text replacement over the whole serialized string, applied to every
            ' occurrence of TRANSACTION_IDENTIFIER, tags and values alike.
            statusRequestXML = statusRequestXML.Replace("TRANSACTION_IDENTIFIER", "RECORDING_TRANSACTION_IDENTIFIER")

            retVal = statusRequestXML
        Catch ex As Exception
            Throw
        Finally
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Returns True only when the package condition is RecordedAndStamped; exceptions from
    ''' GetStatus propagate, while a reply that cannot be parsed yields False.
    ''' </summary>
    Public Overrides Function Retrieve(referenceNumber As Object) As Boolean
        Dim rc As Boolean = False

        Dim wsResponse As String = GetStatus(referenceNumber)
        Dim recordResponse As Pria242.Response_OnCore.PRIA_STATUS_Type = Nothing
        Dim doUpdate As Boolean = False

        'deserialize wsResponse and extract RecordingEndorsement info
        If Not String.IsNullOrEmpty(wsResponse) Then
            Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type))
            Dim response As Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type = Nothing
            Dim pollAgain As Boolean = False

            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(wsResponse)
            Using stream As New IO.MemoryStream(byteArray)

                Try
                    ' A parse failure is swallowed and leaves response Nothing, which skips all
                    ' status handling, so Status keeps its earlier value.
                    response = TryCast(ser.Deserialize(stream), Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type)
                Catch ex As Exception

                End Try
            End Using
            'if error then pollAgain is false meaning we are done with this transaction.
            'errors could include not finding a pending request...
            If response IsNot Nothing AndAlso response.RESPONSE IsNot Nothing AndAlso response.RESPONSE.STATUS IsNot Nothing AndAlso _
             response.RESPONSE.STATUS.Length > 0 Then
                ' Only the first STATUS entry, the package-level status, is examined.
                recordResponse = response.RESPONSE.STATUS(0) 'status for package
                If recordResponse IsNot Nothing AndAlso Not String.IsNullOrEmpty(recordResponse._Condition) Then
                    ' Recorded and RecordedAndStamped set pollAgain True; the queued, validation
                    ' and rejection conditions and any unlisted condition leave it False.
                    Select Case recordResponse._Condition
                        Case Is = "QueuedForValidation"
                            pollAgain = False
                        Case Is = "QueuedForRecording"
                            pollAgain = False

                        Case Is = "Recorded"
                            pollAgain = True
                        Case Is = "RecordedAndStamped"
                            pollAgain = True
                        Case Is = "ValidationError"
                            pollAgain = False
                        Case Is = "RejectedDuringValidation"
                            pollAgain = False
                    End Select
                End If
            End If
            If pollAgain Then
                If recordResponse IsNot Nothing AndAlso Not String.IsNullOrEmpty(recordResponse._Condition) Then
                    Status = recordResponse._Condition
                End If

                ' Reference is cleared only on the Recorded or RecordedAndStamped path.
                Reference = String.Empty

                ' Compared case-insensitively; a plain Recorded condition updates Status and
                ' clears Reference but still returns False.
                If Not String.IsNullOrEmpty(Status) AndAlso String.Compare(Status, "RecordedAndStamped", True) = 0 Then
                    rc = True

                    ' The whole reply document becomes _packageNode, and the same raw text goes to
                    ' CreateEndorsement, which deserializes it again.
                    wsResponse = wsResponse.Replace("<?xml version=""1.0"" encoding=""utf-8""?>", "").Trim()

                    Dim doc As New System.Xml.XmlDocument()
                    doc.LoadXml(wsResponse)
                    _packageNode = doc

                    Me.Transaction.Endorsement = CreateEndorsement(_packageNode, wsResponse)
                End If
            End If
        End If

        ' Status receives whatever condition came back, so for example ValidationError is reported
        ' through Status even though the result is False.
        If recordResponse IsNot Nothing AndAlso Not String.IsNullOrEmpty(recordResponse._Condition) Then
            Status = recordResponse._Condition
        End If

        Return rc
    End Function

    ''' <summary>
    ''' Sends a status request of type Other described as
    ''' StatusUpdateWithDataAndStampedSinglePageImages and returns the raw reply text;
    ''' referenceNumber must not be Nothing, since ToString is called on it.
    ''' </summary>
    Public Overrides Function GetStatus(referenceNumber As Object) As String
        Dim retVal As String = Nothing
        Try
            Dim statusRequestXML As String = CreateRequestXML("StatusUpdateWithDataAndStampedSinglePageImages", referenceNumber.ToString)

            Using status As New Proxies.OnCore_PRIA_2_4_2.CIISeRecord(Me.URL)
                retVal = status.ErecordPRIA24(statusRequestXML)
            End Using
        Catch ex As Exception
            Throw
        End Try
        Return retVal
    End Function


    Public Overrides Function Submit(doc As String, id As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Copies recording details from the endorsement and decodes each embedded file of the
    ''' document; tax amount, which, certificate content and signature are passed on as defaults or
    ''' empty strings.
    ''' </summary>
    Private Function ProcessEndorsement(pDoc As Pria242.Response_OnCore.PRIA_DOCUMENT_Type, endorsement As Pria242.Response_OnCore.PRIA_RECORDING_ENDORSEMENT_Type) As Main.RecordingEndorsement
        Dim newPageCount As Int32
        Dim newRecordDate As DateTime
        Dim county As String = String.Empty
        Dim state As String = String.Empty
        Dim instrumentNumber As String = String.Empty
        Dim volumeOther As String = String.Empty
        Dim volume As String = String.Empty
        Dim page As String = String.Empty
        Dim taxAmt As Decimal

        Dim files As New List(Of Main.File)()
        Dim which As String = String.Empty
        Dim certContent As String = String.Empty
        Dim sig As String = String.Empty
        Const defaultFileType As Main.RecordEnums.eFileType = Main.RecordEnums.eFileType.PDF
        Dim name As String = Nothing
        Dim content As Byte() = Nothing
        Dim file As Main.File = Nothing
        Dim fileType As Main.RecordEnums.eFileType = defaultFileType
        With endorsement
            Dim pageCounter As Int32 = 0

            ' A missing or non-numeric page count leaves newPageCount at 0.
            If Int32.TryParse(._PagesCount, pageCounter) Then
                newPageCount = pageCounter
            End If
            ' An empty or unparseable recorded date makes Convert.ToDateTime throw, and nothing
            ' between here and Retrieve catches it.
            newRecordDate = Convert.ToDateTime(System.String.Format("{0}", ._RecordedDateTime))
            county = ._RecordedCounty
            state = ._RecordedState
            instrumentNumber = ._InstrumentNumberIdentifier
            volumeOther = ._VolumeTypeOtherDescription
            volume = ._Volume
            ' Only the first page number is used; page stays empty without VOLUME_PAGE entries.
            If ._VOLUME_PAGE IsNot Nothing AndAlso ._VOLUME_PAGE.Length > 0 AndAlso ._VOLUME_PAGE(0) IsNot Nothing Then
                page = ._VOLUME_PAGE(0)._NumberIdentifier
            End If

            If pDoc.EMBEDDED_FILE IsNot Nothing AndAlso pDoc.EMBEDDED_FILE.Length > 0 Then
                For Each ef In pDoc.EMBEDDED_FILE
                    If ef IsNot Nothing Then
                        ' The MIME type picks the file type and DOCUMENT is base64-decoded;
                        ' invalid base64 throws a FormatException.
                        fileType = eRecord.Main.eRecordPackage.MIMEStringToFileType(ef.MIMEType)
                        name = ef.EmbeddedFileName
                        content = Convert.FromBase64String(ef.DOCUMENT)
                        file = New Main.File(content, fileType, name)
                        files.Add(file)
                    End If
                    ' The per-file temporaries are reset on every pass, so a Nothing entry adds no
                    ' file and leaves no stale values behind.
                    file = Nothing
                    fileType = defaultFileType
                    name = Nothing
                    content = Nothing
                Next
            End If
        End With
        Return New Main.RecordingEndorsement(newPageCount, newRecordDate, county, state, instrumentNumber, volumeOther, volume, page, taxAmt, files.ToArray(), which, certContent, sig)
    End Function

    ''' <summary>
    ''' Follows the first PRIA_RESPONSE and its first PRIA_DOCUMENT to the recording endorsement; a
    ''' parse failure or any missing or empty level returns Nothing.
    ''' </summary>
    Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As Main.RecordingEndorsement
        Dim retVal As eRecord.Main.RecordingEndorsement = Nothing

        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type))
        Dim response As Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type = Nothing

        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(rawData)
        Using stream As New IO.MemoryStream(byteArray)

            Try
                response = TryCast(ser.Deserialize(stream), Pria242.Response_OnCore.PRIA_RESPONSE_GROUP_Type)
            Catch ex As Exception

            End Try
        End Using
        Dim endorsement As Pria242.Response_OnCore.PRIA_RECORDING_ENDORSEMENT_Type = Nothing
        If response IsNot Nothing AndAlso response.RESPONSE IsNot Nothing AndAlso response.RESPONSE.RESPONSE_DATA IsNot Nothing AndAlso response.RESPONSE.RESPONSE_DATA.PRIA_RESPONSE_Type IsNot Nothing AndAlso response.RESPONSE.RESPONSE_DATA.PRIA_RESPONSE_Type.Length > 0 Then
            Dim package As Pria242.Response_OnCore.PRIA_RESPONSE_Type = response.RESPONSE.RESPONSE_DATA.PRIA_RESPONSE_Type(0)
            If package IsNot Nothing AndAlso package.PACKAGE IsNot Nothing AndAlso package.PACKAGE.PRIA_DOCUMENT IsNot Nothing AndAlso package.PACKAGE.PRIA_DOCUMENT.Length > 0 Then
                Dim pdoc = package.PACKAGE.PRIA_DOCUMENT(0)
                If pdoc IsNot Nothing AndAlso pdoc.RECORDING_ENDORSEMENT IsNot Nothing Then

                    endorsement = pdoc.RECORDING_ENDORSEMENT
                    retVal = ProcessEndorsement(pdoc, endorsement)
                    ' The endorsement keeps the full raw reply text alongside the parsed fields.
                    retVal.RawData = rawData
                End If
            End If
        End If
        Return retVal
    End Function

    Public Overrides Function Submit(document As System.Xml.XmlDocument, Guid As String) As Boolean
        Return False
    End Function

    Public Overrides Function Submit(document As System.Xml.XmlDocument, Guid As String, sUrl As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Sends the document's OuterXml, then parses the reply twice: whole as a response group, and
    ''' the first PRIA_RESPONSE element alone, which replaces RESPONSE_DATA. Success needs both a
    ''' recorder Reference and a package Status.
    ''' </summary>
    Public Overrides Function Submit(document As System.Xml.XmlDocument) As Boolean
        Dim rc As Boolean
        MyBase.Reference = String.Empty
        MyBase.Status = String.Empty

        'submit to the vendor
        Dim csvr As String = Nothing

        Using ceec = New Proxies.OnCore_PRIA_2_4_2.CIISeRecord(Me.URL)
            csvr = ceec.ErecordPRIA24(document.OuterXml)
        End Using
        Dim response As New Pria242.Response.PRIA_RESPONSE_GROUP_Type()
        Dim ser As New System.Xml.Serialization.XmlSerializer(response.GetType())
        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(csvr)
        Using stream As New IO.MemoryStream(byteArray)
            Using sr As New IO.StreamReader(stream)
                Try
                    ' On a parse failure the message goes to Errors and False is returned before
                    ' the second parse runs.
                    response = DirectCast(ser.Deserialize(sr), Pria242.Response.PRIA_RESPONSE_GROUP_Type)

                Catch ex As Exception
                    MyBase.Errors = ex.Message
                    Return False
                End Try
            End Using
        End Using
        'overwrite because certificate comes back as hex when interacting with a .NET ICiiSERecord Service
        Dim xmlDoc As New System.Xml.XmlDocument()
        xmlDoc.LoadXml(csvr)
        ' Takes the first PRIA_RESPONSE element anywhere in the reply; when there is none,
        ' packageXML is empty and RESPONSE_DATA keeps what the first parse produced.
        Dim pf = xmlDoc.GetElementsByTagName("PRIA_RESPONSE").Item(0)
        Dim packageXML = If(pf IsNot Nothing, pf.OuterXml, String.Empty)

        Dim response1 As Pria242.Response.PRIA_RESPONSE_Type = New Pria242.Response.PRIA_RESPONSE_Type()
        Dim ser1 As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(response1.GetType(), New System.Xml.Serialization.XmlRootAttribute("PRIA_RESPONSE"))
        Dim byteArray1() As Byte = Encoding.UTF8.GetBytes(packageXML)
        Using stream As New IO.MemoryStream(byteArray1)
            Using sr As New IO.StreamReader(stream)
                Try
                    ' A failure here is swallowed, leaving response1 as the empty instance, which
                    ' still replaces RESPONSE_DATA when the element exists.
                    response1 = DirectCast(ser1.Deserialize(sr), Pria242.Response.PRIA_RESPONSE_Type)

                Catch ex As Exception

                End Try
            End Using
        End Using
        If pf IsNot Nothing Then
            response.RESPONSE.RESPONSE_DATA = response1
        End If
        byteArray = Nothing
        byteArray1 = Nothing
        ser = Nothing
        ser1 = Nothing
        'this method is for submission of a recording transaction to a recorder using PRIA.
        If response.RESPONSE.STATUS.Length > 0 Then
            Dim pStatus As Pria242.Response.PRIA_STATUS_Type = response.RESPONSE.STATUS(0) '0 locator if multiple packages processed via batch
            ' Only the first recording error is formatted into Errors: type and description,
            ' severity when specified, then the XPath, one per line.
            If pStatus.RECORDING_ERROR IsNot Nothing AndAlso pStatus.RECORDING_ERROR.Length > 0 Then
                Dim rError = pStatus.RECORDING_ERROR(0)
                Dim result As New StringBuilder()
                result.AppendLine("Error Type: " & rError._Type.ToString() & ", " & rError._TypeOtherDescription)
                If rError._SeverityTypeSpecified Then
                    result.AppendLine("Error Severity: " & rError._SeverityType.ToString() & ", " & rError._SeverityTypeOtherDescription)
                End If
                result.AppendLine("XPath: " & rError.ErrorXPath)
                MyBase.Errors = result.ToString()
            End If

            'get status information at package level
            If pStatus._Description IsNot Nothing AndAlso Not String.IsNullOrEmpty(pStatus._Description) Then
                MyBase.Status = pStatus._Description
            End If
        End If
        If response.RESPONSE.RESPONSE_DATA IsNot Nothing Then
            Dim rti = response.RESPONSE.RESPONSE_DATA.RECORDING_TRANSACTION_IDENTIFIER
            ' Only a Recorder-type identifier is used as Reference; any other type leaves
            ' Reference empty.
            If rti._Type = Pria242.Response.PRIA_RecordingTransactionIdentifierType_Enumerated.Recorder Then
                MyBase.Reference = rti._Value
            End If
        End If
        ' Reference and Status are cleared at the start, so only values from this call count
        ' toward success.
        If Not String.IsNullOrEmpty(MyBase.Reference) AndAlso Not String.IsNullOrEmpty(MyBase.Status) Then
            rc = True
        Else
            rc = False
        End If
        Return rc
    End Function

    ''' <summary>
    ''' Wraps the transaction's PRIA 1.2 XML in an ONCORE_ERECORD root and submits it through
    ''' Submit_PRIA_Package with the current _wait flag; True means the service reported Recorded.
    ''' </summary>
    Public Overrides Function Submit() As Boolean
        Dim rc As Boolean = False

        'configure _packageNode here -- check validation
        Dim temp As New System.Xml.XmlDocument()
        temp.LoadXml(Transaction.ToPriaString_Version_1_2())
        ' ChildNodes(0) is the first top-level node, so the source XML must start with its root
        ' element; a leading declaration or comment would be taken instead.
        _packageNode = temp.ChildNodes(0)

        Dim doc As New System.Xml.XmlDocument()
        Dim xmlDec As System.Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
        Dim root As System.Xml.XmlElement = doc.DocumentElement
        ' DocumentElement is Nothing on an empty document, so the declaration is simply appended
        ' as the first node.
        doc.InsertBefore(xmlDec, root)
        Dim newNode As System.Xml.XmlNode = doc.CreateNode(System.Xml.XmlNodeType.Element, "ONCORE_ERECORD", "http://aptitudesolutions.com")
        doc.AppendChild(newNode)
        ' ChildNodes(1) is the new root because the declaration is child 0; ImportNode is needed
        ' since _packageNode belongs to another document.
        doc.ChildNodes(1).AppendChild(doc.ImportNode(_packageNode, True))

        Dim node As System.Xml.XmlNode = doc.ChildNodes(1)

        Try
            Using proxy As New Proxies.OnCore.svcErecord(URL)
                'timeout increased
                proxy.Timeout = 300000

                proxy.Submit_PRIA_Package(node, Username, Password, _wait, _transactionNumber, _signed, _status, MyBase.Errors)
                ' Status becomes the enum member name of the returned status, such as Recorded,
                ' and Reference the transaction number as text.
                MyBase.Status = [Enum].GetName(GetType(Proxies.OnCore.enTransactionStatus), _status)
                MyBase.Reference = _transactionNumber.ToString()
            End Using
            If _status = Proxies.OnCore.enTransactionStatus.Recorded Then
                'We are going to be assuming the submittal was a success until
                'we close the loop with the vendors "Retrieve" function. We are
                'using the data returned with the submittal just to process 
                'the endorsement
                Me.CreateEndorsement(node, node.OuterXml)

                'set rc to true to trigger retrieval from this vendor.
                rc = True
            End If
        Catch ex As System.Net.WebException
            Throw
        End Try
        Return rc
    End Function

    ''' <summary>
    ''' Stores the flag in _wait, where it remains for any later Submit() call, then runs the normal
    ''' submission.
    ''' </summary>
    Public Overrides Function Submit(wait As Boolean) As Boolean
        Me._wait = wait
        Return Me.Submit()
    End Function

    ''' <summary>
    ''' dateStamp is passed ByRef to Get_Doctypes. A Nothing result returns "Errors: " plus Errors,
    ''' otherwise "Document Types:", a newline, the list with CRLF turned into Environment.NewLine,
    ''' and a final newline.
    ''' </summary>
    Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
        Dim retData As String = String.Empty
        Try
            Using proxy As New Proxies.OnCore.svcErecord(URL)
                'timeout increased
                proxy.Timeout = 300000

                proxy.Get_Doctypes(Username, Password, dateStamp, retData, MyBase.Errors)
            End Using
        Catch ex As System.Net.WebException
            Throw
        End Try
        Dim result As New StringBuilder()
        If retData Is Nothing Then
            result.Append("Errors: " & Me.Errors)
        Else
            result.Append(String.Format("Document Types:{2}{0}{1}", retData.Replace(vbCrLf, Environment.NewLine), Environment.NewLine, Environment.NewLine))
        End If
        Return result.ToString()
    End Function

    ''' <summary>
    ''' Returns the DataSet the service gives for documentType; service errors are written to Errors
    ''' and exceptions are rethrown to the caller.
    ''' </summary>
    Public Overrides Function RequiredFields(documentType As String) As Data.DataSet
        Try
            Using proxy As New Proxies.OnCore.svcErecord(URL)
                'timeout increased
                proxy.Timeout = 300000

                Return proxy.Get_RequiredRecordableFields(Username, Password, documentType, MyBase.Errors)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles() As Main.File) As Boolean
        Return False
    End Function

#End Region

End Class
End Namespace
