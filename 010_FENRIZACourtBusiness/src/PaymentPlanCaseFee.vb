' Links a payment plan to individual case fees. The collection sums amounts across its rows, and
' each row loads its case fee lazily through the global case cache. A row converts between a
' percentage of the fee's effective outstanding amount and a fixed amount. Changing a row's
' TotalAmount resets its AmountOutstanding through the change handler, so the conversion methods
' also reset it.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblPaymentPlanCaseFee table has no MS_Description Extended Property) - Collection of cPaymentPlanCaseFee objects for tblPaymentPlanCaseFee Table")> _
Public Class cPaymentPlanCaseFees
    Inherits cBasePaymentPlanCaseFees


#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Extra Methods"

    ''' <summary>
    ''' Each item is rounded to cents before it is added. For example, 1.005 and 2.005 give 1.01 +
    ''' 2.01 = 3.02, where rounding the sum would give 3.01. An Items list that is Nothing gives 0.
    ''' </summary>
    Public Function TotalAmount() As Decimal
        Dim nRet As Decimal = 0D
        If Not Me.Items Is Nothing Then
            nRet = Me.Items.Sum(Function(x) Math.Round(x.TotalAmount, 2, MidpointRounding.AwayFromZero))
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' Same per-item rounding as TotalAmount, applied to AmountOutstanding. An Items list that is
    ''' Nothing gives 0.
    ''' </summary>
    Public Function TotalAmountOutstanding() As Decimal
        Dim nRet As Decimal = 0D
        If Not Me.Items Is Nothing Then
            nRet = Me.Items.Sum(Function(x) Math.Round(x.AmountOutstanding, 2, MidpointRounding.AwayFromZero))
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' Sums restitution only for fees marked as assessed; unassessed fees add nothing. Each row's
    ''' CaseFee read may load that fee if it is not cached yet.
    ''' </summary>
    Public Function RestitutionAmountOutstanding() As Decimal
        Dim nRet As Decimal = 0D

        Dim x As cPaymentPlanCaseFee
        For Each x In Me
            If x.CaseFee.Assessed Then
                nRet = Decimal.Add(nRet, x.CaseFee.RestitutionAmountOutstanding)
            End If
        Next

        Return nRet
    End Function

#End Region

End Class


<System.ComponentModel.Description("(tblPaymentPlanCaseFee table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanCaseFee Table")> _
Public Class cPaymentPlanCaseFee
    Inherits cBasePaymentPlanCaseFee

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Virtual Properties to Load from other DB tables - ByRef"

    ''' <summary>
    ''' Cached case fee. The CaseFee getter reloads it whenever it is Nothing or its ID no longer
    ''' equals _CaseFeeID.
    ''' </summary>
    Private _CaseFee As cCaseFee = Nothing

    Public Property CaseFee() As cCaseFee
        Get
            ' After CaseFeeID changes, the next read fetches the matching fee instead of returning
            ' the old one.
            If _CaseFee Is Nothing OrElse _CaseFee.CaseFeeID <> Me._CaseFeeID Then
                LoadCaseFee()
            End If
            Return _CaseFee
        End Get
        Set(ByVal value As cCaseFee)
            ' Setting Nothing clears the cache but leaves CaseFeeID as it is, so the next read
            ' loads the fee for the old ID again.
            _CaseFee = value
            If Not _CaseFee Is Nothing Then
                ' CaseFeeID is changed through the property, not the field, and only when the ID
                ' differs.
                If _CaseFeeID <> _CaseFee.CaseFeeID Then
                    Me.CaseFeeID = _CaseFee.CaseFeeID
                End If
            End If
        End Set
    End Property

#End Region

#Region "Extra Properties"

    Private _PaymentPlan As cPaymentPlan

    ''' <summary>
    ''' Found on first use from the parent collection's owner, and only when that owner is a
    ''' cPaymentPlan. A row with no such parent gets Nothing, and the lookup runs again on the next
    ''' read.
    ''' </summary>
    Public ReadOnly Property PaymentPlan() As cPaymentPlan
        Get
            If _PaymentPlan Is Nothing Then
                If Not Me.ParentCollection Is Nothing Then
                    If Not Me.ParentCollection.ParentItem Is Nothing Then
                        If TypeOf Me.ParentCollection.ParentItem Is cPaymentPlan Then
                            _PaymentPlan = Me.ParentCollection.ParentItem
                        End If
                    End If
                End If
            End If
            Return _PaymentPlan
        End Get
    End Property

    ''' <summary>
    ''' Reads CaseFee with no Nothing check, so the row's fee must be loadable. An unassessed fee
    ''' gives 0.
    ''' </summary>
    Public ReadOnly Property RestitutionAmountOutstanding() As Decimal
        Get
            If Not Me.CaseFee.Assessed Then
                Return 0D
            Else
                Return Me.CaseFee.RestitutionAmountOutstanding
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Resolves the case that owns the fee, opens it through the global case cache, and takes the
    ''' fee from that case's fee list. If no case is found or the case cannot be opened, _CaseFee is
    ''' left as it was, so the getter can still return Nothing.
    ''' </summary>
    Public Sub LoadCaseFee()
        Dim iCaseID As Integer = cCaseFee.GetCaseIDFromCaseFeeID(_CaseFeeID)
        If iCaseID > 0 Then
            Dim c As cCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
            If Not c Is Nothing Then
                _CaseFee = c.CaseFees.GetByCaseFeeID(_CaseFeeID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Percentage is the share of the fee's effective outstanding amount, rounded to two places.
    ''' For example, 50 of 200 gives 25.00. If the fee is missing or has nothing outstanding,
    ''' Percentage is left unchanged, and the zero check prevents a division by zero.
    ''' </summary>
    Public Sub UpdatePercentageFromAmount()
        If Me.TotalAmount > 0 Then
            If Not Me.CaseFee Is Nothing AndAlso Me.CaseFee.EffectiveAmountOutstanding <> 0D Then
                Me.Percentage = Math.Round(Me.TotalAmount / Me.CaseFee.EffectiveAmountOutstanding * 100, 2, MidpointRounding.AwayFromZero)
            End If
        Else
            Me.Percentage = 0D
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse of UpdatePercentageFromAmount. For example, 33.33 percent of 200 gives
    ''' 66.66. A percentage of zero or below sets TotalAmount to 0, and a missing fee leaves
    ''' TotalAmount unchanged. Setting TotalAmount here also resets AmountOutstanding through the
    ''' change handler below.
    ''' </summary>
    Public Sub UpdateAmountFromPercentage()
        If Percentage > 0 Then
            If Not Me.CaseFee Is Nothing Then
                Me.TotalAmount = Math.Round(Me.CaseFee.EffectiveAmountOutstanding * (Me.Percentage / 100), 2, MidpointRounding.AwayFromZero)
            End If
        Else
            Me.TotalAmount = 0D
        End If
    End Sub

#Region "Extra Business Rules"

    ''' <summary>
    ''' Keeps AmountOutstanding equal to TotalAmount whenever a TotalAmount change is reported.
    ''' While SuppressDirty is set, the handler does nothing, so AmountOutstanding keeps the value
    ''' it was given.
    ''' </summary>
    Private Sub cPaymentPlanCaseFee_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        If Me.SuppressDirty Then
            Exit Sub
        End If
        Select Case e.PropertyName
            Case "TotalAmount"
                Me.AmountOutstanding = Me.TotalAmount
        End Select
    End Sub

#End Region

End Class
