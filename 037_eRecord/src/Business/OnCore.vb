' Talks to a remote recording web service through the svcErecord proxy, wrapping the transaction's
' PRIA 1.2 package in an ONCORE_ERECORD envelope followed by PAYMENT and TRANSACTION_INFO
' elements. Submit and Retrieve send or fetch a package and copy the status name and transaction
' number into the base class. Once the status is Recorded, they turn the package into a
' RecordingEndorsement through CreateEndorsement. Each service call opens its own proxy on the
' base URL with a five-minute timeout (5 * 60 * 1000 = 300000 ms). The private fields carry state
' between calls, and both ToString and Submit() overwrite _packageNode.
Imports System.Text
Imports System.Xml
Imports System.Net
Imports eRecord.Main

Namespace Business
	Public Class OnCore
		Inherits eRecordPackage

		Private _packageNode As XmlNode
		''' <summary>
		''' Passed to Submit_PRIA_Package on every submit. It stays True until Submit(wait) changes
		''' it.
		''' </summary>
		Private _wait As Boolean = True
		''' <summary>
		''' _transactionNumber, _signed and _status are handed to the proxy on submit and read back
		''' afterwards. _transactionNumber becomes the base Reference.
		''' </summary>
		Private _transactionNumber As Integer
		Private _signed As Boolean
		''' <summary>
		''' Starts as NotRecorded. If a service call leaves it unchanged, Status reports that name
		''' and no endorsement is built.
		''' </summary>
		Private _status As Proxies.OnCore.enTransactionStatus = Proxies.OnCore.enTransactionStatus.NotRecorded

		Public Overrides Property PackageNode As System.Xml.XmlNode
			Get
				Return _packageNode
			End Get
			Set(value As System.Xml.XmlNode)
				_packageNode = value
			End Set
		End Property

		''' <summary>
		''' The agent key and password become the base Username and Password, and the endpoint
		''' becomes the base URL that every proxy in this class is built from.
		''' </summary>
		Public Sub New(endpoint As String, agentKey As String, agentPassword As String)
			MyBase.Username = agentKey
			MyBase.Password = agentPassword
			MyBase.URL = endpoint
		End Sub

		'Used to make it easier to troubleshoot the XML that is passed to and from the eRecord API
		Public Overrides Function ToString() As String

			Dim xdoc As XmlDocument = New XmlDocument()
			' Rebuilds the package from the current Transaction on each call and stores it in
			' _packageNode. Calling ToString therefore replaces any node set earlier through
			' PackageNode or Retrieve.
			xdoc.LoadXml(Transaction.ToPriaString_Version_1_2())
			_packageNode = xdoc.ChildNodes(0)

			Dim xd As XmlDocument = New XmlDocument
			Dim newElem As XmlNode
			Dim root As XmlElement
			Dim xmlDeclaration As XmlDeclaration

			xmlDeclaration = xd.CreateXmlDeclaration("1.0", "utf-8", Nothing)
			' The new document is empty, so root is Nothing and InsertBefore appends the
			' declaration. The declaration becomes ChildNodes(0), and the ONCORE_ERECORD element
			' added next becomes ChildNodes(1), which is the index used below.
			root = xd.DocumentElement
			xd.InsertBefore(xmlDeclaration, root)

			newElem = xd.CreateNode(XmlNodeType.Element, "ONCORE_ERECORD", "http://aptitudesolutions.com")
			xd.AppendChild(newElem)

			xd.ChildNodes(1).AppendChild(xd.ImportNode(_packageNode, True))

			Dim payment As XmlNode
			' PAYMENT is fixed to escrow with a 0 to 10000.00 range. CreateEndorsement later reads
			' its PaymentType attribute from the second-to-last child of the envelope root.
			payment = xd.CreateNode(XmlNodeType.Element, "PAYMENT", "eRecord")
			Dim paymentType As XmlAttribute = xd.CreateAttribute("PaymentType")
			paymentType.Value = "ESCROW"
			Dim minAmount As XmlAttribute = xd.CreateAttribute("MinAmount")
			minAmount.Value = "0"
			Dim maxAmount As XmlAttribute = xd.CreateAttribute("MaxAmount")
			maxAmount.Value = "10000.00"
			Dim referenceNum As XmlAttribute = xd.CreateAttribute("ReferenceNum")
			referenceNum.Value = ""

			payment.Attributes.Append(paymentType)
			payment.Attributes.Append(minAmount)
			payment.Attributes.Append(maxAmount)

			xd.ChildNodes(1).AppendChild(xd.ImportNode(payment, True))

			Dim tInfo As XmlNode
			tInfo = xd.CreateNode(XmlNodeType.Element, "TRANSACTION_INFO", "eRecord")

			Dim _AgentKey As XmlAttribute = xd.CreateAttribute("_AgentKey")
			_AgentKey.Value = Username
			Dim _AgentPassword As XmlAttribute = xd.CreateAttribute("_AgentPassword")
			_AgentPassword.Value = Password
			Dim _CourtDocCaseNumber As XmlAttribute = xd.CreateAttribute("_CourtDocCaseNumber")
			_CourtDocCaseNumber.Value = CaseNumber
			tInfo.Attributes.Append(_AgentKey)
			tInfo.Attributes.Append(_AgentPassword)
			' _CourtDocCaseNumber is written only for a non-empty case number. An empty CaseNumber
			' leaves TRANSACTION_INFO with just the agent key and password.
			If CaseNumber.Length > 0 Then
				tInfo.Attributes.Append(_CourtDocCaseNumber)
			End If
			' TRANSACTION_INFO must stay the last child, after the package and PAYMENT.
			' CreateEndorsement and Submit() locate these elements by position, not by name.
			xd.ChildNodes(1).AppendChild(xd.ImportNode(tInfo, True))


			Return xd.OuterXml

		End Function

		Public Overrides Function CountyCertificate(ByRef certificate() As Byte) As Boolean
			Dim result As Boolean = False
			Try

				Using recorder As New Proxies.OnCore.svcErecord(MyBase.URL)

                    recorder.Timeout = (5 * 60 * 1000)
                    recorder.Get_County_Certificate(MyBase.Username, MyBase.Password, certificate, MyBase.Errors)
                    ' Success means only that the service left certificate non-Nothing. An
                    ' exception skips this assignment, stores its message in Errors and returns
                    ' False.
                    result = certificate IsNot Nothing

				End Using

			Catch we As WebException
				MyBase.Errors = we.Message
			Catch ex As Exception
				MyBase.Errors = ex.Message
			End Try

			Return result
		End Function

		Public Overrides Function Submit(doc As String, id As String, document As XmlDocument) As Boolean
			Return False
		End Function

		Public Overrides Function Version() As String
			Dim ver As String = String.Empty
			Try
				Using recorder As New Proxies.OnCore.svcErecord(MyBase.URL)
					recorder.Timeout = (5 * 60 * 1000)
					' On any exception the message goes to Errors and an empty string is returned,
					' so an empty result alone does not say which happened.
					ver = recorder.Version()
				End Using
			Catch we As WebException
				MyBase.Errors = we.Message
			Catch ex As Exception
				MyBase.Errors = ex.Message
			End Try
			Return ver
		End Function

		Public Overrides Function Retrieve(referenceNumber As Object) As Boolean
			Dim success As Boolean = False
			Try
				Using recorder As New Proxies.OnCore.svcErecord(MyBase.URL)
					recorder.Timeout = (5 * 60 * 1000)
					' referenceNumber goes through Convert.ToInt32, so text such as "1234" works,
					' while non-numeric text throws a FormatException that is not caught here.
					' Afterwards _packageNode and _status are read as the fetched result.
					recorder.Get_PRIA_Package(MyBase.Username, MyBase.Password, Convert.ToInt32(referenceNumber), _packageNode, False, _status, MyBase.Errors)
				End Using
			Catch we As WebException
				'If we timeout waiting for a response in a synchronous call, check back later
				Throw
			End Try
			' Status and Reference are set even when the record is not recorded, so a caller can
			' poll again with the same reference. In that case success stays False and Endorsement
			' is left as it was.
			MyBase.Status = [Enum].GetName(GetType(Proxies.OnCore.enTransactionStatus), _status)
			MyBase.Reference = referenceNumber.ToString

			' Both checks are needed because CreateEndorsement dereferences the node immediately.
			If _status = Proxies.OnCore.enTransactionStatus.Recorded AndAlso Not _packageNode Is Nothing Then
				success = True

				MyBase.Transaction.Endorsement = CreateEndorsement(_packageNode, _packageNode.OuterXml)

			End If

			Return success
		End Function

		Public Overrides Function GetStatus(referenceNumber As Object) As String
			Return String.Empty
		End Function

		Public Overrides Function Submit(doc As String, id As String) As Boolean
			Return False
		End Function

		Public Overrides Function CreateEndorsement(obj As Object, rawData As String) As RecordingEndorsement

			Dim rootNode As System.Xml.XmlNode = DirectCast(obj, System.Xml.XmlNode)

			' The node must have the envelope layout that ToString and Submit() build: the PRIA
			' package first, PAYMENT second-to-last and TRANSACTION_INFO last. With three
			' children, payment is index 1 and transactionNode is index 2.
			Dim pria As System.Xml.XmlNode = rootNode.ChildNodes(0)
			Dim payment As System.Xml.XmlNode = rootNode.ChildNodes.Item((rootNode.ChildNodes.Count() - 2))
			Dim transactionNode As System.Xml.XmlNode = rootNode.ChildNodes((rootNode.ChildNodes.Count() - 1))

			' Only the first PRIA_DOCUMENT and its first RECORDING_ENDORSEMENT are read. Any other
			' documents in the package are ignored.
			Dim endorsementData As Pria.RECORDING_ENDORSEMENT = Transaction.ToClass_Version_1_2(pria.OuterXml).PRIA_DOCUMENT(0).RECORDING_ENDORSEMENT(0)
			Dim numberOfPages As Integer
			Dim recordedDateTime As System.DateTime
			Dim recordedCounty As String = String.Empty
			Dim recordedState As String = String.Empty
			Dim instrumentNumber As String = String.Empty
			Dim volumeType As String = String.Empty
			Dim volumeBook As String = String.Empty
			Dim volumePage As String = String.Empty
			Dim totalFees As Decimal
			Dim Files As New List(Of File)
			Dim paymentType As String = String.Empty
			Dim transactionID As String = String.Empty
			Dim receiptNumber As String = String.Empty
			With endorsementData
				numberOfPages = Convert.ToInt32(._NumberOfPages)
				' Date and time are joined with a space and parsed as one DateTime using the
				' current culture. Text that the culture cannot parse throws a FormatException.
				recordedDateTime = Convert.ToDateTime(String.Format("{0} {1}", ._RecordedDate, ._RecordedTime))
				recordedCounty = ._RecordedCounty
				recordedState = ._RecordedState
				instrumentNumber = ._Number
				volumeType = ._VolumeType
				volumeBook = ._Volume
				If ._VOLUME_PAGE Is Nothing Then
					' This fallback applies when deserialization left _VOLUME_PAGE empty. It scans
					' the raw XML for the first such attribute and strips quotes and spaces, so
					' _VOLUME_PAGE _Number="123" becomes "123". If the text is absent, the volume
					' page stays empty.
					Dim index As Integer = rawData.IndexOf("_VOLUME_PAGE _Number=")
					If index >= 0 Then
						Dim index2 As Integer = rawData.IndexOf("/>", index)
						volumePage = rawData.Substring(index, index2 - index).Replace("_VOLUME_PAGE _Number=", "").Replace("""", "").Replace(" ", "")
					End If
				Else
					volumePage = ._VOLUME_PAGE(0)._Number
				End If

				' Each attribute is looked up by name. ItemOf returns Nothing for a missing
				' attribute, so an absent PaymentType, _ClerksTransactionID, _ClerksReceiptNumber
				' or _TotalFees ends in a NullReferenceException.
				paymentType = payment.Attributes.ItemOf("PaymentType").InnerText
				transactionID = transactionNode.Attributes.ItemOf("_ClerksTransactionID").InnerText
				receiptNumber = transactionNode.Attributes.ItemOf("_ClerksReceiptNumber").InnerText
				totalFees = Convert.ToDecimal(transactionNode.Attributes.ItemOf("_TotalFees").InnerText)

				' Embedded files are searched only among the children of the PRIA package's first
				' child, not deeper. A node is matched when its name equals embedded_file,
				' ignoring case.
				Dim fileStage = rootNode.ChildNodes(0).ChildNodes(0)
				Dim ext As String = String.Empty
				Dim fileType As RecordEnums.eFileType
				Dim endorsementFile As File
				Dim fileName As String = String.Empty
				Dim rawBytes As Byte()

				For iterator As Integer = 0 To fileStage.ChildNodes.Count - 1
					If System.String.Compare(fileStage.ChildNodes(iterator).Name, "embedded_file", True) = 0 Then
						Dim node As System.Xml.XmlNode = fileStage.ChildNodes(iterator)
						fileType = eRecordPackage.MIMEStringToFileType(node.Attributes("_MIMEType").InnerText)
						ext = eRecordPackage.eFileTypeToFileExtension(fileType)
						fileName = node.Attributes("_Name").InnerText
						' The file bytes are the base64 text of the node's first child. Malformed
						' base64 throws a FormatException.
						rawBytes = Convert.FromBase64String(node.ChildNodes(0).InnerText)
						endorsementFile = New File(rawBytes, fileType, fileName)
						Files.Add(endorsementFile)
					End If
				Next
			End With
			' rawData is stored unchanged on the endorsement, so callers keep the XML the values
			' were taken from.
			Dim RecEndorsement As New RecordingEndorsement(numberOfPages, recordedDateTime, recordedCounty, recordedState, instrumentNumber, volumeType, volumeBook, volumePage, totalFees, Files.ToArray, paymentType, transactionID, receiptNumber) With {.RawData = rawData}

            Return RecEndorsement
        End Function

		Public Overrides Function Submit(document As XmlDocument, Guid As String) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(document As XmlDocument, Guid As String, sUrl As String) As Boolean
			Return False
		End Function

		Public Overrides Function Submit(document As XmlDocument) As Boolean
			Dim success As Boolean = False

			' The document's first child node is both what gets sent and what CreateEndorsement
			' later reads. It must therefore already have the envelope layout described above.
			Dim rootNode As XmlNode = document.ChildNodes(0)

			Try
				Using transporter As New Proxies.OnCore.svcErecord(MyBase.URL)
					transporter.Timeout = (5 * 60 * 1000)
					transporter.Submit_PRIA_Package(rootNode, MyBase.Username, MyBase.Password, _wait, _transactionNumber, _signed, _status, MyBase.Errors)

					MyBase.Status = [Enum].GetName(GetType(Proxies.OnCore.enTransactionStatus), _status)
					MyBase.Reference = _transactionNumber.ToString
				End Using

				If _status = Proxies.OnCore.enTransactionStatus.Recorded Then
					MyBase.Transaction.Endorsement = CreateEndorsement(rootNode, rootNode.OuterXml)
					success = True
				End If
			Catch we As WebException
				'If we timeout waiting for a response in a synchronous call, check back later
				Throw
			End Try

			Return success
		End Function

		Public Overrides Function Submit() As Boolean
			Dim success As Boolean = False

			Dim xdoc As XmlDocument = New XmlDocument()
			xdoc.LoadXml(Transaction.ToPriaString_Version_1_2())
			_packageNode = xdoc.ChildNodes(0)

			Dim xd As XmlDocument = New XmlDocument
			Dim newElem As XmlNode
			Dim root As XmlElement
			Dim xmlDeclaration As XmlDeclaration

			xmlDeclaration = xd.CreateXmlDeclaration("1.0", "utf-8", Nothing)
			root = xd.DocumentElement
			xd.InsertBefore(xmlDeclaration, root)

			newElem = xd.CreateNode(XmlNodeType.Element, "ONCORE_ERECORD", "http://aptitudesolutions.com")
			xd.AppendChild(newElem)

			xd.ChildNodes(1).AppendChild(xd.ImportNode(_packageNode, True))

			' PAYMENT and TRANSACTION_INFO follow the PRIA package, as in the envelope ToString builds.
			Dim envelope As New XmlDocument()
			' ToString loads the Transaction again and overwrites _packageNode. The package in xd
			' and the one left in _packageNode therefore come from two separate loads.
			envelope.LoadXml(ToString())
			xd.ChildNodes(1).AppendChild(xd.ImportNode(envelope.DocumentElement.ChildNodes(1), True))
			xd.ChildNodes(1).AppendChild(xd.ImportNode(envelope.DocumentElement.ChildNodes(2), True))
			' Index 1 skips the declaration and gives the ONCORE_ERECORD element.
			Dim rootNode As XmlNode = xd.ChildNodes.Item(1)

			Try
				Using transporter As New Proxies.OnCore.svcErecord(MyBase.URL)
					transporter.Timeout = (5 * 60 * 1000)
					transporter.Submit_PRIA_Package(rootNode, MyBase.Username, MyBase.Password, _wait, _transactionNumber, _signed, _status, MyBase.Errors)

					MyBase.Status = [Enum].GetName(GetType(Proxies.OnCore.enTransactionStatus), _status)
					MyBase.Reference = _transactionNumber.ToString
				End Using

				' Only Recorded yields True. Any other status returns False with Status and
				' Reference already set, so a later Retrieve call can follow up.
				If _status = Proxies.OnCore.enTransactionStatus.Recorded Then

                    MyBase.Transaction.Endorsement = CreateEndorsement(rootNode, rootNode.OuterXml)

                    success = True
                End If
            Catch we As WebException
				'If we timeout waiting for a response in a synchronous call, check back later
				Throw
			End Try

			Return success
		End Function

		Public Overrides Function Submit(wait As Boolean) As Boolean
			' The flag is stored in the field and not restored after the call, so it also governs
			' later Submit() calls.
			_wait = wait
			Return Submit()
		End Function

		Public Overrides Function DocumentTypes(ByRef dateStamp As String) As String
            Dim doctypes As String = String.Empty
            Try
                Using recorder As New Proxies.OnCore.svcErecord(MyBase.URL)
                    recorder.Timeout = (5 * 60 * 1000)

                    recorder.Get_Doctypes(MyBase.Username, MyBase.Password, dateStamp, doctypes, MyBase.Errors)
                End Using
            Catch we As WebException
                Throw
            End Try

            Dim result As System.Text.StringBuilder = New System.Text.StringBuilder

            ' doctypes starts as an empty string, so the error branch runs only when the service
            ' call leaves it Nothing. An empty list still gets the header.
            If doctypes Is Nothing Then
                result.Append("Errors: " & MyBase.Errors)
            Else
                ' The format order is the header, NewLine ({2}), the list ({0}) and NewLine ({1}).
                ' For example, "A" & vbCrLf & "B" becomes "Document Types:", "A" and "B" on
                ' separate lines, ending with a newline.
                result.Append(String.Format("Document Types:{2}{0}{1}", doctypes.Replace(vbCrLf, System.Environment.NewLine), System.Environment.NewLine, System.Environment.NewLine))
            End If

            Return result.ToString

        End Function

		Public Overrides Function RequiredFields(documentType As String) As DataSet

            Try
                Using transporter As New Proxies.OnCore.svcErecord(MyBase.URL)
                    transporter.Timeout = (5 * 60 * 1000)
                    ' The DataSet comes straight from the service. Exceptions of any type pass
                    ' through unchanged, and no Errors text is built here.
                    Return transporter.Get_RequiredRecordableFields(MyBase.Username, MyBase.Password, documentType, MyBase.Errors)
                End Using
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Overrides Function CheckForImageMatch(submittedXml As String, returnedFiles() As File) As Boolean
            Return False
        End Function
    End Class
End Namespace
