' Sends one card payment as a URL-encoded GET request and reads the outcome out of the reply XML.
' PayCasesAndCalcFee first computes the fee through SpeedPayProvider.CalcFee. CreateWebRequestXML
' then turns the payer details and settings into a SPEEDPAY_PAYMENT document and query string.
' InterpretSPEEDPAY pulls the payment id, response code and error text back out with
' GetXMLNodeText. The settings, credentials and endpoint stored by the constructor feed all of
' these steps, and both communication errors and other exceptions come back as an error status
' instead of being thrown.
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml

Imports BMCreditCardInterface

Public Class SpeedPayProviderOld
	Private _username As String = String.Empty
	Private _password As String = String.Empty
	Private _endpoint As String = String.Empty
	Private _settings As SortedList(Of String, String)

	Public Sub New(ByVal settings As SortedList(Of String, String))
		_username = If(settings.ContainsKey("USERNAME"), settings("USERNAME"), "")
		_password = If(settings.ContainsKey("PASSWORD"), settings("PASSWORD"), "")
		_endpoint = settings("~~Endpoint")
		_settings = settings
	End Sub

	Public Function PayCasesAndCalcFee(ByVal paysubmit As PaySubmission) As ReturnPaymentAndCalcFeeStatus 
		Dim retStatus As New ReturnPaymentAndCalcFeeStatus
		Dim reqBuffer As Byte() = Nothing

		Try
			Dim ServFee As Double = 0
			' The fee is computed before the request is built because it is sent as FEE_AMOUNT and
			' is also returned as the status Amount.
			ServFee = SpeedPayProvider.CalcFee(CDec(paysubmit.Pay.PayAmount), _settings).Amount

			Dim webReq As String = CreateWebRequestXML(paysubmit, ServFee)
			Dim encoding As New UTF8Encoding()
			Dim responseString = String.Empty
			Dim responseStream As HttpWebResponse = Nothing

			Try
				' The encoded fields are appended to the endpoint as a query string, so the whole
				' payment travels in the URL of a GET.
				Dim wr As HttpWebRequest = DirectCast(HttpWebRequest.Create(_endpoint + "?" + webReq), HttpWebRequest)
				' The callback is set on ServicePointManager, so it applies to every HTTPS
				' connection in the process, not only this request.
				ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf validateCert)

				wr.KeepAlive = False
				wr.AllowAutoRedirect = False
				wr.Method = "GET"
				wr.ContentType = "application/x-www-form-urlencoded"

				responseStream = CType(wr.GetResponse, HttpWebResponse)

				Using sr = New StreamReader(responseStream.GetResponseStream, encoding)
					responseString = sr.ReadToEnd()
					sr.Close()
				End Using

			Catch ex As Exception
				' Returning here skips interpretation, so AuthorizationSuccess is false and Amount
				' is left unset on this path.
				retStatus.Err = True
				retStatus.ErrMsg = "Communications Failure:" & ex.Message.ToString
				retStatus.AuthorizationSuccess = False
				Return retStatus
			End Try

			Dim AuthMessage As String = String.Empty
			Dim AuthInvoice As String = String.Empty
			Dim RejectDescr As String = String.Empty
			' CInt on ReceiptNumber runs before the call, so a receipt that is not numeric throws
			' and lands in the outer Catch.
			retStatus.AuthorizationSuccess = InterpretSPEEDPAY(responseString, CInt(paysubmit.Pay.ReceiptNumber), AuthMessage, AuthInvoice, RejectDescr)
			retStatus.ErrMsg = RejectDescr
			retStatus.AuthorizationInvoice = AuthInvoice
			retStatus.AuthorizationMessage = AuthMessage

			retStatus.Amount = ServFee
			' Only the last four digits are kept: "1234567890" gives "7890", a shorter number is
			' kept whole, and Nothing becomes an empty string.
			If paysubmit.Pay.CardNum IsNot Nothing AndAlso paysubmit.Pay.CardNum.Length >= 4 Then
				retStatus.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4)
			Else
				retStatus.CardLast4Digits = If(paysubmit.Pay.CardNum, "")
			End If
			retStatus.CardName = paysubmit.Pay.PaidName
			retStatus.CardType = paysubmit.Pay.CardType
			retStatus.TransactionXML = paysubmit.ToXML()
			Return retStatus

		Catch ex As Exception
			retStatus.Err = True
			retStatus.ErrMsg = ex.ToString
			Return retStatus

		Finally
			If reqBuffer IsNot Nothing Then
				Array.Resize(reqBuffer, 0)
			End If
		End Try
	End Function

	''' <summary>
	''' Builds the SPEEDPAY_PAYMENT XML, wraps it with the credentials and command name as form
	''' fields, and returns them joined as name=value pairs. Settings keys that are absent become
	''' empty elements, not errors.
	''' </summary>
	Private Function CreateWebRequestXML(ByVal paysubmit As PaySubmission, ByVal feeamount As Double) As String
		Dim payid As String = String.Empty

		Dim xmlResponse As XmlDocument = New XmlDocument
		Dim xmlDocItem As XmlElement = xmlResponse.CreateElement("SPEEDPAY_PAYMENT")
		xmlResponse.AppendChild(xmlDocItem)

		Dim PAYEECODE As String = If(_settings.ContainsKey("PAYEECODE"), _settings("PAYEECODE"), "")
		Dim CREDIT_INST_ID As String = If(_settings.ContainsKey("CREDIT_INST_ID"), _settings("CREDIT_INST_ID"), "")
		Dim CREDIT_SITE_ID As String = If(_settings.ContainsKey("CREDIT_SITE_ID"), _settings("CREDIT_SITE_ID"), "")
		Dim COLLECTOR_ID As String = If(_settings.ContainsKey("COLLECTOR_ID"), _settings("COLLECTOR_ID"), "")
		Dim COLLECTOR_GROUP As String = If(_settings.ContainsKey("COLLECTOR_GROUP"), _settings("COLLECTOR_GROUP"), "")
		Dim CLIENTSITEID As String = If(_settings.ContainsKey("CLIENTSITEID"), _settings("CLIENTSITEID"), "")
		Dim psdec As Double = paysubmit.Pay.PayAmount
		Dim paydbl As String = psdec.ToString
		' Each name and address value is cleaned, padded and cut to a fixed width, then trimmed. A
		' 25-character first name keeps its first 20 characters, while "Al" comes back as "Al".
		' '#' is removed after the cut, so a value can end up shorter than the width, and a
		' Nothing field makes CleanXML throw.
		Dim CREDIT_FIRSTNAME As String = CleanXML(paysubmit.Pay.FirstName).PadRight(20).Substring(0, 20).Trim.Replace("#", String.Empty)
		Dim CREDIT_LASTNAME As String = CleanXML(paysubmit.Pay.LastName).PadRight(20).Substring(0, 20).Trim.Replace("#", String.Empty)
		Dim CREDIT_CITY As String = CleanXML(paysubmit.Pay.AddressCity).PadRight(30).Substring(0, 30).Trim.Replace("#", String.Empty)
		Dim CREDIT_STATE As String = CleanXML(paysubmit.Pay.AddressState).PadRight(2).Substring(0, 2).Trim.Replace("#", String.Empty)
		Dim CREDIT_ZIP As String = CleanXML(paysubmit.Pay.AddressZip).PadRight(12).Substring(0, 12).Trim.Replace("#", String.Empty)
		Dim DEBIT_ADDRESS1 As String = CleanXML(paysubmit.Pay.AddressStreet).PadRight(55).Substring(0, 55).Trim.Replace("#", String.Empty)
		Dim DEBIT_ADDRESS2 As String = ""
		Dim FEE_CHARGE_TYPE As String = If(_settings.ContainsKey("FEE_CHARGE_TYPE"), _settings("FEE_CHARGE_TYPE"), "")
		Dim TRANSTYPE As String = If(_settings.ContainsKey("TRANSTYPE"), _settings("TRANSTYPE"), "")

		InsertDataNode(xmlResponse, xmlDocItem, "PAYMENT_TYPE", "C")
		InsertDataNode(xmlResponse, xmlDocItem, "PAYEECODE", PAYEECODE)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_INST_ID", CREDIT_INST_ID)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_SITE_ID", CREDIT_SITE_ID)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_ACCOUNT", paysubmit.Pay.ReceiptNumber.ToString)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_FIRSTNAME", CREDIT_FIRSTNAME)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_LASTNAME", CREDIT_LASTNAME)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_CITY", CREDIT_CITY)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_STATE", CREDIT_STATE)
		InsertDataNode(xmlResponse, xmlDocItem, "CREDIT_ZIP", CREDIT_ZIP)
		' DEBIT_NAME joins the already truncated names, so it can reach 41 characters.
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_NAME", CREDIT_FIRSTNAME & " " & CREDIT_LASTNAME)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_ACCOUNT", paysubmit.Pay.CardNum)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_ADDRESS1", DEBIT_ADDRESS1)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_ADDRESS2", DEBIT_ADDRESS2)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_CITY", CREDIT_CITY)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_STATE", CREDIT_STATE)
		InsertDataNode(xmlResponse, xmlDocItem, "DEBIT_ZIP", CREDIT_ZIP)
		InsertDataNode(xmlResponse, xmlDocItem, "PHONE", "")
		' Dated today in local time, and the '/' in the format is the current culture's date
		' separator.
		InsertDataNode(xmlResponse, xmlDocItem, "SCHEDULED_PAYMENT_DATE", Date.Now.ToString("MM/dd/yyyy"))
		InsertDataNode(xmlResponse, xmlDocItem, "PAYMENT_AMOUNT", paydbl)
		InsertDataNode(xmlResponse, xmlDocItem, "FEE_AMOUNT", feeamount.ToString)
		InsertDataNode(xmlResponse, xmlDocItem, "FEE_CHARGE_TYPE", FEE_CHARGE_TYPE)
		InsertDataNode(xmlResponse, xmlDocItem, "COLLECTOR_ID", COLLECTOR_ID)
		InsertDataNode(xmlResponse, xmlDocItem, "COLLECTOR_GROUP", COLLECTOR_GROUP)
		InsertDataNode(xmlResponse, xmlDocItem, "TRANSTYPE", TRANSTYPE)

		InsertDataNode(xmlResponse, xmlDocItem, "EXPIRATION_DATE", paysubmit.Pay.ExpMonth & "/" & paysubmit.Pay.ExpYear)
		InsertDataNode(xmlResponse, xmlDocItem, "CVV", paysubmit.Pay.CVVCode)

		Dim xmlstring As String = xmlResponse.OuterXml

		' Hashtable enumeration order is unspecified, so the query parameter order is not fixed.
		' Add throws on a duplicate key, so each name appears once.
		Dim objHash As Hashtable = New Hashtable
		objHash.Add("PAYMENT_XML", "<?xml version=""1.0""?>" & xmlstring)
		objHash.Add("CLIENTSITEID", CLIENTSITEID)
		objHash.Add("USERNAME", _username)
		objHash.Add("PASSWORD", _password)
		objHash.Add("COMMAND_NAME", "INSERT_PAYMENT")

		Dim sb As New StringBuilder(String.Empty)

		For Each objKey As Object In objHash.Keys
			sb.Append(Uri.EscapeDataString(CStr(objKey)) & "=" & Uri.EscapeDataString(CStr(objHash(objKey))) & "&")
		Next

		Dim tmp As String = sb.ToString()
		' Five fields are always added, so a trailing '&' always exists, and removing from its
		' last index drops just that separator.
		Return tmp.Remove(tmp.LastIndexOf("&"))
	End Function

	Public Function validateCert(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
		' Returns true only when SslPolicyErrors is None, so a name mismatch or chain error
		' rejects the connection.
		Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
	End Function

	Private Sub InsertDataNode(ByVal doc As XmlDocument, ByVal parentElem As XmlElement, ByVal nodeName As String, ByVal nodeValue As String)
		Dim insertElem As XmlElement
		insertElem = doc.CreateElement(nodeName)
		' Values from CreateWebRequestXML were cleaned already. The replacements emit none of
		' the five characters, so this second pass leaves those values unchanged.
		insertElem.InnerText = CleanXML(nodeValue)
		parentElem.AppendChild(insertElem)

	End Sub


	''' <summary>
	''' Each of &amp;, ', ", &lt; and &gt; is replaced by a short word, so the output contains none
	''' of them. Nothing input throws.
	''' </summary>
	Private Shared Function CleanXML(ByVal text As String) As String
		Return text.Replace("&", "amp;").Replace("'", "apos;").Replace("""", "quot;").Replace("<", "lt;").Replace(">", "gt;")
	End Function
	''' <summary>
	''' Success depends only on a non-empty PAYMENT_ID. The response code and error text are
	''' returned through the ByRef arguments whatever the outcome, and all three come back
	''' lowercased by GetXMLNodeText.
	''' </summary>
	Private Shared Function InterpretSPEEDPAY(ByVal result As String, ByVal batchID As Integer, ByRef responseCode As String, ByRef tranID As String, ByRef rejectDescr As String) As Boolean
		responseCode = ""
		tranID = ""
		rejectDescr = ""

		tranID = GetXMLNodeText(result, "PAYMENT_ID")
		responseCode = GetXMLNodeText(result, "RESPONSECODE")
		rejectDescr = GetXMLNodeText(result, "ERRORTEXT")
		Return Not String.IsNullOrEmpty(tranID)

	End Function

	''' <summary>
	''' Finds the text between the first &lt;node&gt; and &lt;/node&gt; in a lowercased copy of the
	''' reply, so the lookup ignores case and the value returned is lowercase. Tags carrying
	''' attributes are not matched.
	''' </summary>
	Private Shared Function GetXMLNodeText(ByVal xml As String, ByVal node As String) As String

		xml = xml.Trim.ToLower
		node = node.Trim.ToLower
		Dim nodeValue As String = String.Empty

		Dim startPos As Integer = xml.IndexOf("<" & node & ">")
		Dim stopPos As Integer = xml.IndexOf("</" & node & ">")
		' For node payment_id, nodelen is 12. In "<r><payment_id>77</payment_id></r>", startPos is
		' 3 and stopPos is 17, which yields "77".
		Dim nodelen As Integer = ("<" & node & ">").Length

		' An empty element, a missing end tag, or an end tag before the start tag all give a
		' difference below 1 and an empty result. A missing start tag alone passes this test and
		' is caught by the next check.
		If stopPos - (startPos + nodelen) < 1 Then
			Return String.Empty
		Else
			If startPos < 0 Then
				Return String.Empty
			Else
				Return xml.Substring(startPos + nodelen, stopPos - (startPos + nodelen))
			End If
		End If
	End Function

End Class
