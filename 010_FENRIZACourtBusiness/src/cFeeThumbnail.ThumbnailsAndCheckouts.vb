' Keeps fee thumbnails for one case in a collection keyed by CaseFeeID. Each item's
' AmountAplliedToFee and Refactor events are re-raised as the collection's own events. AddItem
' attaches these handlers and gives unsaved items a negative key. RemoveItem detaches them before
' the base class removes the item. The same class also counts fees against related-fee limits and
' sums amounts across its items. cBaseItemCheckouts is an abstract base for cItemCheckout
' collections over tblItemCheckout. It loads rows by primary key with a parameterized query. It
' also holds an optional global object and parent storage item, falling back to the shared
' instances.
Imports System.Collections.ObjectModel

Public Class cFeeThumbnails
    Inherits KeyedCollection(Of Integer, cFeeThumbnail)
    Implements IDisposable

    ''' <summary>
    ''' Set only by the constructors and only exposed through CaseId; none of the lookups below
    ''' filter on it.
    ''' </summary>
    Private _CaseID As Integer = 0

    ''' <summary>
    ''' pcCase is dereferenced at once, so it must not be Nothing.
    ''' </summary>
    Public Sub New(pcCase As cCase)
        _CaseID = pcCase.CaseID
    End Sub

    Public Sub New(ByVal piCaseID As Integer)
        _CaseID = piCaseID
    End Sub

    ''' <summary>
    ''' Listeners subscribe once to the collection instead of to every thumbnail, because each added
    ''' item's event is forwarded here.
    ''' </summary>
    Public Event AmountAppliedToFee(ByVal sender As cFeeThumbnail, ByVal e As System.EventArgs)
    Public Event Refactor()

    Private Sub HandleAmountAppliedToFee(ByVal pcFeeThumb As cFeeThumbnail, ByVal e As System.EventArgs)
        RaiseEvent AmountAppliedToFee(pcFeeThumb, e)
    End Sub

    Private Sub HandleRefactor()
        RaiseEvent Refactor()
    End Sub

    Public ReadOnly Property CaseId() As Integer
        Get
            Return _CaseID
        End Get
    End Property


    ''' <summary>
    ''' Resets the cFeeThumbnails to a clean state for a checkout
    ''' </summary>
    Public Sub RemoveAllDisbursementPayments()
        ' Only the payments inside each thumbnail's disbursements are cleared; the thumbnails
        ' themselves stay in the collection.
        For Each thumb As cFeeThumbnail In Me
            thumb.Disbursements.RemoveAllDisbursementPayments()
        Next
    End Sub

    ''' <summary>
    ''' Returns the first thumbnail with this FeeID whose parent case ID is zero or negative, or
    ''' Nothing if none matches.
    ''' </summary>
    Public Function FindUnassignedNonCase(ByVal pFeeID As Integer) As cFeeThumbnail
        For Each cThumb As cFeeThumbnail In Me
            If cThumb.FeeID = pFeeID Then
                If (cThumb.RelatedParentObjectCaseID <= 0) Then
                    'No Case ID it is an unassigned non-case bit of storage
                    Return cThumb

                End If
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Starts at 0, so negative temporary keys never raise the result and an empty collection gives
    ''' 0; keys -2, 5 and 3 give 5.
    ''' </summary>
    Public Function MaxCaseFeeID() As Integer
        Dim nResult As Integer = 0

        For Each cThumb As cFeeThumbnail In Me
            If cThumb.CaseFeeID > nResult Then
                nResult = cThumb.CaseFeeID
            End If
        Next

        Return nResult

    End Function
    ''' <summary>
    ''' Counts matches both here and in pcolFeeThumbs, which must not be Nothing. When pObjectType
    ''' is 1, a match needs both the fee ID and the parent case ID; any other value matches on fee
    ''' ID alone. pObjectID is not read.
    ''' </summary>
    Public Function CountRelatedFee(ByVal pCaseID As Integer, ByVal pObjectID As Integer,
                                                        ByVal pFeeID As Integer, ByVal pcolFeeThumbs As cFeeThumbnail(),
                                                        ByVal pObjectType As Integer) As Integer

        Dim nResult As Integer = 0

        For Each cFT As cFeeThumbnail In Me
            If pObjectType = 1 Then
                'Case
                If cFT.RelatedParentObjectCaseID = pCaseID Then
                    If cFT.FeeID = pFeeID Then
                        nResult += 1
                    End If
                End If

            Else
                'Event/Receipt
                If cFT.FeeID = pFeeID Then
                    nResult += 1
                End If
            End If
        Next

        ' Thumbnails still waiting to be added count toward the total, so a batch cannot go past a
        ' limit before its items reach the collection.
        For Each fT As cFeeThumbnail In pcolFeeThumbs
            If pObjectType = 1 Then
                'Case
                If fT.RelatedParentObjectCaseID = pCaseID Then
                    If fT.FeeID = pFeeID Then
                        nResult += 1
                    End If
                End If

            Else
                'Event/Receipt
                If fT.FeeID = pFeeID Then
                    nResult += 1
                End If
            End If
        Next
        Return nResult

    End Function

    ''' <summary>
    ''' Both callers below pass type 2, so the count is every thumbnail with the related fee's
    ''' ServiceFeeID, whatever its case. A limit of zero means no limit. For example, with
    ''' NumberPerCase 2 and two matching thumbnails the count reaches the limit, and the result is
    ''' False.
    ''' </summary>
    Public Function ShouldAddRelatedFee(ByVal pRelatedFee As cRelatedFee, pObject As Object,
                                        ByVal pcolFeeThumbsToAdd As cFeeThumbnail()) As Boolean

        Dim nNumberOfFees As Integer = 0
        Dim nResult As Boolean = True

        ' Select Case True takes the first branch whose TypeOf test holds. For any other object
        ' the count stays 0, so no positive limit can block it.
        Select Case True
            Case TypeOf pObject Is cFeeThumbnail

                Dim pcFT As cFeeThumbnail = DirectCast(pObject, cFeeThumbnail)
                nNumberOfFees = CountRelatedFee(pcFT.CaseID, pcFT.CaseFeeID, pRelatedFee.ServiceFeeID, pcolFeeThumbsToAdd, 2)

            Case TypeOf pObject Is cPayment

                Dim pcPay As cPayment = DirectCast(pObject, cPayment)
                nNumberOfFees = CountRelatedFee(pcPay.CaseID, pcPay.PaymentID, pRelatedFee.ServiceFeeID, pcolFeeThumbsToAdd, 2)
        End Select

        'Number Per Case
        If pRelatedFee.NumberPerCase <> 0 Then
            If nNumberOfFees >= pRelatedFee.NumberPerCase Then
                nResult = False
            End If
        End If

        'Number Per Receipt
        If pRelatedFee.NumberPerReceipt <> 0 Then
            If nNumberOfFees >= pRelatedFee.NumberPerReceipt Then
                nResult = False
            End If
        End If

        Return nResult

    End Function

    ''' <summary>
    ''' Matching thumbnails are gathered first and only then asked to remove themselves. This keeps
    ''' the index scan apart from anything the RemoveMe event's handlers do to this collection.
    ''' </summary>
    Public Sub RemoveRelatedFees(pPayment As cPayment)
        Dim cFT As cFeeThumbnail = Nothing
        Dim cFeeThumbsToRemove As New List(Of cFeeThumbnail)
        ' Scanning backwards fills the list from last to first, so the removal events fire in
        ' reverse collection order.
        For i As Integer = (Count - 1) To 0 Step -1
            cFT = ItemByIndex(i)
            If cFT.RelatedParentObjectID = pPayment.PaymentID Then
                ' Is GetType compares the exact type, so a parent whose type derives from cPayment
                ' does not match.
                If cFT.RelatedParentObjectType Is GetType(cPayment) Then
                    If Not cFeeThumbsToRemove.Contains(cFT) Then
                        cFeeThumbsToRemove.Add(cFT)
                    End If
                End If
            End If
        Next

        For i As Integer = 0 To (cFeeThumbsToRemove.Count - 1) Step 1
            cFeeThumbsToRemove(i).RaiseTheRemoveMeEvent(False)
        Next

    End Sub

    ''' <summary>
    ''' The Integer key type makes the default indexer look up by CaseFeeID. Items(Index) is used
    ''' here to reach an item by its position instead.
    ''' </summary>
    Public Function ItemByIndex(Index As Integer) As cFeeThumbnail

        Return Items(Index)

    End Function

    ''' <summary>
    ''' Goes through the overridden RemoveItem so the handlers are detached. Calling Remove with an
    ''' Integer would remove by key, not by position.
    ''' </summary>
    Public Sub RemoveItemByIndex(Index As Integer)

        RemoveItem(Index)

    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)

        ' The handlers are detached before the base removal, so a removed thumbnail can no longer
        ' raise the collection's events. Clear goes through ClearItems and does not pass through
        ' this method.
        Dim cFT As cFeeThumbnail = Items(index)
        RemoveHandler cFT.AmountAplliedToFee, AddressOf HandleAmountAppliedToFee
        RemoveHandler cFT.Refactor, AddressOf HandleRefactor
        MyBase.RemoveItem(index)

    End Sub

    ''' <summary>
    ''' The key is read when an item is added; changing CaseFeeID afterwards does not update the key
    ''' lookup.
    ''' </summary>
    Protected Overloads Overrides Function GetKeyForItem(item As cFeeThumbnail) As Integer

        Return item.CaseFeeID

    End Function

    ''' <summary>
    ''' Counts down from -1 to the first unused key, keeping temporary keys apart from positive
    ''' saved IDs. If -1 and -2 are taken, the result is -3.
    ''' </summary>
    Public Function GetNextNonCaseID() As Integer
        Dim bHasUniqueKey As Boolean = False
        Dim nID As Integer = 0
        Do Until bHasUniqueKey
            nID -= 1

            If Not Contains(nID) Then
                bHasUniqueKey = True
            End If
        Loop

        Return nID

    End Function

    ''' <summary>
    ''' Whether or not it was added, the item is returned, so a caller cannot tell when a duplicate
    ''' key stopped the add.
    ''' </summary>
    Public Function AddItem(item As cFeeThumbnail) As cFeeThumbnail

        ' The item itself is changed before the add, so its CaseFeeID is negative from here on.
        If item.CaseFeeID = 0 Then
            item.CaseFeeID = GetNextNonCaseID()
        End If
        If Not Contains(item.CaseFeeID) Then
            ' Removing each handler before adding it means an item passed in twice ends up with
            ' only one subscription per event.
            RemoveHandler item.AmountAplliedToFee, AddressOf HandleAmountAppliedToFee
            AddHandler item.AmountAplliedToFee, AddressOf HandleAmountAppliedToFee
            RemoveHandler item.Refactor, AddressOf HandleRefactor
            AddHandler item.Refactor, AddressOf HandleRefactor
            Add(item)
        End If

        Return item

    End Function

    Public Function AddItem(ByRef pcCaseFee As cCaseFee) As cFeeThumbnail

        Dim ncFT As New cFeeThumbnail(pcCaseFee, Nothing, 0)
        AddItem(ncFT)
        Return ncFT

    End Function

    ''' <summary>
    ''' Disbursements are attached only after AddItem has given the thumbnail its key.
    ''' </summary>
    Public Function AddItem(ByRef pcFee As cFee) As cFeeThumbnail

        Dim ncFT As New cFeeThumbnail(pcFee, -1D, False)

        AddItem(ncFT)

        ncFT.AddDisbursements(pcFee)

        Return ncFT

    End Function

    ''' <summary>
    ''' Each thumbnail is disposed before Clear, which empties the collection through ClearItems
    ''' without the per-item handler removal in RemoveItem.
    ''' </summary>
    Public Sub ClearFees()

        For Each cThumb As cFeeThumbnail In Me
            cThumb.Dispose()
        Next

        Clear()

    End Sub

    Public Function ContainsFeeID(ByVal pFeeID As Integer) As Boolean

        For Each ct As cFeeThumbnail In Me
            If ct.FeeID = pFeeID Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Linear scan that returns the first match, although several thumbnails can share a FeeID.
    ''' </summary>
    Public Function GetByFeeID(ByVal pFeeId As Integer) As cFeeThumbnail
        For Each ct As cFeeThumbnail In Me
            If ct.FeeID = pFeeId Then
                Return ct
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Scans the items instead of using the key lookup, so the result does not depend on the key
    ''' stored when each item was added.
    ''' </summary>
    Public Function ContainsCaseFeeID(ByVal pCaseFeeID As Integer) As Boolean

        For Each ct As cFeeThumbnail In Me
            If ct.CaseFeeID = pCaseFeeID Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Sub ResetFees()

        For Each thumb As cFeeThumbnail In Me
            thumb.ResetDisbursements()
        Next

    End Sub

    Public Sub ResetConundrum()

        For Each thumb As cFeeThumbnail In Me
            thumb.Conundrum = String.Empty
        Next

    End Sub

    ''' <summary>
    ''' The function name is used as the accumulator, starting at 0, so an empty collection returns
    ''' 0; Balance and TotalApplied below work the same way.
    ''' </summary>
    Public Function TotalAmountOustanding() As Decimal

        TotalAmountOustanding = 0

        For Each thumb As cFeeThumbnail In Me
            TotalAmountOustanding += thumb.EffectiveAmountOutstanding
        Next

    End Function

    Public Function Balance() As Decimal

        Balance = 0

        For Each thumb As cFeeThumbnail In Me
            Balance += thumb.Balance
        Next

    End Function


    Public Function TotalApplied() As Decimal

        TotalApplied = 0

        For Each thumb As cFeeThumbnail In Me
            TotalApplied += thumb.AmountApplied
        Next

    End Function

    ''' <summary>
    ''' Only saved case fees (CaseFeeID &gt; 0) count, so unsaved thumbnails with negative keys are
    ''' skipped. If no thumbnail meets every test, the loop ends and the result stays False.
    ''' </summary>
    Public Function HasUnpaidRestituionFee(ByVal globals As cGlobal, ByVal paymentplanID As Integer) As Boolean
        HasUnpaidRestituionFee = False
        For Each thumb As cFeeThumbnail In Me
            If thumb.AmountOutstanding > 0 Then
                If thumb.CaseFeeID > 0 Then
                    If globals.CourtTypes.IsRestitutionFee(thumb.FeeID) Then
                        If thumb.PaymentPlanID = paymentplanID Then
                            Return True
                        End If
                    End If
                End If
            End If
        Next
    End Function

#Region "dispose"

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The cleanup runs once. A call with disposing False only sets the flag.
        If Not Me.disposedValue Then
            If disposing Then
                For Each thumb As cFeeThumbnail In Me
                    thumb.Dispose()
                Next
                MyBase.ClearItems()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class

<Serializable(),
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblItemCheckout",
"Stores data concerning the checkout/checkin of evidence and cases.",
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Collection,
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection,
ExcludeAudit:=False, ExcludeModify:=False,
SingleClassName:="cItemCheckout", CollectionClassName:="cItemCheckouts",
HasGlobalPointer:=True, isAdminClass:=False, isSettingsClass:=False),
ComponentModel.Description("Collection of cItemCheckout objects for tblItemCheckout Table - Stores data concerning the checkout/checkin of evidence and cases.")>
Public MustInherit Class cBaseItemCheckouts
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cItemCheckout)

    ''' <summary>
    ''' Set only when the constructor receives a global object other than the shared one. Otherwise
    ''' the getter returns CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            End If
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property


    'FK_ForeignKeyParentTableName
    Protected _FKP_StorageItem As cStorageItem = Nothing

    ''' <summary>
    ''' Nothing, or the shared global or database, leaves the local field unset, so those objects
    ''' are reached through the shared fallbacks. Init runs last, once both fields are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared Then
        Else
            _GlobalClass = pGlobal
        End If

        If pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing Then
        Else
            _DB_ = pDB
        End If

        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#Region "Load"
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblItemCheckout", "", True, True, True, "tblItemCheckout", "ItemCheckoutID"),
    ComponentModel.Description("Load a collection based on the PK_tblItemCheckout index on the ItemCheckoutID column (PRIMARY KEY)"),
    ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByItemCheckoutID(pItemCheckoutID As Integer) As Integer
        ' The ID goes in as a parameter and is not concatenated into the SQL. The NOLOCK hint
        ' reads without shared locks, so uncommitted rows can be returned.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & _
            " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
            " WHERE ItemCheckoutID = @ItemCheckoutID"
        Dim dbCmd As Common.DbCommand = _DB.GetCommand(strSQL)
        dbCmd.Parameters.Add(_DB.Param("@ItemCheckoutID", pItemCheckoutID))
        LoadByItemCheckoutID = Me.Load(dbCmd)
        ' The command is disposed as soon as Load has used it.
        dbCmd.Dispose()
    End Function
#End Region

#Region "Get Items"
    <ComponentModel.Description("Get an object in this collection based on the PK_tblItemCheckout index on the ItemCheckoutID column (PRIMARY KEY)"),
    ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByItemCheckoutID(pItemCheckoutID As Integer) As cItemCheckout
        Return Me.GetItemByFieldValue("ItemCheckoutID", pItemCheckoutID)
    End Function

#End Region

#Region "Properties"
    <ComponentModel.Description("Returns a Single " &
                                "cStorageItem" &
                                " Item" &
                                " from " & "tblStorageItem" &
                                " (" & "Contains data about what items are/have been stored and where they reside." & ")" &
                                " based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
    FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblItemCheckout", "StorageItemID", "tblItemCheckout", "StorageItemID", ParentLink:=True, CascadeSave:=True),
    ComponentModel.Bindable(False),
    ComponentModel.ListBindable(False),
    ComponentModel.Browsable(False),
    ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentStorageItem() As cStorageItem
        Get
            Return _FKP_StorageItem
        End Get
        Set(ByVal value As cStorageItem)
            _FKP_StorageItem = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The base collection is disposed before the parent and global references are dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_StorageItem = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
