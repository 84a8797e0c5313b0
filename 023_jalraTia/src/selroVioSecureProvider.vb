' Implements the card provider interface in two ways. The classic route sends citations and
' payment data to the PartnerWebSvcs web service, which calculates the convenience fee and
' authorizes the payment. The secure route does not send card data over that service. It writes a
' SendCitation request XML file, shows a modal prompt while a card reader process works, then
' reads and deserializes the AuthResp response file. The constructor sets the endpoint,
' credentials and request/response file paths, and every method reads them. Each payment routine
' catches its own exceptions and returns them through Err and ErrMsg on the result object.
Imports BMCreditCardInterface
Imports jalraTia.PWS
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports System.Windows.Forms
Public Class selroVioSecureProvider
  Implements IBMCreditCardProvider, IDisposable
  ''' <summary>
  ''' These three values are sent in both routes: the endpoint sets each web client's Url, and the
  ''' username and password go to CalcConvenienceFeeByAmount and into every Charge of the secure
  ''' request XML.
  ''' </summary>
  Private _username As String = String.Empty
  Private _password As String = String.Empty
  Private _endpoint As String = String.Empty
  Private _settings As SortedList(Of String, String)
  ''' <summary>
  ''' Only the settings constructor fills the two file paths; the three-argument constructor leaves
  ''' them as empty strings.
  ''' </summary>
  Private _requestFilepath As String = String.Empty
  Private _responseFilepath As String = String.Empty
  Private _archivePath As String = String.Empty

  ''' <summary>
  ''' Sets only the credentials and endpoint, so the request/response file paths and the settings
  ''' list keep their defaults.
  ''' </summary>
  Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)
    _username = username
    _password = password
    _endpoint = endpoint
  End Sub

  ''' <summary>
  ''' A missing USERNAME or PASSWORD becomes an empty string, and missing file-path keys fall back
  ''' to the fixed defaults below. "~~Endpoint" has no fallback, so the SortedList indexer throws
  ''' KeyNotFoundException when that key is absent.
  ''' </summary>
  Public Sub New(ByVal settings As SortedList(Of String, String))
    _username = If(settings.ContainsKey("USERNAME"), settings("USERNAME"), "")
    _password = If(settings.ContainsKey("PASSWORD"), settings("PASSWORD"), "")
    _endpoint = settings("~~Endpoint")
    _requestFilepath = If(settings.ContainsKey("REQUESTFILEPATH"), settings("REQUESTFILEPATH"), "C:\\msrqueue\\In\\Request.xml")
    _responseFilepath = If(settings.ContainsKey("RESPONSEFILEPATH"), settings("RESPONSEFILEPATH"), "C:\\msrqueue\\Out\\Response.xml")
    _settings = settings
  End Sub

  ''' <summary>
  ''' Grows the array by one slot per case and copies every field into a new Citation. Three cases
  ''' give lengths 1, 2 and 3 in turn. An empty list never assigns the array, so the result is
  ''' Nothing.
  ''' </summary>
  Private Function GetCitationArrayFromList(ByVal caseDetails As List(Of BMCreditCardInterface.CaseDetail)) As Citation()
    Dim citations() As Citation
    For Each c As BMCreditCardInterface.CaseDetail In caseDetails
      ' ReDim takes an upper bound, not a length: (0) makes one slot, and (Length) keeps the
      ' contents and adds one more.
      If citations Is Nothing OrElse citations.Length = 0 Then
        ReDim citations(0)
      Else
        ReDim Preserve citations(citations.Length)
      End If
      Dim tCitation As New Citation()
      tCitation.Address = c.Address
      tCitation.City = c.City
      tCitation.State = c.State
      tCitation.Zip = c.Zip
      tCitation.FirstName = c.FirstName
      tCitation.MiddleName = c.MiddleName
      tCitation.LastName = c.LastName
      tCitation.MustAppear = c.MustAppear
      tCitation.JurisFolder = c.JurisFolder
      tCitation.FineAmount = c.FineAmount
      tCitation.CourtDate = c.CourtDate
      tCitation.ViolationDate = c.ViolationDate
      tCitation.CitationNumber = c.CitationNumber
      tCitation.CaseNumber = c.CaseNumber
      tCitation.Charge = c.Charge
      tCitation.Code = c.Code
      tCitation.DateOfBirth = c.DateOfBirth
      tCitation.Fund = c.Fund
      tCitation.ClerkID = c.ClerkID
      ' The newest citation always goes into the slot that the ReDim above just added.
      citations(citations.Length - 1) = tCitation
    Next
    Return citations
  End Function

  ''' <summary>
  ''' Maps card and ACH fields one-to-one. Three ACH fields are fixed: check type "Personal", ID
  ''' type "State" and an empty ID number. The ID state reuses the billing address state. A Nothing
  ''' payment throws here, and the caller's Try block catches it.
  ''' </summary>
  Private Function GetPaymentInfoFromPayment(ByVal pay As BMCreditCardInterface.Payment) As PaymentInfo
    Dim pi As New PWS.PaymentInfo()
    pi.PaidName = pay.PaidName
    pi.Email = pay.Email
    pi.AddressStreet = pay.AddressStreet
    pi.AddressCity = pay.AddressCity
    pi.AddressState = pay.AddressState
    pi.AddressZip = pay.AddressZip
    pi.CardNum = pay.CardNum
    pi.CardType = pay.CardType
    pi.ExpMonth = pay.ExpMonth
    pi.ExpYear = pay.ExpYear
    pi.CVVCode = pay.CVVCode
    pi.ACH_AccountNum = pay.AccountNumber
    pi.ACH_CheckName = pay.CheckName
    pi.ACH_CheckNum = pay.CheckNumber
    pi.ACH_CheckType = "Personal"
    pi.ACH_IDNumber = ""
    pi.ACH_IDState = pay.AddressState
    pi.ACH_IDType = "State"
    pi.ACH_RoutingNum = pay.RoutingNumber
    Return pi
  End Function

  ''' <summary>
  ''' Any failure is returned, not thrown: a network error, a timeout or a Nothing list. ErrMsg then
  ''' holds ex.ToString(), which includes the stack trace.
  ''' </summary>
  Public Function CalcFee(ByVal caseDetails As List(Of BMCreditCardInterface.CaseDetail)) As BMCreditCardInterface.ReturnCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.CalcFee
    Dim ret As New ReturnCalcFeeStatus()
    Try
      Dim citations() As Citation = GetCitationArrayFromList(caseDetails)
      Dim svc As New PWS.PartnerWebSvcs()
      svc.Url = _endpoint
      ' 120000 ms is a two-minute limit on the web call.
      svc.Timeout = 120000
      ret.Amount = svc.CalcConvenienceFee(citations)
      Return ret
    Catch ex As Exception
      ret.Err = True
      ret.ErrMsg = ex.ToString()
      Return ret
    End Try
  End Function

  ''' <summary>
  ''' Same web route as CalcFee but authorizes the payment. It copies the authorization result and
  ''' the card holder details into the return object.
  ''' </summary>
  Public Function PayCases(ByVal caseDetails As List(Of BMCreditCardInterface.CaseDetail), ByVal pay As BMCreditCardInterface.Payment) As BMCreditCardInterface.ReturnPaymentStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCases
    Dim ret As New ReturnPaymentStatus()
    Try
      Dim citations() As Citation = GetCitationArrayFromList(caseDetails)
      Dim payInfo As PaymentInfo = GetPaymentInfoFromPayment(pay)
      ' go across the wire and process the payment.
      Dim svc As New PWS.PartnerWebSvcs()
      svc.Url = _endpoint
      svc.Timeout = 120000
      Dim resp As PWS.AuthorizationReturn = svc.PayCitations(citations, payInfo)
      ' transfer attributes to the actual ret.
      ret.AuthorizationInvoice = resp.AuthorizationInvoice
      ret.AuthorizationMessage = resp.AuthorizationMessage
      ret.AuthorizationSuccess = resp.AuthorizationSuccess
      ' Keeps only the last four characters: "12345678" gives "5678". A shorter value such as
      ' "123" is kept whole, and Nothing becomes "".
      If Not pay.CardNum Is Nothing AndAlso pay.CardNum.Length >= 4 Then
        ret.CardLast4Digits = pay.CardNum.Substring(pay.CardNum.Length - 4)
      Else
        ret.CardLast4Digits = If(pay.CardNum Is Nothing, "", pay.CardNum)
      End If
      ret.CardName = pay.PaidName
      ret.CardType = pay.CardType
      ' serialize the entire payment transaction to an XML string.
      ret.TransactionXML = BMCreditCardInterface.Serializer.SerializeResponse(
        caseDetails, GetType(List(Of BMCreditCardInterface.CaseDetail)))
      Return ret
    Catch ex As Exception
      ret.Err = True
      ret.ErrMsg = ex.ToString()
      Return ret
    End Try
  End Function

  ''' <summary>
  ''' Picks the secure file route when Pay is Nothing or when card number, type and CVV are all
  ''' empty. Any one of them filled, for example only CardType, picks the classic web route. This
  ''' method has no Try, so a Nothing paysubmit throws to the caller.
  ''' </summary>
  Public Function PayCasesAndCalcFee(ByVal paysubmit As BMCreditCardInterface.PaySubmission) As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCasesAndCalcFee
    Dim manualcontrolmode As Boolean = True
    If Not paysubmit.Pay Is Nothing Then
      If String.IsNullOrEmpty(paysubmit.Pay.CardNum) AndAlso _
         String.IsNullOrEmpty(paysubmit.Pay.CardType) AndAlso _
         String.IsNullOrEmpty(paysubmit.Pay.CVVCode) Then
        manualcontrolmode = True
      Else
        manualcontrolmode = False
      End If
    End If
    If manualcontrolmode = True Then
      Return PayCasesAndCalcFeeSecure(paysubmit)
    Else
      Return PayCasesAndCalcFeeClassic(paysubmit)
    End If
  End Function

  ''' <summary>
  ''' Reached only from the dispatcher with a non-null Pay, so the paysubmit.Pay reads below do not
  ''' hit Nothing. Fee and payment use the same client and the same citation array.
  ''' </summary>
  Private Function PayCasesAndCalcFeeClassic(ByVal paysubmit As BMCreditCardInterface.PaySubmission) As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus
    Dim ret As New ReturnPaymentAndCalcFeeStatus()
    Try
      Dim calcFeeResult As Double = 0.0R
      Dim citations() As PWS.Citation = GetCitationArrayFromList(paysubmit.CaseDetails)
      Dim payInfo As PWS.PaymentInfo = GetPaymentInfoFromPayment(paysubmit.Pay)
      ' go across the wire and process the payment.
      Dim svc As New PWS.PartnerWebSvcs()
      svc.Url = _endpoint
      svc.Timeout = 120000
      ' The fee call comes first; if it throws, PayCitations never runs and no payment is
      ' attempted.
      calcFeeResult = svc.CalcConvenienceFee(citations)
      Dim resp As PWS.AuthorizationReturn = svc.PayCitations(citations, payInfo)
      ' transfer attributes to the actual ret.
      ret.Amount = calcFeeResult
      ret.AuthorizationInvoice = resp.AuthorizationInvoice
      ret.AuthorizationMessage = resp.AuthorizationMessage
      ret.AuthorizationSuccess = resp.AuthorizationSuccess
      If Not paysubmit.Pay.CardNum Is Nothing AndAlso paysubmit.Pay.CardNum.Length >= 4 Then
        ret.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4)
      Else
        ret.CardLast4Digits = If(paysubmit.Pay.CardNum Is Nothing, "", paysubmit.Pay.CardNum)
      End If
      ret.CardName = paysubmit.Pay.PaidName
      ret.CardType = paysubmit.Pay.CardType
      ' serialize the entire payment transaction to an XML string.
      ret.TransactionXML = paysubmit.ToXML()
      Return ret
    Catch ex As Exception
      ret.Err = True
      ret.ErrMsg = ex.ToString()
      Return ret
    End Try
  End Function

  ' ==================================================================================
  ' ================= SECURE TRANSACTION BEHAVIOR BELOW HERE =========================
  ' ==================================================================================

  Private Function DisplayCardReaderActivePrompt() As DialogResult
    ' The modal OK/Cancel box blocks this thread while the card reader process handles the request
    ' file. Its result decides whether the response file is looked for at all.
    Dim sb As New StringBuilder
    sb.AppendLine("Follow the card reader prompts to process the payment.")
    sb.AppendLine()
    sb.AppendLine("After the card reader completes processing, click OK to continue.")
    sb.AppendLine("Click Cancel to abort the transaction.")
    Dim sCaption As String = "Benchmark"
    Return MessageBox.Show(sb.ToString, sCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
  End Function

  ''' <summary>
  ''' Yes makes the caller run another round of existence checks; No ends the search and the
  ''' transaction reports that the file was not found.
  ''' </summary>
  Private Function DisplayRetryFindResponsePrompt() As DialogResult
    Dim sb As New StringBuilder
    sb.AppendLine("The selroVio payment response file could not be found.")
    sb.AppendLine()
    sb.AppendLine("Do you want Benchmark to check for the file again?")
    Dim sCaption As String = "Benchmark"
    Return MessageBox.Show(sb.ToString, sCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
  End Function
  ''' <summary>
  ''' Reads the response file, calculates the fee and fills ret, which is passed ByRef so the secure
  ''' routine returns the same object. Read attempts run back to back, up to ten, and exceptions
  ''' from them are discarded. If every attempt fails, respxml stays Nothing.
  ''' </summary>
  Private Sub ProcessPaymentResponse(ByVal paysubmit As BMCreditCardInterface.PaySubmission, ByRef ret As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus)
    Dim respxml As String = Nothing
    Dim retriescount As Integer = 0
    Dim readfilesuccess As Boolean = False
    ' The loop stops at the first successful read or after the tenth attempt.
    While retriescount < 10 And Not readfilesuccess
      Try
        retriescount += 1
        respxml = System.IO.File.ReadAllText(_responseFilepath)
        readfilesuccess = True
      Catch

      End Try
    End While

    ' A file that could not be read and a file that was read but empty both land in the error
    ' branch below.
    If Not String.IsNullOrEmpty(respxml) Then
      ' deserialize the response XML into the response object.
      ret.TransactionXML = respxml
      ' Malformed XML or a root other than AuthResp throws from the deserializer. That exception
      ' reaches the Try in PayCasesAndCalcFeeSecure, with TransactionXML already set.
      Dim respObj As selroVioSecureAuthorizationResponse = selroVioSecureAuthorizationResponse.GetResponseObjectFromXML(respxml)

      ' the clerk has no access to the account number, so the processing fee is computed from the amount.

      Dim convenienceFee As Double = 0.0R
      ' Using disposes this client once the fee is known.
      Using soo As New PWS.PartnerWebSvcs()
        soo.Url = _endpoint
        ' The fee is computed from the pay amount and the login, or from the citations when no
        ' payment details were given, and rounded to cents, for
        ' example 3.4567 becomes 3.46. This client keeps its default timeout rather than the
        ' 120000 ms used elsewhere.
        If paysubmit.Pay IsNot Nothing Then
          convenienceFee = Math.Round(soo.CalcConvenienceFeeByAmount(paysubmit.Pay.PayAmount, _username, _password), 2)
        ElseIf paysubmit.CaseDetails IsNot Nothing Then
          convenienceFee = Math.Round(soo.CalcConvenienceFee(GetCitationArrayFromList(paysubmit.CaseDetails)), 2)
        End If
      End Using
      ' With both Pay and CaseDetails Nothing, neither fee call runs and Amount stays 0.
      ret.Amount = convenienceFee
      ' The approval code is reported as the invoice. Decision and the other response fields are
      ' not read.
      ret.AuthorizationInvoice = respObj.ApprovalCode
      ret.AuthorizationMessage = respObj.Message
      ' The success flag depends only on Message, compared case-insensitively. "Approved" or
      ' "APPROVED" gives 1; "Declined" or a missing Message gives 0.
      ret.AuthorizationSuccess = If(String.Compare(respObj.Message, "approved", True) <> 0, 0, 1)
    Else
      ' empty file.  trap this error.
      ret.Err = True
      ret.ErrMsg = "Payment response file is empty."
    End If
  End Sub
  ''' <summary>
  ''' Runs up to ten existence checks one after another and returns True at the first hit, False if
  ''' none succeed.
  ''' </summary>
  Private Function CheckForResponseFile() As Boolean
    Dim ret As Boolean = False
    For i = 0 To 9
      If System.IO.File.Exists(_responseFilepath) Then
        ret = True
        Exit For
      End If
    Next
    Return ret
  End Function

  ''' <summary>
  ''' WriteAllText creates the file or replaces an existing one.
  ''' </summary>
  Private Sub SaveXmlToRequestFile(ByVal xml As String)
    System.IO.File.WriteAllText(_requestFilepath, xml)
  End Sub
  ''' <summary>
  ''' Steps run in a fixed order: build the request XML, remove any old response, write the request,
  ''' prompt the cashier, look for the response, then process it. The Finally block deletes both
  ''' files whatever the outcome.
  ''' </summary>
  Private Function PayCasesAndCalcFeeSecure(ByVal paysubmit As BMCreditCardInterface.PaySubmission) As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus
    Dim ret As New ReturnPaymentAndCalcFeeStatus()
    Try
      ' 1. create a XML string from the payment submission.
      Dim requestxml As String = CreateSecurePaymentXmlFromPaySubmission(paysubmit)
      ' Deleting the previous response before writing the request keeps a leftover file from being
      ' read as this transaction's authorization.
      DeleteResponseFile()
      SaveXmlToRequestFile(requestxml)   ' this initiates the selroVio process.

      ' prompt the cashier that the payment processor is active and to wait
      ' until ready to continue processing this transaction.
      If DisplayCardReaderActivePrompt() = Windows.Forms.DialogResult.Cancel Then
        ' user wants to abort the payment.
        ret.Err = True
        ret.ErrMsg = "The cashier aborted the transaction."
      Else
        ' user wants to continue processing.  The response file should be ready.
        ' sit in a loop looking for the response file.
        Dim foundfile As Boolean = CheckForResponseFile()
        ' AndAlso shows the retry prompt only while the file is still missing. Each Yes runs
        ' another ten checks, and No leaves foundfile False.
        While Not foundfile AndAlso DisplayRetryFindResponsePrompt() = Windows.Forms.DialogResult.Yes
          foundfile = CheckForResponseFile()
        End While
        If foundfile Then
          ' this is where we try to read the response file into ram.
          ProcessPaymentResponse(paysubmit, ret)
        Else
          ret.Err = True
          ret.ErrMsg = "The selroVio payment response file could not be found."
        End If
      End If
      Return ret
    Catch ex As Exception
      ret.Err = True
      ret.ErrMsg = ex.ToString()
      Return ret
    Finally
      ' This runs after the return value is chosen. DeleteResponseAndRequestFiles catches its own
      ' errors, so cleanup cannot replace the result.
      DeleteResponseAndRequestFiles()
    End Try
  End Function
  ''' <summary>
  ''' Both deletes share one Try, so if deleting the response fails, the request file is not deleted
  ''' in that call.
  ''' </summary>
  Private Sub DeleteResponseAndRequestFiles()
    Try
      DeleteResponseFile()
      DeleteRequestFile()

    Catch

    End Try
  End Sub

  Private Sub DeleteResponseFile()
    If System.IO.File.Exists(_responseFilepath) Then
      System.IO.File.Delete(_responseFilepath)
    End If
  End Sub
  Private Sub DeleteRequestFile()
    If System.IO.File.Exists(_requestFilepath) Then
      System.IO.File.Delete(_requestFilepath)
    End If
  End Sub
  ''' <summary>
  ''' Builds one Charge per case and serializes the whole SendCitation tree. Nothing or an empty
  ''' case list gives an empty Charges array. Dates are written as yyyyMMdd (year, month, day, no
  ''' separators), and each Charge repeats the login credentials.
  ''' </summary>
  Private Function CreateSecurePaymentXmlFromPaySubmission(ByVal paysubmit As PaySubmission) As String
    Dim xml As String = String.Empty
    Dim sc As New selroVioSendCitation()
    sc.selroVioUploadTransaction = New selroVioUploadTransaction()
    Dim lstCharges As New List(Of selroVioCharge)
    If paysubmit.CaseDetails IsNot Nothing AndAlso paysubmit.CaseDetails.Count > 0 Then
      For Each target As CaseDetail In paysubmit.CaseDetails
        Dim chg As New selroVioCharge
        chg.CourtCode = ""
        chg.Judge = target.PaymentLocation
        chg.StPlate = Nothing
        chg.LastName = target.LastName
        ' Only the first character of the middle name is sent, so "Lee" becomes "L". An empty
        ' middle name gives Nothing, and the serializer leaves that element out, as it does for
        ' StPlate.
        chg.MI = If(Not String.IsNullOrEmpty(target.MiddleName), target.MiddleName.First().ToString(), Nothing)
        chg.FirstName = target.FirstName
        chg.User = _username
        chg.Password = _password
        chg.CaseNo = target.CaseNumber
        chg.TicketNumber = target.CitationNumber
        chg.DOB = target.DateOfBirth.ToString("yyyyMMdd")
        chg.IssueDate = target.ViolationDate.ToString("yyyyMMdd")
        chg.CourtDate = target.CourtDate.ToString("yyyyMMdd")
        chg.OffenseCode = target.Code
        chg.OffenseTxt = target.Charge
        ' MustAppear is sent as "1" for True and "0" for False.
        chg.AppearCode = If(target.MustAppear, "1", "0")
        chg.TotalFine = target.FineAmount
        chg.Address = target.Address
        chg.City = target.City
        chg.State = target.State
        chg.Zip = target.Zip
        ' The clerk ID travels as a tagged pair: ClerkID 7 becomes "ClerkID|7".
        chg.UDFIELD1 = String.Format("ClerkID|{0}", target.ClerkID)
        lstCharges.Add(chg)
      Next
    End If
    ' An empty array produces no Charge elements inside the transaction element.
    sc.selroVioUploadTransaction.Charges = lstCharges.ToArray()
    ' serialize the sendcitation object into a XML string.
    Dim ser As New XmlSerializer(GetType(selroVioSendCitation))
    Using LStringWriter As New StringWriter
      ser.Serialize(LStringWriter, sc)
      xml = LStringWriter.ToString
    End Using
    Return xml
  End Function

  ''' <summary>
  ''' Set on the first Dispose call. No resources are released, because the class holds nothing to
  ''' free.
  ''' </summary>
  Private disposedValue As Boolean = False        ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposedValue Then
    End If
    Me.disposedValue = True
  End Sub

#Region " IDisposable Support "
  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region

End Class

''' <summary>
''' Deserialization target for the response file. The root must be AuthResp, and each property reads
''' a child element of the same name as a plain string.
''' </summary>
<XmlRootAttribute("AuthResp")> _
Public Class selroVioSecureAuthorizationResponse
  Private _TransactionDateTime As String
  Private _ApprovalCode As String
  Private _ApprovedAmount As String
  Private _Decision As String
  Private _Message As String
  Private _ProcessorResponseCode As String
  Private _ReasonCode As String
  Public Property TransactionDateTime As String
    Get
      Return _TransactionDateTime
    End Get
    Set(value As String)
      _TransactionDateTime = value
    End Set
  End Property
  Public Property ApprovalCode As String
    Get
      Return _ApprovalCode
    End Get
    Set(value As String)
      _ApprovalCode = value
    End Set
  End Property
  Public Property ApprovedAmount As String
    Get
      Return _ApprovedAmount
    End Get
    Set(value As String)
      _ApprovedAmount = value
    End Set
  End Property
  Public Property Decision As String
    Get
      Return _Decision
    End Get
    Set(value As String)
      _Decision = value
    End Set
  End Property
  Public Property Message As String
    Get
      Return _Message
    End Get
    Set(value As String)
      _Message = value
    End Set
  End Property
  Public Property ProcessorResponseCode As String
    Get
      Return _ProcessorResponseCode
    End Get
    Set(value As String)
      _ProcessorResponseCode = value
    End Set
  End Property
  Public Property ReasonCode As String
    Get
      Return _ReasonCode
    End Get
    Set(value As String)
      _ReasonCode = value
    End Set
  End Property
  ''' <summary>
  ''' The object created on the first line is replaced by the deserialized one. Elements absent from
  ''' the XML leave their properties Nothing, and malformed XML throws InvalidOperationException.
  ''' </summary>
  Public Shared Function GetResponseObjectFromXML(ByVal pXml As String) As selroVioSecureAuthorizationResponse
    Dim resp As New selroVioSecureAuthorizationResponse
    Dim ser As New XmlSerializer(GetType(selroVioSecureAuthorizationResponse))
    Using reader As New StringReader(pXml)
      resp = CType(ser.Deserialize(reader), selroVioSecureAuthorizationResponse)
    End Using
    Return resp
  End Function
End Class

' classes for the secure payment request file.  In a secure payment the card is presented to a card reader,
' and the response file returns the authorization of the payment.
<XmlRootAttribute("SendCitation")> _
Public Class selroVioSendCitation
  ''' <summary>
  ''' The root is SendCitation, and this property serializes as a child element named after the
  ''' property.
  ''' </summary>
  Private _selroVioUploadTransaction As selroVioUploadTransaction
  Public Property selroVioUploadTransaction As selroVioUploadTransaction
    Get
      Return _selroVioUploadTransaction
    End Get
    Set(value As selroVioUploadTransaction)
      _selroVioUploadTransaction = value
    End Set
  End Property
End Class
''' <summary>
''' XmlElement on the array writes each item as a Charge element straight under the transaction
''' element, with no wrapping array element.
''' </summary>
Public Class selroVioUploadTransaction
  Private _Charges As selroVioCharge()
  <XmlElement("Charge")> _
  Public Property Charges As selroVioCharge()
    Get
      Return _Charges
    End Get
    Set(value As selroVioCharge())
      _Charges = value
    End Set
  End Property
End Class
''' <summary>
''' One request line per case. All values are strings, written as child elements in property order,
''' and Nothing values are omitted. The provider never sets UDFIELD2 to UDFIELD4, so they never
''' appear in its requests.
''' </summary>
Public Class selroVioCharge
  Private _CourtCode As String
  Private _Judge As String
  Private _StPlate As String
  Private _LastName As String
  Private _MI As String
  Private _FirstName As String
  Private _User As String
  Private _Password As String
  Private _CaseNo As String
  Private _TicketNumber As String
  Private _DOB As String
  Private _IssueDate As String
  Private _CourtDate As String
  Private _OffenseCode As String
  Private _OffenseTxt As String
  Private _AppearCode As String
  Private _TotalFine As String
  Private _Address As String
  Private _City As String
  Private _State As String
  Private _Zip As String
  Private _UDFIELD1 As String
  Private _UDFIELD2 As String
  Private _UDFIELD3 As String
  Private _UDFIELD4 As String

  Public Property CourtCode As String
    Get
      Return _CourtCode
    End Get
    Set(value As String)
      _CourtCode = value
    End Set
  End Property
  Public Property Judge As String
    Get
      Return _Judge
    End Get
    Set(value As String)
      _Judge = value
    End Set
  End Property
  Public Property StPlate As String
    Get
      Return _StPlate
    End Get
    Set(value As String)
      _StPlate = value
    End Set
  End Property
  Public Property LastName As String
    Get
      Return _LastName
    End Get
    Set(value As String)
      _LastName = value
    End Set
  End Property
  Public Property MI As String
    Get
      Return _MI
    End Get
    Set(value As String)
      _MI = value
    End Set
  End Property
  Public Property FirstName As String
    Get
      Return _FirstName
    End Get
    Set(value As String)
      _FirstName = value
    End Set
  End Property
  Public Property User As String
    Get
      Return _User
    End Get
    Set(value As String)
      _User = value
    End Set
  End Property
  Public Property Password As String
    Get
      Return _Password
    End Get
    Set(value As String)
      _Password = value
    End Set
  End Property
  Public Property CaseNo As String
    Get
      Return _CaseNo
    End Get
    Set(value As String)
      _CaseNo = value
    End Set
  End Property
  Public Property TicketNumber As String
    Get
      Return _TicketNumber
    End Get
    Set(value As String)
      _TicketNumber = value
    End Set
  End Property
  Public Property DOB As String
    Get
      Return _DOB
    End Get
    Set(value As String)
      _DOB = value
    End Set
  End Property
  Public Property IssueDate As String
    Get
      Return _IssueDate
    End Get
    Set(value As String)
      _IssueDate = value
    End Set
  End Property
  Public Property CourtDate As String
    Get
      Return _CourtDate
    End Get
    Set(value As String)
      _CourtDate = value
    End Set
  End Property
  Public Property OffenseCode As String
    Get
      Return _OffenseCode
    End Get
    Set(value As String)
      _OffenseCode = value
    End Set
  End Property
  Public Property OffenseTxt As String
    Get
      Return _OffenseTxt
    End Get
    Set(value As String)
      _OffenseTxt = value
    End Set
  End Property
  Public Property AppearCode As String
    Get
      Return _AppearCode
    End Get
    Set(value As String)
      _AppearCode = value
    End Set
  End Property
  Public Property TotalFine As String
    Get
      Return _TotalFine
    End Get
    Set(value As String)
      _TotalFine = value
    End Set
  End Property
  Public Property Address As String
    Get
      Return _Address
    End Get
    Set(value As String)
      _Address = value
    End Set
  End Property
  Public Property City As String
    Get
      Return _City
    End Get
    Set(value As String)
      _City = value
    End Set
  End Property
  Public Property State As String
    Get
      Return _State
    End Get
    Set(value As String)
      _State = value
    End Set
  End Property
  Public Property Zip As String
    Get
      Return _Zip
    End Get
    Set(value As String)
      _Zip = value
    End Set
  End Property
  Public Property UDFIELD1 As String
    Get
      Return _UDFIELD1
    End Get
    Set(value As String)
      _UDFIELD1 = value
    End Set
  End Property
  Public Property UDFIELD2 As String
    Get
      Return _UDFIELD2
    End Get
    Set(value As String)
      _UDFIELD2 = value
    End Set
  End Property
  Public Property UDFIELD3 As String
    Get
      Return _UDFIELD3
    End Get
    Set(value As String)
      _UDFIELD3 = value
    End Set
  End Property
  Public Property UDFIELD4 As String
    Get
      Return _UDFIELD4
    End Get
    Set(value As String)
      _UDFIELD4 = value
    End Set
  End Property
End Class
