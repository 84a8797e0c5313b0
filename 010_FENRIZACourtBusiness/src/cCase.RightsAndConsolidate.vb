Imports System
Imports FENRIZA.SharedRemoting

Imports FENRIZA
Imports CourtConstants
Imports System.ComponentModel

Imports System.Diagnostics
Imports System.Linq
Imports System.Collections.Generic

Partial Public Class cCase
    Inherits FENRIZA.Court.Business.cBaseCase
    Implements ElvaRo.IRightsSupport
    Implements IImageParent


#Region "Shared Public Functions used By Web"
#End Region

#Region "Security"

    Public Function GetActiveUsersInCase(ByVal pRefreshUsers As Boolean) As List(Of String)
        'Returns the list of users Selecetd Minus the Loggin in user

        Dim Users As New List(Of String)
        If pRefreshUsers = True Then
            UserActiveCases.Refresh()
        End If
        ' Distinct creators of active-case rows, excluding the current user.
        Dim xusers = UserActiveCases.Select(Function(x) x.CreateByUserID)?.Where(Function(x) x <> Me._DB.CurrentUser.PartyID).Distinct.ToList

        For Each i As Integer In xusers
            ' Unknown IDs and blank logins are skipped. Logins are lowercased, so the same login
            ' in different case is listed once.
            Dim user = GlobalClass.PartyUsers.GetByID(i)?.UserLogin?.ToLower
            If Not String.IsNullOrWhiteSpace(user) AndAlso Not Users.Contains(user) Then
                Users.Add(user)
            End If
        Next
        ' Returned sorted alphabetically.
        Users = (From x In Users Order By x).ToList
        Return Users
    End Function

    Public Function HasCasePartyWithStatus(ByVal StatusCode As String,
                                   Optional ByVal CasePartyType As String = "") As Boolean
        'Checks to see if the current case has a party with the given status and casepartytype

        If CasePartyType.Trim.Length = 0 Then
            ' An empty CasePartyType matches any type.
            Return Me.CaseParties.Where(Function(x) x.CasePartyStatus = StatusCode).FirstOrDefault IsNot Nothing
        Else
            Return Me.CaseParties.Where(Function(x) x.CasePartyStatus = StatusCode AndAlso
                                            x.CasePartyType = CasePartyType).FirstOrDefault IsNot Nothing
        End If
    End Function


    Public Function JudgeIsRecusedFromParty(ByVal CaseParty As cCaseParty) As Boolean
        ' Returns False when there is no judge or the party has no ID.
        If Me.JudgeID = 0 OrElse Me.Judge Is Nothing OrElse CaseParty Is Nothing OrElse
            CaseParty.PartyID = 0 Then Return False

        For Each lRecusal As cPartyRecusal In Me.Judge.PartyRecusals
            If lRecusal.RecusalPartyID = CaseParty.PartyID Then Return True

            ' A name match is tried only when the recusal has a non-blank display name.
            If lRecusal.RecuseIfNameMatch AndAlso lRecusal.DisplayName.Trim.Length > 0 Then
                If CaseParty.DisplayNameExists(lRecusal.DisplayName, lRecusal.NameMatchType) Then Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Both the case type's allowance and the user's right must hold. A case type of zero or an
    ''' unknown one counts as allowed. Rights come from the current DB user first, else the
    ''' logged-in party. With neither, the result is False. Example: right granted but case type
    ''' denies, which gives False.
    ''' </summary>
    Public Function CanAccess() As Boolean Implements ElvaRo.IRightsSupport.CanAccess
        Dim bRet As Boolean
        Dim Allowed As Boolean = True

        If Me.CaseTypeID > 0 AndAlso GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
            Allowed = GlobalClass.CaseTypes(Me.CaseTypeID).CanAccess
        End If
        If Me._DB.CurrentUser.Rights IsNot Nothing Then
            bRet = If(Not Me._DB.CurrentUser.Rights.CanAccess(Me.GetRightName), False, Allowed)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso _
               GlobalClass.LoggedInParty.Rights IsNot Nothing Then
            bRet = If(Not GlobalClass.LoggedInParty.Rights.CanAccess(Me.GetRightName), False, Allowed)
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same rule as CanAccess, using the update right.
    ''' </summary>
    Public Function CanUpdate() As Boolean Implements ElvaRo.IRightsSupport.CanUpdate
        Dim bRet As Boolean
        Dim Allowed As Boolean = True

        If Me.CaseTypeID > 0 AndAlso GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
            Allowed = GlobalClass.CaseTypes(Me.CaseTypeID).CanUpdate
        End If

        If Me._DB.CurrentUser.Rights IsNot Nothing Then
            bRet = If(Not Me._DB.CurrentUser.Rights.CanUpdate(Me.GetRightName), False, Allowed)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso
               GlobalClass.LoggedInParty.Rights IsNot Nothing Then
            bRet = If(Not GlobalClass.LoggedInParty.Rights.CanUpdate(Me.GetRightName), False, Allowed)
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same rule as CanAccess, using the add right.
    ''' </summary>
    Public Function CanAdd() As Boolean Implements ElvaRo.IRightsSupport.CanAdd
        Dim bRet As Boolean
        Dim Allowed As Boolean = True

        If Me.CaseTypeID > 0 AndAlso GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
            Allowed = GlobalClass.CaseTypes(Me.CaseTypeID).CanAdd
        End If

        If Me._DB.CurrentUser.Rights IsNot Nothing Then
            bRet = If(Not Me._DB.CurrentUser.Rights.CanAdd(Me.GetRightName), False, Allowed)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso _
               GlobalClass.LoggedInParty.Rights IsNot Nothing Then
            bRet = If(Not GlobalClass.LoggedInParty.Rights.CanAdd(Me.GetRightName), False, Allowed)
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same rule as CanAccess, using the delete right.
    ''' </summary>
    Public Function CanDelete() As Boolean Implements ElvaRo.IRightsSupport.CanDelete
        Dim bRet As Boolean
        Dim Allowed As Boolean = True

        If Me.CaseTypeID > 0 AndAlso GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
            Allowed = GlobalClass.CaseTypes(Me.CaseTypeID).CanDelete
        End If

        If Me._DB.CurrentUser.Rights IsNot Nothing Then
            bRet = If(Not Me._DB.CurrentUser.Rights.CanDelete(Me.GetRightName), False, Allowed)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso _
               GlobalClass.LoggedInParty.Rights IsNot Nothing Then
            bRet = If(Not GlobalClass.LoggedInParty.Rights.CanDelete(Me.GetRightName), False, Allowed)
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' With no rights source, the enum's default zero value is returned.
    ''' </summary>
    Public Function GetRightPermission() As ElvaRo.FENRIZARight.PermissionEnum Implements ElvaRo.IRightsSupport.GetRightPermission
        Dim lPermission As ElvaRo.FENRIZARight.PermissionEnum
        If Me._DB.CurrentUser.Rights IsNot Nothing Then
            lPermission = Me._DB.CurrentUser.Rights.Permission(Me.GetRightName)
        ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso _
               GlobalClass.LoggedInParty.Rights IsNot Nothing Then
            lPermission = GlobalClass.LoggedInParty.Rights.Permission(Me.GetRightName)
        End If
        Return lPermission
    End Function

    Public Function GetRightName() As String Implements ElvaRo.IRightsSupport.GetRightName
        ' One right per court type. Court type code "ABC" gives "AccessCourtType_ABC".
        Return "AccessCourtType_" & Me.CourtTypeCode

    End Function


    ''' <summary>
    ''' Only expunged or sealed cases count here. HideFromWeb is reported separately.
    ''' </summary>
    Public ReadOnly Property IsSecured As Boolean
        Get
            If Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged OrElse
               Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property

    Public ReadOnly Property IsHiddenFromWeb As Boolean
        Get
            Return Me.CaseSecurity = CourtConstants.CaseSecurity.HideFromWeb
        End Get
    End Property

    Public Function IsPartyIDInvolvedInCase(ByVal piPartyID As Integer) As Boolean

        Dim bRet As Boolean = False

        Dim lParty As cParty = GlobalClass.OpenGlobalParty(piPartyID)


        ' Nothing was opened, so there is nothing to close.
        If lParty Is Nothing Then
            Return False
        End If

        For Each lCaseParty As cCaseParty In Me.CaseParties
            If lCaseParty.PartyID = Me._DB.CurrentUser.PartyID Then
                'Our CaseParty is the current login
                bRet = True
                Exit For

            ElseIf lCaseParty.CasePartyType = "ATT" Then
                'Attny party so lets check if we are one of their ATT or Related Parties
                bRet = lParty.PartyRelationships.PartyIDIsIn(lCaseParty.PartyID)
                If Not bRet Then
                    ' An attorney row without a loaded party is logged as a warning and skipped.
                    If lCaseParty.Party IsNot Nothing Then
                        For Each lPartyRel As cPartyRelationship In lCaseParty.Party.PartyRelationships
                            bRet = lParty.PartyRelationships.PartyIDIsIn(lPartyRel.RelatedPartyID)

                            If bRet Then Exit For
                        Next
                    Else
                        'Inavlid partyID so log a Yellow message
                        GlobalClass.LogMessage("CasePartyID# " _
                                                & lCaseParty.ID.ToString _
                                                & " on Case " & ToString() _
                                                & " (" & Me.ID.ToString() & ") is pointing to an invalid PartyID of " _
                                                & lCaseParty.PartyID.ToString(), Nothing, TraceEventType.Warning, False)
                    End If
                Else
                    'No need to continue
                    Exit For
                End If
            End If
        Next

        ' Pairs the OpenGlobalParty above. Any new exit after the lookup must close the party
        ' first.
        GlobalClass.CloseGlobalParty(lParty)

        Return bRet
    End Function

    ''' <summary>
    ''' Becomes True at the first inactive attorney row for this party. Scanning stops at the first
    ''' active one, keeping whatever was found before it. The type match ignores case.
    ''' </summary>
    Public Function PartyIsUnassignedAttorney(ByVal partyId As Integer) As Boolean
        Dim result As Boolean = False


        For Each caseParty As cCaseParty In Me.CaseParties
            If caseParty.PartyID = partyId AndAlso String.Equals(caseParty.PrimaryPartyType, "ATT", StringComparison.CurrentCultureIgnoreCase) Then
                If Not caseParty.IsActiveOnCase Then
                    result = True
                Else
                    'Once they actually get assigned to one, it isn't going to change anyway
                    Exit For
                End If
            End If
        Next

        Return result
    End Function

    Public Function WebCanViewImages(ByVal psHostAddress As String) As Boolean
        'check if the WebPublicImages IP list contains the HostAddress.

        Dim bRet As Boolean = False

        ' Sealed and expunged cases never show images, even to allowed IPs.
        If Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged OrElse
           Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed Then

            Return False
        Else

            If psHostAddress.Trim <> "" Then
                ' A listed host address grants access before any user right is checked.
                If GlobalClass.Settings.AllowedPublicWebIPsList.CheckNumber(psHostAddress) Then
                    bRet = True
                    Return bRet
                End If
            End If
            ' The first right found wins, in this order: always, self only, court appointed only.
            If Me._DB.CurrentUser.Rights.OnlyCanAccess("WebViewImagesAlways") Then
                bRet = True
            ElseIf Me._DB.CurrentUser.Rights.OnlyCanAccess("WebViewSelfImagesOnly") Then
                bRet = Me.IsPartyIDInvolvedInCase(Me._DB.CurrentUser.PartyID)
            ElseIf Me._DB.CurrentUser.Rights.OnlyCanAccess("WebViewCourtAppointedOnly") Then
                For Each lCaseParty As cCaseParty In Me.CaseParties
                    ' Only the current user's own attorney rows count, and the subtype lookup key
                    ' is compared to "CA" ignoring case.
                    If lCaseParty.PartyID = Me._DB.CurrentUser.PartyID AndAlso lCaseParty.CasePartyType = "ATT" Then
                        Dim lLookup As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(lCaseParty.CasePartySubType, "CasePartySubType")
                        If Not lLookup Is Nothing AndAlso String.Compare(lLookup.LookupKey, "CA", True) = 0 Then
                            bRet = True
                            Exit For
                        End If
                    End If
                Next
            End If

            Return bRet

        End If

    End Function

#End Region


#Region "Consolidate Case"

    ''' <summary>
    ''' Step order matters. Parties go first so that later rows have parties to attach to. Charges
    ''' are copied before bonds because the bond step uses the old-to-new charge ID map that the
    ''' charge step fills. Dockets come after both, and the case is closed last.
    ''' </summary>
    Public Sub ConsolidateTo(ByVal pToCase As cCase)

        Dim mergedDocketIds As New Dictionary(Of Integer, Integer)
        SetPercentDone("Case Transfer", 0, 4, "Case Transfer", 0)

        '1.
        ' Copy Parties - and share future charges and dockets
        ' Must do this first so that Dockets can be created before charges are added
        ConsolidateParties(pToCase)
        ' Move Warrants
        ConsolidateMoveWarrants(pToCase)
        ' Cleared before the charge step so that ConsolidateCopyCharges, which fills this map with
        ' old-to-new case charge IDs using Dictionary.Add, cannot hit a duplicate key and throw.
        mergedDocketIds.Clear()
        SetPercentDone("Case Transfer", 1, 4, "Case Transfer", 1)

        'Copy Citations and Charges Docket to the new case.(when we are using the new fee code it needs
        'to deal with each restitution record at a time may be multiple records)
        ConsolidateCopyCharges(pToCase, mergedDocketIds)
        SetPercentDone("Case Transfer", 2, 4, "Case Transfer", 2)

        'Move Bonds
        ConsolidateMoveBonds(pToCase, mergedDocketIds)
        ' The charge map is no longer needed after bonds.
        mergedDocketIds.Clear()
        ' Saves the target after charges and bonds move, before dockets are created against it.
        pToCase.Save()
        SetPercentDone("Case Transfer", 3, 4, "Case Transfer", 3)

        'Move Dockets to New Case
        ConsolidateCreateDockets(pToCase)
        SetPercentDone("Case Transfer", 4, 4, "Case Transfer", 4)

        'Build a Related Case Entry so we can trace back to our consolidation.
        Dim lDate As Date = Me._DB.GetCurrentDateTime

        ' Close the case and write a docket for this current case
        Me.CloseCase(lDate)

        ' Parent is this closed case and child is the target, so the consolidation can be traced
        ' back from either side.
        Dim lRelatedCase As cRelatedCase = New cRelatedCase(Me._DB_, Me._GlobalClass)
        lRelatedCase.ParentCaseID = Me.CaseID
        lRelatedCase.ChildCaseID = pToCase.CaseID
        lRelatedCase.Relation = "Consolidated to " & pToCase.CaseNumber
        lRelatedCase.CreateByUserID = Me._DB.CurrentUser.PartyID

        Me.ConsolidatedToCaseID = pToCase.CaseID
        ' Only the date part is kept, while the close above uses the full time.
        Me.ConsolidatedDate = lDate.Date

        ' Only the final saves of both cases and the related-case row run inside this transaction.
        ' On any exception it is rolled back and reported through SendRollBackMessage. The
        ' exception is not rethrown, so callers do not see the failure.
        Me._DB.PushTrans("Consolidation of " & ToString() & " to " & pToCase.ToString())
        Try
            'save everything
            pToCase.Save()
            Me.Save()
            lRelatedCase.Save()

            ' When ConsolidateCase.txt exists in the application base directory, this throws
            ' before PopTrans, which forces the rollback path.
            If My.Computer.FileSystem.FileExists(System.AppDomain.CurrentDomain.BaseDirectory & "ConsolidateCase.txt") Then
                Throw New Exception("Test Consolidate Case Error")
            Else
                Me._DB.PopTrans()
            End If
        Catch ex As Exception
            _DB.RollbackTransNow()
            _DB.SendRollBackMessage(New cRollBackException(enumRollBackExceptionType.Database, ex, True))
        End Try

        ' Raised whether the transaction committed or rolled back.
        RaiseEvent StartProgress("Finished", 0)

    End Sub


    Private Sub ConsolidateMoveWarrants(pToCase As cCase)

        RaiseEvent StartProgress(Me.CaseNumber & " - Consolidating Warrants.", Me.ConsolidationCaseProcessActionIDs.Count)

        Dim lCasePA As cCaseProcessAction = Nothing
        For Each lNum As Integer In Me.ConsolidationCaseProcessActionIDs
            lCasePA = Me.CaseProcessActions.Item(lNum)
            RaiseEvent IncrementConsolidation(Me, EventArgs.Empty)

            If Not lCasePA Is Nothing Then
                ' Removed from this case before its CaseID changes and it is added to the target.
                Me.CaseProcessActions.Remove(lNum)

                lCasePA.CaseID = pToCase.CaseID
                ' Walks from last to first so that deleting an item does not shift the indexes
                ' still to be visited. These links point at charges of this case, and charges are
                ' copied only after warrants move, so they cannot be remapped here.
                Dim i As Integer = lCasePA.CaseProcessActionCaseCharges.Items.Count - 1
                For i = i To 0 Step -1
                    lCasePA.CaseProcessActionCaseCharges.ElementAt(i).Delete(True)
                Next

                pToCase.CaseProcessActions.Add(lCasePA)

                'Now handle the CaseEvent
                If lCasePA.CaseEventID > 0 Then
                    Dim lEvent As New cEvent(Me._DB, Me._GlobalClass)
                    lEvent.Load(lCasePA.CaseEvent.EventID)
                    Dim lCaseEvent As cCaseEvent = pToCase.CaseEvents.AddCaseEvent(lEvent, lEvent.EventTypeID)

                    lCasePA.CaseEventID = lCaseEvent.CaseEventID
                End If

                lCasePA.Save()

            End If

        Next

        ' Both cases are recomputed, because warrants left one and joined the other.
        pToCase.SetActiveProcessFlag()
        pToCase.Save()
        Me.SetActiveProcessFlag()
        Me.Save()

    End Sub

    ''' <summary>
    ''' Copies the supplied CasePartyIds to the ToCase.  This does
    ''' not consider any existing previous CaseParty records.  A
    ''' new CaseParty will be inserted in the ToCase for each
    ''' party id that is given, even if that party is already in 
    ''' the ToCase.
    ''' </summary>
    ''' <param name="pToCase"></param>
    ''' <remarks></remarks>
    Protected Sub ConsolidateParties(pToCase As cCase)
        '--------------------------------------------------------------
        'Copy all parties

        Dim lAddParty2 As Boolean
        Dim lpToCaseParty As cCaseParty = Nothing
        Dim lpFromCaseParty As cCaseParty = Nothing
        Dim lFromLegacyParty As cCaseParty = Nothing
        Dim lToLegacyParty As cCaseParty = Nothing

        RaiseEvent StartProgress(Me.CaseNumber & " - Consolidating Parties.", Me.ConsolidationCasePartyIDS.Count)

        Dim lFromLegacyPartyID As Integer = -1
        Dim lParentCasePartyRelationship As New SortedList(Of Integer, Integer)
        Dim LegacyPartyType As String = String.Empty

        ' Each selected ID is added once to lParentCasePartyRelationship. A duplicate ID in
        ' ConsolidationCasePartyIDS would make SortedList.Add throw.
        For Each lFromLegacyPartyID In Me.ConsolidationCasePartyIDS
            lAddParty2 = False
            lFromLegacyParty = Me.CaseParties.Item(lFromLegacyPartyID)

            RaiseEvent IncrementConsolidation(Me, EventArgs.Empty)

            If Not lFromLegacyParty Is Nothing Then

               For Each lpToCaseParty In pToCase.CaseParties
                    ' Are these parties the same?
                    If lFromLegacyParty.PartyID = lpToCaseParty.PartyID _
                                AndAlso lFromLegacyParty.CasePartyType = lpToCaseParty.CasePartyType Then
                        'break out of the to cases parties loop because we found a match
                        lAddParty2 = True
                        Exit For
                    End If
                Next

                'If the party was not in the ToCase Transfer the casparty to the ToCase(Party and Bond and Case Party type"s will be remapped)
                If lAddParty2 = False Then
                    ' A mapping keyed by the source case party ID overrides the copied party type.
                    If Me.ConsolidationCaseCasePartyTypeMapping.ContainsKey(lFromLegacyParty.ID) Then
                        LegacyPartyType = Me.ConsolidationCaseCasePartyTypeMapping.Item(lFromLegacyParty.ID)
                    Else
                        LegacyPartyType = lFromLegacyParty.CasePartyType
                    End If

                    'If the party was not in the ToCase create a new case party record so we can add the copy the 
                    lToLegacyParty = pToCase.CaseParties.CreateNew()
                    With lToLegacyParty
                        .PartyID = lFromLegacyParty.PartyID 'to Party
                        .CaseID = pToCase.CaseID 'to case
                        .CreateByUserID = Me._DB.CurrentUser.PartyID() 'Update with current user
                        .CreateDate = Me._DB.GetCurrentDateTime 'Update to current Date\Time
                        .CasePartyType = LegacyPartyType
                        ' Saved before its CasePartyID is recorded in the parent map.
                        .Save()
                    End With

                    '  can't do add party because it would set the parentObject and won't be on the same case
                    lParentCasePartyRelationship.Add(lFromLegacyParty.CasePartyID, lToLegacyParty.CasePartyID)

                    'Save For Bond re-mapping

                End If
            End If
        Next

        'Now Handle mapping ParentCasePartyIDs
        For Each lCasePID As Integer In Me.ConsolidationCasePartyIDS
            lFromLegacyParty = Me.CaseParties.Item(lCasePID)

            If Not lFromLegacyParty Is Nothing Then
                If lFromLegacyParty.ParentCasePartyID > 0 Then
                    ' A parent link is rebuilt only when both the child and its parent were
                    ' copied. Otherwise the new row keeps no remapped parent.
                    If lParentCasePartyRelationship.ContainsKey(lFromLegacyParty.ID) _
                                    AndAlso
                       lParentCasePartyRelationship.ContainsKey(lFromLegacyParty.ParentCasePartyID) Then
                        pToCase.CaseParties.Item(lParentCasePartyRelationship(lFromLegacyParty.ID)).ParentCasePartyID = lParentCasePartyRelationship(lFromLegacyParty.ParentCasePartyID)
                    End If
                End If
            End If
        Next
    End Sub

    Protected Sub ConsolidateMoveBonds(pToCase As cCase, Optional ByRef newCaseIDs As Dictionary(Of Integer, Integer) = Nothing)
        ' Returns before any progress event when this case has no bonds.
        If Me.CaseBonds Is Nothing OrElse Me.CaseBonds.Count <= 0 Then Exit Sub

        RaiseEvent StartProgress(Me.CaseNumber & " - Consolidating Bonds.", Me.ConsolidationCaseBondIDs.Count)

        Dim lCaseBond As cCaseBond = Nothing
        Dim lNotReadyBondStatus = GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")

        ' Runs backwards because Remove takes bonds out of the collection being walked.
        For i As Integer = Me.CaseBonds.Count - 1 To 0 Step -1
            lCaseBond = Me.CaseBonds.ElementAt(i)

            If Not Me.ConsolidationCaseBondIDs.Contains(lCaseBond.ID) Then Continue For

            RaiseEvent IncrementConsolidation(Me, EventArgs.Empty)

            ' Bonds in the NOTREADYTOPOST status stay on this case. The check compares against the
            ' global status object by reference.
            If lCaseBond.CurrentBondStatus IsNot Nothing AndAlso lCaseBond.CurrentBondStatus Is lNotReadyBondStatus Then Continue For

            'Remove so that RemovedDate is set
            Me.CaseBonds.Remove(lCaseBond.ID)

            lCaseBond.CaseID = pToCase.ID
            lCaseBond.Save()

            ' Bonds whose charge was not copied in this run keep their old CaseChargeID.
            If newCaseIDs IsNot Nothing AndAlso newCaseIDs.ContainsKey(lCaseBond.CaseChargeID) Then
                lCaseBond.CaseChargeID = newCaseIDs.Item(lCaseBond.CaseChargeID)
            End If

            pToCase.CaseBonds.Add(lCaseBond)

            'Make sure there is still a posted docket
            If lCaseBond.PostCaseDocketID = 0 Then
                lCaseBond.CreatePostCaseDocket()
            End If

            'Refresh docket list in To Case
            pToCase.CaseDockets.Refresh()
        Next

    End Sub

    Protected Sub ConsolidateCopyCharges(pToCase As cCase, Optional ByRef saveNewIDs As Dictionary(Of Integer, Integer) = Nothing)
        Dim lOldCaseCharge As cCaseCharge = Nothing
        Dim lNewCaseCharge As cCaseCharge

        RaiseEvent StartProgress(CaseNumber & " - Consolidating Charges.", ConsolidationCaseChargeIDs.Count)

        ' Sorted so that copies are created in the source's charge-count order. The provisional
        ' ChargeCount set below is renumbered by ResequenceCharges at the end.
        Me.CaseCharges.Sort("ChargeCount")

        For i As Integer = 0 To CaseCharges.Count - 1
            lOldCaseCharge = CaseCharges.Items(i)

            'Cancel if charge was not selected
            If Not ConsolidationCaseChargeIDs.Contains(lOldCaseCharge.ID) Then Continue For

            lNewCaseCharge = Nothing 'Fixes Issue of Prior CaseCharge Being there with New Case Charge

            RaiseEvent IncrementConsolidation(Me, EventArgs.Empty)

            'Make sure that the Prosecutor charge status is not blank
            'Default to the state's charge status
            Select Case lOldCaseCharge.ChargePhase
                Case "I", "P"
                    'Set the prosecutor's charge status
                    'Do not want to save or raise changed event
                    If lOldCaseCharge.ChargePhase = "I" AndAlso lOldCaseCharge.ProsecutorChargeStatus.Trim.Length = 0 Then
                        If lOldCaseCharge.InitialChargeStatus.Trim.Length > 0 Then
                            Try
                                lOldCaseCharge.Consolidating = True
                                lOldCaseCharge.ProsecutorChargeStatus = "S"
                                If lOldCaseCharge.ProsecutorStatuteID <> lOldCaseCharge.InitialStatuteID Then
                                    lOldCaseCharge.ProsecutorStatuteID = lOldCaseCharge.InitialStatuteID
                                End If
                                If lOldCaseCharge.ChargePhase <> "C" Then
                                    lOldCaseCharge.ChargePhase = "P"
                                End If
                                lOldCaseCharge.Save()
                            Finally
                                lOldCaseCharge.Consolidating = False
                            End Try

                        End If
                    End If

            End Select

            'This creates a new case that isn't yet added to the case in the datalayer
            lNewCaseCharge = pToCase.CaseCharges.CreateNew()

            Dim lCitation As cCitation = lNewCaseCharge.Citation
            Dim lOldCitation As cCitation = Nothing

            'copy citation
            If lOldCaseCharge.CitationID > 0 Then

                ' The citation is moved, not copied. The same object and ID are re-parented to the
                ' target case, and Consolidating stays True until the new charge is saved.
                lCitation = lOldCaseCharge.Citation
                lCitation.Consolidating = True
                pToCase.Citations.Add(lCitation)
                lCitation.ParentCollection = pToCase.Citations
                lCitation.CaseID = pToCase.CaseID
                lNewCaseCharge.CitationID = lOldCaseCharge.CitationID
                lNewCaseCharge.OffenseDate = lOldCaseCharge.OffenseDate
                lNewCaseCharge.InitialStatuteID = lOldCaseCharge.InitialStatuteID
                lCitation.Save()
            End If

            lOldCaseCharge.CopyTo(lNewCaseCharge, Nothing)
            ' Set after CopyTo so the target case ID is what gets saved.
            lNewCaseCharge.CaseID = pToCase.CaseID

            ' Provisional count, renumbered by ResequenceCharges after the loop.
            lNewCaseCharge.ChargeCount = pToCase.CaseCharges.Count
            lNewCaseCharge.Save()

            If lCitation IsNot Nothing Then
                lCitation.Consolidating = False
            End If

            'Add Mapping of OLD -> New CaseChargeID -> Used for Bonds
            If saveNewIDs IsNot Nothing AndAlso lNewCaseCharge.ID > 0 Then
                saveNewIDs.Add(lOldCaseCharge.ID, lNewCaseCharge.ID)
            End If

            If lOldCaseCharge.RestitutionID > 0 Then
                lNewCaseCharge.RestitutionID = lOldCaseCharge.RestitutionID
                lNewCaseCharge.RestitutionAmount = lOldCaseCharge.RestitutionAmount
                lNewCaseCharge.Save()

                Dim loldfee As cCaseFee = Nothing

                ' Each fee tied to a restitution detail moves to the target case and the new
                ' charge. Both fee collections are saved after every fee.
                For Each lDetail As cRestitutionDetail In lNewCaseCharge.Restitution.RestitutionDetails
                    'load fee and update case and chargeid
                    loldfee = Me.CaseFees.GetByRestIDandRestDetailID(lDetail.RestitutionID, lDetail.ID)
                    If loldfee IsNot Nothing Then
                        loldfee.CaseID = pToCase.CaseID
                        loldfee.CaseChargeID = lNewCaseCharge.CaseChargeID
                        loldfee.Save()
                        Me.CaseFees.Remove(loldfee)

                        Me.CaseFees.Save()
                        pToCase.CaseFees.Add(loldfee)
                        pToCase.CaseFees.Save()
                    End If
                Next
            End If

            ' A blank final action on the source charge is set to "C" with the current time. This
            ' method does not save that change.
            If lOldCaseCharge.ProsecutorFinalAction.Trim.Length = 0 Then
                Try
                    lOldCaseCharge.Consolidating = True
                    lOldCaseCharge.ProsecutorFinalAction = "C"
                    lOldCaseCharge.ProsecutorFinalDecisionDate = Me._DB.GetCurrentDateTime
                Finally
                    lOldCaseCharge.Consolidating = False
                End Try
            End If

        Next


        'Resequence Charges by New Count
        pToCase.CaseCharges.ResequenceCharges()

    End Sub

    Protected Shared Sub CopyCitation(ByVal fromCharge As cCaseCharge, ByVal toCharge As cCaseCharge)
        toCharge.CitationID = fromCharge.CitationID
        toCharge.Save()
    End Sub

    ''' <summary>
    ''' When the target case is still referenced, the open instance is returned and not cached.
    ''' There is no cache check, so OpenGlobalCase runs on every read while the case is
    ''' unreferenced.
    ''' </summary>
    Public ReadOnly Property ConsolidatedToCase() As cCase
        Get
            'Returns the object of the cases this one was consolidated to
            'if there was one.  Nothing is returned if not.  Note, this would
            'only return a value if this case was closed because it was 
            'consolidated.
            If _ConsolidatedToCaseID > 0 Then
                If Not GlobalClass.CaseIsReferenced(_ConsolidatedToCaseID) Then
                    _consolidatedToCase = GlobalClass.OpenGlobalCase(Me.ConsolidatedToCaseID)
                Else
                    'The case is still referenced so it should still be in the open cases collection
                    'We may want it to be like the case we loaded so that referenced cases can be used
                    'and they share objects, even if not saved.
                    Return CType(GlobalClass.OpenCases(_ConsolidatedToCaseID), cGlobal.OpenCaseInfo).CaseObject
                End If
            End If
            Return _consolidatedToCase
        End Get
    End Property


    ''' <summary>
    ''' The result is cached once found. The referenced branch returns the open instance without
    ''' caching it.
    ''' </summary>
    Public ReadOnly Property ConsolidatedFromCase() As cCase
        Get
            'Returns the object of the cases this one was consolidated From
            'if there was one.  Nothing is returned if not.  
            If _consolidatedFromCase Is Nothing Then
                Dim lConsolidatedFromCaseID As Integer = ConsolidatedFromCaseID(Me.ID, Me.GlobalClass)
                If lConsolidatedFromCaseID > 0 Then
                    If Not GlobalClass.CaseIsReferenced(lConsolidatedFromCaseID) Then
                        _consolidatedFromCase = GlobalClass.OpenGlobalCase(lConsolidatedFromCaseID)
                    Else
                        'The case is still referenced so it should still be in the open cases collection
                        'We may want it to be like the case we loaded so that referenced cases can be used
                        'and they share objects, even if not saved.
                        Return CType(GlobalClass.OpenCases(lConsolidatedFromCaseID), cGlobal.OpenCaseInfo).CaseObject
                    End If
                End If
            End If
            Return _consolidatedFromCase
        End Get
    End Property

    Public Sub SetConsolidateFromCase(pcase As cCase)
        _consolidatedFromCase = pcase
    End Sub

    Protected Sub ConsolidateCreateDockets(pToCase As cCase)
        '------------------------------------------------------------------
        'We will take two passes. On the first pass, we will attempt to
        'set the original from case docket date. And on the second pass
        'we will use the eventdate of the first charge on the case as
        'the docket date.

        Dim newDocketIDs As New List(Of Integer)
        Dim lCases As New List(Of cCase)
        lCases.Add(pToCase)

        RaiseEvent StartProgress(CaseNumber & " - Consolidating Dockets.", ConsolidationCaseDocketIDs.Count)

        'Copy Docket information to all associated cases and to ToCase
        CopyDockets(ConsolidationCaseDocketIDs, lCases)

        'Look at the "UpdateBondDetails" code for an example
        Dim lConsolidatedDate As Date = CaseCharges.GetConsolidatedDateTime

        Dim lFromCaseDocket As cCaseDocket
        Dim lToCaseDocket As cCaseDocket
        Dim fromDefaultDocketCode As cDocketCode
        Dim toDefaultDocketCode As cDocketCode

        ' Created without being added. Each docket is added to its collection only after it is
        ' filled and saved.
        lFromCaseDocket = CaseDockets.CreateNewNoAdd()
        lToCaseDocket = pToCase.CaseDockets.CreateNewNoAdd()

        fromDefaultDocketCode = GlobalClass.DocketCodes.GetByDefaultImage("consolidatefromcase", CourtTypeCode)
        ' Set before Me.Save so the link to the target exists before the target's from-case is
        ' loaded.
        If ConsolidatedToCaseID <= 0 Then
            ConsolidatedToCaseID = pToCase.CaseID
        End If

        Me.Save()
        pToCase.Save()
        ' Presets the target's cached from-case to the globally opened instance of this case, so
        ' ConsolidatedFromCase skips its lookup.
        pToCase.SetConsolidateFromCase(GlobalClass.OpenGlobalCase(Me.CaseID))

        'This "From" docket relates to just this case

        'Populate the new caseDocket object used for this case
        With lFromCaseDocket
            .CreateByUserID = Me._DB.CurrentUser.PartyID
            ' CreateDate comes from the charges' consolidated date, while DocketDate is today.
            .CreateDate = lConsolidatedDate
            .CaseID = Me.CaseID
            .DocketDate = Me._DB.GetCurrentDateTime.Date
            .DocketCodeID = fromDefaultDocketCode.DocketCodeID
            ' For the "freetype" code the text is fixed. Any other code parses its text, and its
            ' date when a default is set, from the code's template against this case.
            If fromDefaultDocketCode.DocketCode.Trim.ToLower = "freetype" Then
                .DocketText = "Consolidated to " & pToCase.CaseNumber
            Else
                .DocketText = fromDefaultDocketCode.Parse(Me)
                If fromDefaultDocketCode.DocketDateDefault.Trim.Length > 0 Then
                    fromDefaultDocketCode.ParseDate(Me, .DocketDate)
                End If
            End If
            .SourceTableID = enumCaseDocketSourceTable.CaseDocket
            .SourceTableName = "tblCaseDocket"
            .Save()
        End With

        'add case docket to collection
        CaseDockets.Add(lFromCaseDocket)

        'Look at the "UpdateBondDetails" code for an example
        toDefaultDocketCode = GlobalClass.DocketCodes.GetByDefaultImage("consolidatetocase", pToCase.CourtTypeCode)

        'This "ToCase" case docket always relates to the ToCase, as 
        'every "ToCase" under consolidaton always have a CaseDocket posting.

        'Populate the new caseDocket record used for the ToCase
        With lToCaseDocket
            .DocketDate = Me._DB.GetCurrentDateTime.Date
            .DocketCodeID = toDefaultDocketCode.DocketCodeID
            .CaseID = pToCase.CaseID
            ' Same rule as the from docket, applied against the target case.
            If toDefaultDocketCode.DocketCode.ToLower.Trim <> "freetype" Then
                .DocketText = toDefaultDocketCode.Parse(pToCase)
                If toDefaultDocketCode.DocketDateDefault.Trim.Length > 0 Then
                    toDefaultDocketCode.ParseDate(pToCase, .DocketDate)
                End If
            Else
                .CaseID = pToCase.CaseID
                .DocketText = "Consolidated from " & Me.CaseNumber
            End If
            .SourceTableID = enumCaseDocketSourceTable.CaseDocket
            .SourceTableName = "tblCaseDocket"
            .CCISSequenceNumber = 0
            .Save()

        End With

        'add to collection
        pToCase.CaseDockets.Add(lToCaseDocket)
        pToCase.Save()

    End Sub

    ''' <summary>
    ''' Same pattern as ConsolidatedToCase, keyed on TransferredToCaseID. It reopens on every read
    ''' when unreferenced.
    ''' </summary>
    Public ReadOnly Property TransferToCase() As cCase
        Get
            'Returns the object of the cases this one was consolidated to
            'if there was one.  Nothing is returned if not.  Note, this would
            'only return a value if this case was closed because it was 
            'consolidated.
            If TransferredToCaseID > 0 Then
                If Not GlobalClass.CaseIsReferenced(TransferredToCaseID) Then
                    _transferToCase = GlobalClass.OpenGlobalCase(Me.TransferredToCaseID)
                Else
                    'The case is still referenced so it should still be in the open cases collection
                    'We may want it to be like the case we loaded so that referenced cases can be used
                    'and they share objects, even if not saved.
                    Return CType(GlobalClass.OpenCases(TransferredToCaseID), cGlobal.OpenCaseInfo).CaseObject
                End If
            End If
            Return _transferToCase
        End Get
    End Property


    ''' <summary>
    ''' Same pattern as ConsolidatedFromCase, cached unless the case is still referenced.
    ''' </summary>
    Public ReadOnly Property TransferFromCase() As cCase
        Get
            'Returns the object of the cases this one was transfered From
            'if there was one.  Nothing is returned if not.  
            If _transferFromCase Is Nothing Then
                Dim lTransferFromCaseID As Integer = TransferredFromCaseID(Me.ID, Me.GlobalClass)
                If lTransferFromCaseID > 0 Then
                    If Not GlobalClass.CaseIsReferenced(lTransferFromCaseID) Then
                        _transferFromCase = GlobalClass.OpenGlobalCase(lTransferFromCaseID)
                    Else
                        'The case is still referenced so it should still be in the open cases collection
                        'We may want it to be like the case we loaded so that referenced cases can be used
                        'and they share objects, even if not saved.
                        Return CType(GlobalClass.OpenCases(lTransferFromCaseID), cGlobal.OpenCaseInfo).CaseObject
                    End If
                End If
            End If
            Return _transferFromCase
        End Get
    End Property

    Public Sub SetTransferFromCase(pcase As cCase)
        _transferFromCase = pcase
    End Sub

#End Region

End Class
