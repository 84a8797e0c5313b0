' One card charge of the suite's card-charging library (FENRIZA.CreditCharge) and the gateway's
' answer to it.
Imports System.Globalization
Imports System.Xml
Imports FENRIZA.CreditCharge.Common.Enums

Namespace FENRIZA.CreditCharge.Business

    ''' <summary>
    ''' The strings default to "", so a response built with only some fields still writes empty
    ''' elements rather than failing; Approved defaults to False.
    ''' </summary>
    Public Class TransactionResponse
        Public Property Approved As Boolean
        Public Property ResponseCode As String = String.Empty
        Public Property AuthorizationCode As String = String.Empty
        Public Property Message As String = String.Empty
    End Class

    Public Class Transaction
        Public Property LastName As String
        Public Property FirstName As String
        Public Property CardType As eCardType
        Public Property CardNumber As String
        Public Property ExpMonth As String
        Public Property ExpYear As String
        Public Property Amount As Decimal
        Public Property FeeAmount As Decimal
        Public Property CVV As String
        Public Property Zip As String
        ''' <summary>
        ''' Each Transaction gets its own list, which can be added to but not replaced. Pairs are
        ''' written in the order they were added, and duplicate keys each get their own element.
        ''' </summary>
        Public ReadOnly Property AdditionalInfo As New List(Of KeyValuePair(Of String, String))
        ''' <summary>Nothing until the gateway has answered.</summary>
        Public Property TransactionResponse As TransactionResponse

        ''' <summary>
        ''' The transaction as a record to keep: the card number is cut to its last four digits and
        ''' the CVV is left out.
        ''' </summary>
        Public Function ToXML() As String
            ' This is the record form, built with forGateway False: it holds the masked card
            ' number, no CVV, and the answer when one exists.
            Return BuildXml(False).OuterXml
        End Function

        ''' <summary>The transaction element: with forGateway, as sent to the gateway with the full card data; otherwise as ToXML keeps it.</summary>
        Friend Function BuildXml(ByVal forGateway As Boolean) As XmlDocument
            Dim doc As New XmlDocument()
            Dim root As XmlElement = doc.CreateElement("Transaction")
            doc.AppendChild(root)
            Add(root, "LastName", LastName)
            Add(root, "FirstName", FirstName)
            ' Writes the enum name, such as "MASTERCARD" for 2. A number outside the enum would be
            ' written as its digits.
            Add(root, "CardType", CardType.ToString())
            ' Only the gateway form carries the full card number and the CVV; the other form never
            ' writes a CVV element.
            If forGateway Then
                Add(root, "CardNumber", CardNumber)
                Add(root, "CVV", CVV)
            Else
                Dim num As String = If(CardNumber, String.Empty)
                ' Keeps the last four characters: "5555555555554444" gives "4444". A shorter value
                ' such as "123" is kept whole, and Nothing gives "".
                Add(root, "CardNumber", If(num.Length >= 4, num.Substring(num.Length - 4), num))
            End If
            Add(root, "ExpMonth", ExpMonth)
            Add(root, "ExpYear", ExpYear)
            ' F2 in the invariant culture always uses a period and two places, so 42.5 is written
            ' as "42.50" whatever the machine's culture.
            Add(root, "Amount", Amount.ToString("F2", CultureInfo.InvariantCulture))
            Add(root, "FeeAmount", FeeAmount.ToString("F2", CultureInfo.InvariantCulture))
            Add(root, "Zip", Zip)
            ' The AdditionalInfo element is written even when there are no pairs.
            Dim info As XmlElement = doc.CreateElement("AdditionalInfo")
            root.AppendChild(info)
            For Each kv As KeyValuePair(Of String, String) In AdditionalInfo
                Dim item As XmlElement = doc.CreateElement("Info")
                item.SetAttribute("Key", kv.Key)
                item.InnerText = If(kv.Value, String.Empty)
                info.AppendChild(item)
            Next
            ' The response is added only to the record form, and only once Charge has stored an
            ' answer.
            If Not forGateway AndAlso TransactionResponse IsNot Nothing Then
                Dim resp As XmlElement = doc.CreateElement("TransactionResponse")
                root.AppendChild(resp)
                Add(resp, "Approved", If(TransactionResponse.Approved, "true", "false"))
                Add(resp, "ResponseCode", TransactionResponse.ResponseCode)
                Add(resp, "AuthorizationCode", TransactionResponse.AuthorizationCode)
                Add(resp, "Message", TransactionResponse.Message)
            End If
            Return doc
        End Function

        ''' <summary>
        ''' Nothing becomes an empty element. InnerText escapes markup characters, so values cannot
        ''' break the document.
        ''' </summary>
        Private Shared Sub Add(ByVal parent As XmlElement, ByVal name As String, ByVal value As String)
            Dim el As XmlElement = parent.OwnerDocument.CreateElement(name)
            el.InnerText = If(value, String.Empty)
            parent.AppendChild(el)
        End Sub
    End Class

End Namespace
