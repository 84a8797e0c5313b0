' The suite's card-charging client (FENRIZA.CreditCharge): builds one card transaction and posts
' it to the card gateway at the endpoint it was given.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports FENRIZA.CreditCharge.Common.Enums

Namespace FENRIZA.CreditCharge.Business

    ''' <summary>
    ''' Holds the gateway credentials and endpoint for its whole life. CreateTransaction has to run
    ''' before AddAdditionalInfo or Charge, both of which throw while Transaction is Nothing. Charge
    ''' then stores the gateway's answer on that same Transaction, so ToXML can record it
    ''' afterwards.
    ''' </summary>
    Public Class Charge
        Implements IDisposable

        ''' <summary>
        ''' The user name and password travel inside the XML body as Username and Password elements,
        ''' not as HTTP credentials; Nothing is sent as an empty element.
        ''' </summary>
        Private ReadOnly _username As String
        Private ReadOnly _password As String
        Private ReadOnly _endpoint As String
        ''' <summary>
        ''' Set only by Dispose and checked only by Charge. After Dispose, AddAdditionalInfo still
        ''' throws InvalidOperationException, because Dispose clears Transaction.
        ''' </summary>
        Private _disposed As Boolean

        ''' <summary>The transaction built by CreateTransaction; Nothing before.</summary>
        Public Property Transaction As Transaction

        ''' <summary>Milliseconds to wait for the gateway.</summary>
        Public Property Timeout As Integer = 120000

        ''' <summary>
        ''' Nothing is checked here: an empty or blank endpoint is rejected only when Charge runs.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)
            _username = username
            _password = password
            _endpoint = endpoint
        End Sub

        ''' <summary>Starts a new transaction; any earlier one and its answer are dropped.</summary>
        Public Sub CreateTransaction(ByVal lastName As String, ByVal firstName As String, ByVal cardType As eCardType,
                                     ByVal cardNumber As String, ByVal expMonth As String, ByVal expYear As String,
                                     ByVal amount As Decimal, ByVal feeAmount As Decimal, ByVal cvv As String, ByVal zip As String)
            ' Replaces the object outright, so the AdditionalInfo pairs and TransactionResponse of
            ' an earlier transaction are not carried over.
            Transaction = New Transaction With {
                .LastName = lastName, .FirstName = firstName, .CardType = cardType, .CardNumber = cardNumber,
                .ExpMonth = expMonth, .ExpYear = expYear, .Amount = amount, .FeeAmount = feeAmount,
                .CVV = cvv, .Zip = zip}
        End Sub

        ''' <summary>Adds a key/value pair (such as the receipt number) to the transaction.</summary>
        Public Sub AddAdditionalInfo(ByVal key As String, ByVal value As String)
            If Transaction Is Nothing Then Throw New InvalidOperationException("CreateTransaction must be called first.")
            Transaction.AdditionalInfo.Add(New KeyValuePair(Of String, String)(key, value))
        End Sub

        ''' <summary>
        ''' Posts the transaction to the gateway and keeps its answer in
        ''' Transaction.TransactionResponse. Returns True only when the gateway approved it.
        ''' Transport errors and unreadable answers throw.
        ''' </summary>
        Public Function Charge() As Boolean
            ' The checks run in this order, so a disposed instance reports ObjectDisposedException
            ' even when no transaction exists.
            If _disposed Then Throw New ObjectDisposedException(NameOf(Charge))
            If Transaction Is Nothing Then Throw New InvalidOperationException("CreateTransaction must be called first.")
            If String.IsNullOrWhiteSpace(_endpoint) Then Throw New InvalidOperationException("No card gateway endpoint is set.")

            ' The request is a ChargeRequest root holding Username, Password and then the
            ' Transaction element, which carries the full card number and CVV.
            Dim request As New XmlDocument()
            Dim root As XmlElement = request.CreateElement("ChargeRequest")
            request.AppendChild(root)
            Dim user As XmlElement = request.CreateElement("Username")
            user.InnerText = If(_username, String.Empty)
            root.AppendChild(user)
            Dim pwd As XmlElement = request.CreateElement("Password")
            pwd.InnerText = If(_password, String.Empty)
            root.AppendChild(pwd)
            ' The Transaction element belongs to another XmlDocument, and ImportNode copies it
            ' into this one; appending the foreign node directly would throw ArgumentException.
            root.AppendChild(request.ImportNode(Transaction.BuildXml(True).DocumentElement, True))

            ' ContentLength has to be the byte count of the UTF-8 body, not the character count,
            ' because non-ASCII names take more than one byte.
            Dim body As Byte() = Encoding.UTF8.GetBytes(request.OuterXml)
            Dim wr As HttpWebRequest = DirectCast(WebRequest.Create(_endpoint), HttpWebRequest)
            wr.Method = "POST"
            wr.ContentType = "text/xml; charset=utf-8"
            ' HttpWebRequest applies this limit to both GetRequestStream and GetResponse; when it
            ' runs out they throw WebException.
            wr.Timeout = Timeout
            wr.ContentLength = body.Length
            Using rs As Stream = wr.GetRequestStream()
                rs.Write(body, 0, body.Length)
            End Using

            Dim reply As String
            ' GetResponse throws WebException on an error HTTP status, so such replies never reach
            ' the parsing below.
            Using resp As HttpWebResponse = DirectCast(wr.GetResponse(), HttpWebResponse)
                Using sr As New StreamReader(resp.GetResponseStream(), Encoding.UTF8)
                    reply = sr.ReadToEnd()
                End Using
            End Using

            Dim doc As New XmlDocument()
            ' A reply that is not well-formed XML throws XmlException here, before any answer is
            ' stored.
            doc.LoadXml(reply)
            ' Approved is set only when the element's text is "true" in any case. "TRUE" approves,
            ' while "1" or a missing element (text "") leaves it False.
            Dim answer As New TransactionResponse With {
                .Approved = String.Equals(NodeText(doc, "Approved"), "true", StringComparison.OrdinalIgnoreCase),
                .ResponseCode = NodeText(doc, "ResponseCode"),
                .AuthorizationCode = NodeText(doc, "AuthorizationCode"),
                .Message = NodeText(doc, "Message")}
            ' The answer is stored before returning, so a declined reply is kept on the
            ' transaction just like an approval.
            Transaction.TransactionResponse = answer
            Return answer.Approved
        End Function

        Private Shared Function NodeText(ByVal doc As XmlDocument, ByVal name As String) As String
            ' The "//" path matches the first element with this name anywhere in the reply, at any
            ' depth; a missing element gives "".
            Dim node As XmlNode = doc.SelectSingleNode("//" & name)
            Return If(node Is Nothing, String.Empty, node.InnerText)
        End Function

        ''' <summary>
        ''' No network resource is held between calls, so Dispose only marks the instance and drops
        ''' the transaction.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _disposed = True
            Transaction = Nothing
        End Sub
    End Class

End Namespace
