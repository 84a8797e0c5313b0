Imports System.ComponentModel

''' <summary>
''' (tblCaseRedemption table has no MS_Description Extended Property) - Individual Row Class for the tblCaseRedemption Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseRedemption table has no MS_Description Extended Property) - Individual Row Class for the tblCaseRedemption Table")>
Public Class cCaseRedemption
    Inherits cBaseCaseRedemption

#Region "Constructors"

    ''' <summary>
    ''' Use this constructor: the database and global object passed here go to the base class.
    ''' The parameterless form below is marked Obsolete and is not meant to be called.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Properties"

    Private _ParentCase As cCase = Nothing
    ''' <summary>
    ''' Resolves the owning case. If the collection's parent item is a cCase, that item is
    ''' returned as is and is not kept in _ParentCase, so each read checks the collection again.
    ''' Otherwise the case is opened by CaseID and cached.
    ''' </summary>
    Public ReadOnly Property ParentCase() As cCase
        Get
            If IsNothing(_ParentCase) Then
                If Not IsNothing(ParentCollection) Then
                    If Not IsNothing(ParentCollection.ParentItem) Then
                        If TypeOf ParentCollection.ParentItem Is cCase Then
                            Return ParentCollection.ParentItem
                        End If
                    End If
                End If
            End If
            ' Only reached when the collection gave no case. A CaseID of 0 or less leaves the
            ' result Nothing.
            If IsNothing(_ParentCase) AndAlso CaseID > 0 Then _ParentCase = GlobalClass.OpenGlobalCase(CaseID)
            Return _ParentCase
        End Get
    End Property

    ''' <summary>
    ''' Accrued interest spread evenly over the interest days, for example 300.00 over 30 days
    ''' gives 10.00 a day. The result is 0 when InterestDays is 0 or less, which also keeps the
    ''' division from dividing by zero.
    ''' </summary>
    Public ReadOnly Property ImpliedPerDiem As Decimal
        Get
            Dim Result As Decimal = 0.0D
            If InterestDays > 0 Then
                Result = (AccruedInterestAmount / InterestDays)
            End If
            Return Result
        End Get
    End Property

    Public ReadOnly Property PartyDisplayName As String 'Party Name - depends on type
        Get
            Dim Result As String = String.Empty
            If PartyID > 0 Then
                Result = cParty.GetPartyDisplayName(PartyID)
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Sum over an empty holder fee collection is 0.
    ''' </summary>
    Public ReadOnly Property TotalHolderFeeAmount As Decimal
        Get
            'NOTE: assumes holder fees that have been imported should actually be added to actual redemption amount
            Return CaseRedemptionHolderFees.Sum(Function(x) x.FeeAmount)
        End Get
    End Property

    ''' <summary>
    ''' Needs both a finalizing user and a finalize date. Either one alone leaves the row
    ''' unfinalized.
    ''' </summary>
    Public ReadOnly Property IsFinalized As Boolean
        Get
            Return (FinalizeByUserID > 0 AndAlso FinalizeDate > Date.MinValue)
        End Get
    End Property

    ''' <summary>
    ''' The parent case's "REDEMPTION FUNDS RECEIVED" fee whose source table name and source ID
    ''' point back to this redemption. Nothing when there is no parent case, the fee code is not
    ''' set up, or no such fee exists.
    ''' </summary>
    Public ReadOnly Property FundsReceivedFee As cCaseFee
        Get
            Dim Result As cCaseFee = Nothing
            If Not IsNothing(ParentCase) AndAlso Not IsNothing(ParentCase.CaseFees) Then
                Dim FundsReceivedFeeCode As cFee = GlobalClass.Fees.GetByFeeCode("REDEMPTION FUNDS RECEIVED")
                If Not IsNothing(FundsReceivedFeeCode) Then
                    Result = ParentCase.CaseFees.Where(Function(x) x.FeeID = FundsReceivedFeeCode.FeeID AndAlso x.SourceTableName = Me.GetTableName AndAlso x.SourceTableID = CaseRedemptionID).FirstOrDefault()
                End If
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Date.MinValue when there is no parent case or no COR recording for this redemption.
    ''' </summary>
    Public ReadOnly Property CORRecordedDate As Date
        Get
            Dim Result As Date = Date.MinValue
            If Not IsNothing(ParentCaseRedemptions) AndAlso Not IsNothing(ParentCaseRedemptions.ParentCase) Then
                Dim CaseRecording As cCaseRecording = ParentCaseRedemptions.ParentCase.GetRecording("COR", True, CaseRedemptionID)
                If Not IsNothing(CaseRecording) Then
                    Result = CaseRecording.RecordingDate
                End If
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Empty string in the same cases where CORRecordedDate gives Date.MinValue.
    ''' </summary>
    Public ReadOnly Property CORInstrumentNumber As String
        Get
            Dim Result As String = String.Empty
            If Not IsNothing(ParentCaseRedemptions) AndAlso Not IsNothing(ParentCaseRedemptions.ParentCase) Then
                Dim CaseRecording As cCaseRecording = ParentCaseRedemptions.ParentCase.GetRecording("COR", True, CaseRedemptionID)
                If Not IsNothing(CaseRecording) Then
                    Result = CaseRecording.InstrumentNumber
                End If
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Days from payment receipt to the end of the redemption period. The result is 0 when no
    ''' payment date is set or when payment came on or after the end date, so only early payment
    ''' yields refund days.
    ''' </summary>
    Public ReadOnly Property RefundDays As Integer
        Get
            Dim Result As Integer = 0
            If RedemptionPaymentReceivedDate > Date.MinValue AndAlso RedemptionPaymentReceivedDate < RedemptionEndDate Then
                Result = GlobalClass.GetDateDiff(RedemptionPaymentReceivedDate, RedemptionEndDate)
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Interest not earned because of early payment, at the implied per-diem. For example,
    ''' 300.00 accrued over 30 days and paid 5 days early gives 10.00 * 5 = 50.00. The result is
    ''' 0 unless both day counts are positive.
    ''' </summary>
    Public ReadOnly Property RefundAmount As Decimal
        Get
            Dim Result As Decimal = 0.0D
            If InterestDays > 0 AndAlso RefundDays > 0 Then
                Result = (AccruedInterestAmount / InterestDays) * RefundDays
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' For example, 10,000.00 due less a 50.00 refund and 25.00 of public trustee fees gives
    ''' 9,925.00.
    ''' </summary>
    Public ReadOnly Property ActualRedemptionAmount As Decimal
        Get
            Return FinalRedemptionAmountDue - RefundAmount - PublicTrusteeFees
        End Get
    End Property

    ''' <summary>
    ''' Days from the latest SOLD, SOLD 3RD PARTY or SOLD TO LENDER event to RedemptionEndDate.
    ''' Needs a parent case with at least one such event.
    ''' </summary>
    Public ReadOnly Property FullInterestDays As Integer
        'NOTE: these days should always end at the end of the current Redemption period
        Get
            Return GlobalClass.GetDateDiff(ParentCase.GetMaxEventByCourtResults(New String() {"SOLD", "SOLD 3RD PARTY", "SOLD TO LENDER"}).CaseStartDateTime, RedemptionEndDate)
        End Get
    End Property

    Private _PriorRedeemers As IEnumerable(Of cCaseRedemption) = Nothing
    ''' <summary>
    ''' Other redemptions on the same case that have a lower Priority and a payment received
    ''' date, in ascending Priority. Gives Nothing, not an empty list, when the parent
    ''' collection holds one item or fewer, so callers must check for Nothing.
    ''' </summary>
    Public ReadOnly Property PriorRedeemers As IEnumerable(Of cCaseRedemption)
        Get
            Dim Result As IEnumerable(Of cCaseRedemption) = Nothing
            If Not IsNothing(ParentCaseRedemptions) AndAlso ParentCaseRedemptions.Count > 1 Then
                Result = ParentCaseRedemptions.Where(Function(x) x.CaseRedemptionID <> Me.CaseRedemptionID AndAlso x.Priority < Priority AndAlso x.RedemptionPaymentReceivedDate <> Date.MinValue).OrderBy(Function(x) x.Priority).ToList()
            End If
            Return Result
        End Get
    End Property

    Private _MostRecentPriorRedeemer As cCaseRedemption = Nothing
    ''' <summary>
    ''' The last entry of PriorRedeemers, that is, the one with the highest Priority below this
    ''' one. Each read rebuilds the PriorRedeemers list.
    ''' </summary>
    Public ReadOnly Property MostRecentPriorRedeemer As cCaseRedemption
        Get
            Dim Result As cCaseRedemption = Nothing
            If Not IsNothing(PriorRedeemers) AndAlso PriorRedeemers.Count > 0 Then
                Result = PriorRedeemers.LastOrDefault()
            End If
            Return Result
        End Get
    End Property

    Public ReadOnly Property MostRecentPriorRedeemerLienAmount As Decimal
        Get
            Dim Result As Decimal = 0D
            If Not IsNothing(MostRecentPriorRedeemer) Then
                Result = MostRecentPriorRedeemer.LienAmount
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' The prior redeemer's amount due less its public trustee fees. Unlike
    ''' ActualRedemptionAmount, no refund is subtracted.
    ''' </summary>
    Public ReadOnly Property MostRecentPriorRedeemerRedemptionAmount As Decimal
        Get
            Dim Result As Decimal = 0D
            If Not IsNothing(MostRecentPriorRedeemer) Then
                Result = MostRecentPriorRedeemer.FinalRedemptionAmountDue - MostRecentPriorRedeemer.PublicTrusteeFees
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Uses this redemption's FullInterestDays with the prior redeemer's per-diem. For example,
    ''' 90 days at 4.00 gives 360.00.
    ''' </summary>
    Public ReadOnly Property MostRecentPriorRedeemerInterest As Decimal
        Get
            Dim Result As Decimal = 0D
            If Not IsNothing(MostRecentPriorRedeemer) Then
                Result = FullInterestDays * MostRecentPriorRedeemer.InterestPerDiem
            End If
            Return Result
        End Get
    End Property

    Public ReadOnly Property OtherPriorRedeemerInterest As Decimal
        'NOTE: interest days for these previous redemptions is sum of days between payment received date of each redemption and the end date of the previous redemption
        Get
            Dim Result As Decimal = 0D
            If Not IsNothing(MostRecentPriorRedeemer) Then
                ' Walks back along the chain of earlier redeemers, starting from the one
                ' before the most recent. The total is 0 when there is no prior redeemer.
                Result = OtherPriorRedeemerInterest_Rec(MostRecentPriorRedeemer, MostRecentPriorRedeemer.MostRecentPriorRedeemer, Result)
            End If
            Return Result
        End Get
    End Property

    Public ReadOnly Property PriorRedeemersInterest As Decimal
        Get
            Dim Result As Decimal = 0D
            Result = MostRecentPriorRedeemerInterest + OtherPriorRedeemerInterest
            Return Result
        End Get
    End Property

    Public ReadOnly Property HasPriorRedeemers As Boolean
        Get
            Return PriorRedeemers IsNot Nothing AndAlso PriorRedeemers.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' With prior redeemers, adds the most recent one's actual amount and lien, implied
    ''' per-diem interest from its payment date to this end date, and all prior interest.
    ''' Without prior redeemers, uses purchase amount plus accrued interest. Both paths add
    ''' public trustee and holder fees.
    ''' </summary>
    Public ReadOnly Property GetAmountDue As Decimal
        Get
            If HasPriorRedeemers Then
                Return MostRecentPriorRedeemer.ActualRedemptionAmount + MostRecentPriorRedeemer.LienAmount + (ImpliedPerDiem * GlobalClass.GetDateDiff(MostRecentPriorRedeemer.RedemptionPaymentReceivedDate, RedemptionEndDate)) + PriorRedeemersInterest + TotalHolderFeeAmount + PublicTrusteeFees
            Else
                ' For example, 10,000.00 + 300.00 + 25.00 + 100.00 = 10,425.00.
                Return PurchaseAmount + AccruedInterestAmount + PublicTrusteeFees + TotalHolderFeeAmount
            End If
        End Get
    End Property

#End Region

#Region "Private Methods"

    Private Sub cCaseRedemption_ChildChanged(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs) Handles Me.ChildChanged
        If TypeOf e.Item Is cCaseRecording Then
            ' The property name is lowercased, so the match ignores case. Any other change on
            ' a recording is ignored.
            Select Case e.PropertyName.ToLower()
                Case "instrumentnumber"
                    ' The DirectCast expects the parent collection to be a cCaseRedemptions.
                    DirectCast(ParentCollection, cCaseRedemptions).SetPriorityForItems()
                Case Else
                    'do nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Recursion ends at the first redeemer with no prior redeemer. Each step adds the current
    ''' prior redeemer's day count, from its most recent prior payment date to its end date, times
    ''' the earlier redeemer's per-diem. The running total is passed down as resultValue.
    ''' </summary>
    Private Function OtherPriorRedeemerInterest_Rec(ByVal priorRedeemer As cCaseRedemption, ByVal previousPriorRedeemer As cCaseRedemption, ByVal resultValue As Decimal) As Decimal
        If IsNothing(previousPriorRedeemer) Then
            Return resultValue
        Else
            resultValue += (GlobalClass.GetDateDiff(previousPriorRedeemer.RedemptionPaymentReceivedDate, priorRedeemer.RedemptionEndDate) * previousPriorRedeemer.InterestPerDiem)
            Return Me.OtherPriorRedeemerInterest_Rec(previousPriorRedeemer, previousPriorRedeemer.MostRecentPriorRedeemer, resultValue)
        End If
    End Function

#End Region 'Private Methods

#Region "Public Methods"

    Public Function GetEarliestLienCaseRecording() As cCaseRecording
        Return GetEarliestCaseRecordingByRecordDocumentType("LIEN")
    End Function

    ''' <summary>
    ''' The earliest recording of the given document type by recording date, with ties settled
    ''' by numeric instrument number. Nothing when there are no recordings or none match.
    ''' </summary>
    Public Function GetEarliestCaseRecordingByRecordDocumentType(ByVal recordDocumentType As String) As cCaseRecording
        Dim Result As cCaseRecording = Nothing
        If Not IsNothing(CaseRecordings) AndAlso CaseRecordings.Count > 0 Then
            Result = CaseRecordings.Where(Function(x) x.RecordDocumentType = recordDocumentType).OrderBy(Function(x) x.RecordingDate).ThenBy(Function(x) x.NumericInstrumentNumber).FirstOrDefault
        End If
        Return Result
    End Function

#End Region

End Class

''' <summary>
''' Stores data for case redemption holder fees. - Collection of cCaseRedemptionHolderFee objects for tblCaseRedemptionHolderFee Table
''' </summary>
''' <remarks></remarks>
<Description("Stores data for case redemption holder fees. - Collection of cCaseRedemptionHolderFee objects for tblCaseRedemptionHolderFee Table")>
Public Class cCaseRedemptionHolderFees
    Inherits cBaseCaseRedemptionHolderFees

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

End Class

''' <summary>
''' Stores data for case redemption holder fees. - Individual Row Class for the tblCaseRedemptionHolderFee Table
''' </summary>
''' <remarks></remarks>
<Description("Stores data for case redemption holder fees. - Individual Row Class for the tblCaseRedemptionHolderFee Table")>
Public Class cCaseRedemptionHolderFee
    Inherits cBaseCaseRedemptionHolderFee

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Properties"

    Private _ParentCase As cCase = Nothing
    ''' <summary>
    ''' Reaches the case through the parent redemption. It stays Nothing, and is looked up again
    ''' on the next read, while the collection's parent is not a cCaseRedemption.
    ''' </summary>
    Public ReadOnly Property ParentCase() As cCase
        Get
            If IsNothing(_ParentCase) Then
                If Not IsNothing(ParentCollection) Then
                    If Not IsNothing(ParentCollection.ParentItem) Then
                        If TypeOf ParentCollection.ParentItem Is cCaseRedemption Then
                            _ParentCase = TryCast(ParentCollection.ParentItem, cCaseRedemption).ParentCase
                        End If
                    End If
                End If
            End If
            Return _ParentCase
        End Get
    End Property

    Private _ParentCaseRedemption As cCaseRedemption = Nothing
    ''' <summary>
    ''' Cached after the first successful lookup. Nothing when the collection's parent is not a
    ''' cCaseRedemption.
    ''' </summary>
    Public ReadOnly Property ParentCaseRedemption() As cCaseRedemption
        Get
            If IsNothing(_ParentCaseRedemption) Then
                If Not IsNothing(ParentCollection) Then
                    If Not IsNothing(ParentCollection.ParentItem) Then
                        If TypeOf ParentCollection.ParentItem Is cCaseRedemption Then
                            _ParentCaseRedemption = TryCast(ParentCollection.ParentItem, cCaseRedemption)
                        End If
                    End If
                End If
            End If
            Return _ParentCaseRedemption
        End Get
    End Property

#End Region

End Class
