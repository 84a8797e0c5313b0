''' <summary>
''' Holds the name, address and amounts for a refund, along with a running total per fee. The cCase
''' constructor copies the first defendant's check-formatted name and party ID. It copies the
''' address only when that party has a case party address whose first entry has a PartyAddress. With
''' no first defendant, every field keeps its empty default. AddAmount adds into colFeeAmounts by
''' fee ID, so adding 10 and then 5 for fee 7 leaves 15. Amount and UseInfo are plain stored values
''' and are not worked out from that dictionary.
''' </summary>
Public Class cRefundInfo
    Private _partyID As Integer = 0
    Private _name As String = String.Empty
    Private _address1 As String = String.Empty
    Private _address2 As String = String.Empty
    Private _city As String = String.Empty
    Private _state As String = String.Empty
    Private _zip As String = String.Empty
    Private _useinfo As Boolean = False
    Private _amount As Decimal = 0
    Private _feecolamounts As New Generic.Dictionary(Of Integer, Decimal)

    Public Sub New()
    End Sub
    Public Sub New(pcase As cCase)
        If pcase.FirstDefendant IsNot Nothing Then
            Name = pcase.FirstDefendant.Party.GetFormattedCheckName(enumCheckNameFormat.ProperName)
            PartyID = pcase.FirstDefendant.PartyID
            If pcase.CaseParties.GetByPartyID(pcase.FirstDefendantID) IsNot Nothing AndAlso pcase.CaseParties.GetByPartyID(pcase.FirstDefendantID).CasePartyAddresses.Count > 0 Then
                Dim casepartyaddress As cCasePartyAddress = pcase.CaseParties.GetByPartyID(pcase.FirstDefendantID).CasePartyAddresses.Items(0)
                If casepartyaddress.PartyAddress IsNot Nothing Then
                    With casepartyaddress.PartyAddress
                        Address1 = .Address1
                        Address2 = .Address2
                        City = .City
                        State = .State
                        Zip = .Zip
                    End With
                End If
            End If
        End If
    End Sub
    Public ReadOnly Property colFeeAmounts As Generic.Dictionary(Of Integer, Decimal)
        Get
            Return _feecolamounts
        End Get
    End Property
    Public Property Amount() As Decimal
        Get
            Return _amount
        End Get
        Set(value As Decimal)
            _amount = value
        End Set
    End Property
    Public Property PartyID() As Integer
        Get
            Return _partyID
        End Get
        Set(value As Integer)
            _partyID = value
        End Set
    End Property
    Public Property UseInfo() As Boolean
        Get
            Return _useinfo
        End Get
        Set(value As Boolean)
            _useinfo = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
    Public Property Address1() As String
        Get
            Return _address1
        End Get
        Set(value As String)
            _address1 = value
        End Set
    End Property
    Public Property Address2() As String
        Get
            Return _address2
        End Get
        Set(value As String)
            _address2 = value
        End Set
    End Property
    Public Property City() As String
        Get
            Return _city
        End Get
        Set(value As String)
            _city = value
        End Set
    End Property
    Public Property State() As String
        Get
            Return _state
        End Get
        Set(value As String)
            _state = value
        End Set
    End Property
    Public Property Zip() As String
        Get
            Return _zip
        End Get
        Set(value As String)
            _zip = value
        End Set
    End Property
    Public Sub AddAmount(feeid As Integer, amount As Decimal)
        If Not colFeeAmounts.ContainsKey(feeid) Then
            colFeeAmounts.Add(feeid, amount)
        Else
            colFeeAmounts(feeid) += amount
        End If
    End Sub
End Class
