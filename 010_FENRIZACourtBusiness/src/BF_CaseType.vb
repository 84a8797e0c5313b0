' Filters and looks up case types, and gives each case type its fees, divisions, judge groups,
' party types and access rights. cCaseType builds most of its derived collections from lookup
' collections held by GlobalClass. Fees, Divisions and AutoAssignJudgeGroups are cached in private
' fields, and each one subscribes to the matching global collection's Disposed event. When that
' event fires, the cache is cleared and set to Nothing, so the next read rebuilds it. Every rights
' check builds a right name from CaseType. It then asks the current user's rights first and the
' logged-in party's rights second. Both classes must be built with the database and global
' objects, because the parameterless constructors are marked as compile errors.
Imports System.Text
Imports FENRIZA.SharedRemoting

Public Class cCaseTypes
    Inherits cBaseCaseTypes

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a new collection holding each case type the current rights allow to be added
    ''' (CanAdd) that is also Active. Items are added without raising events, and the source
    ''' collection is left as it is. The result is empty when nothing qualifies.
    ''' </summary>
    Public Function GetCollectionByCreatePermissions() As cCaseTypes
        Dim returnList As New cCaseTypes(_DB_, _GlobalClass)
        For Each casetype As cCaseType In Me
            If casetype.CanAdd Then
                If casetype.Active Then
                    returnList.AddItemNoEvents(casetype)
                End If
            End If
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' Find the Case Type based on the Case Type Field
    ''' </summary>
    Public Function GetByCaseType(ByVal pCaseType As String) As cCaseType
        ' The comparison ignores case, so "ab" matches "AB". The first match in collection order
        ' is returned, and Nothing comes back when there is no match.
        For intIndex As Int32 = 0 To Me.Count() - 1
            If String.Compare(MyBase.Items(intIndex).CaseType, pCaseType, True) = 0 Then
                Return MyBase.Items(intIndex)
            End If
        Next
        Return Nothing
    End Function

End Class

Public Class cCaseType
    Inherits cBaseCaseType
    Implements ElvaRo.IRightsSupport

    ''' <summary>
    ''' A Nothing value in these cache fields means "not built yet". The property getters below fill
    ''' them on first read.
    ''' </summary>
    Private _Fees As cFees = Nothing
    Private _NewCaseFees As cFees = Nothing
    Private _Divisions As cDivisions = Nothing
    Private _AutoAssignJudgeGroups As cAutoAssignJudgeGroups = Nothing
    Private _SequenceNumber As cSequenceNumber = Nothing
    Private _NewCasePartyTypes As cCasePartyTypes = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Handles Disposed on GlobalClass.Fees. Clearing the cache and setting it to Nothing makes the
    ''' Fees getter rebuild it from the current global list on its next read.
    ''' </summary>
    Protected Sub FeesDisposed(sender As Object, e As EventArgs)
        If _Fees IsNot Nothing Then
            _Fees.Clear()
            _Fees = Nothing
        End If
    End Sub

    Protected Sub DivisionsDisposed(sender As Object, e As EventArgs)
        If _Divisions IsNot Nothing Then
            _Divisions.Clear()
            _Divisions = Nothing
        End If
    End Sub

    Protected Sub AutoAssignJudgeGroupsDisposed(sender As Object, e As EventArgs)
        If _AutoAssignJudgeGroups IsNot Nothing Then
            _AutoAssignJudgeGroups.Clear()
            _AutoAssignJudgeGroups = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Searches the whole parent collection, not just this case type. It returns the IDs of every
    ''' case type whose AutoAssignJudgeGroup matches, ignoring case. For example, if IDs 3 and 7
    ''' match, the builder holds ",3,7" and Substring(1) gives "3,7". An empty string comes back
    ''' when nothing matches.
    ''' </summary>
    Public Function CaseTypesInJudgeAssignGroup(ByVal JudgeAssignGroup As String) As String
        Dim sb As New StringBuilder()
        For Each CT As cCaseType In ParentCaseTypes
            If String.Compare(CT.AutoAssignJudgeGroup, JudgeAssignGroup, True) = 0 Then
                sb.Append("," & CT.CaseTypeID.ToString)
            End If
        Next
        If sb.Length = 0 Then Return String.Empty
        Return sb.ToString.Substring(1)
    End Function

    Public ReadOnly Property SequenceNumber As cSequenceNumber
        Get
            ' This value is not cached, so the global sequence number is looked up on every read.
            ' An ID of 0 or less means there is none, and the property gives Nothing.
            If SequenceNumberID > 0 Then
                _SequenceNumber = GlobalClass.SequenceNumbers.Item(SequenceNumberID)
            Else
                _SequenceNumber = Nothing
            End If
            Return _SequenceNumber
        End Get
    End Property

    Public ReadOnly Property Fees As cFees
        Get
            ' Built once, then reused until FeesDisposed clears it.
            If _Fees Is Nothing Then
                'need to rebuild
                _Fees = New cFees(_DB_, _GlobalClass)
                ' Removing the handler before adding it keeps a single subscription, even when the
                ' cache is rebuilt many times.
                RemoveHandler GlobalClass.Fees.Disposed, AddressOf FeesDisposed
                AddHandler GlobalClass.Fees.Disposed, AddressOf FeesDisposed
                ' Only active fee links count. Each link is mapped to the global fee by FeeID, and
                ' links with no matching global fee are skipped. The Contains check keeps a fee
                ' from appearing twice when several links point to it.
                For Each cFee As cCaseTypeFee In CaseTypeFees
                    If cFee.Active Then
                        Dim gf As cFee = GlobalClass.Fees(cFee.FeeID)
                        If gf IsNot Nothing Then
                            If Not _Fees.Contains(gf) Then
                                _Fees.Add(gf)
                            End If
                        End If
                    End If
                Next
            End If
            Return _Fees
        End Get
    End Property

    ''' <summary>
    ''' This is the class's default property. Because the result depends on pCase, it is rebuilt on
    ''' every read. It includes links flagged AddToNewCase whose conditionals pass when pCase is
    ''' given as both arguments. It has no Active or Contains check.
    ''' </summary>
    Default Public ReadOnly Property NewCaseFees(ByVal pCase As cCase) As cFees
        Get
            If _NewCaseFees IsNot Nothing Then
                ' The list from the previous read is cleared and disposed here, so callers should
                ' not keep an earlier result.
                _NewCaseFees.Clear()
                _NewCaseFees.Dispose()
                _NewCaseFees = Nothing
            End If
            If _NewCaseFees Is Nothing Then
                _NewCaseFees = New cFees(_DB_, _GlobalClass)
                RemoveHandler GlobalClass.Fees.Disposed, AddressOf FeesDisposed
                AddHandler GlobalClass.Fees.Disposed, AddressOf FeesDisposed
                For Each cFee As cCaseTypeFee In CaseTypeFees
                    If cFee.AddToNewCase Then
                        If cFee.CheckConditionals(pCase, pCase) Then
                            Dim gf As cFee = GlobalClass.Fees(cFee.FeeID)
                            If gf IsNot Nothing Then
                                _NewCaseFees.Add(gf)
                            End If
                        End If
                    End If
                Next
            End If
            Return _NewCaseFees
        End Get
    End Property

    Public ReadOnly Property CaseTypeWithDescription() As String
        Get
            ' For example, CaseType "AB" with the description "Sample" gives "AB - Sample".
            Return String.Format("{0} - {1}", CaseType, CaseTypeDescription)
        End Get
    End Property

    Public ReadOnly Property Divisions() As cDivisions
        Get
            ' Built once per cache lifetime. Each court-type division link adds its global
            ' division only once and then sets that division's TargetCaseLoadPercent from the
            ' link. If two links name the same division, the percentage from the later link is the
            ' one that remains.
            If _Divisions Is Nothing Then
                _Divisions = New cDivisions(_DB_, _GlobalClass)
                RemoveHandler GlobalClass.Divisions.Disposed, AddressOf DivisionsDisposed
                AddHandler GlobalClass.Divisions.Disposed, AddressOf DivisionsDisposed
                For Each ctd As cCourtTypeDivision In CourtTypeDivisions
                    If Not _Divisions.Contains(ctd.DivisionID) Then
                        _Divisions.Add(GlobalClass.Divisions(ctd.DivisionID))
                    End If
                    _Divisions(ctd.DivisionID).TargetCaseLoadPercent = ctd.CaseLoadPercent
                Next
            End If
            Return _Divisions
        End Get
    End Property

    ''' <summary>
    ''' Get the court type divisions for the given county branch id.
    ''' </summary>
    ''' <returns>List of court type divisions.</returns>
    Public ReadOnly Property CourtTypeDivisionsByCountyBranchID(ByVal countyBranchID As Integer) As cCourtTypeDivisions
        Get
            ' Not cached: each read makes a new collection by filtering on the linked division's
            ' CountyBranchID. The collection is empty when no division matches.
            Dim ctds As New cCourtTypeDivisions(_DB, GlobalClass)
            For Each ctd As cCourtTypeDivision In CourtTypeDivisions()
                If ctd.Division.CountyBranchID = countyBranchID Then
                    ctds.Add(ctd)
                End If
            Next
            Return ctds
        End Get
    End Property

    Public ReadOnly Property AutoAssignJudgeGroups() As cAutoAssignJudgeGroups
        Get
            ' Scans every global judge group and keeps those whose JudgeGroupCode equals this case
            ' type's AutoAssignJudgeGroup, ignoring case. The result is cached until the global
            ' collection raises Disposed.
            If _AutoAssignJudgeGroups Is Nothing Then
                _AutoAssignJudgeGroups = New cAutoAssignJudgeGroups(_DB_, _GlobalClass)
                RemoveHandler GlobalClass.AutoAssignJudgeGroups.Disposed, AddressOf AutoAssignJudgeGroupsDisposed
                AddHandler GlobalClass.AutoAssignJudgeGroups.Disposed, AddressOf AutoAssignJudgeGroupsDisposed
                For Each AutoAssignJudgeGroup As cAutoAssignJudgeGroup In GlobalClass.AutoAssignJudgeGroups
                    If String.Compare(Me.AutoAssignJudgeGroup, AutoAssignJudgeGroup.JudgeGroupCode, True) = 0 Then
                        Me._AutoAssignJudgeGroups.Add(GlobalClass.AutoAssignJudgeGroups(AutoAssignJudgeGroup.AutoAssignJudgeGroupID))
                    End If
                Next
            End If
            Return _AutoAssignJudgeGroups
        End Get
    End Property

    Public ReadOnly Property NewCasePartyTypes() As cCasePartyTypes
        Get
            ' Cached on first read. No Disposed handler is attached, so the list stays until this
            ' object is released.
            If _NewCasePartyTypes Is Nothing Then
                _NewCasePartyTypes = New cCasePartyTypes(_DB, GlobalClass)
                For Each cpt As cCasePartyType In Me.CasePartyTypes()
                    If cpt.AvailableInNewCase Then
                        Me._NewCasePartyTypes.Add(cpt)
                    End If
                Next
            End If
            Return _NewCasePartyTypes
        End Get
    End Property

    Public ReadOnly Property CasePartyTypeByCaseIdDEF(ByVal CaseParty As String, ByVal CaseTypeId As Int32) As Boolean
        Get
            ' Filters the global party types by the CaseTypeId argument, not by this instance's
            ' own ID. It returns True when one with a matching name is a responding party or has
            ' SpecialUseCode 1.
            Dim linqCasePartyType = From CasePartyTypeLinq As cCasePartyType In GlobalClass.CasePartyTypes
                                    Where CasePartyTypeLinq.CaseTypeID = CaseTypeId

            For Each linqCPT In linqCasePartyType
                If CaseParty = linqCPT.CasePartyType Then
                    If linqCPT.RespondingParty = True OrElse linqCPT.SpecialUseCode = 1 Then
                        Return True
                    End If
                End If
            Next

            Return False
        End Get
    End Property

    Public ReadOnly Property CasePartyTypeByCaseIdPLTF(ByVal CaseParty As String, ByVal CaseTypeId As Int32) As Boolean
        Get
            ' Works the same way as CasePartyTypeByCaseIdDEF, except that the special-use code
            ' checked is 2.
            Dim linqCasePartyType = From CasePartyTypeLinq As cCasePartyType In GlobalClass.CasePartyTypes
                                    Where CasePartyTypeLinq.CaseTypeID = CaseTypeId

            For Each linqCPT In linqCasePartyType
                If CaseParty = linqCPT.CasePartyType Then
                    If linqCPT.RespondingParty = True OrElse linqCPT.SpecialUseCode = 2 Then
                        Return True
                    End If
                End If
            Next

            Return False
        End Get
    End Property

#Region " Rights "

    Public Function GetRightName() As String Implements ElvaRo.IRightsSupport.GetRightName
        ' For example, CaseType "AB" gives "AccessCaseType_AB". Every rights check below uses this
        ' name as its key.
        Return String.Format("{0}_{1}", "AccessCaseType", CaseType)
    End Function

    ''' <summary>
    ''' Throws when the target is Nothing. Otherwise it runs CaseStyleFormat through the parser,
    ''' with the target as the owner object. The Using block disposes the parser after the run.
    ''' </summary>
    Public Function GetCaseStyle(ByVal ptTargetCase As Object) As String
        Dim csReturnResult As String = String.Empty
        If ptTargetCase Is Nothing Then
            Throw New ArgumentNullException("ptTargetCase", "Null Target Object Passed to Get Case Style on CourtType " & CaseType)
        Else
            Using p As New ElvaRo.FENRIZAParser(False, False)
                p.Text = CaseStyleFormat
                p.OwnerObject = ptTargetCase
                csReturnResult = p.Run(False, True)
            End Using
        End If

        Return csReturnResult
    End Function

    Public Function CanAdd() As Boolean Implements ElvaRo.IRightsSupport.CanAdd
        ' When the current user has rights, they alone decide the answer, even if a logged-in
        ' party exists. Only when they are missing are the party's rights used. The method returns
        ' False when neither source is available.
        If _DB_.CurrentUser.Rights IsNot Nothing Then
            Return _DB_.CurrentUser.Rights.CanAdd(GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing Then
            If GlobalClass.LoggedInParty.Rights IsNot Nothing Then
                Return GlobalClass.LoggedInParty.Rights.CanAdd(GetRightName)
            End If
        End If
        Return False
    End Function

    Public Function CanAccess() As Boolean Implements ElvaRo.IRightsSupport.CanAccess
        ' Uses the same order as CanAdd: the user's rights first, then the party's rights, then
        ' False.
        If _DB_.CurrentUser.Rights IsNot Nothing Then
            Return _DB_.CurrentUser.Rights.CanAccess(GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing Then
            If GlobalClass.LoggedInParty.Rights IsNot Nothing Then
                Return GlobalClass.LoggedInParty.Rights.CanAccess(GetRightName)
            End If
        End If
        Return False
    End Function

    Public Function CanDelete() As Boolean Implements ElvaRo.IRightsSupport.CanDelete
        ' Uses the same order as CanAdd: the user's rights first, then the party's rights, then
        ' False.
        If _DB_.CurrentUser.Rights IsNot Nothing Then
            Return _DB_.CurrentUser.Rights.CanDelete(GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing Then
            If GlobalClass.LoggedInParty.Rights IsNot Nothing Then
                Return GlobalClass.LoggedInParty.Rights.CanDelete(GetRightName)
            End If
        End If
        Return False
    End Function

    Public Function CanUpdate() As Boolean Implements ElvaRo.IRightsSupport.CanUpdate
        ' Uses the same order as CanAdd: the user's rights first, then the party's rights, then
        ' False.
        If _DB_.CurrentUser.Rights IsNot Nothing Then
            Return _DB_.CurrentUser.Rights.CanUpdate(GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing Then
            If GlobalClass.LoggedInParty.Rights IsNot Nothing Then
                Return GlobalClass.LoggedInParty.Rights.CanUpdate(GetRightName)
            End If
        End If
        Return False
    End Function

    Public Function GetRightPermission() As ElvaRo.FENRIZARight.PermissionEnum Implements ElvaRo.IRightsSupport.GetRightPermission
        ' Uses the same order as CanAdd. When neither rights source exists, returning Nothing
        ' gives the enum's default value.
        If _DB_.CurrentUser.Rights IsNot Nothing Then
            Return _DB_.CurrentUser.Rights.Permission(GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing Then
            If GlobalClass.LoggedInParty.Rights IsNot Nothing Then
                Return GlobalClass.LoggedInParty.Rights.Permission(GetRightName)
            End If
        End If
        Return Nothing
    End Function

#End Region

End Class
