' Handles judge assignment and initial setup for a court case: it picks a judge when a case is
' created or reopened, keeps division and judge assignment counters, and issues case numbers.
' CreateNewCase sets the status, sequence number and case numbers, saves the case, and then calls
' AssignJudge. AssignJudge dispatches on the court type's AssignJudgeMethod to one strategy:
' arraignment event, division case load, prior defendant cases, name, case number, counter, or a
' configured query. Each strategy writes JudgeID on the case, usually DivisionID, and often
' JudgeAssignReason. AssignJudge does nothing once JudgeID is positive, so the reassignment paths
' clear JudgeID to 0 before calling it.
Imports System.Text

Imports FENRIZA.Interfaces
Imports FENRIZA.Core

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

#Region " Auto Assign Case Reopen Judge "

    ''' <summary>
    ''' Decides what happens to the judge when a case is reopened, and returns True when a judge is
    ''' kept or reassigned. With auto-assign-on-reopen enabled on the case type or court type, an
    ''' active current judge is kept only while still listed in the case's division; otherwise
    ''' JudgeID is cleared and AssignJudge picks anew. An inactive or missing judge falls to
    ''' AutoCaseReopenJudgeAssignmentRule1. Without the flag nothing is changed, and True only
    ''' confirms that the active judge belongs to the division.
    ''' </summary>
    Public Function AutoCaseReopenJudgeAssignment() As Boolean

        ' Stays False when JudgeID points to a party that cannot be loaded (PartyID 0), since no
        ' branch below sets it in that case.
        Dim response As Boolean = False

        ' AndAlso binds tighter than OrElse, so this reads as (case type present and flag set) or
        ' (court type present and flag set); either one enables automatic reassignment.
        If (Not (CaseType Is Nothing)) AndAlso (CaseType.AutoAssignJudgeOnReopen) OrElse (Not CourtType Is Nothing) AndAlso (CourtType.AutoAssignJudgeOnReopen) Then
            If (Me.JudgeID > 0) Then
                Using pJudge As New cParty(GlobalClass.Database, GlobalClass)
                    pJudge.Load(Me.JudgeID)
                    If (pJudge.PartyID > 0) Then
                        If (pJudge.Active) Then
                            If (Me.DivisionID > 0) Then
                                If Not GlobalClass.Divisions.GetByDivisionID(Me.DivisionID) Is Nothing Then
                                    Using pDiv As New cDivisionJudge(GlobalClass.Database, GlobalClass)
                                        ' Looks up the division-judge link row for this division
                                        ' and judge; DivisionJudgeID stays 0 when no row matches,
                                        ' which is the signal checked below.
                                        pDiv.Load(String.Format("SELECT TOP 1 {0} FROM {1} WHERE DivisionID = {2} AND JudgeID = {3}", pDiv.GetCSVListofDBFields(),
                                                                pDiv.GetTableName, DivisionID, pJudge.PartyID))
                                        ' The judge is no longer attached to the case's division,
                                        ' so JudgeID is reset to 0; without the reset AssignJudge
                                        ' would return at once.
                                        If (pDiv.DivisionJudgeID = 0) Then
                                            JudgeID = 0
                                            AssignJudge()
                                        End If
                                    End Using
                                Else
                                    ' The division ID is not among the loaded divisions, so the
                                    ' current judge cannot be validated and a new one is assigned.
                                    JudgeID = 0
                                    AssignJudge()
                                End If
                            Else
                                ' A case without a division cannot confirm its judge, so it gets a
                                ' fresh assignment.
                                JudgeID = 0
                                AssignJudge()
                            End If
                            ' True is returned here whether the judge was kept, replaced, or
                            ' AssignJudge found no one, so callers learn only that this path ran.
                            response = True
                        Else
                            ' An inactive judge is replaced only if an assignment method is
                            ' configured.
                            response = AutoCaseReopenJudgeAssignmentRule1()
                        End If
                    End If
                End Using
            Else
                response = AutoCaseReopenJudgeAssignmentRule1()
            End If
        Else
            ' Auto reassignment is off, so nothing is written; the result only reports whether the
            ' active judge is one of the division's DivisionJudges.
            If (Me.JudgeID > 0) Then
                Using pJudge As New cParty(GlobalClass.Database, GlobalClass)
                    pJudge.Load(Me.JudgeID)
                    If (pJudge.PartyID > 0) Then
                        If (pJudge.Active) Then
                            If (Me.DivisionID > 0) Then
                                Dim pDiv As cDivision = Me.GlobalClass.Divisions.GetByID(Me.DivisionID)
                                ' Example: JudgeID 12 with division 3 whose DivisionJudges hold
                                ' judges 12 and 15 gives True; judge 20 in that division gives
                                ' False.
                                If (Not pDiv Is Nothing) AndAlso (pDiv.DivisionJudges.Where(Function(p) p.JudgeID = JudgeID).Count() > 0) Then
                                    response = True
                                End If
                            End If
                        End If
                    End If
                End Using
            End If
        End If

        Return response

    End Function

    ''' <summary>
    ''' Fallback for a missing or inactive judge. When the case type or the court type has a nonzero
    ''' AssignJudgeMethod, JudgeID is cleared, AssignJudge runs and True is returned; otherwise the
    ''' case keeps its judge and False is returned.
    ''' </summary>
    Private Function AutoCaseReopenJudgeAssignmentRule1() As Boolean

        If (Not (CaseType Is Nothing)) AndAlso (CaseType.AssignJudgeMethod > 0) OrElse (Not CourtType Is Nothing) AndAlso (CourtType.AssignJudgeMethod > 0) Then
            JudgeID = 0
            AssignJudge()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Raises the assignment counters that the counter-based method uses. This happens only on a
    ''' case's first reopen, identified by an empty CaseReopens collection, and only when the
    ''' matching court type division has CountOnFirstReopen set.
    ''' </summary>
    Public Sub AutoCaseReopenAssignmentCounter()

        If (Me.CaseReopens.Count() = 0) Then
            Dim pCase As cCase = Me
            Dim pDivision As cCourtTypeDivision = Nothing
            ' Case type divisions take precedence over court type divisions, the same order the
            ' counter method in AssignJudge uses; the entry is looked up by the case's DivisionID.
            If (Not (pCase.CaseType Is Nothing)) AndAlso (Not (pCase.CaseType.CourtTypeDivisions Is Nothing)) AndAlso (pCase.CaseType.CourtTypeDivisions.Count() > 0) Then
                pDivision = pCase.CaseType.CourtTypeDivisions.GetByDivisionID(pCase.DivisionID)
            ElseIf (Not (pCase.CourtType Is Nothing)) AndAlso (Not (pCase.CourtType.CourtTypeDivisions Is Nothing)) AndAlso (pCase.CourtType.CourtTypeDivisions.Count() > 0) Then
                pDivision = pCase.CourtType.CourtTypeDivisions.GetByDivisionID(pCase.DivisionID)
            End If

            If (Not pDivision Is Nothing) AndAlso pDivision.CountOnFirstReopen Then
                Dim pJudge As New cDivisionJudge(Me.GlobalClass.Database, Me.GlobalClass)
                pJudge.Load(String.Format("SELECT {0} FROM {1} WHERE DivisionID = {2} AND JudgeID = {3}", pJudge.GetCSVListofDBFields(),
                                           pJudge.GetTableName(), Me.DivisionID, Me.JudgeID))

                ' The judge's own counter is raised only if a division-judge row exists for the
                ' current division and judge, while the division counter is raised regardless.
                ' Example: division 4 with no row for judge 9 moves its counter from 10 to 11, and
                ' no judge counter changes.
                If (pJudge.DivisionJudgeID > 0) Then
                    pJudge.AssignmentCounter += 1
                    pJudge.Save()
                End If

                pDivision.AssignmentCounter += 1
                pDivision.Save()
                pJudge.Dispose()
            End If

        End If

    End Sub

#End Region

#Region " Auto Assign Case Judge "

    ''' <summary>
    ''' Assigns a judge only when JudgeID is 0; an existing judge is never replaced here. The
    ''' strategy comes from the AssignJudgeMethod of the court type in the global court type list,
    ''' and nothing happens when CourtTypeID is not in that list.
    ''' </summary>
    Public Sub AssignJudge()

        If Me.JudgeID > 0 Then Exit Sub

        Dim pType As cCourtType = Nothing

        ' Sprint 13 Item 8:  Return the judge who it was assigned to.
        If (GlobalClass.CourtTypes.Contains(Me.CourtTypeID)) Then
            pType = GlobalClass.CourtTypes(Me.CourtTypeID)

            ' Get the assigned judge.
            Select Case pType.AssignJudgeMethod
                Case enumAssignJudgeMethod.None
                    ' Do nothing.
                    Exit Select
                ' Takes the judge from the parent event of the case's arraignment event. That
                ' judge is accepted only when in the active judge list and not recused by any case
                ' party; otherwise the recusal is recorded through AddRecusal and JudgeID stays 0.
                Case enumAssignJudgeMethod.GetJudgeFromArraignment
                    If (CaseEvents.Count > 0) Then
                        Dim pEvent As cCaseEvent = CaseEvents.GetByEventTypeKey("arraignment")
                        If (Not pEvent Is Nothing) Then
                            Dim iJudgeID As Integer = pEvent.ParentEvent.JudgeID
                            If (GlobalClass.PartyJudges_Active.Contains(iJudgeID)) Then
                                If (Not CType(GlobalClass.PartyJudges(iJudgeID), cPartyJudge).IsRecusedBy(CaseParties)) Then
                                    JudgeID = pEvent.ParentEvent.JudgeID
                                    ' Once the judge is set, the division is derived from the
                                    ' court type divisions for this case.
                                    GlobalClass.CourtTypeDivisions.SetDivisionID(Me)
                                Else
                                    AddRecusal(CType(GlobalClass.PartyJudges(iJudgeID), cPartyJudge).DisplayName())
                                End If
                            End If
                        End If
                    End If
                    Exit Select
                ' Without a case type division override, a prior-defendant judge is tried first
                ' when UseOpenCaseJudge is set, then the division case load. With an override, the
                ' override division and its judge are used directly.
                Case enumAssignJudgeMethod.GetJudgeFromDivision
                    If (Me.CaseType Is Nothing) OrElse (Me.CaseType.OverrideDivisionID = 0) Then
                        If Me.CourtType.UseOpenCaseJudge Then
                            AssignToOpenCaseJudge()
                        End If

                        If JudgeID = 0 Then
                            If Me.CaseType IsNot Nothing Then
                                ' A case type whose own method is None stops here, so a court type
                                ' set to assign by case load does not override a case type that
                                ' opts out.
                                If Me.CaseType.AssignJudgeMethod = enumAssignJudgeMethod.None Then
                                    Return
                                End If
                            End If
                            AssignByDivisionCaseLoad()
                        End If
                    Else
                        ' The override is applied only when that division ID exists in the global
                        ' division list; otherwise JudgeID stays 0 and no reason is recorded.
                        If (GlobalClass.Divisions.Contains(Me.CaseType.OverrideDivisionID)) Then
                            Me.DivisionID = Me.CaseType.OverrideDivisionID
                            ' Division is read after DivisionID is set, so it refers to the
                            ' override division.
                            Me.JudgeID = Me.Division.GetJudgeID(Me, True)
                            Me.GlobalClass.CourtTypeDivisions.SetDivisionID(Me)
                        End If
                    End If
                    Exit Select
                    ' This judge assignment method gets the judge by name: the plaintiff's name for the by-name method,
                    ' otherwise the first defendant's name.  The court type divisions of the county branch are checked
                    ' first, then the court type divisions, for a division with the name.  If one is found, the judge
                    ' and the division are taken from it.
                Case enumAssignJudgeMethod.GetJudgeByName, enumAssignJudgeMethod.GetJudgeByDefendantName

                    ' Special code to handle the magistrate court.
                    If Me.CourtType.UseOpenCaseJudge Then
                        AssignToOpenCaseJudge()
                    End If
                    ' Runs only when the prior-defendant lookup found no judge.
                    If JudgeID = 0 Then
                        Dim sNameToCheck As String = String.Empty
                        If Me.CourtType.AssignJudgeMethod = enumAssignJudgeMethod.GetJudgeByName Then
                            If Not Me.FirstPlaintiff Is Nothing Then
                                sNameToCheck = Me.FirstPlaintiff.DisplayName
                            End If
                        Else
                            If Not Me.FirstDefendant Is Nothing Then
                                sNameToCheck = Me.FirstDefendant.DisplayName
                            End If
                        End If

                        ' The county branch's divisions are searched first, with the full court
                        ' type list as the fallback. An empty name, which comes from a missing
                        ' plaintiff or defendant, is still passed to GetDivisionByLastName.
                        Dim pDiv As cDivision = Me.CourtType.CourtTypeDivisionsByCountyBranchID(Me.CountyBranchID).GetDivisionByLastName(sNameToCheck)
                        If (pDiv Is Nothing) Then pDiv = Me.CourtType.CourtTypeDivisions.GetDivisionByLastName(sNameToCheck)

                        If Not pDiv Is Nothing Then
                            JudgeID = pDiv.GetJudgeID(Me, True)
                            If (JudgeID > 0) Then
                                ' The reason is set only when the division yielded a judge, yet
                                ' DivisionID is taken from the matched division either way.
                                JudgeAssignReason = "Assigned:  By Name{0}"
                            End If
                            DivisionID = pDiv.DivisionID
                        End If
                    End If
                ' This method needs a case sequence number. A case whose number is not yet issued
                ' (pending, e-file or delayed) leaves with no judge, and the case number method at
                ' the end of this class calls AssignJudge again once the number exists.
                Case enumAssignJudgeMethod.GetJudgeByCaseNumber
                    If (Me.CaseSequenceNumber = 0) Then
                        Return
                    Else
                        ' Get by case number (even/odd first digit 1=first half to first division; 2nd half to second division etc)
                        If (Me.CaseType Is Nothing) OrElse (Me.CaseType.OverrideDivisionID = 0) OrElse (Not Me.GlobalClass.Divisions.Contains(Me.CaseType.OverrideDivisionID)) Then
                            If Me.CourtType.UseOpenCaseJudge Then
                                AssignToOpenCaseJudge()
                            End If
                            If JudgeID = 0 Then
                                Dim pDiv As cDivision = Nothing
                                If (Not Me.CaseType Is Nothing) AndAlso (Me.CaseType.CourtTypeDivisions.Count() > 0) Then
                                    ' The division is picked by indexing the county branch's
                                    ' division list with CaseSequenceNumber. Case type divisions
                                    ' are used whenever the case type has any, otherwise the court
                                    ' type's.
                                    pDiv = Me.CaseType.CourtTypeDivisionsByCountyBranchID(Me.CountyBranchID).Item(Me.CaseSequenceNumber).Division
                                Else
                                    pDiv = Me.CourtType.CourtTypeDivisionsByCountyBranchID(Me.CountyBranchID()).Item(Me.CaseSequenceNumber).Division
                                End If

                                If Not pDiv Is Nothing Then
                                    Me.JudgeID = pDiv.GetJudgeID(Me, True)
                                    If (JudgeID > 0) Then JudgeAssignReason = "Assigned:  Even/Odd case number assignment{0}"
                                    Me.DivisionID = pDiv.DivisionID
                                End If
                            End If
                        Else
                            Me.DivisionID = Me.CaseType.OverrideDivisionID
                            Me.JudgeID = Me.Division.GetJudgeID(Me, True)
                        End If
                    End If
                    ' Sprint 28 Item 4:  Added algorithm to get the Judge from a counter.
                    ' In this algorithm, each division in the CourtTypeDivisions or CaseTypeDivisions collection
                    ' has a field called AssignmentCounter.  When they get a case, this will be incremented.
                    ' Then the judge with the lowest incremented number will be assigned the case.
                Case enumAssignJudgeMethod.GetJudgeByCounter
                    ' Divisions come from the case type when it has any, otherwise from the court
                    ' type; with neither, no judge is assigned.
                    Dim pDivs As cCourtTypeDivisions = Nothing
                    If (Not Me.CaseType Is Nothing) AndAlso (Not Me.CaseType.CourtTypeDivisions Is Nothing) AndAlso (Me.CaseType.CourtTypeDivisions.Count() > 0) Then
                        pDivs = Me.CaseType.CourtTypeDivisions
                    ElseIf (Not Me.CourtType Is Nothing) AndAlso (Not Me.CourtType.CourtTypeDivisions Is Nothing) AndAlso (Me.CourtType.CourtTypeDivisions.Count() > 0) Then
                        pDivs = Me.CourtType.CourtTypeDivisions
                    End If

                    If (Not pDivs Is Nothing) Then
                        ' The counters raised in AutoCaseReopenAssignmentCounter are the same
                        ' AssignmentCounter values this selection reads, so first reopens affect
                        ' which division receives the next new case.
                        Dim pDiv As cDivision = pDivs.GetDivisionForJudgeAssignmentCounter(True)
                        If (Not pDiv Is Nothing) Then
                            Me.JudgeID = pDiv.GetJudgeID(Me, True)
                            If (JudgeID > 0) Then JudgeAssignReason = "Assigned: Counter system assignment{0}"
                            Me.DivisionID = pDiv.DivisionID
                        End If
                    End If
                    ' Sprint 33 Item 15:  Custom judge assignment method.
                    '
                    ' An unpaid parking ticket is sent to court.  It is assigned a judge at county branch by division.
                    ' In court type by division 1, the ticket is assigned to some judge.
                    '   IF the judge is not a cash register balancer:
                    '     IF the case is transferred to division 2, it is assigned judge A.
                    '     IF the case is transferred to division 3, it is assigned judge B.
                    '     IF the case is reopened (not transferred), the judge is reassigned the same division they had.
                    '   IF the judge is a cash register balancer:
                    '     IF the case is transferred to division 2 or 3, the cash register balancer is reassigned.
                    '
                    '   To handle this particular business logic, there is a judge assignment method,
                    ' Enum.enumAssignJudgeMethod.GetJudgeByCustomMethod.  To handle this, we expect the SpecialUse
                    ' code CUSTOMJUDGEASSIGNMENT to be set in the Lookup table.  We will then run this query to get the
                    ' data we need to auto assign the judge:  judge ID, division ID, event ID, assignment basis.
                Case enumAssignJudgeMethod.GetJudgeByCustomMethod
                    ' The lookup maps the description CUSTOMJUDGEASSIGNMENT in group
                    ' QuerySpecialUseCodes to a code. A positive code selects the court type's
                    ' query with that special use code, while 0 falls back to the query keyed
                    ' CustomJudgeAssignment.
                    Dim iCodeValue As Short = ElvaRo.Conversion.CInt16FromObj(GlobalClass.Lookups.GetCodeFromDescription("CUSTOMJUDGEASSIGNMENT",
                                                                                                                         "QuerySpecialUseCodes"))
                    Dim pQuery As cQuery = Nothing
                    If (iCodeValue > 0) Then
                        pQuery = GlobalClass.Queries.GetByCourtTypeSpecialUseCode(Me.CourtTypeID, iCodeValue)
                    Else
                        pQuery = GlobalClass.Queries.GetByQueryKeyQueryType("CustomJudgeAssignment", "CustomJudgeAssignment")
                    End If

                    If (Not pQuery Is Nothing) Then
                        ' Fills the query's parameters from this case's fields before it runs.
                        pQuery.LoadQueryFieldsFromItem(Me, "", True)
                        Dim iCaseEventID As Integer = 0
                        ' When the query returns Nothing or no rows, JudgeID stays 0 and the
                        ' default reasons below apply.
                        Using pDS As DataSet = pQuery.RunQuery(Nothing, Nothing)
                            If (Not pDS Is Nothing) AndAlso (pDS.Tables.Count > 0) AndAlso (pDS.Tables(0).Rows.Count > 0) Then
                                ' Only the first row is read, and column names are matched
                                ' regardless of case, so JudgeID and judgeid both work; other
                                ' columns are ignored.
                                For Each pCol As DataColumn In pDS.Tables(0).Columns
                                    Select Case pCol.ColumnName.ToLower()
                                        Case "judgeid"
                                            Me.JudgeID = ElvaRo.Conversion.CIntFromObj(pDS.Tables(0).Rows(0).Item(pCol.ColumnName))
                                        Case "divisionid"
                                            Me.DivisionID = ElvaRo.Conversion.CIntFromObj(pDS.Tables(0).Rows(0).Item(pCol.ColumnName))
                                        Case "eventid"
                                            iCaseEventID = ElvaRo.Conversion.CIntFromObj(pDS.Tables(0).Rows(0).Item(pCol.ColumnName))
                                        ' The reason depends on JudgeID at the moment this column
                                        ' is read, so column order matters. If the assignment
                                        ' column comes before judgeid, JudgeID is still 0, and the
                                        ' text gets the "Could not Assign Judge using" prefix even
                                        ' when the row holds a judge.
                                        Case "assignment"
                                            If (JudgeID > 0) Then
                                                JudgeAssignReason = ElvaRo.Conversion.CStrFromObj(pDS.Tables(0).Rows(0).Item(pCol.ColumnName))
                                            Else
                                                JudgeAssignReason = "Could not Assign Judge using " & ElvaRo.Conversion.CStrFromObj(pDS.Tables(0).Rows(0).Item(pCol.ColumnName))
                                            End If
                                    End Select
                                Next
                            End If
                        End Using
                        ' If the query did not return an assignment reason, set the assign reason to "Assigned: Custom method".
                        If (JudgeAssignReason.Length = 0) Then
                            If (JudgeID > 0) Then
                                JudgeAssignReason = "Assigned: Custom method"
                            Else
                                JudgeAssignReason = "Could not Assign Judge using custom method"
                            End If
                        End If

                        ' A positive eventid loads that event and adds it to the case's events
                        ' under its own event type.
                        If (iCaseEventID > 0) Then
                            Using pCaseEvent As New cEvent(GlobalClass.Database, GlobalClass)
                                pCaseEvent.Load(iCaseEventID)
                                Me.CaseEvents.AddCaseEvent(pCaseEvent, pCaseEvent.EventTypeID)
                            End Using
                        End If

                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Takes the judge and division from an auto-assign judge group. The group ID comes from the
    ''' court type's group list in both branches; the case type's AutoAssignJudgeGroup only decides
    ''' whether the lookup runs. Unlike AssignJudge, this overwrites any existing judge.
    ''' </summary>
    Public Sub AssignJudgeByGroup()
        Dim pGrp As cAutoAssignJudgeGroup = Nothing
        Dim iGrpID As Integer = 0

        ' Find the auto assign judge group.
        If (Not Me.CaseType Is Nothing) AndAlso (Me.CaseType.AutoAssignJudgeGroup.Trim().Length > 0) Then
            iGrpID = Me.CourtType.AutoAssignJudgeGroups.GetAutoAssignJudgeGroupID(Me)
        ElseIf (Not Me.CourtType Is Nothing) AndAlso (Me.CourtType.AutoAssignJudgeGroup.Trim().Length > 0) Then
            iGrpID = Me.CourtType.AutoAssignJudgeGroups.GetAutoAssignJudgeGroupID(Me)
        End If

        ' A group ID of 0 means no matching group, which leaves JudgeID and DivisionID untouched.
        If (iGrpID > 0) Then
            pGrp = Me.CourtType.AutoAssignJudgeGroups(iGrpID)
            If (Not pGrp Is Nothing) Then
                Me.JudgeID = pGrp.JudgeID
                Me.DivisionID = pGrp.DivisionID
            End If
        End If

    End Sub

    ''' <summary>
    ''' Gives the case the judge who already handles the most of the first defendant's other cases;
    ''' without a first defendant, nothing happens.
    ''' </summary>
    Private Sub AssignToOpenCaseJudge()

        Dim pDef As cCaseParty = Me.CaseParties.GetDefendant(1)

        If (pDef Is Nothing) Then Exit Sub

        Dim sSQL As New StringBuilder()
        sSQL.Append("SELECT" & vbCrLf)
        sSQL.Append("  JudgeID,COUNT(*)" & vbCrLf)
        sSQL.Append("FROM" & vbCrLf)
        sSQL.Append("  tblCase WITH (NOLOCK)" & vbCrLf)
        sSQL.Append("WHERE" & vbCrLf)
        ' Other cases are those where the same party appears with the court type's defendant party
        ' type. They count only while open, reopened or on active probation, and only in the same
        ' county branch and court type.
        sSQL.Append("  CaseID IN (SELECT CaseID FROM tblCaseParty WITH (NOLOCK) WHERE PartyID=@PartyID AND" & vbCrLf)
        sSQL.Append("             CasePartyType=@CasePartyType) AND" & vbCrLf)
        sSQL.Append("  (CaseStatus IN ('OPEN','REOP') OR" & vbCrLf)
        sSQL.Append("     ActiveProbation=1) AND" & vbCrLf)
        ' Excludes cases with no judge, which also excludes the current case, since AssignJudge
        ' runs only while its JudgeID is 0.
        sSQL.Append("  JudgeID<>0 AND " & vbCrLf)
        sSQL.Append("  CountyBranchID=@CountyBranchID AND " & vbCrLf)
        sSQL.Append("  CourtTypeID=@CourtTypeID" & vbCrLf)
        sSQL.Append("GROUP BY" & vbCrLf)
        sSQL.Append("  JudgeID" & vbCrLf)
        sSQL.Append("ORDER BY" & vbCrLf)
        ' Sorting by count descending and then JudgeID ascending tries the busiest judge first and
        ' breaks ties by lowest ID. Example: judge 7 with 3 cases and judges 4 and 9 with 2 each
        ' are tried in the order 7, 4, 9.
        sSQL.Append("  COUNT(*) DESC,JudgeID")
        Dim cmd As Common.DbCommand

        cmd = _DB.GetCommand(sSQL.ToString())
        Dim param As Common.DbParameter
        ' Values are passed as command parameters rather than joined into the SQL text.
        param = _DB.Param("PartyID", pDef.PartyID)
        cmd.Parameters.Add(param)

        cmd.Parameters.Add(_DB.Param("CasePartyType", Me.CourtType.CasePartyTypeDEF))
        cmd.Parameters.Add(_DB.Param("CountyBranchID", Me.CountyBranchID))
        cmd.Parameters.Add(_DB.Param("CourtTypeID", Me.CourtTypeID))
        Dim ds As DataSet = _DB.GetDataSet(cmd, False)

        If ds.Tables(0).Rows.Count > 0 Then
            For Each r As DataRow In ds.Tables(0).Rows
                Dim iJudgeID As Integer = ElvaRo.Conversion.CIntFromObj(r("JudgeID"))
                ' The first row whose judge is known, not recused, active and linked to this court
                ' type wins. Recused judges are recorded and skipped, so a later row may still be
                ' chosen.
                If (Me.GlobalClass.PartyJudges.Contains(iJudgeID)) Then
                    Dim pJudge As cPartyJudge = CType(Me.GlobalClass.PartyJudges(iJudgeID), cPartyJudge)
                    If (pJudge.IsRecusedBy(CaseParties)) Then
                        AddRecusal(pJudge.DisplayName())
                    Else
                        If (pJudge.Active) Then
                            If (Not GlobalClass.CourtTypeJudges.GetByCourtTypeIDJudgeID(Me.CourtTypeID, iJudgeID) Is Nothing) Then
                                JudgeID = iJudgeID
                                JudgeAssignReason = "Assigned: Prior Defendant Case"
                                GlobalClass.CourtTypeDivisions.SetDivisionID(Me)
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ds.Dispose()
        ds = Nothing

    End Sub

    ''' <summary>
    ''' Asks the case type's divisions, or the court type's if the case type has none, for a
    ''' case-load division up to 50 times. GetAutoAssignDivision is called again on every pass, and
    ''' the loop ends early only when a judge passes CanAssignJudge.
    ''' </summary>
    Private Sub AssignByDivisionCaseLoad()
        Dim pDiv As cDivision = Nothing
        For i As Integer = 1 To 50 Step 1
            If (Not Me.CaseType Is Nothing) AndAlso (Me.CaseType.Divisions.Count() > 0) Then
                pDiv = Me.CaseType.Divisions.GetAutoAssignDivision(Me.CourtTypeID, Me.CaseTypeID, Me.CaseID, Me.CountyBranchID)
            ElseIf (Not Me.CourtType Is Nothing) AndAlso (Me.CourtType.Divisions.Count() > 0) Then
                pDiv = Me.CourtType.Divisions.GetAutoAssignDivision(Me.CourtTypeID, Me.CaseTypeID, Me.CaseID, Me.CountyBranchID)
            End If

            ' If neither type has divisions, pDiv stays Nothing on every pass and the loop runs
            ' out with no judge.
            If (Not pDiv Is Nothing) Then
                Dim iJudgeID As Integer = pDiv.GetJudgeID(Me, True)
                If (CanAssignJudge(iJudgeID)) Then
                    Me.JudgeID = iJudgeID
                    Me.JudgeAssignReason = "Assigned: Case Load"
                    Me.DivisionID = pDiv.DivisionID
                    Exit For
                End If
            End If
        Next

        ' The failure reason is written only after every attempt has failed, leaving JudgeID at 0.
        If (Me.JudgeID = 0) Then
            Me.JudgeAssignReason = "Could Not Auto-Assign Judge"
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Setting the year also sets CaseOpenYearDate to January 1 of that year; "1/1/" reads the same
    ''' in day-first and month-first formats. Example: 2015 gives 1 January 2015.
    ''' </summary>
    Public Overrides Property CaseOpenYear() As Integer
        Get
            Return MyBase.CaseOpenYear
        End Get
        Set(ByVal value As Integer)
            CaseOpenYearDate = CDate("1/1/" & value.ToString())
            MyBase.CaseOpenYear = value
        End Set
    End Property

    Public Function GenerateCaseNumberString(ByVal piSequenceNumber As Integer, ByVal openDate As DateTime) As String
        ' Built by the court type's AssignCaseNumber with the UCN flag False, or empty without a
        ' court type; it receives the whole case, and both callers here set CaseSequenceNumber and
        ' CaseOpenYear first.
        Return If(CourtType Is Nothing, String.Empty, CourtType.AssignCaseNumber(Me, False))
    End Function

    Public Function GenerateUCNCaseNumberString(ByVal piSequenceNumber As Integer) As String
        ' Same as the case number, but with the UCN flag True for the uniform case number.
        Return If(CourtType Is Nothing, String.Empty, CourtType.AssignCaseNumber(Me, True))
    End Function

    ''' <summary>
    ''' Parameterless entry point: defaults CaseOpenDate to the database's current time when it is
    ''' unset, then runs the full creation without transfer mode.
    ''' </summary>
    Public Sub CreateNewCase()

        If (Me.CaseOpenDate = Nothing) Then
            Me.CaseOpenDate = _DB.GetCurrentDateTime()
        End If

        CreateNewCase(Me.CaseOpenDate, False)

    End Sub

    ''' <summary>
    ''' Creates the case in this order: open date, status, county branch, sequence and case numbers,
    ''' and a first save. Then, unless isEfile and isPending are both set, it cleans up parties and
    ''' assigns the judge, first events and attorneys. A second save, the case file storage item and
    ''' the fees follow. An omitted piSequenceNumber is Nothing, which for Integer is 0, meaning a
    ''' new number is drawn.
    ''' </summary>
    Public Sub CreateNewCase(ByVal openDate As DateTime, Optional ByVal bTransferMode As Boolean = False, Optional ByVal piSequenceNumber As Integer = Nothing,
                             Optional ByVal isEfile As Boolean = False, Optional DelayAssingingCaseNumber As Boolean = False, Optional ByVal isPending As Boolean = False)

        ' Default the CaseOpenDate if it was not passed.
        If (openDate = Nothing) Then

            ' An unset open date on the case defaults to the current date and time.
            If (Me.CaseOpenDate = Nothing) Then
                Me.CaseOpenDate = _DB.GetCurrentDateTime()
            End If
            ' Comparing a DateTime with Nothing compares it with DateTime.MinValue, so an unset
            ' date here means MinValue.
            openDate = Me.CaseOpenDate

        Else
            ' An explicit date is copied to the case only when the case has none; an existing
            ' CaseOpenDate is kept, though the passed openDate is still used when the case number
            ' is built.
            If (Me.CaseOpenDate = Nothing) AndAlso (openDate <> Nothing) Then
                Me.CaseOpenDate = openDate
            End If

        End If

        ' Assign the case status as "Open", "Pending" or "E-File Pending".
        Const OPEN_STATUS As String = "open"
        ' E-file takes precedence over pending when picking the status lookup; if the lookup is
        ' missing, CaseStatus keeps its earlier value.
        Const PENDING_STATUS As String = "pending"
        Const EFILE_PENDING As String = "efilepending"
        Dim pStat As cLookup = Nothing
        If (isEfile) Then
            pStat = GlobalClass.Lookups.GetByLookupGroupLookupKey("CaseStatus", EFILE_PENDING)
        ElseIf (isPending) Then
            pStat = GlobalClass.Lookups.GetByLookupGroupLookupKey("CaseStatus", PENDING_STATUS)
        Else
            pStat = GlobalClass.Lookups.GetByLookupGroupLookupKey("CaseStatus", OPEN_STATUS)
        End If
        If (Not pStat Is Nothing) Then
            Me.CaseStatus = pStat.Code()
        End If
        pStat = Nothing

        ' Assign the CountyBranch from the CaseType if it is set.
        If (Me.CaseType IsNot Nothing) AndAlso (Me.CaseType.CountyBranchID > 0) Then Me.CountyBranchID = Me.CaseType.CountyBranchID

        ' Get the next number for the court type
        Dim iNewSN As Integer = 0
        ' A new number is drawn only for a case that has none and is not e-file, pending or
        ' delayed. A codefendant case (BaseCaseIDForCodefendant nonzero) draws none and keeps its
        ' existing sequence number at the case number step.
        If (Me.CaseSequenceNumber = 0) AndAlso (Not isEfile) AndAlso (Not DelayAssingingCaseNumber) AndAlso (Not isPending) Then
            If (Me.BaseCaseIDForCodefendant = 0) Then
                If (piSequenceNumber = 0) Then
                    Try
                        ' Number sources are tried in this order: the case type's own sequence,
                        ' then a global sequence named CASETYPE_ plus the court type code and case
                        ' type code, then the court type's sequence for the open date. Example:
                        ' court type code C and case type code T look up CASETYPE_C_T.
                        If (Me.CaseTypeID > 0) AndAlso (Not Me.CaseType.SequenceNumber Is Nothing) Then
                            iNewSN = Me.CaseType.SequenceNumber.GetNextSequenceNumber()
                        ElseIf (Me.CaseTypeID > 0) AndAlso (Not Me.GlobalClass.SequenceNumbers.GetBySequenceType("CASETYPE_" & Me.CourtTypeCode & "_" & Me.CaseTypeCode) Is Nothing) Then
                            iNewSN = Me.GlobalClass.SequenceNumbers.GetBySequenceType("CASETYPE_" & Me.CourtTypeCode & "_" & Me.CaseTypeCode).GetNextSequenceNumber()
                        Else
                            iNewSN = Me.GlobalClass.CourtTypes(Me.CourtTypeID).GetNextSequence(Me.CaseOpenDate)
                        End If
                    Catch ex As ArgumentNullException
                        Throw New ArgumentNullException("Could not get Next Sequence Number for Court Type " & Me.GlobalClass.CourtTypes(Me.CourtTypeID).ToString() &
                                                " (ID#" & Me.GlobalClass.CourtTypes(Me.CourtTypeID).ID & "): SequenceID is 0 for the court type!")
                    Catch ex As ArgumentException
                        Throw New ArgumentException("Could not get Next Sequence Number for Court Type " & Me.GlobalClass.CourtTypes(Me.CourtTypeID).ToString() &
                                                " (ID#" & Me.GlobalClass.CourtTypes(Me.CourtTypeID).ID & "): " & ex.Message, Me.GlobalClass.CourtTypes(Me.CourtTypeID).SequenceNumberID.ToString(), ex)
                    Catch ex As Exception
                        Throw New Exception("Could not get next sequence number: " & ex.Message, ex)
                    End Try
                Else
                    iNewSN = piSequenceNumber
                End If
            End If
        End If

        ' When defendant extensions are in use, a case without a DefendantIdentifier starts with
        ' the court type's first identifier.
        If (Not Me.CourtType Is Nothing) AndAlso (Me.CourtType.UseDefendantExtension) AndAlso (Me.DefendantIdentifier = String.Empty) Then
            DefendantIdentifier = Me.CourtType.FirstDefendantIdentifier
        End If

        ' CaseOpenDate = 8/18/2009 14:05:01
        '   Note that ideally, we would like to be able to assign the CaseOpenYear when a case is created
        ' in order to have a completely unique case number (type, year, sequence).  However, one of the business
        ' rules of case number assignment is to assign the case number when a case is added to the system.  That
        ' means that some cases may spawn across year begins, rendering a case number that does not match the CaseOpenYear.
        ' Unfortunately, the CaseOpenYear is used for searching for cases by number; if the year is not the same as in the
        ' case number, that case will not be returned in the search.  So, CaseOpenYear will remain unused - the CaseOpenDate
        ' will be used for searching - but a court can configure the search mechanism or its generated reports to use the CaseOpenYear
        ' if that's what best fits its needs.
        If (Not isEfile) AndAlso (Not DelayAssingingCaseNumber) AndAlso ((Me.CaseNumber = String.Empty) OrElse (Me.CaseSequenceNumber = 0)) AndAlso (Not isPending) Then
            ' Numbers are issued when the case lacks a case number or a sequence number and is not
            ' e-file, pending or delayed. When no new number was drawn, the existing
            ' CaseSequenceNumber is reused, and the year falls back to the database's current year
            ' only while it is still 0.
            If (iNewSN = 0) Then iNewSN = Me.CaseSequenceNumber
            Me.CaseSequenceNumber = iNewSN
            If (Me.CaseOpenYear = 0) Then Me.CaseOpenYear = GlobalClass.Database.GetCurrentDateTime().Year()
            Me.CaseNumber = Me.GenerateCaseNumberString(iNewSN, openDate)
            Me.UniformCaseNumber = Me.GenerateUCNCaseNumberString(iNewSN)
        Else
            ' E-file and pending cases get the literal "PENDING" as both numbers; a delayed case
            ' keeps whatever numbers it had.
            If (isEfile OrElse isPending) Then
                CaseNumber = "PENDING"
                UniformCaseNumber = "PENDING"
            End If
            ' Note:  Do not default the UCN here, that is managed in code within
            ' the cases derived class
        End If
        ' The codefendant link is cleared before the first save, once numbering has used it.
        Me.BaseCaseIDForCodefendant = 0

        ' Transfer mode forces auto-docketing on for this save; the global flag is restored to its
        ' earlier value straight afterwards, so later saves follow the normal setting.
        Dim bEAD As Boolean = Me.GlobalClass.EnableAutoDocketing
        If bTransferMode Then Me.GlobalClass.EnableAutoDocketing = True
        Save()
        Me.GlobalClass.EnableAutoDocketing = bEAD

        ' The block runs unless isEfile and isPending are both True; with only one of them set,
        ' the judge, events and attorneys are still assigned.
        If Not (isEfile AndAlso isPending) Then
            ' Sprint 33 Item 7:  In the case of defendant number extension, if the first defendant's extension if left off of a case, 
            ' the case party is created with no party ID.
            RemoveNoPartyIDCaseParties()

            Try
                ' A failed judge assignment is logged and does not stop case creation; the case is
                ' already saved at this point.
                AssignJudge()
            Catch ex As Exception
                GlobalClass.LogMessage("Could not assign a judge to the case: " & ex.Message, ex, TraceEventType.Error, False)
            End Try

            If (Not CourtType Is Nothing) Then
                ' For those court types with one event and auto schedule/assignment, immediately add the event to the case.
                ' Sprint 21 Item 16:  Automatically add the court's defined first events.
                If (CourtType.CourtTypeEventTypes.Count() > 0) Then
                    ' Only court event types with a positive AutoSchedule are considered, and that
                    ' filtered list is materialized with ToList before any scheduling.
                    For Each p As cCourtTypeEventType In CourtType.CourtTypeEventTypes.Where(Function(x) x.AutoSchedule > 0).ToList()
                        Select Case p.AutoSchedule
                            Case enumAutoScheduledAttorneyAssignment.None
                                ' Do nothing.
                            Case enumAutoScheduledAttorneyAssignment.AssignToStatuteForCharge, enumAutoScheduledAttorneyAssignment.AssignToPrimaryChargeStatuteForCase
                                ' An event type is scheduled only while the case has no events,
                                ' and at most once per event type. The first charge whose current
                                ' phase statute requires the same event triggers
                                ' AutoScheduleEventType and ends the charge loop; charges without
                                ' a current phase statute are skipped.
                                If (CaseEvents.Count() = 0) Then
                                    If p.AutoSchedule > 0 Then
                                        For Each pCH As cCaseCharge In CaseCharges
                                            If Not pCH.CurrentPhaseStatute Is Nothing Then
                                                If (pCH.CurrentPhaseStatute.CaseEventRequired = p.CaseEventRequired) Then
                                                    AutoScheduleEventType(p, DateTime.MinValue)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            Case Else
                                If (CaseEvents.Count() = 0) Then
                                    If p.AutoSchedule > 0 Then
                                        For Each pCH As cCaseCharge In CaseCharges
                                            If Not pCH.CurrentPhaseStatute Is Nothing Then
                                                If (pCH.CurrentPhaseStatute.CaseEventRequired = p.CaseEventRequired) Then
                                                    AutoScheduleEventType(p, DateTime.MinValue)
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                        End Select
                    Next
                End If

                ' Assign the auto-assigned plaintiff and/or defendant attorney.
                If (Me.CourtType.AutoAssignPlaintiffAttorneyGroup <> String.Empty) Then
                    ' Attorneys come from the named auto-assign groups for the court type,
                    ' attorney type and case open year; an empty group name leaves that attorney
                    ' unchanged.
                    Me.PlaintiffAttorneyID = Me.GlobalClass.AutoAssignAttorneyGroups.GetAutoAssignAttorneyID(Me.CourtTypeID, Me.CourtType.AutoAssignPlaintiffAttorneyGroup,
                                                                                                             enumAttorneyType.PlaintiffAttorney, Me.CaseOpenYear)
                End If
                If (Me.CourtType.AutoAssignDefendantAttorneyGroup <> String.Empty) Then
                    Me.DefendantAttorneyID = Me.GlobalClass.AutoAssignAttorneyGroups.GetAutoAssignAttorneyID(Me.CourtTypeID, Me.CourtType.AutoAssignDefendantAttorneyGroup,
                                                                                                             enumAttorneyType.DefendantAttorney, Me.CaseOpenYear)
                End If
            End If
        End If

        ' Second save, storing the judge, events, attorneys and party cleanup made after the first
        ' one.
        Save()

        ' Sprint 21 Item 11:  Automatically create the case file for the first time.
        If (Not (Me.GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE") Is Nothing)) AndAlso (Not isEfile) AndAlso (Not isPending) Then
            If (Not (Me.CourtType Is Nothing)) Then
                If (Me.CourtType.CreateStorageItem) Then
                    If (Me.StorageItems.Count() = 0) Then
                        ' Add the case file storage item.  Assign its home location and save it.
                        Dim pSI As cStorageItem = Me.StorageItems.CreateNew()
                        With pSI
                            .CaseID = Me.CaseID
                            .StorageItemTypeID = Me.GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE").StorageItemTypeID
                            ' With a default container, win_SetHomeLocation_2_6 is given that
                            ' container and its scalar result becomes the item's Location. The
                            ' item is saved, attached to the case's StorageItems, and saved once
                            ' more below.
                            If (Not Me.CourtType Is Nothing) AndAlso (Me.CourtType.DefaultStorageContainerID > 0) Then
                                .StorageContainerID = Me.CourtType.DefaultStorageContainerID
                                Dim params As New List(Of KeyValuePair(Of String, Object))
                                params.Add(New KeyValuePair(Of String, Object)("@ParentContainerID", Me.CourtType.DefaultStorageContainerID))
                                pSI.Location = ElvaRo.Conversion.CStrFromObj(GlobalClass.Database.ExecuteScalarProcedure("win_SetHomeLocation_2_6", params))
                                params.Clear()
                                params = Nothing
                                .Save()
                                pSI.ParentCollection = Me.StorageItems
                            End If
                            .Save()
                        End With
                    End If
                End If
            End If
        End If

        ' Close out any default fees if the fee asessment date is the case's open date.
        For Each pFee As FENRIZA.Court.Business.cCaseFee In Me.CaseFees
            ' Fees whose effective date is keyed to caseopendate, compared without regard to case,
            ' get their effective date set now that the open date is final, and are saved.
            If (String.Compare(pFee.Fee.EffectiveDateCompareField, "caseopendate", True) = 0) Then
                pFee.SetEffectiveDate()
                pFee.Save()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes case parties that have no PartyID and deletes each one from storage. The loop runs
    ''' from the last index down so that RemoveAt does not shift entries still to be visited.
    ''' </summary>
    Private Sub RemoveNoPartyIDCaseParties()

        Dim pCP As cCaseParty = Nothing
        For i As Integer = Me.CaseParties.Count() - 1 To 0 Step -1
            pCP = Me.CaseParties.ElementAt(i)
            If (Not pCP Is Nothing) AndAlso (pCP.PartyID = 0) Then
                Me.CaseParties.RemoveAt(i)
                pCP.Delete(True)
                pCP.Dispose()
                pCP = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    '''   SuperSecretAssignCaseNumber_DoNotUseIfYouDontKnowWhatItsFor is a method used to assign a
    '''   case number during case creation.
    '''   
    ''' All sorts of circumstantial trouble may happen if you decide to use it.
    ''' Use it at your own risk!
    ''' </summary>
    Public Sub SuperSecretAssignCaseNumber_DoNotUseIfYouDontKnowWhatItsFor()
        ' Issues case numbers for a case already in the open status, for example one created as
        ' pending or e-file whose numbers are still "PENDING". If the open status lookup is
        ' missing or the case's status differs, nothing changes.
        Const OPEN_STATUS As String = "open"

        ' Only assign the case number while the case status is "Open".
        Dim pStat As cLookup = Me.GlobalClass.Lookups.GetByLookupGroupLookupKey("CaseStatus", OPEN_STATUS)
        If (Not pStat Is Nothing) AndAlso (Me.CaseStatus = pStat.Code()) Then

            ' Get the next number for the court type
            Dim iNewSN As Integer = 0
            ' No new number is drawn for a codefendant case or one that already has a sequence
            ' number; the existing number is reused at the next step. Unlike CreateNewCase,
            ' failures from the sequence sources are not wrapped here.
            If (Me.BaseCaseIDForCodefendant = 0) AndAlso (Me.CaseSequenceNumber = 0) Then
                If (Me.CaseTypeID > 0) AndAlso (Not Me.CaseType.SequenceNumber Is Nothing) Then
                    iNewSN = Me.CaseType.SequenceNumber.GetNextSequenceNumber()
                ElseIf (Me.CaseTypeID > 0) AndAlso (Not Me.GlobalClass.SequenceNumbers.GetBySequenceType("CASETYPE_" & Me.CourtTypeCode & "_" & Me.CaseTypeCode) Is Nothing) Then
                    iNewSN = Me.GlobalClass.SequenceNumbers.GetBySequenceType("CASETYPE_" & Me.CourtTypeCode & "_" & Me.CaseTypeCode).GetNextSequenceNumber()
                Else
                    iNewSN = Me.GlobalClass.CourtTypes(Me.CourtTypeID).GetNextSequence(Me.CaseOpenDate)
                End If
            End If

            If (iNewSN = 0) Then iNewSN = Me.CaseSequenceNumber
            Me.CaseSequenceNumber = iNewSN
            If (Me.CaseOpenYear = 0) Then Me.CaseOpenYear = Me.GlobalClass.Database.GetCurrentDateTime().Year
            Me.CaseNumber = Me.GenerateCaseNumberString(iNewSN, Me.CaseOpenDate)
            Me.UniformCaseNumber = Me.GenerateUCNCaseNumberString(iNewSN)

            ' Case-number judge assignment cannot succeed before a sequence number exists, so it
            ' is retried here when the case type or the court type names that method; the second
            ' check is skipped once the first has set a judge.
            If (Me.JudgeID = 0) AndAlso (Not Me.CaseType Is Nothing) AndAlso (Me.CaseType.AssignJudgeMethod = enumAssignJudgeMethod.GetJudgeByCaseNumber) Then AssignJudge()
            If (Me.JudgeID = 0) AndAlso (Not Me.CourtType Is Nothing) AndAlso (Me.CourtType.AssignJudgeMethod = enumAssignJudgeMethod.GetJudgeByCaseNumber) Then AssignJudge()
        End If

    End Sub

End Class
