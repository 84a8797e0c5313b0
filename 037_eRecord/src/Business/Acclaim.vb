Imports System.Xml
Imports eRecord.Main

Namespace Business
    ''' <summary>
    ''' The Acclaim recorder (WCF IeRecordService): submits the PRIA package and retrieves the recorded
    ''' package. Written from its caller (Recording) and after the C# twin of the Benchmark application
    ''' (002 eRecordManagement/Acclaim.cs): the client takes its binding from the configured endpoint of
    ''' contract "IeRecordService" and its address from the recorder URL.
    ''' </summary>
    Public Class Acclaim
        Inherits eRecordPackage

        ''' <summary>
        ''' Sent as PriaVersion on every submit and get request and returned by Version, so the
        ''' recorder is always asked for the same PRIA version.
        ''' </summary>
        Private Const PriaVersionName As String = "Pria24"

        ''' <summary>
        ''' Holds the root element of the last reply that ReadResponse loaded, so PackageNode shows
        ''' what the recorder last sent back.
        ''' </summary>
        Private _packageNode As XmlNode

        ''' <summary>
        ''' The agent key and password become Username and Password, which every request below sends
        ''' as AgentKey and AgentPassword.
        ''' </summary>
        Public Sub New(ByVal endpoint As String, ByVal agentKey As String, ByVal agentPassword As String)
            MyBase.Username = agentKey
            MyBase.Password = agentPassword
            MyBase.URL = endpoint
        End Sub

        Public Overrides Property PackageNode As XmlNode
            Get
                Return _packageNode
            End Get
            Set(value As XmlNode)
                _packageNode = value
            End Set
        End Property

        ''' <summary>
        ''' Makes a new client for each call, and each caller disposes it in its Using block; only
        ''' the address is set here, from URL, so a changed URL takes effect on the next call.
        ''' </summary>
        Private Function NewClient() As Proxies.Acclaim.IeRecordServiceClient
            Dim client As New Proxies.Acclaim.IeRecordServiceClient()
            client.Endpoint.Address = New System.ServiceModel.EndpointAddress(Me.URL)
            Return client
        End Function

        ''' <summary>Sends the PRIA package as given; Reference becomes the package ID the recorder returns.</summary>
        Public Overrides Function Submit(ByVal document As XmlDocument) As Boolean
            ' The package is sent as its OuterXml text, with no change to the document.
            Dim request As New Proxies.Acclaim.SubmitPackageRequest With {.AgentKey = Me.Username, .AgentPassword = Me.Password, .PriaVersion = PriaVersionName, .PriaPackage = document.OuterXml}
            Dim response As Proxies.Acclaim.SubmitPackageResponse
            Using client = NewClient()
                response = client.SubmitPriaPackage(request)
            End Using
            ' ReadResponse fills Reference, Status and Errors from the reply. The submit counts as
            ' successful only when both Reference and Status are non-empty, so a reply with
            ' neither a PackageID identifier nor a status description returns False.
            ReadResponse(response.PriaPackage)
            Return Not String.IsNullOrEmpty(Me.Reference) AndAlso Not String.IsNullOrEmpty(Me.Status)
        End Function

        ''' <summary>Builds the package from the transaction's documents and sends it.</summary>
        Public Overrides Function Submit() As Boolean
            Dim document As New XmlDocument()
            ' The package text comes from the transaction's PRIA writer; LoadXml throws an
            ' XmlException when that text is not well-formed.
            document.LoadXml(Transaction.ToPriaString_Version_1_2())
            Return Submit(document)
        End Function

        ''' <summary>
        ''' This and the overloads below ignore their extra arguments (wait, Guid, id, sUrl) and all
        ''' end in Submit(document), so every path sends the same request.
        ''' </summary>
        Public Overrides Function Submit(ByVal wait As Boolean) As Boolean
            Return Submit()
        End Function

        Public Overrides Function Submit(ByVal document As XmlDocument, ByVal Guid As String) As Boolean
            Return Submit(document)
        End Function

        Public Overrides Function Submit(ByVal doc As String, ByVal id As String) As Boolean
            Dim document As New XmlDocument()
            document.LoadXml(doc)
            Return Submit(document)
        End Function

        Public Overrides Function Submit(ByVal doc As String, ByVal id As String, ByVal document As XmlDocument) As Boolean
            Return Submit(document)
        End Function

        Public Overrides Function Submit(ByVal document As XmlDocument, ByVal Guid As String, ByVal sUrl As String) As Boolean
            Return Submit(document)
        End Function

        ''' <summary>Asks for the package; when it comes back with a recorded document, the endorsement is made.</summary>
        Public Overrides Function Retrieve(ByVal referenceNumber As Object) As Boolean
            ' referenceNumber must convert to a 32-bit integer because TransactionId is Int32:
            ' "12345" becomes 12345, and non-numeric text makes Convert.ToInt32 throw a
            ' FormatException.
            Dim request As New Proxies.Acclaim.GetPackageRequest With {.AgentKey = Me.Username, .AgentPassword = Me.Password, .PriaVersion = PriaVersionName, .TransactionId = Convert.ToInt32(referenceNumber)}
            Dim response As Proxies.Acclaim.GetPackageResponse
            Using client = NewClient()
                response = client.GetPriaPackage(request)
            End Using
            ' Reference is set from the argument before the reply is read, so a PackageID
            ' identifier in the reply overwrites it, and a reply without one leaves the requested
            ' number.
            Me.Reference = referenceNumber.ToString
            Dim document As XmlDocument = ReadResponse(response.PriaPackage)
            ' A PRIA_DOCUMENT element anywhere in the reply marks the package as recorded; only
            ' then is the endorsement built and attached to the transaction and True returned.
            If document.GetElementsByTagName("PRIA_DOCUMENT").Count > 0 Then
                Me.Transaction.Endorsement = CreateEndorsement(document, response.PriaPackage)
                Return True
            End If
            Return False
        End Function

        ''' <summary>Reads STATUS, RECORDING_ERROR and the PackageID transaction identifier of a PRIA response.</summary>
        Private Function ReadResponse(ByVal responseXml As String) As XmlDocument
            Dim document As New XmlDocument()
            document.LoadXml(responseXml)
            ' PackageNode is updated on every reply, from a submit or a retrieve, before anything
            ' else is read.
            _packageNode = document.DocumentElement

            Dim status As XmlElement = TryCast(document.GetElementsByTagName("STATUS").Item(0), XmlElement)
            If status IsNot Nothing Then
                Dim errors As New System.Text.StringBuilder
                ' Each RECORDING_ERROR under the first STATUS adds three lines: its type with the
                ' other-type description, its description, and the XPath of the element in error.
                For Each recordingError As XmlElement In status.GetElementsByTagName("RECORDING_ERROR")
                    errors.AppendLine("Error Type: " & recordingError.GetAttribute("_Type") & ", " & recordingError.GetAttribute("_TypeOtherDescription"))
                    errors.AppendLine("Error Description: " & recordingError.GetAttribute("_Description"))
                    errors.AppendLine("XPath: " & recordingError.GetAttribute("ErrorXPath"))
                Next
                ' Errors and Status are only assigned when the reply has something for them, so
                ' otherwise they keep their earlier values.
                If errors.Length > 0 Then Me.Errors = errors.ToString
                If status.GetAttribute("_Description").Length > 0 Then Me.Status = status.GetAttribute("_Description")
            End If

            Dim identifier As XmlElement = TryCast(document.GetElementsByTagName("RECORDING_TRANSACTION_IDENTIFIER").Item(0), XmlElement)
            ' Only an identifier whose _Type is PackageID is used; its _Value goes through
            ' Convert.ToInt32, so "00042" becomes the Reference "42".
            If identifier IsNot Nothing AndAlso identifier.GetAttribute("_Type") = "PackageID" Then
                Me.Reference = Convert.ToInt32(identifier.GetAttribute("_Value")).ToString
            End If
            Return document
        End Function

        Public Overrides Function CreateEndorsement(ByVal obj As Object, ByVal rawData As String) As RecordingEndorsement
            Dim document As XmlDocument = DirectCast(obj, XmlDocument)
            Dim endorsement As XmlElement = DirectCast(document.GetElementsByTagName("RECORDING_ENDORSEMENT").Item(0), XmlElement)

            Dim pageNumber As String = String.Empty
            Dim volumePage As XmlElement = TryCast(endorsement.GetElementsByTagName("VOLUME_PAGE").Item(0), XmlElement)
            ' Without a VOLUME_PAGE child, the page number is cut from the raw reply text. For
            ' _VOLUME_PAGE _Number="123" />, the text from the marker up to "/>" is _VOLUME_PAGE
            ' _Number="123" followed by a space, and removing the marker, the quotes and the
            ' spaces leaves "123". With no marker the page number stays empty.
            If volumePage Is Nothing Then
                Dim a As Integer = rawData.IndexOf("_VOLUME_PAGE _Number=")
                If a >= 0 Then
                    Dim b As Integer = rawData.IndexOf("/>", a)
                    pageNumber = rawData.Substring(a, b - a).Replace("_VOLUME_PAGE _Number=", "").Replace("""", "").Replace(" ", "")
                End If
            Else
                pageNumber = volumePage.GetAttribute("_NumberIdentifier")
            End If

            Dim files As New List(Of File)
            For Each priaDocument As XmlNode In document.GetElementsByTagName("PRIA_DOCUMENT")
                For Each child As XmlNode In priaDocument.ChildNodes
                    ' Child names are compared without regard to case, so embedded_file and
                    ' EMBEDDED_FILE both count; files are collected from every PRIA_DOCUMENT in
                    ' document order.
                    If String.Compare(child.Name, "embedded_file", True) = 0 Then
                        Dim type As RecordEnums.eFileType = MIMEStringToFileType(child.Attributes("MIMEType").InnerText)
                        ' The first child node's text is decoded from base64 into the file's
                        ' bytes; MIMEType decides the file type and EmbeddedFileName gives its
                        ' name.
                        files.Add(New File(Convert.FromBase64String(child.ChildNodes(0).InnerText), type, child.Attributes("EmbeddedFileName").InnerText))
                    End If
                Next
            Next

            ' _PagesCount and _RecordedDateTime go through Convert, so they must be an integer and
            ' a date that the current culture parses; the other attributes pass as text, and a
            ' missing attribute gives an empty string.
            Dim result As New RecordingEndorsement(Convert.ToInt32(endorsement.GetAttribute("_PagesCount")), Convert.ToDateTime(endorsement.GetAttribute("_RecordedDateTime")),
                endorsement.GetAttribute("_RecordedCounty"), endorsement.GetAttribute("_RecordedState"), endorsement.GetAttribute("_InstrumentNumberIdentifier"),
                endorsement.GetAttribute("_VolumeType"), endorsement.GetAttribute("_Volume"), pageNumber, 0D, files.ToArray, String.Empty, "0", "0")
            result.RawData = rawData
            Return result
        End Function

        Public Overrides Function GetStatus(ByVal referenceNumber As Object) As String
            ' Status is refreshed by a full package retrieval. Retrieve's result is discarded, so
            ' the status is returned whether or not the package was recorded.
            Retrieve(referenceNumber)
            Return Me.Status
        End Function

        ''' <summary>The submitter's document types, one "key: description" a line.</summary>
        Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
            Dim response As Proxies.Acclaim.GetDocTypesResponse
            Using client = NewClient()
                response = client.GetSubmitterDocTypes(New Proxies.Acclaim.GetDocTypesRequest With {.AgentKey = Me.Username, .AgentPassword = Me.Password})
            End Using
            Dim result As New System.Text.StringBuilder
            ' When DocTypes is Nothing the result is an empty string; dateStamp is never changed.
            If response.DocTypes IsNot Nothing Then
                For Each docType In response.DocTypes
                    result.AppendLine(docType.DocTypeKey & ": " & docType.DocTypeDescription)
                Next
            End If
            Return result.ToString
        End Function

        Public Overrides Function RequiredFields(ByVal documentType As String) As DataSet
            Return Nothing
        End Function

        Public Overrides Function Version() As String
            Return PriaVersionName
        End Function

        Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the package text from the transaction on each call, rather than returning the
        ''' last document sent.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Transaction.ToPriaString_Version_1_2()
        End Function

        Public Overrides Function CheckForImageMatch(ByVal sentXml As String, ByVal recordedFiles() As File) As Boolean
            Return False
        End Function

    End Class
End Namespace
