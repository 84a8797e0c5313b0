' Sends recording XML to a SOAP service through the generated ServiceSoapClient proxy, reads the
' reply's STATUS element, and turns a recorded reply into a RecordingEndorsement. Submit(document)
' posts the caller's XML and returns True only for status code 1, copying the status description
' into Status, and into Errors on any other code. Retrieve asks Transaction to build a status
' request, posts it, and keeps the whole reply in PackageNode. Only for code 5 does it deserialize
' the reply as a PRIA RESPONSE_GROUP and walk first RESPONSE, first PRIA_RESPONSE and first
' RECORDING_ENDORSEMENT to fill Transaction.Endorsement. Both methods catch every exception, write
' it to Errors and return False.
Imports System.Xml
Imports eRecord.Main
Imports eRecord.Main.RecordEnums

Namespace Business
    Public Class PropertyInfo
        Inherits eRecordPackage

        ''' <summary>
        ''' Backing store for PackageNode; Retrieve assigns the whole parsed response XmlDocument
        ''' here, which is valid because XmlDocument derives from XmlNode.
        ''' </summary>
        Dim _packageNode As Xml.XmlNode

		''' <summary>
		''' Only the endpoint and credentials are set here; the county and state FIPS codes,
		''' Reference and SubmitterParty that Retrieve and ToString read come from the base class
		''' members.
		''' </summary>
		Public Sub New(endpoint As String, agentKey As String, agentPassword As String)
			Username = agentKey
			Password = agentPassword
			URL = endpoint
		End Sub

		Public Overrides Property PackageNode() As XmlNode
            Get
                Return Me._packageNode
            End Get
            Set(ByVal value As XmlNode)
                Me._packageNode = value
            End Set
        End Property

        Public Overrides Function CheckForImageMatch(sentXml As String, recordedFiles() As File) As Boolean
            Return False
        End Function

        Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As RecordingEndorsement
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Encodes the string as UTF-8 and deserializes it from a memory stream. Malformed XML
        ''' makes Deserialize throw; nothing here catches it, so the exception reaches Retrieve's
        ''' handler and ends up in Errors.
        ''' </summary>
        Private Function GetResponseGroupFromXmlString(xml As String) As PriaPropertyInfo.RESPONSE_GROUP
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(PriaPropertyInfo.RESPONSE_GROUP))
            Dim statusPackage As PriaPropertyInfo.RESPONSE_GROUP = Nothing

            'Convert string to byte() to Memory Stream
            Dim byteArray As Byte() = Text.Encoding.UTF8.GetBytes(xml)
            Using mStream As New IO.MemoryStream(byteArray)
                statusPackage = TryCast(serializer.Deserialize(mStream), PriaPropertyInfo.RESPONSE_GROUP)
            End Using

            Return statusPackage
        End Function

        ''' <summary>
        ''' Only the first RESPONSE and its first PRIA_RESPONSE are followed. Nothing is returned as
        ''' soon as any level is missing or empty, so callers only need one null check.
        ''' </summary>
        Private Function GetPriaDocumentFromResponseGroup(responseGroup As PriaPropertyInfo.RESPONSE_GROUP) As PriaPropertyInfo.PRIA_DOCUMENT
            Dim priaDocument As PriaPropertyInfo.PRIA_DOCUMENT = Nothing

            If responseGroup IsNot Nothing AndAlso
                responseGroup.RESPONSE IsNot Nothing AndAlso
                responseGroup.RESPONSE.Length > 0 Then

                Dim response As PriaPropertyInfo.RESPONSE_GROUPRESPONSE
                Dim priaResponse As PriaPropertyInfo.PRIA_RESPONSE
                response = responseGroup.RESPONSE(0)

                If response IsNot Nothing AndAlso
                    response.PRIA_RESPONSE IsNot Nothing AndAlso
                    response.PRIA_RESPONSE.Length > 0 Then
                    priaResponse = response.PRIA_RESPONSE(0)
                    priaDocument = priaResponse.PRIA_DOCUMENT
                End If
            End If

            Return priaDocument
        End Function

        ''' <summary>
        ''' Takes the first RECORDING_ENDORSEMENT of the document; later endorsements are ignored.
        ''' </summary>
        Private Function GetRecordingEndorsementFromResponseGroup(responseGroup As PriaPropertyInfo.RESPONSE_GROUP) As PriaPropertyInfo.PRIA_DOCUMENTRECORDING_ENDORSEMENT
            Dim endorsement As PriaPropertyInfo.PRIA_DOCUMENTRECORDING_ENDORSEMENT = Nothing

            If responseGroup IsNot Nothing Then
                Dim priaDocument As PriaPropertyInfo.PRIA_DOCUMENT
                priaDocument = GetPriaDocumentFromResponseGroup(responseGroup)

                If priaDocument IsNot Nothing AndAlso
                   priaDocument.RECORDING_ENDORSEMENT IsNot Nothing AndAlso
                   priaDocument.RECORDING_ENDORSEMENT.Length > 0 Then

                    endorsement = priaDocument.RECORDING_ENDORSEMENT(0)
                End If
            End If

            Return endorsement
        End Function

        ''' <summary>
        ''' The embedded files are returned only when the document also has at least one recording
        ''' endorsement; otherwise Nothing comes back, which GetEndorsedFilesFromEmbeddedFiles turns
        ''' into an empty list.
        ''' </summary>
        Private Function GetEmbeddedFilesFromResponseGroup(responseGroup As PriaPropertyInfo.RESPONSE_GROUP) As PriaPropertyInfo.PRIA_DOCUMENTEMBEDDED_FILE()
            Dim embeddedFiles As PriaPropertyInfo.PRIA_DOCUMENTEMBEDDED_FILE() = Nothing

            If responseGroup IsNot Nothing Then
                Dim priaDocument As PriaPropertyInfo.PRIA_DOCUMENT
                priaDocument = GetPriaDocumentFromResponseGroup(responseGroup)

                If priaDocument IsNot Nothing AndAlso
                       priaDocument.RECORDING_ENDORSEMENT IsNot Nothing AndAlso
                       priaDocument.RECORDING_ENDORSEMENT.Length > 0 Then

                    embeddedFiles = priaDocument.EMBEDDED_FILE
                End If
            End If

            Return embeddedFiles
        End Function

        ''' <summary>
        ''' Joins _RecordedDate and _RecordedTime with a space and parses the result with the
        ''' current culture. A missing endorsement yields the default Date value, and an unparseable
        ''' pair throws out to Retrieve's handler.
        ''' </summary>
        Private Function GetRecordDateFromRecordingEndorsement(endorsement As PriaPropertyInfo.PRIA_DOCUMENTRECORDING_ENDORSEMENT) As Date
            Dim recordedDate As Date

            If endorsement IsNot Nothing Then
                Dim dateString, timeString As String
                dateString = endorsement._RecordedDate
                timeString = endorsement._RecordedTime
                recordedDate = Date.Parse($"{dateString} {timeString}")
            End If

            Return recordedDate
        End Function

        ''' <summary>
        ''' Reads only the first FEES entry's _TotalAmount. When TryParse fails it sets feeTotal to
        ''' zero, so a bad amount gives 0 rather than an exception.
        ''' </summary>
        Private Function GetFeeTotalFromRecordingEndorsement(endorsement As PriaPropertyInfo.PRIA_DOCUMENTRECORDING_ENDORSEMENT) As Decimal
            Dim feeTotal = 0D
            If endorsement IsNot Nothing AndAlso
                endorsement._FEES IsNot Nothing AndAlso
                endorsement._FEES.Length > 0 Then
                Decimal.TryParse(endorsement._FEES(0)._TotalAmount, feeTotal)
            End If
            Return feeTotal
        End Function

        ''' <summary>
        ''' Each embedded file with a non-empty DOCUMENT is base64-decoded into a Tiff File. The
        ''' file is named from clerkNumber followed by its array index: clerk number "A100" at index
        ''' 2 gives "A1002". Skipped entries still use up an index, so names follow array position,
        ''' not the count of files kept. Invalid base64 throws FormatException.
        ''' </summary>
        Private Function GetEndorsedFilesFromEmbeddedFiles(clerkNumber As String, embeddedFiles As PriaPropertyInfo.PRIA_DOCUMENTEMBEDDED_FILE()) As List(Of File)
            Dim files As New List(Of File)()

            If embeddedFiles IsNot Nothing AndAlso
                embeddedFiles.Length > 0 Then

                Dim embeddedFile As PriaPropertyInfo.PRIA_DOCUMENTEMBEDDED_FILE = Nothing

                For i = 0 To embeddedFiles.Length - 1

                    embeddedFile = embeddedFiles(i)

                    If embeddedFile IsNot Nothing AndAlso
                        Not String.IsNullOrEmpty(embeddedFile.DOCUMENT) Then
                        Dim bytes() As Byte = Convert.FromBase64String(embeddedFile.DOCUMENT)
                        If bytes IsNot Nothing Then
                            Dim endorsedFile = New File(bytes, RecordEnums.eFileType.Tiff, $"{clerkNumber}{i}")
                            files.Add(endorsedFile)
                        End If
                    End If

                Next

            End If

            Return files
        End Function

        ''' <summary>
        ''' Builds the endorsement from the raw status XML. Volume, page, book type, recording type,
        ''' instrument type, transaction identifier, avid and utilityengineid always stay empty
        ''' strings. Page count stays 0 when _NumberOfPages does not parse.
        ''' </summary>
        Private Overloads Function CreateEndorsement(rawData As String) As RecordingEndorsement
            Dim pageCount = 0
            Dim recordDate As Date
            Dim volume = String.Empty
            Dim page = String.Empty
            Dim documentNumber = String.Empty
            Dim bookType = String.Empty
            Dim recordingType = String.Empty
            Dim instrumentType = String.Empty
            Dim feeTotal = 0D
            Dim endorsedFiles As New List(Of File)
            Dim transactionIdentifier = String.Empty
            Dim avid = String.Empty
            Dim utilityengineid = String.Empty

            ' A Nothing response group still produces an endorsement, with zero page count, a
            ' default date and no files.
            Dim responseGroup = GetResponseGroupFromXmlString(rawData)

            If responseGroup IsNot Nothing Then
                Dim recordingEndorsement As PriaPropertyInfo.PRIA_DOCUMENTRECORDING_ENDORSEMENT
                recordingEndorsement = GetRecordingEndorsementFromResponseGroup(responseGroup)
                If recordingEndorsement IsNot Nothing Then
                    recordDate = GetRecordDateFromRecordingEndorsement(recordingEndorsement)
                    ' The instrument number has to be read before the files are built, because it
                    ' is the name prefix passed to GetEndorsedFilesFromEmbeddedFiles. Without an
                    ' endorsement the prefix is empty, so the names are just the indices.
                    documentNumber = recordingEndorsement._InstrumentNumber
                    Integer.TryParse(recordingEndorsement._NumberOfPages, pageCount)
                    feeTotal = GetFeeTotalFromRecordingEndorsement(recordingEndorsement)
                End If

                Dim fileArray As PriaPropertyInfo.PRIA_DOCUMENTEMBEDDED_FILE()
                fileArray = GetEmbeddedFilesFromResponseGroup(responseGroup)
                endorsedFiles = GetEndorsedFilesFromEmbeddedFiles(documentNumber, fileArray)
            End If

            ' RawData keeps the full response text alongside the parsed fields.
            Return New RecordingEndorsement(pageCount, recordDate, volume, page, documentNumber, bookType, recordingType, instrumentType, feeTotal, endorsedFiles.ToArray, transactionIdentifier, avid, utilityengineid) With {
                .RawData = rawData
            }
        End Function

        Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Values of the STATUS element's _Code attribute. Submit tests only Success, and Retrieve
        ''' acts only on Recorded.
        ''' </summary>
        Private Enum PropertyInfoStatus
            Success = 1
            GeneralError = 2
            QueuedForRecording = 3
            Recorded = 5
            UnexpectedError = 200
            InvalidUser = 201
            InvalidCounty = 202
            UserAccessDenied = 203
            Duplicate = 210
            InvalidRecordingData = 211
            ValidationFail = 212
        End Enum

        Public Overrides Function GetStatus(referenceNumber As Object) As String
            Throw New NotImplementedException()
        End Function

        Public Overrides Function RequiredFields(documentType As String) As DataSet
            Throw New NotImplementedException()
        End Function

        Public Overrides Function Retrieve(referenceNumber As Object) As Boolean
            Dim result As Boolean = False

            Try
                Dim statusResponse As String = Nothing
                ' Transaction builds the status request from the reference's string form, the
                ' credentials and the FIPS codes. A Nothing reference throws here and is reported
                ' through Errors.
                Dim xml As String = Transaction.GeneratePropertyInfoStatusRequest(referenceNumber.ToString(), Me.Username, Me.Password, Me.CountyFIPSCode, Me.StateFIPSCode)

                ' The Using block disposes the client after the single call. The configured
                ' endpoint is replaced only when URL is non-empty.
                Using serviceClient As New Proxies.PropertyInfo.ServiceSoapClient
                    If Not String.IsNullOrEmpty(Me.URL) Then
                        serviceClient.Endpoint.Address = New ServiceModel.EndpointAddress(Me.URL)
                    End If
                    statusResponse = serviceClient.SubmitRequest(xml)
                End Using

                If Not String.IsNullOrEmpty(statusResponse) Then
                    Dim responseDocument As New Xml.XmlDocument()
                    responseDocument.LoadXml(statusResponse)

                    ' PackageNode is replaced on every non-empty reply, whatever status it
                    ' carries.
                    Me.PackageNode = responseDocument

                    Dim nodeList As Xml.XmlNodeList
                    nodeList = responseDocument.GetElementsByTagName("STATUS")

                    ' Only the first STATUS element anywhere in the reply is read.
                    If nodeList IsNot Nothing AndAlso
                        nodeList.Count > 0 Then

                        Dim statusNode As XmlNode = nodeList(0)

                        If statusNode IsNot Nothing Then
                            Dim tmpInt As Integer
                            Dim codeString As String
                            Dim descriptionString As String

                            ' A missing _Code or _Description attribute, or a non-numeric code in
                            ' Convert.ToInt32, throws and is caught below, leaving the result
                            ' False.
                            codeString = statusNode.Attributes("_Code").Value
                            descriptionString = statusNode.Attributes("_Description").Value

                            tmpInt = Convert.ToInt32(codeString)

                            ' Status takes the service's description for every code, including
                            ' failures.
                            Me.Status = descriptionString

                            ' Visual Basic cases do not fall through, so each empty Case does
                            ' nothing. Only Recorded (5) builds the endorsement and returns True.
                            ' Every other code, listed or not (for example 1, Success), returns
                            ' False without setting Errors.
                            Select Case tmpInt
                                Case PropertyInfoStatus.GeneralError
                                Case PropertyInfoStatus.QueuedForRecording
                                Case PropertyInfoStatus.UnexpectedError
                                Case PropertyInfoStatus.InvalidUser
                                Case PropertyInfoStatus.InvalidCounty
                                Case PropertyInfoStatus.UserAccessDenied
                                Case PropertyInfoStatus.Duplicate
                                Case PropertyInfoStatus.InvalidRecordingData
                                Case PropertyInfoStatus.ValidationFail
                                Case PropertyInfoStatus.Recorded
                                    Me.Transaction.Endorsement = CreateEndorsement(statusResponse)
                                    result = True
                            End Select
                        End If

                    End If
                Else
                    ' An empty reply is the only failure here that writes its own message.
                    Me.Errors = "Empty status response xml received!"
                    result = False
                End If
            Catch ex As Exception
                Me.Errors = ex.ToString
                result = False
            End Try

            Return result
        End Function

        Public Overrides Function Submit() As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Posts the document's OuterXml unchanged. The reply must contain exactly one STATUS
        ''' element; zero or several leave the result False with Status and Errors untouched.
        ''' </summary>
        Public Overrides Function Submit(document As Xml.XmlDocument) As Boolean
            Dim result As Boolean = False

            Try
                Dim submitResponse As String = Nothing

                Using serviceClient As New Proxies.PropertyInfo.ServiceSoapClient
                    If Not String.IsNullOrEmpty(Me.URL) Then
                        serviceClient.Endpoint.Address = New ServiceModel.EndpointAddress(Me.URL)
                    End If
                    submitResponse = serviceClient.SubmitRequest(document.OuterXml)
                End Using

                If Not String.IsNullOrEmpty(submitResponse) Then
                    Dim responseDocument As New Xml.XmlDocument()
                    responseDocument.LoadXml(submitResponse)

                    Dim nodeList As Xml.XmlNodeList
                    nodeList = responseDocument.GetElementsByTagName("STATUS")

                    Dim tmpInt As Integer
                    Dim statusCode As String = Nothing
                    Dim statusDescription As String = Nothing

                    If nodeList IsNot Nothing AndAlso
                        nodeList.Count = 1 Then

                        Dim statusNode As XmlNode = nodeList(0)
                        statusCode = statusNode.Attributes("_Code").Value
                        ' The _Condition attribute must exist, because reading its Value on a
                        ' missing attribute throws and fails the whole call through the catch.
                        Dim condition As String = statusNode.Attributes("_Condition").Value
                        statusDescription = statusNode.Attributes("_Description").Value

                        Me.Status = statusDescription

                        tmpInt = Convert.ToInt32(statusCode)

                        ' Code 1 means accepted. Any other code also copies the description into
                        ' Errors, so callers can show it as the failure reason.
                        If tmpInt = PropertyInfoStatus.Success Then
                            result = True
                            Me.Status = statusDescription
                        Else
                            result = False
                            Me.Status = statusDescription
                            Me.Errors = statusDescription
                        End If
                    End If
                End If

            Catch ex As Exception
                result = False
                Me.Errors = ex.ToString()
            End Try

            Return result
        End Function

        Public Overrides Function Submit(wait As Boolean) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function Submit(doc As String, id As String) As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' The Guid argument is ignored; the call behaves exactly like Submit(document).
        ''' </summary>
        Public Overrides Function Submit(document As Xml.XmlDocument, Guid As String) As Boolean
            Return Submit(document)
        End Function

        Public Overrides Function Submit(document As Xml.XmlDocument, Guid As String, sUrl As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function Submit(doc As String, id As String, document As Xml.XmlDocument) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function ToString() As String
            Dim result As String = String.Empty
            ' The package XML is produced by Transaction from the credentials, Reference, FIPS
            ' codes and SubmitterParty, not from any state this class keeps.
            Return Transaction.Create20PropertyInfoPackage(Me.Username, Me.Password, Me.Reference, Me.CountyFIPSCode, Me.StateFIPSCode, Me.SubmitterParty)
        End Function

        Public Overrides Function Version() As String
            Return "1.0"
        End Function
    End Class

End Namespace
