' Builds, submits and reads back electronic recording packages for a recording web service, and
' turns the returned XML into a RecordingEndorsement. ToString and Submit() wrap the transaction's
' PRIA 1.2 content in an XML envelope. Submit() sends that envelope through the svcErecord proxy,
' and Retrieve polls a WCF client and fetches the recorded package once the status is POSTED. Both
' success paths finish in one of the two CreateEndorsement overloads, which expect different child
' layouts. _packageNode is the shared state: ToString and Submit() fill it from Transaction, a
' caller may assign it, and Retrieve replaces it with the whole returned document.
Imports System.Xml
Imports eRecord.Main

Namespace Business
 Public Class Landmark
        Inherits eRecordPackage

        ''' <summary>
        ''' Root of the PRIA content, or Nothing until set. ToString always rebuilds it, Submit()
        ''' builds it only when it is Nothing, and Retrieve stores the entire parsed XmlDocument
        ''' here rather than its first child.
        ''' </summary>
        Private _packageNode As XmlNode

        ''' <summary>
        ''' Handed to Submit_PRIA_Package on every Submit() call. Submit(wait) overwrites it, and
        ''' the new value stays for later calls.
        ''' </summary>
        Private _wait As Boolean = True 'Added for version 1.2 of schema
        ''' <summary>
        ''' Given to the proxy during Submit() and then copied into Reference as text.
        ''' </summary>
        Private _transactionNumber As Integer 'Added for version 1.2 of schema
        Private _signed As Boolean 'Added for version 1.2 of schema
        ''' <summary>
        ''' Starts as NotRecorded. After Submit() its enum name becomes Status, and only the
        ''' Recorded value lets Submit() return True.
        ''' </summary>
        Private _status As Proxies.OnCore.enTransactionStatus = Proxies.OnCore.enTransactionStatus.NotRecorded

        ''' <summary>
        ''' Gets the package node.  This object gets populated when either submit or retrieve 
        ''' is called, or you can assign it before calling submit.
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
        ''' agentKey becomes Username, agentPassword becomes Password and endpoint becomes URL. Each
        ''' proxy call sends these values, and ToString writes the first two into TRANSACTION_INFO.
        ''' </summary>
        Public Sub New(ByVal endpoint As String, ByVal agentKey As String, ByVal agentPassword As String)

            Me.Username = agentKey
            Me.Password = agentPassword
            Me.URL = endpoint

        End Sub

#Region "Private Methods"

        ''' <summary>
        ''' Provides a ToString override that returns the XmlDocument containing the PRIA content.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            'Load Record Instrument to xml file
            Dim tempPackage As New XmlDocument
            ' Overwrites any assigned PackageNode with the first child of the freshly serialized
            ' transaction. Submit() works differently: it keeps a caller-supplied node.
            tempPackage.LoadXml(Me.Transaction.ToPriaString_Version_1_2)
            _packageNode = tempPackage.ChildNodes(0)

            Dim xmlDoc As New XmlDocument
            Dim XmlDec As XmlDeclaration
            Dim xmlRoot As XmlElement

            ' The new document has no element yet, so DocumentElement is Nothing. InsertBefore
            ' with a Nothing reference appends the declaration, which puts the root element
            ' created next at ChildNodes(1).
            XmlDec = xmlDoc.CreateXmlDeclaration("1.0", "utf-8", vbNullString)
            xmlRoot = xmlDoc.DocumentElement
            xmlDoc.InsertBefore(XmlDec, xmlRoot)
            Dim noteNode1 As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, "Landmark_ERecord", "http://recording-vendor.example")
            xmlDoc.AppendChild(noteNode1)

            'Append PRIA content
            xmlDoc.ChildNodes(1).AppendChild(xmlDoc.ImportNode(Me._packageNode, True))

            'Append payment information
            Dim noteNode2 As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, "PAYMENT", "eRecord")
            ' PAYMENT always carries the same escrow values, MinAmount 0 and MaxAmount 10000.00,
            ' whatever the transaction holds.
            Dim noteAttr_PaymentType As XmlAttribute = xmlDoc.CreateAttribute("PaymentType")
            noteAttr_PaymentType.Value = "ESCROW"
            Dim noteAttr_MinAmount As XmlAttribute = xmlDoc.CreateAttribute("MinAmount")
            noteAttr_MinAmount.Value = "0"
            Dim noteAttr_MaxAmount As XmlAttribute = xmlDoc.CreateAttribute("MaxAmount")
            noteAttr_MaxAmount.Value = "10000.00"
            Dim noteAttr_ReferenceNum As XmlAttribute = xmlDoc.CreateAttribute("ReferenceNum")
            noteAttr_ReferenceNum.Value = ""
            noteNode2.Attributes.Append(noteAttr_PaymentType)
            noteNode2.Attributes.Append(noteAttr_MinAmount)
            noteNode2.Attributes.Append(noteAttr_MaxAmount)
            xmlDoc.ChildNodes(1).AppendChild(xmlDoc.ImportNode(noteNode2, True))

            'Append document information
            Dim noteNode3 As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, "TRANSACTION_INFO", "eRecord")
            ' TRANSACTION_INFO takes the agent key and password from Username and Password, so the
            ' constructor's arguments end up in the output text.
            Dim noteAttr_AgentKey As XmlAttribute = xmlDoc.CreateAttribute("_AgentKey")
            noteAttr_AgentKey.Value = Me.Username
            Dim noteAttr_AgentPassword As XmlAttribute = xmlDoc.CreateAttribute("_AgentPassword")
            noteAttr_AgentPassword.Value = Me.Password
            Dim noteAttr_CourtDocCaseNumber As XmlAttribute = xmlDoc.CreateAttribute("_CourtDocCaseNumber")
            noteAttr_CourtDocCaseNumber.Value = Me.CaseNumber

            noteNode3.Attributes.Append(noteAttr_AgentKey)
            noteNode3.Attributes.Append(noteAttr_AgentPassword)
            ' An empty case number leaves out the _CourtDocCaseNumber attribute entirely instead
            ' of writing it blank.
            If Me.CaseNumber.Length > 0 Then noteNode3.Attributes.Append(noteAttr_CourtDocCaseNumber)
            xmlDoc.ChildNodes(1).AppendChild(xmlDoc.ImportNode(noteNode3, True))

            ' The root holds three children in this order: PRIA content, PAYMENT,
            ' TRANSACTION_INFO.
            Return xmlDoc.OuterXml

        End Function


        ''' <summary>
        ''' The proxy fills certificate and Errors. The method returns True only when certificate is
        ''' not Nothing afterwards. Any exception is caught, its message goes to Errors, and the
        ''' result is False.
        ''' </summary>
        Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean

            Dim returnVal As Boolean = False

            Try

                Using client As Proxies.OnCore.svcErecord = New Proxies.OnCore.svcErecord(Me.URL)
                    ' The proxy timeout is in milliseconds, so 300000 allows five minutes per
                    ' call. The same value is used on each proxy call in this class.
                    client.Timeout = 300000
                    client.Get_County_Certificate(Me.Username, Me.Password, certificate, Me.Errors)
                    returnVal = certificate IsNot Nothing
                End Using

            Catch ex As System.Net.WebException
                Me.Errors = ex.Message
            Catch ex As Exception
                Me.Errors = ex.Message
            End Try

            Return returnVal

        End Function

        ''' <summary>
        ''' Stub: this string-based submission always returns False without contacting anything.
        ''' </summary>
        Public Overrides Function Submit(ByVal doc As String, ByVal id As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Hands dateStamp to the proxy along with dtypes and Errors. When dtypes comes back
        ''' Nothing, the result is "Errors: " plus Errors. Otherwise the result is a "Document
        ''' Types:" header, a newline, the list with CRLF converted to Environment.NewLine, and a
        ''' trailing newline; for example "DEED" CRLF "MTG" becomes four lines.
        ''' </summary>
        Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String

            Dim dtypes As String = String.Empty

            Try

                Using client As Proxies.OnCore.svcErecord = New Proxies.OnCore.svcErecord(Me.URL)
                    client.Timeout = 300000
                    client.Get_Doctypes(Me.Username, Me.Password, dateStamp, dtypes, Me.Errors)
                End Using

            Catch ex As Exception
                ' Unlike CountyCertificate and Version, failures here propagate to the caller, and
                ' Errors is not set.
                Throw
            End Try

            Dim docTypesToString As New Text.StringBuilder
            If dtypes Is Nothing Then
                docTypesToString.Append("Errors: " + Me.Errors)
            Else
                docTypesToString.Append(String.Format("Document Types:{2}{0}{1}", dtypes.Replace(vbCrLf, Environment.NewLine), Environment.NewLine, Environment.NewLine))
            End If

            Return docTypesToString.ToString

        End Function

        Public Overrides Function RequiredFields(ByVal documentType As String) As DataSet

            Try

                Using client As Proxies.OnCore.svcErecord = New Proxies.OnCore.svcErecord(Me.URL)
                    client.Timeout = 300000

                    ' The DataSet returned by the proxy is passed straight back; the client is
                    ' disposed as the Return leaves the Using block.
                    Return client.Get_RequiredRecordableFields(Me.Username, Me.Password, documentType, Me.Errors)
                End Using

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Overrides Function Retrieve(ByVal referenceNumber As Object) As Boolean
            Dim returnFlag As Boolean = False
            Dim recordingStatus As String = ""
            Dim packageXml As String = ""
            ' Converted before the Try, so a non-numeric reference throws FormatException
            ' immediately.
            Dim transactionNumber As Integer = Convert.ToInt32(referenceNumber)
            Try
                Using _wcfService As New ERecordWCFServiceClient
                    recordingStatus = _wcfService.GetRecordingStatus(transactionNumber)
                    ' Only the exact uppercase status POSTED leads to a package download.
                    If recordingStatus = "POSTED" Then
                        packageXml = _wcfService.Retrieve_PRIA_Package(transactionNumber)
                        ' A blank package or the literal text "Error" sets Status to Error and
                        ' records the transaction number in Errors, and Retrieve then returns
                        ' False.
                        If Trim(packageXml) = "" Or packageXml = "Error" Then
                            Me.Status = "Error"
                            Me.Errors = "Empty package received or error on wcf, ID: " & transactionNumber.ToString
                        ElseIf String.Equals(recordingStatus, "pending", System.StringComparison.CurrentCultureIgnoreCase) Then
                            Me.Status = "PENDING"
                        Else
                            ' The whole parsed document replaces _packageNode, not just its first
                            ' child as in ToString and Submit().
                            Dim tempPackage As New XmlDocument
                            tempPackage.LoadXml(packageXml)
                            _packageNode = tempPackage
                        End If
                    Else
                        ' A status of nine or more characters changes Status only when it starts
                        ' with SUSPENDED. In that case the rest of the text goes to Errors and the
                        ' method returns True, so "SUSPENDED bad page" leaves " bad page". A
                        ' longer status with any other prefix leaves Status untouched and returns
                        ' False.
                        If recordingStatus.Length >= 9 Then
                            If recordingStatus.Substring(0, 9) = "SUSPENDED" Then
                                Me.Status = "Suspended"
                                Me.Errors = recordingStatus.Substring(9, recordingStatus.Length - 9)
                                returnFlag = True
                            End If
                        Else
                            ' A status shorter than nine characters, such as PENDING, is copied
                            ' verbatim into Status, and the method returns False.
                            Me.Status = recordingStatus
                        End If
                    End If
                End Using
            Catch ex As Net.WebException
                Throw
            End Try
            ' Runs after the client is disposed. Only a POSTED status with a usable package gives
            ' True, and the endorsement is then built by the string overload of CreateEndorsement.
            If recordingStatus = "POSTED" Then

                If packageXml IsNot Nothing AndAlso Trim(packageXml) <> "" AndAlso packageXml <> "Error" Then
                    returnFlag = True
                    Me.Transaction.Endorsement = CreateEndorsement(packageXml)
                End If
            End If
            Return returnFlag
        End Function

        ''' <summary>
        ''' Always returns an empty string; status handling lives in Retrieve.
        ''' </summary>
        Public Overrides Function GetStatus(ByVal referenceNumber As Object) As String
            ' Not Used as Retrieve does it all       
            Return String.Empty
        End Function

#End Region

#Region "Old Way"

        ''' <summary>
        ''' Stub overloads: both return False and send nothing.
        ''' </summary>
        Public Overrides Function Submit(ByVal document As System.Xml.XmlDocument) As Boolean
            Return False
        End Function
        Public Overrides Function Submit(ByVal document As System.Xml.XmlDocument, ByVal Guid As String, ByVal sUrl As String) As Boolean
            Return False
        End Function

#End Region

#Region "New Way"
        ''' <summary>
        ''' New method to submit the eRecord package as a whole.  Requires the PackageNode property to be populated.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function Submit() As Boolean

            ' A PackageNode assigned by the caller is sent as is. Only an unset one is built from
            ' Transaction.
            If _packageNode Is Nothing Then
                Dim tempPackage As New XmlDocument
                tempPackage.LoadXml(Me.Transaction.ToPriaString_Version_1_2)
                _packageNode = tempPackage.ChildNodes(0)
            End If

            Dim xmlDoc As New XmlDocument
            Dim XmlDec As XmlDeclaration
            Dim xmlRoot As XmlElement

            XmlDec = xmlDoc.CreateXmlDeclaration("1.0", "utf-8", vbNullString)
            xmlRoot = xmlDoc.DocumentElement
            xmlDoc.InsertBefore(XmlDec, xmlRoot)
            ' This envelope holds only the PRIA content under its root, with no PAYMENT or
            ' TRANSACTION_INFO added here.
            Dim noteNode1 As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, "ONCORE_ERECORD", "http://recording-vendor.example")
            xmlDoc.AppendChild(noteNode1)

            'Append PRIA content
            xmlDoc.ChildNodes(1).AppendChild(xmlDoc.ImportNode(Me._packageNode, True))

            ' This root element is both the payload sent to the proxy and the node later handed to
            ' CreateEndorsement(obj, rawData).
            Dim xml_Document As XmlNode = xmlDoc.ChildNodes(1)
            Try
                Using client As Proxies.OnCore.svcErecord = New Proxies.OnCore.svcErecord(Me.URL)
                    client.Timeout = 300000
                    ' The proxy is given _wait, _transactionNumber, _signed, _status and Errors.
                    ' Status and Reference are then read from those fields.
                    client.Submit_PRIA_Package(xml_Document, Me.Username, Me.Password, _wait, _transactionNumber, _signed, _status, Errors)
                    ' Enum.GetName turns the status value into its member name, so NotRecorded
                    ' becomes the text "NotRecorded".
                    Status = System.Enum.GetName(GetType(Proxies.OnCore.enTransactionStatus), _status)
                    Reference = _transactionNumber.ToString
                End Using
                ' Any status other than Recorded falls through to return False, but Status and
                ' Reference have already been set.
                If _status = Proxies.OnCore.enTransactionStatus.Recorded Then
                    ' The obj overload reads this node positionally: PRIA content first, PAYMENT
                    ' second from last, TRANSACTION_INFO last.
                    Me.Transaction.Endorsement = Me.CreateEndorsement(xml_Document, xml_Document.OuterXml)
                    Return True
                End If

            Catch ex As Net.WebException
                Throw
            End Try

            Return False

        End Function


        ''' <summary>
        ''' Used to set the wait parameter for the submission of an ERecord package
        ''' </summary>
        ''' <param name="wait">Set to true to wait for a response.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Overrides Function Submit(ByVal wait As Boolean) As Boolean
            ' The flag is stored before delegating, so it also applies to every later
            ' parameterless Submit().
            _wait = wait
            Return Submit()
        End Function

#End Region

        ''' <summary>
        ''' Submits a package for recording through the WCF service.
        ''' </summary>
        ''' <param name="doc">The document to submit.</param>
        ''' <param name="id">The transaction ID for this submission</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Submit(ByVal doc As String, ByVal id As String, ByVal document As XmlDocument) As Boolean

            Dim returnValue As Boolean = False
            ' A non-numeric id makes Convert.ToInt32 throw FormatException, and because this
            ' happens before the Try, Status and Errors stay untouched.
            Dim transactionnumber As Integer = Convert.ToInt32(id)

            Try
                Dim xmlStatus As String = String.Empty
                Using _winService As New ERecordWCFServiceClient
                    xmlStatus = _winService.SubmitPackage_1_2(doc, "1", "", True, transactionnumber, True, transactionnumber, "")
                End Using

                Dim id_number As Integer = 0
                ' TryParse leaves 0 for a non-numeric reply. A reply of "1234" gives Reference
                ' "1234" and True, while a reply such as "Invalid package" becomes Errors with
                ' Status set to Error.
                Integer.TryParse(xmlStatus, id_number)
                If id_number > 0 Then
                    returnValue = True
                    Reference = id_number.ToString
                Else
                    returnValue = False
                    Status = "Error"
                    Errors = xmlStatus
                End If

                Return returnValue
            Catch ex As Exception
                ' Status and Errors are recorded before the exception is rethrown, so callers see
                ' both.
                Status = "Error"
                Errors = ex.Message
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Stub: always returns False.
        ''' </summary>
        Public Overrides Function Submit(ByVal document As System.Xml.XmlDocument, ByVal Guid As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Returns the proxy's version text, or an empty string when any exception occurs, in which
        ''' case the message is stored in Errors.
        ''' </summary>
        Public Overrides Function Version() As String
            Dim vs As String = String.Empty
            Try
                Using client As Proxies.OnCore.svcErecord = New Proxies.OnCore.svcErecord(Me.URL)
                    client.Timeout = 300000
                    vs = client.Version()
                End Using

            Catch ex As Net.WebException
                Me.Errors = ex.Message
            Catch ex As Exception
                Me.Errors = ex.Message
            End Try
            Return vs
        End Function

        ''' <summary>
        ''' Parses the returned package and takes its first child as the root. That root is read
        ''' from the end: the last child is PAYMENT, the second from last is TRANSACTION_INFO, and
        ''' the third from last is the PRIA content. With fewer than three children one of these
        ''' nodes is Nothing and the attribute reads throw.
        ''' </summary>
        Public Overloads Function CreateEndorsement(rawData As String) As RecordingEndorsement
            Dim resultDoc As XmlDocument = New XmlDocument()
            resultDoc.LoadXml(rawData)
            Dim packageDoc As XmlNode = resultDoc.ChildNodes(0)
            Dim paymentNode As XmlNode = packageDoc.ChildNodes.Item(packageDoc.ChildNodes.Count - 1)
            Dim transactionInfoNode As XmlNode = packageDoc.ChildNodes(packageDoc.ChildNodes.Count - 2)
            Dim documentInfoNode As XmlNode = packageDoc.ChildNodes(packageDoc.ChildNodes.Count - 3)
            ' Deserializes the PRIA node and takes the first endorsement of the first document; an
            ' empty array throws at the index.
            Dim recordingEndorsement As Pria.RECORDING_ENDORSEMENT = Transaction.ToClass_Version_1_2(documentInfoNode.OuterXml).PRIA_DOCUMENT(0).RECORDING_ENDORSEMENT(0)
            Dim pageNumber As Int32
            Dim recordDate As DateTime
            Dim countyName As String = String.Empty
            Dim stateName As String = String.Empty
            Dim recordNumber As String = String.Empty
            Dim volumeType As String = String.Empty
            Dim volumeName As String = String.Empty
            Dim pageName As String = String.Empty
            Dim recordingFees As Decimal
            Dim imageFiles As List(Of Main.File) = New List(Of Main.File)
            Dim paymentType As String = String.Empty
            Dim clerksTransactionNumber As String = String.Empty
            Dim clerksReceiptNumber As String = String.Empty

            With recordingEndorsement
                pageNumber = Convert.ToInt32(._NumberOfPages)
                ' Date and time are joined with one space and parsed by Convert.ToDateTime under
                ' the current culture.
                recordDate = Convert.ToDateTime(String.Format("{0} {1}", recordingEndorsement._RecordedDate, recordingEndorsement._RecordedTime))
                countyName = ._RecordedCounty
                stateName = ._RecordedState
                recordNumber = ._Number
                volumeType = ._VolumeType
                volumeName = ._Volume

                If ._VOLUME_PAGE Is Nothing Then
                    ' Fallback for when _VOLUME_PAGE does not deserialize. The first match in the
                    ' raw text is read up to the next "/>", with quotes and spaces removed, so
                    ' _VOLUME_PAGE _Number="123" /> gives 123. If the marker is absent, the page
                    ' stays empty.
                    Dim startPoint As Integer = rawData.IndexOf("_VOLUME_PAGE _Number=")
                    If startPoint >= 0 Then
                        Dim endPoint As Integer = rawData.IndexOf("/>", startPoint)
                        pageName = rawData.Substring(startPoint, endPoint - startPoint).Replace("_VOLUME_PAGE _Number=", "").Replace("""", "").Replace(" ", "")
                    End If
                Else
                    pageName = ._VOLUME_PAGE(0)._Number
                End If

                ' These attributes must exist: a missing one gives Nothing and InnerText throws.
                paymentType = paymentNode.Attributes("PaymentType").InnerText
                clerksTransactionNumber = transactionInfoNode.Attributes("_ClerksTransactionID").InnerText
                clerksReceiptNumber = transactionInfoNode.Attributes("_ClerksReceiptNumber").InnerText

                ' Only the first FEES entry's _TotalAmount counts; other entries are ignored.
                If ._FEES IsNot Nothing AndAlso ._FEES.Length <> 0 Then
                    recordingFees = Convert.ToDecimal(._FEES(0)._TotalAmount)
                Else
                    recordingFees = 0D ' setting this to 0 when FEES are not provided
                End If
                ' Embedded files are looked for two levels below the root, under its first child's
                ' first child. Names are compared case-insensitively, so EMBEDDED_FILE also
                ' matches.
                Dim embeddedFileParentNode As XmlNode = packageDoc.ChildNodes(0).ChildNodes(0)
                Dim TheFileType As String = String.Empty
                Dim extension As String = String.Empty
                For index As Integer = 0 To embeddedFileParentNode.ChildNodes.Count - 1
                    If String.Compare(embeddedFileParentNode.ChildNodes(index).Name, "embedded_file", True) = 0 Then
                        Dim fileNode As XmlNode = embeddedFileParentNode.ChildNodes(index)
                        Dim imageType As Main.RecordEnums.eFileType = Main.eRecordPackage.MIMEStringToFileType(fileNode.Attributes("_MIMEType").InnerText)
                        extension = Main.eRecordPackage.eFileTypeToFileExtension(imageType)
                        TheFileType = fileNode.Attributes("_Name").InnerText
                        ' The file content is the base64 text of the node's first child. Invalid
                        ' base64 throws FormatException and stops the whole endorsement.
                        Dim data() As Byte = System.Convert.FromBase64String(fileNode.ChildNodes(0).InnerText)
                        Dim pkgImage As Main.File = New Main.File(data, imageType, TheFileType)
                        imageFiles.Add(pkgImage)
                    End If
                Next
            End With

            ' The endorsement keeps the full raw response in RawData alongside the parsed fields.
            Return New RecordingEndorsement(pageNumber, recordDate, countyName, stateName, recordNumber, volumeType, volumeName, pageName, recordingFees, imageFiles.ToArray(), paymentType, clerksTransactionNumber, clerksReceiptNumber) With {.RawData = rawData}

        End Function

        ''' <summary>
        ''' obj must be an XmlNode, otherwise CType throws. Its layout differs from the string
        ''' overload: the PRIA content is the first child, PAYMENT is second from last and
        ''' TRANSACTION_INFO is last.
        ''' </summary>
        Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As RecordingEndorsement
            Dim packageDoc As XmlNode = CType(obj, XmlNode)
            Dim documentInfoNode As XmlNode = packageDoc.ChildNodes(0)
            Dim paymentNode As XmlNode = packageDoc.ChildNodes.Item(packageDoc.ChildNodes.Count - 2)
            Dim transactionInfoNode As XmlNode = packageDoc.ChildNodes(packageDoc.ChildNodes.Count - 1)

            Dim recordingEndorsement As Pria.RECORDING_ENDORSEMENT = Transaction.ToClass_Version_1_2(documentInfoNode.OuterXml).PRIA_DOCUMENT(0).RECORDING_ENDORSEMENT(0)
            Dim pageNumber As Int32
            Dim recordDate As DateTime
            Dim countyName As String = String.Empty
            Dim stateName As String = String.Empty
            Dim recordNumber As String = String.Empty
            Dim volumeType As String = String.Empty
            Dim volumeName As String = String.Empty
            Dim pageName As String = String.Empty
            Dim recordingFees As Decimal
            Dim imageFiles As List(Of Main.File) = New List(Of Main.File)
            Dim paymentType As String = String.Empty
            Dim clerksTransactionNumber As String = String.Empty
            Dim clerksReceiptNumber As String = String.Empty

            With recordingEndorsement
                pageNumber = Convert.ToInt32(._NumberOfPages)
                recordDate = Convert.ToDateTime(String.Format("{0} {1}", ._RecordedDate, ._RecordedTime))
                countyName = ._RecordedCounty
                stateName = ._RecordedState
                recordNumber = ._Number
                volumeType = ._VolumeType
                volumeName = ._Volume

                If ._VOLUME_PAGE Is Nothing Then
                    ' Same raw-text fallback as the string overload.
                    Dim startPoint As Integer = rawData.IndexOf("_VOLUME_PAGE _Number=")
                    If startPoint >= 0 Then
                        Dim endPoint As Integer = rawData.IndexOf("/>", startPoint)
                        pageName = rawData.Substring(startPoint, endPoint - startPoint).Replace("_VOLUME_PAGE _Number=", "").Replace("""", "").Replace(" ", "")
                    End If
                Else
                    pageName = ._VOLUME_PAGE(0)._Number
                End If

                paymentType = paymentNode.Attributes("PaymentType").InnerText
                clerksTransactionNumber = transactionInfoNode.Attributes("_ClerksTransactionID").InnerText
                clerksReceiptNumber = transactionInfoNode.Attributes("_ClerksReceiptNumber").InnerText

                ' Fees come from the _TotalFees attribute on TRANSACTION_INFO rather than from the
                ' FEES element, so that attribute is required here.
                recordingFees = Convert.ToDecimal(transactionInfoNode.Attributes("_TotalFees").InnerText)

                ' Same two-level lookup as the string overload. Because the PRIA node is child 0,
                ' the files sit inside that node.
                Dim embeddedFileParentNode As XmlNode = packageDoc.ChildNodes(0).ChildNodes(0)
                Dim TheFileType As String = String.Empty
                Dim extension As String = String.Empty
                For index As Integer = 0 To embeddedFileParentNode.ChildNodes.Count - 1
                    If String.Compare(embeddedFileParentNode.ChildNodes(index).Name, "embedded_file", True) = 0 Then
                        Dim fileNode As XmlNode = embeddedFileParentNode.ChildNodes(index)
                        Dim imageType As Main.RecordEnums.eFileType = Main.eRecordPackage.MIMEStringToFileType(fileNode.Attributes("_MIMEType").InnerText)
                        extension = Main.eRecordPackage.eFileTypeToFileExtension(imageType)
                        TheFileType = fileNode.Attributes("_Name").InnerText
                        Dim data() As Byte = System.Convert.FromBase64String(fileNode.ChildNodes(0).InnerText)
                        Dim pkgImage As Main.File = New Main.File(data, imageType, TheFileType)
                        imageFiles.Add(pkgImage)
                    End If
                Next
            End With

            Return New RecordingEndorsement(pageNumber, recordDate, countyName, stateName, recordNumber, volumeType, volumeName, pageName, recordingFees, imageFiles.ToArray(), paymentType, clerksTransactionNumber, clerksReceiptNumber) With {.RawData = rawData}

        End Function

        ''' <summary>
        ''' Always returns False without comparing any files.
        ''' </summary>
        Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles() As Main.File) As Boolean
            Return False
        End Function

#Region "Public Properties"

#End Region

#Region "Shared Methods"
        ''' <summary>
        ''' Writes to the event log under a source named after the executing assembly, creating that
        ''' source and a log of the same name when missing. If anything fails, the exception, a
        ''' separator line and the original message are appended to a text file at a fixed path, and
        ''' an error there propagates.
        ''' </summary>
        Private Shared Sub WriteToEventLog(message As String, Optional type As EventLogEntryType = EventLogEntryType.Information)
            Try
                Dim sb As New Text.StringBuilder(message)
                Dim appName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name

                Using el As New EventLog()

                    ' Create event source if it doesn't exist
                    If Not EventLog.SourceExists(appName) Then
                        EventLog.CreateEventSource(appName, appName)
                    End If

                    el.Source = appName
                    el.EnableRaisingEvents = True
                    el.WriteEntry(sb.ToString(), type)

                End Using
            Catch ex As Exception
                Using export As New IO.StreamWriter("C:\erecord.txt", True)
                    export.WriteLine(ex.ToString)
                    export.WriteLine("=============================================================")
                    export.WriteLine(message)
                End Using
            End Try

        End Sub

#End Region

    End Class
End Namespace
