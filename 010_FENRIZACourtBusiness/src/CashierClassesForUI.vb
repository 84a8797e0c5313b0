' Holds one entry of a split: an amount plus the payee name and address, and a small fee and
' amount pair. Each cSplitInfo points back to its cSplitCheck parent. Changing SplitAmount
' notifies the parent, and navigation requests are forwarded to the parent by index. Assigning a
' Party copies its name and current address into the editable fields. The IsValid_ functions check
' each field before the whole split is accepted.
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Imports System.Windows.Forms

''' <summary>
''' stuff needed on the data layer level for the cash register (not extending the classes)
''' </summary>
''' <remarks></remarks>


Public Class cSplitInfo : Implements IDisposable
    ''' <summary>
    ''' The constructor sets AmountAvailable through its property, so MaxSplitAmount starts equal to
    ''' pvail while SplitAmount is still 0.
    ''' </summary>
    Public Sub New(ByVal pparent As cSplitCheck, ByVal pvail As Decimal)
        Me.AmountAvailable = pvail
        Parent = pparent
    End Sub
    Public Property Parent As cSplitCheck
    Public Property MaxSplitAmount As Decimal = 0

    Private _splitAmount As Decimal = 0
    Public Property SplitAmount As Decimal
        Get
            Return _splitAmount
        End Get
        Set(value As Decimal)
            ' The parent is told only when the value really changes, so assigning the same amount
            ' again causes no callback; with no parent the value is just stored.
            If _splitAmount <> value Then
                _splitAmount = value
                If Parent IsNot Nothing Then
                    Parent.SplitAmountChanged()
                End If
            End If
        End Set
    End Property

    Public Property CheckName As String = String.Empty
    Public Property Address1 As String = String.Empty
    Public Property Address2 As String = String.Empty
    Public Property City As String = String.Empty
    Public Property State As String = String.Empty
    Public Property Zip As String = String.Empty
    Public Property PartyID As Integer = 0

    Private _party As cParty = Nothing
    Public Property Party As cParty
        Get
            Return _party
        End Get
        Set(value As cParty)
            _party = value
            If _party IsNot Nothing Then
                Me.PartyID = _party.ID
                Me.CheckName = _party.GetFormattedCheckName(enumCheckNameFormat.ProperName)
                ' When the party has no current address, the address fields keep whatever they
                ' held before rather than being cleared.
                If _party.CurrentAddress IsNot Nothing Then
                    With _party.CurrentAddress
                        Me.Address1 = .Address1
                        Me.Address2 = .Address2
                        Me.City = .City
                        Me.State = .State
                        Me.Zip = .Zip
                    End With
                End If
            Else
                ' Assigning Nothing to an Integer stores 0, so a cleared split has PartyID 0 and
                ' empty name and address fields.
                Me.PartyID = Nothing
                Me.CheckName = String.Empty
                Me.Address1 = String.Empty
                Me.Address2 = String.Empty
                Me.City = String.Empty
                Me.State = String.Empty
                Me.Zip = String.Empty
            End If
        End Set
    End Property
    Public Property Index As Integer = 0
    Private _amountAvailable As Decimal = 0
    Public Property AmountAvailable As Decimal
        Get
            Return _amountAvailable
        End Get
        Set(value As Decimal)
            _amountAvailable = value
            ' MaxSplitAmount is recomputed only here: with SplitAmount 40 and 60 still available,
            ' the split may go up to 100. Changing SplitAmount alone does not update it.
            MaxSplitAmount = SplitAmount + _amountAvailable
        End Set
    End Property
    Public ReadOnly Property ShowPrevious As Boolean
        Get
            Return Index > 0
        End Get
    End Property
    Public ReadOnly Property ShowNext As Boolean
        Get
            ' With three splits, indexes 0 and 1 show Next and index 2 does not; without a parent
            ' there is never a Next.
            Return Parent IsNot Nothing AndAlso Index < Parent.Splits.Count - 1
        End Get
    End Property
    ''' <summary>
    ''' Navigation is handed to the parent, which holds the Splits list; without a parent the call
    ''' does nothing.
    ''' </summary>
    Public Sub ShowSplitInfo(ByVal index As Integer)
        If Parent IsNot Nothing Then
            Parent.ShowSplitInfo(index)
        End If
    End Sub

#Region " Is Valid Properties "
    Public Function IsValid_CheckName() As Boolean
        Return CheckName.Trim.Length > 0
    End Function
    Public Function IsValid_Address1() As Boolean
        Return Address1.Trim.Length > 0
    End Function
    Public Function IsValid_Address2() As Boolean
        Return True 'always valid
    End Function
    Public Function IsValid_City() As Boolean
        Return City.Trim.Length > 0
    End Function
    Public Function IsValid_State() As Boolean
        Return State.Trim.Length > 0
    End Function
    Public Function IsValid_Zip() As Boolean
        Return Zip.Trim.Length > 0
    End Function
    Public Function IsValid_SplitAmount() As Boolean
        ' The amount must be positive and no more than MaxSplitAmount; with a maximum of 100, an
        ' amount of 100 passes and 100.01 fails.
        Return SplitAmount > 0 AndAlso SplitAmount <= MaxSplitAmount
    End Function
#End Region

    ''' <summary>
    ''' Besides every field rule, the split counts as valid only once AmountAvailable has reached
    ''' exactly 0.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return IsValid_CheckName() AndAlso
                IsValid_Address1() AndAlso
                IsValid_Address2() AndAlso
                IsValid_City() AndAlso
                IsValid_State() AndAlso
                IsValid_Zip() AndAlso
                IsValid_SplitAmount() AndAlso
                AmountAvailable = 0
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Parent = Nothing
                If _party IsNot Nothing Then
                    _party.Dispose()
                    _party = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Pairs a fee identifier with an amount and carries no logic of its own.
''' </summary>
Public Class cReclaimInfo
    Public Property FeeID As Int32 = 0
    Public Property Amount As Decimal = 0
End Class
