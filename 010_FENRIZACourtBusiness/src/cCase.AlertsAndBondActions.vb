Imports System.Collections.Specialized
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("(tblCaseAlert table has no MS_Description Extended Property) - Collection of cCaseAlert objects for tblCaseAlert Table")> Public Class cCaseAlerts
    Inherits cBaseCaseAlerts

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
        'needed for DB Interface
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Gets the first instance of a CaseAlert which has the specified AlertTypeCode value
    ''' </summary>
    ''' <param name="alertTypeCode">The AlertTypeCode to search for</param>
    ''' <param name="requireNotDeactivated">If True then the returned instance has to be active as well</param>
    ''' <returns>A cCaseAlert object otherwise a null reference if no matches were found.</returns>
    ''' <remarks></remarks>
    Public Function GetByAlertTypeCodeAndRequireNotDeactivated(ByVal alertTypeCode As String, ByVal requireNotDeactivated As Boolean) As cCaseAlert
        ' This returns the first match in collection order. A Nothing DeactivationDate means
        ' the alert was never deactivated.
        For Each CaseAlert In Me
            If requireNotDeactivated = True Then
                If CaseAlert.CaseAlertType = alertTypeCode AndAlso CaseAlert.DeactivationDate = Nothing Then
                    Return CaseAlert
                End If
            Else
                If CaseAlert.CaseAlertType = alertTypeCode Then
                    Return CaseAlert
                End If
            End If
        Next
        'return Nothing if we can't find it
        Return Nothing
    End Function
    ''' <summary>
    ''' Will return the total number of CaseAlert objects which are already existing and match the provided caseAlertType, also filtering by Active, if desired.
    ''' </summary>
    ''' <param name="alertType">The CaseAlertType to check for</param>
    ''' <param name="RequireActive">If set to True then only alerts which have Active=True will be counted</param>
    ''' <returns>Count of matches, Ex: 0 or higher</returns>
    ''' <remarks></remarks>
    Public Function GetCountOfCaseAlertType(ByVal alertType As String, Optional ByVal RequireActive As Boolean = True) As Integer
        ' The Active flag must equal RequireActive, so False counts only inactive alerts, not
        ' all of them.
        Dim List = (From x In Me Where x.CaseAlertType = alertType And x.Active = RequireActive).ToList
        Return List.Count
    End Function

#End Region

End Class

<Description("(tblCaseAlert table has no MS_Description Extended Property) - Individual Row Class for the tblCaseAlert Table")> Public Class cCaseAlert
    Inherits cBaseCaseAlert
#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONTSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' handles CreateDateChanged event to update ActivationDate with same date
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cCaseAlert_CreateDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.CreateDateChanged
        ' ActivationDate follows every CreateDate change, so the two stay equal unless
        ' ActivationDate is set afterwards.
        Me.ActivationDate = Me.CreateDate
    End Sub

    ''' <summary>
    ''' Handles DeactivationDateChanged event to update Active property
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cCaseAlert_DeactivationDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DeactivationDateChanged
        ' Active is derived from DeactivationDate: a Nothing date, the Date default, means
        ' active, and any set date means inactive.
        If Me.DeactivationDate = Nothing Then
            Me.Active = True
        Else
            Me.Active = False
        End If
    End Sub
#End Region
End Class


<Description("Stores info concerning actions taken on a bond. - Collection of cCaseBondActionTaken objects for tblCaseBondActionTaken Table")> Public Class cCaseBondActionTakens
    Inherits cBaseCaseBondActionTakens

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
     Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
#Region "Properties"
    Public ReadOnly Property ReleaseCount() As Integer
        Get
            Dim iCnt As Integer = 0
            For Each CBAT As cCaseBondActionTaken In Me
                ' The comparison ignores case, and undone actions are not counted. Every row's
                ' BondActionID must exist in GlobalClass.BondActions, otherwise BondAction is
                ' Nothing and this line throws.
                If String.Compare(CBAT.BondAction.BondAction, "RELEASE", True) = 0 AndAlso CBAT.UndoDate = Nothing Then
                    iCnt += 1
                End If
            Next
            Return iCnt
        End Get
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Returns the number of CaseBondActionTaken objects that have ResultBondStatusID equal to BondStatusID property of provided BondStatus object.
    ''' Only CaseBondActionTaken that were never undone are counted.
    ''' </summary>
    ''' <param name="pbondStatus"></param>
    ''' <param name="pbondType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StatusCount(pbondStatus As cBondStatus, pbondType As cBondType) As Integer
        ' A missing status or type gives 0 instead of an exception.
        If pbondStatus Is Nothing OrElse pbondType Is Nothing Then
            Return 0
        End If
        Dim iCnt As Integer = 0
        For Each bat As cCaseBondActionTaken In Me
            If bat.UndoDate = Nothing Then
                For Each btbs As cBondTypeBondStatus In GlobalClass.BondTypeBondStatuses
                    If btbs.BondTypeID = pbondType.BondTypeID Then
                        For Each bsba As cBondStatusBondAction In btbs.BondStatusBondActions
                            ' One action is counted once for each matching type-status pair,
                            ' so repeated pairs in the global lists add more than one per
                            ' action.
                            If bat.BondActionID = bsba.BondActionID AndAlso bsba.ResultBondStatusID = pbondStatus.BondStatusID Then
                                iCnt += 1
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Return iCnt
    End Function

    ''' <summary>
    ''' Creates new bond action taken for a CaseBond and populates important fields
    ''' </summary>
    ''' <param name="pcaseBondID"></param>
    ''' <param name="pbondAction"></param>
    ''' <param name="pReportedDate"></param>
    ''' <param name="pcaseDocket"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddActionTaken(pcaseBondID As Integer, pbondAction As cBondAction, pReportedDate As Date, pcaseDocket As cCaseDocket) As cCaseBondActionTaken
        Dim cRet As cCaseBondActionTaken = CreateNew()
        With cRet
            .CaseBondID = pcaseBondID
            ' pbondAction is required. pcaseDocket is optional and leaves CaseDocketID at its
            ' default when absent.
            .BondActionID = pbondAction.BondActionID
            .ActionDate = pReportedDate
            If pcaseDocket IsNot Nothing Then
                .CaseDocketID = pcaseDocket.CaseDocketID
            End If
        End With
        Return cRet
    End Function

    Public Function GetBondActionTakenToBeUndone(pbondActionID As Integer) As cCaseBondActionTaken
        For Each cbat As cCaseBondActionTaken In Me
            ' The first action with this ID that has not been undone is returned. Nothing
            ' means there is nothing left to undo.
            If cbat.BondActionID = pbondActionID AndAlso cbat.UndoDate = Nothing Then
                Return cbat
            End If
        Next
        Return Nothing
    End Function
#End Region
End Class

<Description("Stores info concerning actions taken on a bond. - Individual Row Class for the tblCaseBondActionTaken Table")> Public Class cCaseBondActionTaken
    Inherits cBaseCaseBondActionTaken

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
        'needed for DB Interface
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property BondAction As cBondAction
        Get
            ' An ID missing from the global cache yields Nothing and does not raise an error.
            If GlobalClass.BondActions.Contains(Me.BondActionID) Then
                Return GlobalClass.BondActions(Me.BondActionID)
            End If
            Return Nothing
        End Get

    End Property

#End Region
#Region "Methods"
    ''' <summary>
    ''' Generates text to use for treeview node
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TreeViewText() As String
        Get
            Dim ClerkName As String = "UNKNOWN"
            ' The creating user's party is loaded on every read, and "UNKNOWN" stays when Load
            ' finds no party (ID 0).
            Dim cparty As New cParty(_DB_, GlobalClass)
            cparty.Load(CreateByUserID)
            If cparty.ID > 0 Then
                ClerkName = cparty.DisplayName
            End If
            cparty.Dispose()
            ' The text always says RELEASED, whatever the row's bond action is.
            Return String.Format("RELEASED {0} by {1}", ActionDate.ToShortDateString, ClerkName)
        End Get
    End Property

    ''' <summary>
    ''' Adds a CaseBondActionTakenTransaction to reflect a cChecK that has been created (which may be pending) or a cTransaction that has been the used in the case bond releasing process
    ''' </summary>
    ''' <param name="ptransaction"></param>
    ''' <param name="pdescription">The reason that the transaction was performed</param>
    ''' <param name="pcheckDetail"></param>
    ''' <remarks></remarks>
    Public Sub AddTransaction(ptransaction As cTransaction, pdescription As String, pcheckDetail As cCheckDetail)
        Dim cRet As cCaseBondActionTakenTransaction = CaseBondActionTakenTransactions.CreateNew
        With cRet
            .CaseBondActionTakenID = Me.CaseBondActionTakenID
            ' ptransaction is required. The check columns are filled only when a check detail
            ' is supplied.
            .TransactionID = ptransaction.TransactionID
            .Description = pdescription
            If pcheckDetail IsNot Nothing Then
                .CheckID = pcheckDetail.CheckID
                .CheckDetailID = pcheckDetail.CheckDetailID
            End If
            .Reversed = False
        End With
    End Sub

    ''' <summary>
    ''' Sets UndoDate, UndoByUserID fields to reflect an undone condition
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetUndoFieldsToUndone()
        ' The timestamp comes from the database clock. Linked transactions are flagged
        ' Reversed in memory, and nothing is stored until Save.
        Me.UndoDate = Me._DB.GetCurrentDateTime
        Me.UndoByUserID = Me._DB.CurrentUser.PartyID
        For Each cbattt As cCaseBondActionTakenTransaction In Me.CaseBondActionTakenTransactions
            cbattt.Reversed = True
        Next
    End Sub

    Public Overrides Function Save() As integer
        Dim iRet As Integer = 0
        'need to save Transactions collection, if CheckDetail was created in conjuction with this save then the linkage would have already been set
        iRet += Me.CaseBondActionTakenTransactions.Save
        iRet += MyBase.Save
        Return iRet
    End Function

    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' Child links are marked for deletion before the parent. bSave applies only to the
        ' parent call, and the children use their default.
        For Each cbattt As cCaseBondActionTakenTransaction In Me.CaseBondActionTakenTransactions
            cbattt.Delete()
        Next
        MyBase.Delete(bSave)
    End Sub

    Public Overrides Sub Dispose()
        ' The child collection is disposed before the base so it is released along with this
        ' row.
        CaseBondActionTakenTransactions.Dispose()
        MyBase.Dispose()
    End Sub
#End Region

End Class


Public Class cCaseBondHistory
    Implements IDisposable
    ''' <summary>
    ''' Creates new instance of class and populates variables from provided CaseBondActionTaken object. If pundo is true then uses UndoDate, UndoBy fields instead of create fields
    ''' </summary>
    ''' <param name="pcbat"></param>
    ''' <param name="pundo"></param>
    ''' <remarks></remarks>
    Public Sub New(pcbat As cCaseBondActionTaken, pundo As Boolean)
        Dim pbyUser As cParty = Nothing
        Dim byUserID As Integer = 0
        ' pundo chooses the undo description, user and date instead of the creation ones.
        ' pcbat.BondAction must resolve, since a null result here would throw.
        If pundo Then
            Me.BondAction = pcbat.BondAction.UndoBondActionDescription
            byUserID = pcbat.UndoByUserID
            Me.ActionDate = pcbat.UndoDate
        Else
            Me.BondAction = pcbat.BondAction.BondActionDescription
            byUserID = pcbat.CreateByUserID
            Me.ActionDate = pcbat.CreateDate
        End If

        ' A user ID of 0 means no user was recorded, so no lookup is made.
        If byUserID > 0 Then
            ' The cached clerk list is tried first, and the party is loaded from the database
            ' only when the user is not a clerk there.
            pbyUser = pcbat.GlobalClass.PartyClerks.GetByID(byUserID)
            If pbyUser Is Nothing Then
                Dim cp As New cParty(pcbat._DB, pcbat.GlobalClass)
                cp.Load(byUserID)
                ' A PartyID of 0 after Load means no party was found for that ID.
                If cp.PartyID > 0 Then
                    Me.ClerkLogin = cp.UserLogin
                Else
                    Me.ClerkLogin = "UNKNOWN"
                End If
                cp.Dispose()
            Else
                Me.ClerkLogin = pbyUser.UserLogin
                pbyUser = Nothing
            End If
        Else
            Me.ClerkLogin = "UNKNOWN"
        End If

    End Sub

#Region "Properties"
    Public Property [BondAction] As String
    Public Property [ClerkLogin] As String
    Public Property [ActionDate] As Date
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

Public Class cCaseBondHistories
    Inherits List(Of cCaseBondHistory)
    Implements IDisposable

    ''' <summary>
    ''' Handles adding of items to History (List) object in the correct chronological (ActionDate) order 
    ''' </summary>
    ''' <param name="pcbh"></param>
    ''' <remarks></remarks>
    Public Overloads Sub Add(pcbh As cCaseBondHistory)
        If pcbh Is Nothing Then Return
        Dim bFound As Boolean = False
        For i As Integer = 0 To Me.Count - 1
            ' The strict > keeps the list in ascending ActionDate order, with an equal date
            ' placed after the entries already there. Existing 1st, 3rd plus a new 2nd puts it
            ' at index 1; a new 3rd goes after the old 3rd.
            If Me(i).ActionDate > pcbh.ActionDate Then
                Me.Insert(i, pcbh)
                bFound = True
                Exit For
            End If
        Next
        ' A date later than every entry, or an empty list, falls through to an append.
        If Not bFound Then MyBase.Add(pcbh)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            ' Entries are disposed and cleared only on the first call, because disposedValue
            ' blocks any later pass.
            For i As Integer = 0 To Me.Count - 1
                Me(i).Dispose()
            Next
            Me.Clear()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
<Description("Stores info concerning the transactions created/reversed for a bond action taken. - Collection of cCaseBondActionTakenTransaction objects for tblCaseBondActionTakenTransaction Table")> Public Class cCaseBondActionTakenTransactions
    Inherits cBaseCaseBondActionTakenTransactions

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
     Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
End Class

<Description("Stores info concerning the transactions created/reversed for a bond action taken. - Individual Row Class for the tblCaseBondActionTakenTransaction Table")> Public Class cCaseBondActionTakenTransaction
    Inherits cBaseCaseBondActionTakenTransaction

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
     Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
#Region "Properties"
    Private _transaction As cTransaction = Nothing
    Public ReadOnly Property [Transaction] As cTransaction
        Get
            ' The transaction is loaded on first read and cached until Dispose. A
            ' TransactionID of 0 returns Nothing.
            If Me._transaction Is Nothing AndAlso Me.TransactionID > 0 Then
                Me._transaction = New cTransaction(Me._DB_, GlobalClass)
                Me._transaction.Load(Me.TransactionID)
            End If
            Return Me._transaction
        End Get
    End Property

#End Region
#Region "Methods"
    ''' <summary>
    ''' Generates text to use for treeview node
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TreeViewText() As String
        Get
            Dim pret As String = String.Empty
            If Me.CheckID > 0 Then
                Dim pcheck As New cCheck(Me._DB_, GlobalClass)
                Dim bCombined As Boolean = False
                pcheck.Load(Me.CheckID)
                pret = String.Format("CHECK (ID {0}) ", Me.CheckID.ToString)
                Dim stat As String = String.Empty
                ' A check combined into another is reported using the target check, so the
                ' status and amount below come from the combined check, not the original.
                If pcheck.CombineToCheckID > 0 Then
                    Dim combineToCheckID As Integer = pcheck.CombineToCheckID
                    pcheck.Load(combineToCheckID)
                    bCombined = True
                    pret &= String.Format("(Combined to check ID = {0}) ", combineToCheckID)
                End If
                ' CheckNumber 0 means not yet printed and a negative number means cancelled. A
                ' positive number is PRINTED unless VoidDate is set, in which case it is
                ' VOIDED.
                If pcheck.CheckNumber = 0 Then
                    stat = "PENDING"
                ElseIf pcheck.CheckNumber < 0 Then
                    stat = "CANCELLED"
                ElseIf pcheck.CheckNumber > 0 AndAlso pcheck.VoidDate = Nothing Then
                    stat = "PRINTED"
                ElseIf pcheck.CheckNumber > 0 AndAlso pcheck.VoidDate > Nothing Then
                    stat = "VOIDED"
                End If
                pret &= String.Format("Status: {0} ", stat)
                ' The amount is looked up by this row's CheckDetailID in whichever check is
                ' loaded, and it is left out when that check has no such detail.
                If pcheck.CheckDetails.Contains(Me.CheckDetailID) Then
                    pret &= String.Format("Amount: {0}", Format(pcheck.CheckDetails(Me.CheckDetailID).NetAmount, "N"))
                End If
                pcheck.Dispose()
                Return pret
            Else
                Dim itemp As Decimal = Decimal.Zero
                ' This path expects TransactionID > 0, because Transaction is Nothing
                ' otherwise. Only NORMAL entries count as fees paid: 10.00 NORMAL plus 5.00 of
                ' another type shows "10.00 fees paid".
                For Each td As cTransactionDetail In Me.Transaction.TransactionDetails
                    If td.eEntryType = eEntryType.NORMAL Then
                        itemp = Decimal.Add(itemp, td.AmountPaid)
                    End If
                Next
                pret = String.Format("Transaction (Status: {0}) ({1} fees paid)", Me.Transaction.Status, Format(itemp, "N"))
                Return pret
            End If
        End Get
    End Property
    Public Overrides Sub Dispose()
        ' Only a transaction this row loaded itself is disposed, and the field is cleared so a
        ' later read would load it again.
        If Me._transaction IsNot Nothing Then
            Me._transaction.Dispose()
        End If
        Me._transaction = Nothing
        MyBase.Dispose()
    End Sub
#End Region
End Class

<Description("Stores which probation conditions are relevant to parent casecharge. - Collection of cCaseChargeProbationCondition objects for tblCaseChargeProbationCondition Table")> Public Class cCaseChargeProbationConditions
    Inherits cBaseCaseChargeProbationConditions

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
     Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Will edit existing collection of Probation Conditions using passed in NameValueCollection. Only entries in the input will remain used,
    ''' entries existing in this collection but not in the input column will be marked as un-used. New entries will be added.
    ''' </summary>
    ''' <param name="pCol"></param>
    ''' <remarks></remarks>
    Public Sub EditProbationConditions(pCol As NameValueCollection)

        'must call SetUsedOnRecords(False) so we can figure out which parameters to delete after this method is called
        SetUsedOnRecords(False)
        Dim cRet As cCaseChargeProbationCondition = Nothing
        ' Only the keys of pCol are read and the values are ignored. NameValueCollection keys
        ' are distinct, so one code cannot be marked twice.
        For Each str As String In pCol.Keys
            cRet = GetByProbationConditionCode(str)
            If cRet IsNot Nothing Then
                cRet.Used = True
            End If
        Next
        'strList will contain shortCodeKey for any records that need to be added
        Dim strList As New List(Of String)
        For Each str As String In pCol.Keys
            cRet = GetByProbationConditionCode(str)
            If cRet Is Nothing Then
                ' Inserting at the front reverses the order, and the backward loops below undo
                ' that. New codes are applied in pCol key order: keys A,B,C give strList
                ' C,B,A, and i=2,1,0 yields A, B, then C.
                strList.Insert(0, str)
            End If
        Next

        'if strList count=0 then no changes are needed
        If strList.Count > 0 Then
            'will attempt to recycle any unused probationParameters before creating new (or not at all)
            For i As Integer = strList.Count - 1 To 0 Step -1
                ' Each missing code takes over the first unused row by overwriting its code.
                ' Rows run out before codes do when pCol adds more codes than it drops, and
                ' the leftover codes stay in strList for the next block.
                For Each cpp As cCaseChargeProbationCondition In Me
                    If cpp.Used = False Then
                        cpp.ProbationConditionCode = strList(i)
                        cpp.Used = True
                        ' Removing at i while counting down leaves the entries at lower
                        ' indexes, which are still to be visited, where they were.
                        strList.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next
        End If

        If strList.Count > 0 Then
            'any remaining strList entries will need to be created
            For i As Integer = strList.Count - 1 To 0 Step -1
                cRet = CreateNew()
                With cRet
                    ' If the parent is neither a charge nor a recommendation, the new row gets
                    ' no parent ID from here.
                    If TypeOf ParentItem Is cCaseCharge Then
                        .CaseChargeID = ParentCaseCharge.CaseChargeID
                    ElseIf TypeOf ParentItem Is cCaseChargeRecommendation Then
                        .CaseChargeRecommendationID = ParentItem.ID
                    End If
                    .Used = True
                    .ProbationConditionCode = strList(i)
                End With
                strList.RemoveAt(i)
            Next
        End If
        'any unused (not in incoming collection) cCaseChargeProbationconditions are to be deleted since they are no longer needed
        For i As Integer = Me.Count() - 1 To 0 Step -1
            If Me.ElementAt(i).Used = False Then Me.ElementAt(i).Delete()
        Next
        Save()

    End Sub

    ''' <summary>
    ''' Sets Used property to provided value for all objects in Me.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub SetUsedOnRecords(ByVal value As Boolean)
        For Each cpp As cCaseChargeProbationCondition In Me
            cpp.Used = value
        Next
    End Sub

#End Region
End Class

<Description("Stores which probation conditions are relevant to parent casecharge. - Individual Row Class for the tblCaseChargeProbationCondition Table")> Public Class cCaseChargeProbationCondition
    Inherits cBaseCaseChargeProbationCondition

#Region "Constructors"
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
     Public Sub New()
        'needed for DB Interface
    End Sub
#End Region
#Region "Properties"
    Private _used As Boolean = False
    ''' <summary>
    ''' This is an in-memory marker used by EditProbationConditions. It starts False for every
    ''' loaded or new row.
    ''' </summary>
    Public Property [Used]() As Boolean
        Get
            Return Me._used
        End Get
        Set(value As Boolean)
            Me._used = value
        End Set
    End Property

#End Region


End Class
