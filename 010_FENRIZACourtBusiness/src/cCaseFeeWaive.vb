' Business logic for fee waives on court case fees: a collection of waive rows, the waive row
' itself, and beneath it a collection and row class for the per-disbursement breakdown. Each waive
' holds two amounts per disbursement, AmountWaived_Article5 and AmountWaived. The
' SetWaiveAmounts_Article5 overloads fill the first, and
' SetAmountWaivedOnCaseFeeWaiveDisbursements copies it into the second only when the waive
' reason's WaiveFee flag is set. Changes to a child's amounts arrive through ChildChanged, which
' re-totals the waive and, once the waive is saved, asks the owning case fee to recompute. A waive
' is active while UnWaiveDate still holds the default Date value.
Option Strict On
Option Explicit On
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Core

<System.ComponentModel.Description("(tblCaseFeeWaive table has no MS_Description Extended Property) - Collection of cCaseFeeWaive objects for tblCaseFeeWaive Table")>
Public Class cCaseFeeWaives
    Inherits cBaseCaseFeeWaives

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sums TotalWaiveAmount over saved waives only (CaseFeeWaiveID &gt; 0), so waives not yet
    ''' written are left out; an empty or all-unsaved collection gives 0.
    ''' </summary>
    Public Function TotalAmountWaived() As Decimal
        TotalAmountWaived = 0D
        ' TotalWaiveAmount is called on each waive, and that call also writes the re-totalled
        ' figure back into the waive's WaiveAmount.
        TotalAmountWaived = (From cfo In Me Where cfo.CaseFeeWaiveID > 0 Select cfo.TotalWaiveAmount).Sum
    End Function

    Public Function TotalAmountWaived_Article5() As Decimal

        TotalAmountWaived_Article5 = 0D
        Dim cfileRow As cCaseFeeWaive = Nothing

        ' Same filter as TotalAmountWaived but sums the Article5 figures, which are counted
        ' whatever the waive reason is.
        TotalAmountWaived_Article5 = (From cfo In Me Where cfo.CaseFeeWaiveID > 0 Select cfo.TotalWaiveAmount_Article5).Sum

    End Function

    Public Function AmountWaivedPerCaseFeeDisb(ByVal casefeedisbID As Integer) As Decimal

        AmountWaivedPerCaseFeeDisb = 0D
        ' Each waive contributes only when its reason is known and has WaiveFee set; otherwise its
        ' per-disbursement call returns 0.
        AmountWaivedPerCaseFeeDisb = (From cfo In Me Where cfo.CaseFeeWaiveID > 0 Select cfo.AmountWaivedPerCaseFeeDisb(casefeedisbID)).Sum


    End Function

    Public Function AmountWaived_Article5PerCaseFeeDisb(casefeedisbID As Integer) As Decimal

        AmountWaived_Article5PerCaseFeeDisb = 0D
        ' Unlike the plain per-disbursement total, the Article5 amounts are summed without
        ' checking the waive reason.
        AmountWaived_Article5PerCaseFeeDisb = (From cfo In Me Where cfo.CaseFeeWaiveID > 0 Select cfo.AmountWaived_Article5PerCaseFeeDisb(casefeedisbID)).Sum

    End Function

    ''' <summary>
    ''' Returns the first waive, in collection order, that has the given reason and is still active;
    ''' returns Nothing if there is none.
    ''' </summary>
    Public Function FindWaivedRecord(ByVal waiveReasonID As Integer) As cCaseFeeWaive
        For Each myWaive As cCaseFeeWaive In Me
            If myWaive.WaiveReasonID = waiveReasonID Then
                ' For a Date, Nothing compares as the default value, so this test means "not yet
                ' undone".
                If myWaive.UnWaiveDate = Nothing Then
                    Return myWaive
                End If
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the most recent active waive that put a positive fee-waived amount on the given
    ''' disbursement, or Nothing.
    ''' </summary>
    Public Function LastWaiveThatWaivedAnAmountForThisCaseFeeDisbursement(ByVal casefeedisbID As Integer) As cCaseFeeWaive

        ' Default UnWaiveDate sorts first, so active waives come before undone ones, and within
        ' each group the newest WaiveDate comes first; the loop returns the first match in that
        ' order.
        Sort("UnWaiveDate ASC,WaiveDate DESC")
        Dim myWaive As cCaseFeeWaive = Nothing
        For num As Integer = 0 To Count() - 1
            myWaive = Items(num)
            If myWaive.AmountWaivedPerCaseFeeDisb(casefeedisbID) > 0 Then
                Return myWaive
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Uses the same ordering and returns the first waive whose known reason does not waive the
    ''' fee.
    ''' </summary>
    Public Function LastWaiveThatDoesNotWaiveFeeForThisDisbursement(ByVal casefeedisbID As Integer) As cCaseFeeWaive

        Sort("UnWaiveDate ASC,WaiveDate DESC")
        Dim myWaive As cCaseFeeWaive = Nothing
        For num As Integer = 0 To Count() - 1
            myWaive = Items(num)
            ' The WaiveReasonID > 0 test comes first, so AndAlso never looks up a reason for a
            ' zero or negative ID.
            If myWaive.WaiveReasonID > 0 AndAlso Not GlobalClass.WaiveReasons(myWaive.WaiveReasonID).WaiveFee Then
                Return myWaive
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Same ordering; returns the first waive with a positive total whose reason is flagged
    ''' LienJudgment.
    ''' </summary>
    Public Function LastWaiveThatWaivedAnAmountForLienJudement() As cCaseFeeWaive
        Sort("UnWaiveDate ASC,WaiveDate DESC")
        Dim myWaive As cCaseFeeWaive = Nothing

        For num As Integer = 0 To Count() - 1

            myWaive = Items(num)

            ' TotalWaiveAmount also writes the re-totalled figure back into the waive's
            ' WaiveAmount.
            If myWaive.TotalWaiveAmount > 0 _
            AndAlso GlobalClass.WaiveReasons(myWaive.WaiveReasonID).LienJudgment = True Then
                Return myWaive
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Adds up every value in the per-disbursement map built for this case fee and date. The map is
    ''' built fresh for this call and cleared afterwards.
    ''' </summary>
    Public Function TotalAmountWaivedOnDisbursementsByDateForCaseFee(ByVal pcasefeeid As Integer, _
                                ByVal pdate As Date) As Decimal

        TotalAmountWaivedOnDisbursementsByDateForCaseFee = 0D
        With AmountWaivedOnDisbursementsByDateForCaseFee(pcasefeeid, pdate)

            For Each key As Integer In .Keys
                TotalAmountWaivedOnDisbursementsByDateForCaseFee += (.Item(key))
            Next

            .Clear()
        End With

    End Function

    ''' <summary>
    ''' Builds a map from CaseFeeDisbursementID to the total AmountWaived by the waives on one case
    ''' fee. For example, waives of 10 and 5 on disbursement 7 give {7: 15}.
    ''' </summary>
    Public Function AmountWaivedOnDisbursementsByDateForCaseFee(ByVal pCaseFeeID As Integer,
                                ByVal pDate As Date) As Dictionary(Of Integer, Decimal)
        Dim rv As New Dictionary(Of Integer, Decimal)

        For Each myCaseFeeWaive As cCaseFeeWaive In Me
            ' Only the date parts are compared, so a waive made late on pDate still counts.
            ' UnWaiveDate is not consulted.
            If myCaseFeeWaive.CaseFeeID = pCaseFeeID AndAlso myCaseFeeWaive.WaiveDate.Date <= pDate.Date Then
                For Each myCaseFeeWaiveDisbursement As cCaseFeeWaiveDisbursement In myCaseFeeWaive.CaseFeeWaiveDisbursements
                    ' The first amount seen for a disbursement creates its entry, and later
                    ' amounts add to it.
                    If Not rv.ContainsKey(myCaseFeeWaiveDisbursement.CaseFeeDisbursementID) Then
                        rv.Add(myCaseFeeWaiveDisbursement.CaseFeeDisbursementID, myCaseFeeWaiveDisbursement.AmountWaived)
                    Else
                        rv(myCaseFeeWaiveDisbursement.CaseFeeDisbursementID) += myCaseFeeWaiveDisbursement.AmountWaived
                    End If
                Next
            End If
        Next

        Return rv

    End Function

    ''' <summary>
    ''' With the flag False this counts every item. With it True, only waives whose UnWaiveDate is
    ''' still the default value are counted.
    ''' </summary>
    Public Overloads Function Count(Optional ByVal OnlyCountWaivesThatAreNotUndone As Boolean = False) As Integer
        Count = 0
        For Each myCaseFeeWaive As cCaseFeeWaive In Me
            If OnlyCountWaivesThatAreNotUndone Then
                If myCaseFeeWaive.UnWaiveDate = Nothing Then
                    Count += 1
                End If
            Else
                Count += 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Saves every row, from the last index down to the first, and returns the sum of the values
    ''' the rows' Save calls return.
    ''' </summary>
    Public Overrides Function Save() As Integer
        Save = 0
        ' Count() resolves to the overload above with its default False, so every row is included.
        For num As Integer = Count() - 1 To 0 Step -1
            Save += Items(num).Save()
        Next
    End Function

End Class
''' <summary>
''' A single waive row. It keeps two local flags: one for preview mode, and one that stops child
''' amount changes from re-totalling this waive.
''' </summary>
<System.ComponentModel.Description("(tblCaseFeeWaive table has no MS_Description Extended Property) - Individual Row Class for the tblCaseFeeWaive Table")>
Public Class cCaseFeeWaive

    Inherits cBaseCaseFeeWaive

    ''' <summary>
    ''' While True, ChildChanged ignores AmountWaived and AmountWaived_Article5 changes on children.
    ''' UndoWaive sets it for the length of its zeroing loop.
    ''' </summary>
    Private _suppressAmountWaivedChanges As Boolean = False
    Private _waivePreview As Boolean = False

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Specifies if the created waive record is created during a waive preview
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WaivePreview As Boolean
        Get
            Return _waivePreview
        End Get
        Set(value As Boolean)
            _waivePreview = value
        End Set
    End Property
    ''' <summary>
    ''' Specifies if the amount waived should be changed
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SuppressAmountWaivedChanges As Boolean
        Get
            Return _suppressAmountWaivedChanges
        End Get
        Set(value As Boolean)
            _suppressAmountWaivedChanges = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a reference to the parent cCaseFee which the parent cCaseFeeWaives for this cCaseFeeWaives is attched to, similar to ParentIdnividualRowClass, but more specific, gets the cCaseFee for if it exists
    ''' </summary>
    ''' <value></value>
    Public ReadOnly Property ParentCaseFee As cCaseFee

        Get
            ' Walks up through the owning collection, so a row that is not in a cCaseFeeWaives
            ' gives Nothing.
            If ParentCaseFeeWaives IsNot Nothing Then Return ParentCaseFeeWaives.ParentCaseFee Else Return Nothing
        End Get

    End Property

    Public ReadOnly Property ParentCaseFee_FeeCode As String

        Get
            ' Falls back to the text "Unknown" when there is no parent case fee.
            If ParentCaseFee IsNot Nothing Then Return ParentCaseFee.FeeCode Else Return "Unknown"
        End Get

    End Property

    ''' <summary>
    ''' When the reason exists and waives the fee, each child's AmountWaived is overwritten with its
    ''' Article5 amount. Both header totals are then refreshed from the children in every case.
    ''' </summary>
    Private Sub SetAmountWaivedOnCaseFeeWaiveDisbursements()

        If GlobalClass.WaiveReasons.Contains(WaiveReasonID) Then

            If GlobalClass.WaiveReasons.GetByWaiveReasonID(WaiveReasonID).WaiveFee = True Then

                For Each _CaseFeeWaiveDisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements

                    _CaseFeeWaiveDisbursement.AmountWaived = _CaseFeeWaiveDisbursement.AmountWaived_Article5

                Next
            End If
        End If

        ' These totals run even when the reason is unknown or does not waive the fee, so
        ' WaiveAmount then reflects whatever AmountWaived the children already hold.
        WaiveAmount_Article5 = CaseFeeWaiveDisbursements.TotalAmountWaived_Article5
        WaiveAmount = CaseFeeWaiveDisbursements.TotalAmountWaived


    End Sub

    Public Overrides Function Save() As Integer

        ' Amounts are worked out only for a row not yet saved, and only when dirty tracking is not
        ' suppressed. Saved rows keep their stored figures.
        If CaseFeeWaiveID <= 0 AndAlso Not SuppressDirty Then
            'put the amount waived on the case fee disbursement
            SetAmountWaivedOnCaseFeeWaiveDisbursements()
        End If

        ' Children are saved before the waive row itself.
        CaseFeeWaiveDisbursements.Save()
        Return MyBase.Save()


    End Function

    ''' <summary>
    ''' Records the field's current value as a change, so the field is treated as modified. Names
    ''' not found by FieldExists are ignored.
    ''' </summary>
    Public Sub AddFieldToChangeCollection(ByVal pFieldName As String)
        If FieldExists(pFieldName) Then
            SetItemChanged(pFieldName, Me.FieldByName(pFieldName))
        End If
    End Sub

    ''' <summary>
    ''' Marks all child disbursement rows deleted and saves them before deleting the waive row.
    ''' bSave is passed through unchanged.
    ''' </summary>
    Public Overrides Sub Delete(Optional bSave As Boolean = False)

        '1st delete any CaseFeeWaivedisbursements
        CaseFeeWaiveDisbursements.DeleteAllItemsInCollection(True)
        CaseFeeWaiveDisbursements.Save()
        MyBase.Delete(bSave)

    End Sub

    Private Sub cCaseFeeWaive_ChildChanged(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs) Handles Me.ChildChanged
        ' Only child disbursement rows trigger a re-total, and only for the two amount properties.
        If TypeOf e.Item Is cCaseFeeWaiveDisbursement Then
            Select Case e.PropertyName

                Case "AmountWaived"
                    If Not SuppressAmountWaivedChanges Then
                        CalculateTotalAmountWaived()
                    End If
                Case "AmountWaived_Article5"
                    If Not SuppressAmountWaivedChanges Then
                        CalculateTotalAmountWaived_Article5()
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Re-sums AmountWaived from the children into WaiveAmount. Each child has SuppressDirty set to
    ''' True while it is read, then set back to False.
    ''' </summary>
    Private Sub CalculateTotalAmountWaived()

        'this is a data change on a child, reflect it at the parent
        Dim totClearingAmount As Decimal = 0D
        For Each _casefeewaivedisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
            _casefeewaivedisbursement.SuppressDirty = True
            totClearingAmount += _casefeewaivedisbursement.AmountWaived
            _casefeewaivedisbursement.SuppressDirty = False
        Next
        WaiveAmount = totClearingAmount
        ' A saved waive that can reach its case fee notifies it through SetWaivedAmount instead of
        ' raising its own WaiveAmount change. Otherwise the event is raised here.
        If CaseFeeWaiveID > 0 Then
            If ParentCaseFeeWaives IsNot Nothing AndAlso ParentCaseFeeWaives.ParentCaseFee IsNot Nothing Then
                ParentCaseFeeWaives.ParentCaseFee.SetWaivedAmount()
            Else
                RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount"))
            End If
        Else
            RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount"))
        End If

    End Sub

    ''' <summary>
    ''' Re-sums the Article5 amounts into WaiveAmount_Article5 and always raises the change event.
    ''' The case fee is also told to recompute, but only when the waive is saved and the case fee is
    ''' reachable.
    ''' </summary>
    Private Sub CalculateTotalAmountWaived_Article5()
        'this is a data change on a child, reflect it at the parent
        Dim totClearingAmount As Decimal = 0D
        For Each _casefeewaivedisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
            totClearingAmount += _casefeewaivedisbursement.AmountWaived_Article5
        Next
        WaiveAmount_Article5 = totClearingAmount
        RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount_Article5"))

        If CaseFeeWaiveID > 0 Then
            If ParentCaseFeeWaives IsNot Nothing Then
                If ParentCaseFeeWaives.ParentCaseFee IsNot Nothing Then
                    ParentCaseFeeWaives.ParentCaseFee.SetWaivedAmount()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets both amounts on every child to zero, then re-totals once for each amount. With suppress
    ''' True, the per-child change events do not start a re-total for every assignment.
    ''' </summary>
    Public Sub UndoWaive(ByVal suppress As Boolean)

        Try
            If suppress = True Then SuppressAmountWaivedChanges = True

            For Each _casefeewaivedisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
                _casefeewaivedisbursement.AmountWaived = 0
                _casefeewaivedisbursement.AmountWaived_Article5 = 0
            Next

            ' The flag is cleared before the two re-totals so they run. Finally clears it again if
            ' the loop throws part-way.
            SuppressAmountWaivedChanges = False
            CalculateTotalAmountWaived()
            CalculateTotalAmountWaived_Article5()
        Finally
            SuppressAmountWaivedChanges = False
        End Try

    End Sub

    ''' <summary>
    ''' Sets each waive child's Article5 amount to the total payments on the matching disbursement
    ''' in the thumbnail. The waive total becomes the sum of those payment totals.
    ''' </summary>
    Public Sub SetWaiveAmounts_Article5(ByVal casefeeDisbursements As cCaseFeeDisbursements,
                                      ByVal ft As cFeeThumbnail)
        Dim _casefeeWaivedisb As cCaseFeeWaiveDisbursement = Nothing

        Dim totalamount_article5 As Decimal = 0D
        For Each payment As cFeeDisbursementThumbnail In ft.Disbursements
            ' Matches on CaseFeeDisbursementID and takes the first such child.
            _casefeeWaivedisb = (From cwd As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements Where cwd.CaseFeeDisbursementID = payment.CaseFeeDisbursementID).FirstOrDefault

            _casefeeWaivedisb.AmountWaived_Article5 = payment.Payments.TotalPaymentAmount
            totalamount_article5 += payment.Payments.TotalPaymentAmount
            _casefeeWaivedisb.RaiseThePropertyChangedEvent(_casefeeWaivedisb, New System.ComponentModel.PropertyChangedEventArgs("AmountWaived_Article5"))
        Next

        WaiveAmount_Article5 = totalamount_article5
        RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount_Article5"))

    End Sub

    ''' <summary>
    ''' Shares the waived amount out across the case fee's disbursements. An amount of -1 is a
    ''' marker meaning "waive each disbursement's full outstanding amount".
    ''' </summary>
    Public Sub SetWaiveAmounts_Article5(ByVal casefeeDisbursements As cCaseFeeDisbursements,
                                      Optional ByVal amount As Decimal = -1D)
        Dim _casefeeWaivedisb As cCaseFeeWaiveDisbursement = Nothing
        Dim _casefeedisb As cCaseFeeDisbursement = Nothing

        ' Sorting by DisbursementPriority descending makes higher-priority disbursements take
        ' their share of a limited amount first. This sort reorders the passed collection.
        casefeeDisbursements.Sort("DisbursementPriority DESC, FeeDisbursementID")

        Dim totalamount_article5 As Decimal = 0D
        For num As Integer = 0 To casefeeDisbursements.Count() - 1
            _casefeedisb = casefeeDisbursements.Items(num)
            _casefeeWaivedisb = CaseFeeWaiveDisbursements.GetByCaseFeeDisbursementID(_casefeedisb.ID)

            ' Interest-fee disbursements get 0 when interest is not being waived, and they do not
            ' use up any of the amount.
            If _casefeedisb.FeeCalculationType = FeeCalcTypes.InterestFee AndAlso WaiveInterest = False Then
                _casefeeWaivedisb.AmountWaived_Article5 = 0D
                _casefeeWaivedisb.RaiseThePropertyChangedEvent(_casefeeWaivedisb, New System.ComponentModel.PropertyChangedEventArgs("AmountWaived_Article5"))
            Else
                If amount = -1D Then
                    _casefeeWaivedisb.AmountWaived_Article5 = _casefeedisb.AmountOutstanding
                Else
                    ' A limited amount is used up in order. For example, 100 over outstanding 60
                    ' then 70 gives 60, then 40, and 0 for every disbursement after that.
                    If amount >= _casefeedisb.AmountOutstanding Then
                        _casefeeWaivedisb.AmountWaived_Article5 = _casefeedisb.AmountOutstanding
                        _casefeeWaivedisb.RaiseThePropertyChangedEvent(_casefeeWaivedisb, New System.ComponentModel.PropertyChangedEventArgs("AmountWaived_Article5"))
                        amount -= _casefeedisb.AmountOutstanding
                    Else
                        _casefeeWaivedisb.AmountWaived_Article5 = amount
                        _casefeeWaivedisb.RaiseThePropertyChangedEvent(_casefeeWaivedisb, New System.ComponentModel.PropertyChangedEventArgs("AmountWaived_Article5"))
                        amount = 0D
                    End If
                End If
            End If

            ' The waive total is re-summed from the children, so it also includes the zeros given
            ' to interest fees.
            totalamount_article5 += _casefeeWaivedisb.AmountWaived_Article5
        Next
        WaiveAmount_Article5 = totalamount_article5
        RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount_Article5"))
    End Sub

    ''' <summary>
    ''' Sums AmountWaived for the given disbursement, but only when the waive reason is known and
    ''' has WaiveFee set; otherwise it returns 0.
    ''' </summary>
    Public Function AmountWaivedPerCaseFeeDisb(ByVal casefeedisbID As Integer) As Decimal


        AmountWaivedPerCaseFeeDisb = 0D

        If GlobalClass.WaiveReasons.Contains(WaiveReasonID) Then
            If GlobalClass.WaiveReasons.GetByWaiveReasonID(WaiveReasonID).WaiveFee = True Then
                For Each _WaiveDisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
                    If _WaiveDisbursement.CaseFeeDisbursementID = casefeedisbID Then AmountWaivedPerCaseFeeDisb += _WaiveDisbursement.AmountWaived
                Next
            End If
        End If

    End Function

    ''' <summary>
    ''' Sums the Article5 amounts for the given disbursement without checking the reason.
    ''' </summary>
    Public Function AmountWaived_Article5PerCaseFeeDisb(casefeedisbID As Integer) As Decimal

        AmountWaived_Article5PerCaseFeeDisb = 0D
        For Each _WaiveDisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
            If _WaiveDisbursement.CaseFeeDisbursementID = casefeedisbID Then AmountWaived_Article5PerCaseFeeDisb += _WaiveDisbursement.AmountWaived_Article5
        Next

    End Function


    ''' <summary>
    ''' Besides returning the sum of the children's AmountWaived, this writes the sum into
    ''' WaiveAmount.
    ''' </summary>
    Public Function TotalWaiveAmount() As Decimal

        TotalWaiveAmount = 0D
        For Each _casefeewaivedisbursement As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
            TotalWaiveAmount += _casefeewaivedisbursement.AmountWaived
        Next

        WaiveAmount = TotalWaiveAmount

    End Function

    ''' <summary>
    ''' Also writes the sum of the children's Article5 amounts into WaiveAmount_Article5.
    ''' </summary>
    Public Function TotalWaiveAmount_Article5() As Decimal

        TotalWaiveAmount_Article5 = 0D

        For Each _casefeewaivedisb As cCaseFeeWaiveDisbursement In CaseFeeWaiveDisbursements
            TotalWaiveAmount_Article5 += _casefeewaivedisb.AmountWaived_Article5
        Next
        WaiveAmount_Article5 = TotalWaiveAmount_Article5
    End Function

    ''' <summary>
    ''' Caps the proposed amount at what can still be waived. For example, with 500 outstanding, 80
    ''' interest accrued and 30 paid, the cap is 450 without interest and 500 with it. Amounts under
    ''' the cap are returned unchanged.
    ''' </summary>
    Public Function CheckProposedWaiveAmount(ByVal pProposedWaiveAmount As Decimal, ByVal pCaseFee As cCaseFee) As Decimal

        CheckProposedWaiveAmount = pProposedWaiveAmount

        If WaiveInterest = False Then
            If pProposedWaiveAmount > pCaseFee.EffectiveAmountOutstanding - (pCaseFee.InterestAccrued - pCaseFee.InterestPaid) _
            Then CheckProposedWaiveAmount = pCaseFee.EffectiveAmountOutstanding - (pCaseFee.InterestAccrued - pCaseFee.InterestPaid)
        Else
            If pProposedWaiveAmount > pCaseFee.EffectiveAmountOutstanding _
            Then CheckProposedWaiveAmount = pCaseFee.EffectiveAmountOutstanding
        End If

    End Function

    ''' <summary>
    ''' Gives "N/A" when the ID is zero or less, or is not in the global reason list.
    ''' </summary>
    Public Function WaiveReasonDescription() As String
        If WaiveReasonID > 0 Then
            If GlobalClass.WaiveReasons.Contains(WaiveReasonID) Then
                Return GlobalClass.WaiveReasons(WaiveReasonID).Description
            Else
                Return "N/A"
            End If
        Else
            Return "N/A"
        End If
    End Function

    ''' <summary>
    ''' Gives Nothing when the ID is not in the global reason list.
    ''' </summary>
    Public ReadOnly Property WaiveReason() As cWaiveReason
        Get
            If GlobalClass.WaiveReasons.Contains(WaiveReasonID) Then
                Return GlobalClass.WaiveReasons.Item(WaiveReasonID)
            End If
            Return Nothing
        End Get
    End Property

    'Edits the waive record and then re-calculates the waive amounts
    Public Sub Edit(pCaseFeeDisbursements As cCaseFeeDisbursements, ByVal pwrID As Integer, pwd As Date, ByVal puwd As Date, pwa As Decimal, pwi As Boolean)

        ' Only the first matching condition below takes effect. A change that sets up the amounts
        ' therefore wins over a new unwaive date made in the same edit.
        Dim _setamounts As Boolean = False
        Dim _undoamounts As Boolean = False

        ' A change of reason forces a recalculation only when it flips WaiveFee. A swap between
        ' two reasons that both waive, or both do not, falls through to the next tests.
        If WaiveReasonID <> pwrID AndAlso Not (WaiveReason.WaiveFee = GlobalClass.WaiveReasons(pwrID).WaiveFee) Then
            _setamounts = True
        ElseIf WaiveAmount <> pwa Then
            _setamounts = True
        ElseIf WaiveInterest = pwi = False Then
            _setamounts = True
        ElseIf UnWaiveDate = Nothing AndAlso puwd > Nothing Then
            _undoamounts = True
        ElseIf UnWaiveDate > Nothing AndAlso puwd = Nothing Then
            _setamounts = True
        End If

        ' The new values are stored before recalculating, because SetWaiveAmounts_Article5 reads
        ' WaiveAmount and WaiveInterest from this row.
        WaiveReasonID = pwrID
        WaiveAmount = pwa
        WaiveInterest = pwi
        UnWaiveDate = puwd

        If _setamounts Then
            ' First shares out the Article5 amounts, capped by the new WaiveAmount, then copies
            ' them into AmountWaived when the reason waives the fee.
            SetWaiveAmounts_Article5(pCaseFeeDisbursements, WaiveAmount)
            SetAmountWaivedOnCaseFeeWaiveDisbursements()
        End If
        If _undoamounts Then
            ' Passing False leaves the change flag off, so each child change in the zeroing loop
            ' may trigger a re-total before the final two.
            UndoWaive(False)
        End If

    End Sub


End Class

''' <summary>
''' The per-disbursement rows of one waive, with read-only totals that the waive row reads.
''' </summary>
<System.ComponentModel.Description("(tblCaseFeeWaiveDisbursement table has no MS_Description Extended Property) - Collection of cCaseFeeWaiveDisbursement objects for tblCaseFeeWaiveDisbursement Table")>
Public Class cCaseFeeWaiveDisbursements
    Inherits cBaseCaseFeeWaiveDisbursements

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Re-sums on every read; an empty collection gives 0.
    ''' </summary>
    Public ReadOnly Property TotalAmountWaived_Article5() As Decimal

        Get

            TotalAmountWaived_Article5 = 0D

            For Each _casefeewaivedisb As cCaseFeeWaiveDisbursement In Me
                TotalAmountWaived_Article5 += _casefeewaivedisb.AmountWaived_Article5
            Next

        End Get

    End Property

    ''' <summary>
    ''' Re-sums AmountWaived on every read; an empty collection gives 0.
    ''' </summary>
    Public ReadOnly Property TotalAmountWaived() As Decimal

        Get

            TotalAmountWaived = 0D

            For Each _casefeewaivedisb As cCaseFeeWaiveDisbursement In Me
                TotalAmountWaived += _casefeewaivedisb.AmountWaived
            Next

        End Get

    End Property

End Class
''' <summary>
''' One waive's amount on one case fee disbursement. The parent waive re-totals itself when this
''' row's amounts change.
''' </summary>
<System.ComponentModel.Description("(tblCaseFeeWaiveDisbursement table has no MS_Description Extended Property) - Individual Row Class for the tblCaseFeeWaiveDisbursement Table")>
Public Class cCaseFeeWaiveDisbursement
    Inherits cBaseCaseFeeWaiveDisbursement

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
