' Extends the case object so that changing its judge, jurisdiction, court type, attorneys,
' probation dates or first defendant also updates related records, unless dirty tracking is
' suppressed. A judge change picks a division by searching court type divisions and keeps a single
' "JDG" case party in step. Attorney changes go through ChangePrimaryAttorney, which deactivates,
' reuses or creates attorney case parties under the first plaintiff or defendant party and
' renumbers them. A separate routine moves division-judge assignment counters for
' random-assignment divisions, using the tracked original JudgeID and DivisionID, so it depends on
' change tracking still holding the values from before the change. The file-location members read
' the lazily loaded case file trail collection, sorted newest first, to find where the file is
' overall or for one volume.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Common.Classes
Imports FENRIZA.DataAccess
Imports FENRIZA.Court.Constants
Imports System.Linq
Imports FENRIZA.Court.Classes
Imports FENRIZA.eRecord.BusinessUnits.Court.Constants
Imports ElvaRo
Imports ElvaRo.AddDocketInterfaceItem
Imports ElvaRo.fenrizaRights
Imports FENRIZA.PlugIns
Imports FENRIZA.SharedRemoting.Core
Imports FENRIZA.eRecord
Imports FENRIZA.Court.Constants.CourtTypeConstants


Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

    ''' <summary>
    ''' This will set the division on cCase if the judge passed in is not part of that division. 
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of judge assigned to case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="JudgeID")>
    <Category("Database Fields")>
    <Description("PartyID of judge assigned to case.")>
    Public Overrides Property JudgeID() As Integer
        Get
            Return MyBase.JudgeID
        End Get
        Set(ByVal Value As Integer)
            ' With SuppressDirty set, none of the division or judge-party side effects run; only
            ' the base value is stored at the end.
            If SuppressDirty = False Then
                ' Only IDs known in GlobalClass.PartyJudges trigger a division search, and 0
                ' clears the judge; any other value skips both branches and is just stored.
                If GlobalClass.PartyJudges.Contains(Value) Then
                    Dim assignedToAJudgeOnset As Boolean = False
                    'find division number judge. Pass value
                    If assignedToAJudgeOnset = False Then
                        ' Division search order: case type divisions in this case's county branch,
                        ' then court type divisions in the same branch, then court type divisions
                        ' whose CountyBranchID is 0. The first division judge matching the new ID
                        ' sets DivisionID.
                        If CaseType IsNot Nothing Then
                            For Each ctd As cCourtTypeDivision In CaseType.CourtTypeDivisions
                                If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For
                                For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                                    If dj.JudgeID = Value Then
                                        assignedToAJudgeOnset = True
                                        DivisionID = dj.DivisionID
                                        Exit For
                                    End If
                                Next
                                ' The inner Exit For only leaves the judge loop, so this check is
                                ' what stops scanning further divisions once a match is found.
                                If assignedToAJudgeOnset Then Exit For
                            Next
                        End If
                        ' Reached when CaseType is Nothing or none of its divisions in this branch
                        ' list the judge.
                        If assignedToAJudgeOnset = False Then
                            For Each ctd As cCourtTypeDivision In CourtType.CourtTypeDivisions
                                If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For

                                For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                                    If dj.JudgeID = Value Then
                                        assignedToAJudgeOnset = True
                                        DivisionID = dj.DivisionID
                                        Exit For
                                    End If
                                Next
                                If assignedToAJudgeOnset Then Exit For
                            Next

                            If assignedToAJudgeOnset = False Then
                                For Each ctd As cCourtTypeDivision In CourtType.CourtTypeDivisions
                                    ' Last pass looks only at divisions with CountyBranchID 0.
                                    If Not ctd.Division.CountyBranchID = 0 Then Continue For

                                    For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                                        If dj.JudgeID = Value Then
                                            assignedToAJudgeOnset = True
                                            DivisionID = dj.DivisionID
                                            Exit For
                                        End If
                                    Next
                                    If assignedToAJudgeOnset Then Exit For
                                Next
                            End If

                        End If
                    End If
                    If assignedToAJudgeOnset = False Then
                        ' With no match in any pass, the judge's own DivisionID from the global
                        ' judge list is used, so a known judge always sets some division.
                        DivisionID = GlobalClass.PartyJudges(Value).DivisionID
                    End If
                    ' Keeps one "JDG" case party pointing at the judge: a new one is created and
                    ' saved straight away, while an existing one only has its PartyID changed.
                    Dim cPty As cCaseParty = CaseParties.GetByCasePartyType("JDG")
                    If cPty Is Nothing Then
                        cPty = CaseParties.CreateNew("JDG")
                        cPty.PartyID = Value
                        cPty.Save()
                    Else
                        ' An existing judge party with no ParentCaseParties is first attached to
                        ' this case's party collection before its PartyID changes.
                        If cPty.ParentCaseParties Is Nothing Then
                            cPty.ParentCollection = CaseParties.ToBaseCollection
                            cPty.PartyID = Value
                        Else
                            cPty.PartyID = Value
                        End If
                    End If
                ElseIf Value = 0 Then
                    ' Clearing the judge removes the judge case party, if there is one, and also
                    ' clears the division.
                    Dim cPty As cCaseParty = CaseParties.GetByCasePartyType("JDG")
                    If cPty IsNot Nothing Then
                        cPty.Delete(True)
                    End If
                    DivisionID = 0
                End If
            End If
            ' Runs in every case, including suppressed sets and unknown IDs.
            MyBase.JudgeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Need to update the judge division judge AssignmentCounter value if the judgge being assigned is different than the original value (JudgeID field)
    ''' </summary>
    ''' <param name="value"></param>
    Public Sub CheckToIncrementAssignmentCounterForManuallyAssignedAssignMethod6Case(ByVal value As Integer)
        ' Nothing happens unless JudgeID is flagged as changed and actually differs from its
        ' original value. The `value` parameter, not Me.JudgeID, chooses whose counter goes up.
        If Not HasFieldChanged("JudgeID") Then Exit Sub
        Dim origJudgeID As Integer = CIntFromObj(GetFieldOriginalValue("JudgeID"))
        Dim origDivisionID As Integer = CIntFromObj(GetFieldOriginalValue("DivisionID"))
        If origJudgeID = Me.JudgeID Then Exit Sub

        ' Each flag marks one side as done. A side that is 0 (no old judge, or no new judge)
        ' starts done, so its counter is never touched.
        Dim isComplete_NewJudge As Boolean = False
        Dim isComplete_OldJudge As Boolean = False
        If origJudgeID = 0 Then
            isComplete_OldJudge = True
        End If

        If value = 0 Then isComplete_NewJudge = True
        'If the new judge is NA and old judge is not defined then we are done.  Don't have to find an old judge and new judge division judge combo.
        If isComplete_NewJudge AndAlso isComplete_OldJudge Then Exit Sub

        ' First pass looks only at the original division, in this case's branch, and only where
        ' assignment is Random. With a case type, the method comes from that case type. Without
        ' one, it comes from the division.
        If CaseType IsNot Nothing Then
            For Each ctd As cCourtTypeDivision In CaseType.CourtTypeDivisions
                If Not ctd.Division.DivisionID = origDivisionID Then Continue For
                If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For
                If Not GlobalClass.CaseTypes(ctd.CaseTypeID).AssignJudgeMethod = AssignJudgeMethod.Random Then Continue For
                For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                    ' Example: old judge 12 and new judge 34 both sit in random division 5. Judge
                    ' 34's counter goes up by one and judge 12's goes down by one, each saved
                    ' once, and both loops then exit.
                    If dj.JudgeID = value Then
                        If isComplete_NewJudge = False Then
                            isComplete_NewJudge = True
                            dj.AssignmentCounter += 1
                            dj.Save()
                        End If
                    End If
                    If dj.JudgeID = origJudgeID Then
                        If isComplete_OldJudge = False Then
                            isComplete_OldJudge = True
                            dj.AssignmentCounter -= 1
                            dj.Save()
                        End If
                    End If
                    If isComplete_OldJudge AndAlso isComplete_NewJudge Then Exit For
                Next
                If isComplete_OldJudge AndAlso isComplete_NewJudge Then Exit For
            Next
        Else
            ' Same as the case type pass, but reached only when CaseType is Nothing.
            For Each ctd As cCourtTypeDivision In CourtType.CourtTypeDivisions
                If Not ctd.Division.DivisionID = origDivisionID Then Continue For
                If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For
                If Not GlobalClass.Divisions(ctd.DivisionID).AssignJudgeMethod = AssignJudgeMethod.Random Then Continue For
                For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                    If dj.JudgeID = value Then
                        If isComplete_NewJudge = False Then
                            isComplete_NewJudge = True
                            dj.AssignmentCounter += 1
                            dj.Save()
                        End If
                    End If
                    If dj.JudgeID = origJudgeID Then
                        If isComplete_OldJudge = False Then
                            dj.AssignmentCounter -= 1
                            dj.Save()
                            isComplete_OldJudge = True
                        End If
                    End If
                    If isComplete_OldJudge AndAlso isComplete_NewJudge Then Exit For
                Next
                If isComplete_OldJudge AndAlso isComplete_NewJudge Then Exit For
            Next
        End If
        'Now we go through all casetype divisions.  May find one with different court type.
        If isComplete_NewJudge = False Then
            ' When the new judge is not in the original division, any random-assignment division
            ' in the same branch is searched. The old judge is not searched for again, so its
            ' counter is left alone if it wasn't found in the original division.
            If CaseType IsNot Nothing Then
                For Each ctd As cCourtTypeDivision In CaseType.CourtTypeDivisions
                    If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For
                    If Not GlobalClass.CaseTypes(ctd.CaseTypeID).AssignJudgeMethod = AssignJudgeMethod.Random Then Continue For
                    For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                        If dj.JudgeID = value Then
                            If isComplete_NewJudge = False Then
                                isComplete_NewJudge = True
                                dj.AssignmentCounter += 1
                                dj.Save()
                            End If
                        End If
                        If isComplete_NewJudge Then Exit For
                    Next
                    If isComplete_NewJudge Then Exit For
                Next
            Else
                For Each ctd As cCourtTypeDivision In CourtType.CourtTypeDivisions
                    If Not ctd.Division.CountyBranchID = CountyBranchID Then Continue For
                    If Not GlobalClass.Divisions(ctd.DivisionID).AssignJudgeMethod = AssignJudgeMethod.Random Then Continue For
                    For Each dj As cDivisionJudge In ctd.Division.DivisionJudges
                        If dj.JudgeID = value Then
                            If isComplete_NewJudge = False Then
                                isComplete_NewJudge = True
                                dj.AssignmentCounter += 1
                                dj.Save()
                            End If
                        End If
                        If isComplete_NewJudge Then Exit For
                    Next
                    If isComplete_NewJudge Then Exit For
                Next
            End If
        End If

        ' The case is saved whenever either flag is set. This includes a side that began done
        ' because it was 0, even if no counter changed.
        If isComplete_NewJudge OrElse isComplete_OldJudge Then
            Me.Save()
        End If
    End Sub

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="JurisdictionID from tblJurisdiction to indicate what jurisdiction this case falls under.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="JurisdictionID", LookupTable:="tblJurisdiction", LookupValueField:="JurisdictionID", LookupDisplayField:="JurisdictionCode", LookupDescriptionField:="JurisdictionName")>
    <Category("Database Fields")>
    <Description("JurisdictionID from tblJurisdiction to indicate what jurisdiction this case falls under.")>
    Public Overrides Property JurisdictionID() As Integer
        Get
            Return MyBase.JurisdictionID
        End Get
        Set(ByVal value As Integer)
            ' The change test must run before the base setter, because the backing field equals
            ' value afterwards. Disbursements are rebuilt only on a real, unsuppressed change.
            Dim jurisdictionChanged As Boolean = Me._JurisdictionID <> value AndAlso Not SuppressDirty
            MyBase.JurisdictionID = value
            If jurisdictionChanged Then
                CaseFees.UpdateJurisdictionDisbursements()
            End If
        End Set
    End Property

    Public Overrides Property CourtTypeID() As Integer
        Get
            Return MyBase.CourtTypeID
        End Get
        Set(ByVal value As Integer)
            ' The fee-set flag is reset on every set, but default fees for the court and case type
            ' are added only when the value really changes and tracking isn't suppressed.
            Dim courtTypeChanged As Boolean = Me._CourtTypeID <> value AndAlso Not SuppressDirty
            _courtAndCaseTypeFeesSet = False
            MyBase.CourtTypeID = value
            If courtTypeChanged Then
                AddDefaultFeesPerCourtTypeAndCaseType()
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of first plaintiff's attorney found on case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="PlaintiffAttorneyID")>
    <Category("Database Fields")>
    <Description("PartyID of first plaintiff's attorney found on case.")>
    Public Overrides Property PlaintiffAttorneyID() As Integer
        Get
            Return MyBase.PlaintiffAttorneyID
        End Get
        Set(ByVal value As Integer)
            ' A suppressed set only stores the value. Otherwise an unchanged value is ignored, and
            ' a new one rewires the plaintiff attorney parties (2 = plaintiff) and deactivates the
            ' old attorney.
            If _bSuppressDirty Then
                MyBase.PlaintiffAttorneyID = value
            Else
                If MyBase.PlaintiffAttorneyID = value Then Exit Property
                ' The Boolean result isn't checked, so the ID is stored and saved even when
                ' ChangePrimaryAttorney returns False.
                ChangePrimaryAttorney(value, 2, True)
                MyBase.PlaintiffAttorneyID = value
                Save()
                ' The party collection is refreshed after the save, since ChangePrimaryAttorney
                ' has added or altered attorney parties.
                CaseParties.Refresh()
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of first defendant's attorney found on case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="DefendantAttorneyID")>
    <Category("Database Fields")>
    <Description("PartyID of first defendant's attorney found on case.")>
    Public Overrides Property DefendantAttorneyID() As Integer
        Get
            Return MyBase.DefendantAttorneyID
        End Get
        Set(ByVal value As Integer)
            If _bSuppressDirty Then
                MyBase.DefendantAttorneyID = value
            Else
                If MyBase.DefendantAttorneyID = value Then Exit Property
                ' Same flow as PlaintiffAttorneyID, with 1 selecting the defendant side.
                ChangePrimaryAttorney(value, 1, True)
                MyBase.DefendantAttorneyID = value
                Save()
                CaseParties.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Updates all case parties that have the docket party type associated with this case type's attorney party type.
    ''' </summary>
    ''' 
    ''' <param name="newAttorneyPartyID">Indicates which party ID the case's first attorney member should be updated to (old case parties deactivated).</param>
    ''' <param name="DefendantORPlaintiff">1 - indicates the defendant attorney or 2 - indicates the plaintiff attorney is updated</param>
    ''' <param name="deactivateExistingAttorney">Indicates whether the existing primary attorney should be deactivated.</param>
    ''' <remarks>Does not Save.  Please press Ok, Save or Close at the end of this call.</remarks>
    ''' <returns>True if function succeeded or false if it did not</returns>
    Public Function ChangePrimaryAttorney(ByVal newAttorneyPartyID As Integer, DefendantORPlaintiff As Integer, Optional deactivateExistingAttorney As Boolean = True) As Boolean
        ' Only 1 (defendant) or 2 (plaintiff) is accepted.
        If DefendantORPlaintiff < 1 OrElse DefendantORPlaintiff > 2 Then Return False

        Dim existingAttorneyPartyID As Integer = 0
        Dim existingFirstAttorneyCaseParty As cCaseParty = Nothing

        If DefendantORPlaintiff = 1 Then
            existingAttorneyPartyID = Me.DefendantAttorneyID
            existingFirstAttorneyCaseParty = FirstDefendantCaseParty
        Else
            existingAttorneyPartyID = Me.PlaintiffAttorneyID
            existingFirstAttorneyCaseParty = FirstPlaintiffCaseParty
        End If

        'If There is no change then no reason to to anything
        If existingAttorneyPartyID = newAttorneyPartyID Then Return True

        ' Attorneys hang under the first plaintiff or defendant party via ParentCasePartyID.
        ' Without that anchor party, the call logs, returns False and changes nothing.
        If existingFirstAttorneyCaseParty Is Nothing Then
            Dim strErr As String = String.Format("Could not determine the primary {0} for case {1}.  Cannot complete operation", IIf(DefendantORPlaintiff = 1, "defendant", "plaintff"), Me.CaseNumber)
            GlobalClass.LogMessage(strErr, Nothing, TraceEventType.Information, False)
            Return False
        End If

        ' Attorney party types are configured per court type and case type. With none set up, the
        ' call logs and returns False before any party is touched.
        Dim attorneyCasePartyTypes As List(Of String) = GlobalClass.CasePartyTypes.CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(CourtTypeID, CaseTypeID, CasePartyTypeSpecialUseCode.Attorney)
        If attorneyCasePartyTypes.Count = 0 Then
            Dim strErr As String
            strErr = String.Format("No attorney case party types have been set up for this courtype {0}{1}.  Changing a primary attorney cannot be completed.",
                                   CourtTypeCode,
                                   IIf(CaseTypeID > 0, "/casetype " & CaseTypeCode, ""))
            GlobalClass.LogMessage(strErr, Nothing, TraceEventType.Information, True)
            Return False
        End If


        Dim casePartyTypeForCaseParty As String = String.Empty

        CaseParties.Sort("CasePartyType,PartySequence")
        Dim existingAttorney As cCaseParty = Nothing
        ' Finds the old attorney under the anchor by trying attorney types in list order. The
        ' matching type is remembered so a newly created attorney gets the same type.
        If existingAttorneyPartyID > 0 Then
            For Each cpt In attorneyCasePartyTypes
                For Each atty In existingFirstAttorneyCaseParty.Attorneys
                    If atty.PartyID = existingAttorneyPartyID AndAlso atty.CasePartyType = cpt Then
                        existingAttorney = atty
                        If existingAttorney IsNot Nothing Then
                            casePartyTypeForCaseParty = cpt
                            Exit For
                        End If
                    End If
                Next
                If existingAttorney IsNot Nothing Then Exit For
            Next
        End If

        ' Deactivation only stamps DeactivateDate on the old entry. existingAttorney is cleared
        ' either way and isn't used again.
        If deactivateExistingAttorney Then
            If existingAttorney IsNot Nothing Then
                existingAttorney.DeactivateDate = Date.Now
            End If
            existingAttorney = Nothing
        End If

        Dim cPty As cCaseParty = Nothing
        ' A newAttorneyPartyID of 0 skips this block, so the old attorney is only deactivated and
        ' the case's attorney ID becomes 0.
        If newAttorneyPartyID > 0 Then
            For Each cpt In attorneyCasePartyTypes
                ' Reuses any attorney entry under the anchor with the new party ID, whatever its
                ' type, including a deactivated one. The type is recorded only if none was found
                ' earlier.
                For Each atty In existingFirstAttorneyCaseParty.Attorneys
                    If atty.PartyID = newAttorneyPartyID Then
                        cPty = atty
                        If cPty IsNot Nothing Then
                            If casePartyTypeForCaseParty.Length = 0 Then
                                casePartyTypeForCaseParty = cpt
                            End If
                            Exit For
                        End If
                    End If
                Next
            Next

            If cPty IsNot Nothing Then
                ' A reused entry is reactivated and re-parented under the current anchor.
                cPty.DeactivateDate = Nothing
                cPty.ParentCasePartyID = existingFirstAttorneyCaseParty.CasePartyID
            Else
                cPty = CaseParties.CreateNew
                With cPty
                    .PartyID = newAttorneyPartyID
                    If casePartyTypeForCaseParty.Length = 0 Then
                        ' With no remembered type, a new attorney gets the first configured
                        ' attorney type.
                        casePartyTypeForCaseParty = attorneyCasePartyTypes(0)
                    End If
                    .CasePartyType = casePartyTypeForCaseParty
                    .DeactivateDate = Nothing
                    .ParentCasePartyID = existingFirstAttorneyCaseParty.CasePartyID
                End With
            End If
            ' Saved before renumbering, which tells the new attorney apart from the others by
            ' CasePartyID.
            cPty.Save()

            If existingFirstAttorneyCaseParty IsNot Nothing AndAlso cPty IsNot Nothing Then
                cPty.ParentCasePartyID = existingFirstAttorneyCaseParty.CasePartyID
                ' The new primary attorney gets sequence 1. Other attorney-type entries under the
                ' anchor follow from 2, deactivated ones included. Example: A(1), B(2) plus new C
                ' gives C=1, A=2, B=3.
                Dim seq As Integer = 1
                cPty.PartySequence = seq
                seq += 1
                CaseParties.Sort("CasePartyType,ParentCasePartyID,PartySequence")
                For Each atty As cCaseParty In existingFirstAttorneyCaseParty.Attorneys
                    If attorneyCasePartyTypes.Contains(atty.CasePartyType) = False Then Continue For
                    If atty.CasePartyID = cPty.CasePartyID Then Continue For
                    atty.PartySequence = seq
                    seq += 1
                Next
            End If
        End If

        ' Writes go to MyBase so the overriding attorney setters, which call this function, aren't
        ' re-entered. The case is then saved.
        If DefendantORPlaintiff = 1 Then
            MyBase.DefendantAttorneyID = newAttorneyPartyID
        Else
            MyBase.PlaintiffAttorneyID = newAttorneyPartyID
        End If
        Me.Save()
        Return True
    End Function

    ''' <summary>
    ''' This will create a List of cCaseParty object the association with the current Case.
    ''' </summary>
    Public ReadOnly Property ActiveCaseParties As List(Of cCaseParty)
        Get
            ' Active means DeactivateDate is still the default Date value. Judge parties are
            ' excluded by the NonJudgeCaseParties source.
            Return Me.NonJudgeCaseParties.Where(Function(x) x.DeactivateDate = Nothing).ToList
        End Get
    End Property

    ''' <summary>
    ''' This will return a cCaseParty object for the first defendant (PartyID) listed on the case.
    ''' </summary>
    ''' 
    Public ReadOnly Property FirstDefendantCaseParty As cCaseParty
        Get
            ' First tries the party whose ID is FirstDefendantID under each responding type, in
            ' list order, and returns the collection's entry for that CasePartyID.
            Dim respondingCasePartyTypes As List(Of String) = GlobalClass.CasePartyTypes.CasePartyType_For_RespondingParty_By_CourtTypeID_CaseTypeID(CourtTypeID, CaseTypeID)
            Dim cp As cCaseParty = Nothing
            Dim cpid As Integer = 0

            For Each ct As String In respondingCasePartyTypes
                cp = CaseParties.GetByPartyIDCasePartyType(FirstDefendantID, ct)
                If cp IsNot Nothing Then
                    cpid = cp.CasePartyID
                    cp = Nothing
                    Return CaseParties(cpid)
                End If
            Next
            ' Fallback sorts the shared CaseParties collection, which changes its order for every
            ' other caller. It then returns the lowest-sequence party of the first responding type
            ' that has any. Example: with types DEF, RSP and no DEF parties, the lowest-sequence
            ' RSP party is returned.
            CaseParties.Sort("CasePartyType,PartySequence")
            'If we haven't returned by now..we did not find a case party using the CasePartyType for first defendant.  We now need to get the first
            ' defendant listed on the TO line of a court case.  Will look at first name first and second name second.
            For Each ct As String In respondingCasePartyTypes
                For Each p As cCaseParty In CaseParties
                    If p.CasePartyType = ct Then
                        Return p
                    End If
                Next
            Next

            ' Nothing is returned only when the case has no party of any responding type.
            Return Nothing

        End Get
    End Property

    ''' <summary>
    ''' This will return a cCaseParty object for the first plaintiff (PartyID) listed on the case.
    ''' </summary>
    ''' 
    Public ReadOnly Property FirstPlaintiffCaseParty As cCaseParty
        Get
            ' Mirrors FirstDefendantCaseParty, using filing party types and FirstPlaintiffID,
            ' including the same fallback sort of CaseParties.
            Dim plaintiffCasePartyTypes As List(Of String) = GlobalClass.CasePartyTypes.CasePartyType_For_FilingParty_By_CourtTypeID_CaseTypeID(CourtTypeID, CaseTypeID)
            Dim cp As cCaseParty = Nothing
            Dim cpid As Integer = 0

            For Each ct As String In plaintiffCasePartyTypes
                cp = CaseParties.GetByPartyIDCasePartyType(FirstPlaintiffID, ct)
                If cp IsNot Nothing Then
                    cpid = cp.CasePartyID
                    cp = Nothing
                    Return CaseParties(cpid)
                End If
            Next
            CaseParties.Sort("CasePartyType,PartySequence")
            'If we haven't returned by now..we did not find a case party using the CasePartyType for first plaintiff.  We now need to get the first
            ' plaintiff listed on the case.  Will look at first name first and second name second.
            For Each ct As String In plaintiffCasePartyTypes
                For Each p As cCaseParty In CaseParties
                    If p.CasePartyType = ct Then
                        Return p
                    End If
                Next
            Next

            Return Nothing


        End Get
    End Property

    Public Overrides Property ProbationStartDate As Date
        Get
            Return MyBase.ProbationStartDate
        End Get
        Set(ByVal value As Date)
            ' The base value is stored first so the checks below see the new date.
            MyBase.ProbationStartDate = value
            If SuppressDirty = False Then
                ' Rules: no start date means inactive and the end date is cleared, a start date
                ' without an end means active, and both dates means inactive. Clearing the end
                ' goes through the overriding end-date setter, which also saves.
                If Me.ProbationStartDate = Nothing Then
                    Me.ActiveProbation = False
                    Me.ProbationEndDate = Nothing
                ElseIf Me.ProbationEndDate = Nothing Then
                    Me.ActiveProbation = True
                Else
                    Me.ActiveProbation = False
                End If
                Me.Save()
            End If
        End Set
    End Property

    Public Overrides Property ProbationEndDate As Date
        Get
            Return MyBase.ProbationEndDate
        End Get
        Set(ByVal value As Date)
            ' An empty Date equals Nothing, and `> Nothing` means any real date.
            MyBase.ProbationEndDate = value
            If SuppressDirty = False Then
                ' Clearing the end makes probation active if a start date exists, or inactive if
                ' none does. Setting an end with a start present makes it inactive. Example: start
                ' set, end cleared, inactive gives active.
                If Me.ProbationEndDate = Nothing Then
                    If Me.ProbationStartDate = Nothing AndAlso Me.ActiveProbation Then
                        Me.ActiveProbation = False
                    ElseIf Me.ProbationStartDate > Nothing AndAlso Not Me.ActiveProbation Then
                        Me.ActiveProbation = True
                    End If
                Else
                    If Me.ProbationStartDate > Nothing AndAlso Me.ActiveProbation Then
                        Me.ActiveProbation = False
                    End If
                End If
                Me.Save()
            End If
        End Set
    End Property

    Public Overrides Property FirstDefendantID() As Integer
        Get
            Return MyBase.FirstDefendantID
        End Get
        Set(ByVal value As Integer)
            ' FirstDefendant is read after the new ID is stored. A PIACallDate found on that party
            ' is moved onto the case, and the party is saved with its date cleared.
            MyBase.FirstDefendantID = value
            If SuppressDirty = False AndAlso value > 0 AndAlso FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing Then
                If FirstDefendant.Party.PIACallDate <> Nothing Then
                    PIACallDate = FirstDefendant.Party.PIACallDate
                    FirstDefendant.Party.PIACallDate = Nothing
                    FirstDefendant.Party.Save()
                End If
            End If
        End Set
    End Property

    Public Sub FireAutoDocket(ByVal e As DocketAddedEventArgs)
        ' Lets other code raise DocketCreated on this case, since RaiseEvent only works inside the
        ' declaring class.
        RaiseEvent DocketCreated(Me, e)
    End Sub

    Public Function CurrentCaseFileLocationByVolume(ByVal caseVolume As String) As cCaseFileLocation
        ' Trails are sorted newest first, using CaseFileTrailID to break ties on CreateDate. The
        ' newest trail whose volume matches, ignoring case and surrounding spaces, decides the
        ' location.
        If Me.CaseFileTrails.Count > 0 Then
            Me.CaseFileTrails.Sort("CreateDate DESC,CaseFileTrailID DESC")
            Dim lastTrailLocation As cCaseFileTrail = Nothing
            ' A Nothing volume is treated as empty, so it matches trails with a blank volume.
            If caseVolume Is Nothing Then caseVolume = String.Empty
            For Each cft As cCaseFileTrail In Me.CaseFileTrails
                If cft.CaseVolume.Trim.ToLower = caseVolume.Trim.ToLower Then
                    lastTrailLocation = cft
                    Exit For
                End If
            Next
            If lastTrailLocation Is Nothing Then Return Nothing
            ' Prefers the trail's destination and falls back to its source. It returns Nothing
            ' when neither is set or no trail has the volume.
            If lastTrailLocation.ToLocation IsNot Nothing Then
                Return lastTrailLocation.ToLocation
            ElseIf lastTrailLocation.FromCaseLocation IsNot Nothing Then
                Return lastTrailLocation.FromCaseLocation
            End If
        End If
        Return Nothing

    End Function
    Public Function CaseFileTrailsContainsAtLeastOneEntryWithAVloume() As Boolean
        For Each cft As cCaseFileTrail In CaseFileTrails
            ' True as soon as any trail has a volume that is not blank after trimming.
            If cft.CaseVolume.Trim <> "" Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function GetLowestVolumeNumberForCase() As String
        Dim ret As String = String.Empty
        Dim tmpNum As Integer = 0
        Dim lowestVol As Integer = Integer.MaxValue
        ' Only positive whole-number volumes count. Text is returned as stored, and an equal later
        ' number replaces an earlier one. Example: "3", " 1", "x", "0" gives " 1". No valid volume
        ' gives an empty string.
        For Each cft As cCaseFileTrail In Me.CaseFileTrails
            If Integer.TryParse(cft.CaseVolume, tmpNum) Then
                If tmpNum <= 0 Then Continue For
                If tmpNum > lowestVol Then Continue For
                ret = cft.CaseVolume
                lowestVol = tmpNum
            End If
        Next
        Return ret
    End Function

    Public ReadOnly Property CurrentCaseFileLocation As cCaseFileLocation
        Get
            If Me.CaseFileTrails.Count > 0 Then
                ' Volume is ignored here: the newest trail after sorting is taken as the current
                ' one.
                Me.CaseFileTrails.Sort("CreateDate DESC,CaseFileTrailID DESC")
                Dim lastTrailLocation As cCaseFileTrail = Nothing
                Dim ctr As Integer = 0
                For ctr = 0 To CaseFileTrails.Count - 1
                    Dim cft As cCaseFileTrail = CaseFileTrails.Items(ctr)
                    lastTrailLocation = cft
                    Exit For
                Next
                If lastTrailLocation Is Nothing Then
                    For ctr = 0 To CaseFileTrails.Count - 1
                        Dim cft As cCaseFileTrail = CaseFileTrails.Items(ctr)
                        lastTrailLocation = cft
                        Exit For
                    Next
                End If
                ' Same choice as CurrentCaseFileLocationByVolume: ToLocation, then
                ' FromCaseLocation, then Nothing.
                If lastTrailLocation.ToLocation IsNot Nothing Then
                    Return lastTrailLocation.ToLocation
                ElseIf lastTrailLocation.FromCaseLocation IsNot Nothing Then
                    Return lastTrailLocation.FromCaseLocation
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        End Get
    End Property

    ''' <summary>
    ''' This will return the current case file trails for the current case. This will take into account 
    ''' if a date range is applied.
    ''' 
    ''' Note:  This code does contain code that should allow for it to be handled by a branch in the future.
    ''' However, only the Court branch knows that a case file trail entry will be closed if a new one is added.
    ''' All others can always carry additional time logs associated with that case file trail entry. It assumes
    ''' that there can be only one case file trail entry for each case.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides ReadOnly Property CaseFileTrails() As cCaseFileTrails
        Get
            ' Loaded once on first access and then cached. A case with no ID yet gets an empty
            ' collection, which is linked back to this case and sorted newest first.
            If Me._caseFileTrails Is Nothing Then
                Me._caseFileTrails = New cCaseFileTrails(_DB, GlobalClass)
                If Me.ID > 0 Then
                    Me._caseFileTrails.Load(Me.ID)
                End If
                Me._caseFileTrails.ParentItem = Me
                Me._caseFileTrails.ParentCase = Me
                Me._caseFileTrails.Sort("CreateDate DESC,CaseFileTrailID DESC")
            End If
            Return Me._caseFileTrails

        End Get
    End Property

End Class
