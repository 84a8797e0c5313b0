Imports FENRIZA.Court.Constants
Imports FENRIZA.Court.LibraryConstants
Imports ElvaRo

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

#Region "Events"
#End Region 'Events

#Region "Variables and Structures"
#End Region 'Variables and Structures

#Region "Subs and Functions"
    Private Sub UpdateCaseTasksPerCaseDocket(ByVal docket As cCaseDocket)
        Dim CompleteDate As DateTime

        'Completes the Dispute Instructions task and other court specific tasks
        'when Dispute Request or docket text are entered manually
        'Need to update all cases; leaving as it will take too long and only a handful exist
        If docket IsNot Nothing Then
            If docket.DocketCodeID > 0 Then
                ' Nothing for a DateTime is DateTime.MinValue, which serves as the "not yet
                ' fetched" marker for CompleteDate.
                CompleteDate = Nothing

                For i = 0 To GlobalClass.TaskTypeDocketCodes.Count - 1
                    With GlobalClass.TaskTypeDocketCodes.ElementAt(i)
                        If .DocketCodeID = docket.DocketCodeID AndAlso .CompleteTaskOnDocketCreated Then
                            'is not completed yet
                            For j = 0 To CaseTasks.Count - 1
                                With CaseTasks.ElementAt(j)
                                    If .TaskTypeID = GlobalClass.TaskTypeDocketCodes.ElementAt(i).TaskTypeID AndAlso _
                                        (Not .Complete AndAlso .CompleteDate = Nothing) Then
                                        .Complete = True
                                        ' The database time is read once, and only when the first
                                        ' task is actually completed. Every task completed in this
                                        ' call then shares one timestamp, and no call is made when
                                        ' nothing matches.
                                        If CompleteDate = Nothing Then CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                                        .CompleteDate = CompleteDate
                                        .CompleteByUserID = GlobalClass.LoggedInParty.PartyID
                                    End If
                                End With
                            Next
                        End If
                    End With
                Next
                ' This saves even when no task matched, whenever the docket has a code.
                CaseTasks.Save()
            End If
        End If
    End Sub

    Private Sub UpdateCaseAlertPerDocket(ByVal docket As cCaseDocket)
        If docket IsNot Nothing Then
            If docket.DocketCodeID > 0 Then
                ' Every alert type mapped to this docket code is deactivated, not just the first
                ' match.
                Dim OnlyDeactivateAlertsOnDocketTypeList = (From c As cAlertTypeDocketCode In GlobalClass.AlertTypeDocketCodes Where (c.DocketCodeID = docket.DocketCodeID)).ToList
                For Each AlertTypeDocketCode As cAlertTypeDocketCode In OnlyDeactivateAlertsOnDocketTypeList
                    For a = 0 To CaseAlerts.Count - 1
                        With CaseAlerts.ElementAt(a)
                            If (.CaseAlertType = AlertTypeDocketCode.AlertTypeCode) AndAlso
                                (.DeactivationDate = Nothing) Then
                                .Active = False
                                ' The deactivation date is the docket's date, not the current
                                ' time.
                                .DeactivationDate = docket.DocketDate
                            End If
                        End With
                    Next
                Next
                CaseAlerts.Save()
            End If
        End If
    End Sub

    Private Sub UpdateCaseCompliancesPerDocket(ByVal docket As cCaseDocket)
        'This sub complete the case compliance when docket triggers a compliance completion
        'Variable Definitions
        Dim CompleteDate As DateTime

        If docket IsNot Nothing Then
            If docket.DocketCodeID > 0 Then
                'Need to update all cases; leaving as it will take too long and only a handful exist
                CompleteDate = Nothing

                For i = 0 To GlobalClass.ComplianceTypeDocketCodes.Count - 1
                    With GlobalClass.ComplianceTypeDocketCodes.ElementAt(i)
                        If .DocketCodeID = docket.DocketCodeID AndAlso .CompleteComplianceOnDocketCreated Then
                            'is not completed yet
                            For j = 0 To CaseCompliances.Count - 1
                                With CaseCompliances.ElementAt(j)
                                    Dim typeCode As cComplianceType = Nothing
                                    ' Compliances hold a type code while the mapping holds a type
                                    ' ID, so the code is translated first. Compliances whose code
                                    ' has no type are skipped.
                                    typeCode = GlobalClass.ComplianceTypes.GetByComplianceTypeCode(.ComplianceType)
                                    If typeCode IsNot Nothing Then
                                        If typeCode.ComplianceTypeID = GlobalClass.ComplianceTypeDocketCodes.ElementAt(i).ComplianceTypeID AndAlso
                                            Not .Complete AndAlso .CompleteDate = Nothing Then
                                            .Complete = True
                                            ' As with tasks, the time is fetched once and only
                                            ' when a compliance is actually completed.
                                            If CompleteDate = Nothing Then CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                                            .CompleteDate = CompleteDate
                                        End If
                                    End If
                                End With
                            Next
                        End If
                    End With
                Next
                CaseCompliances.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a docket for the given code, recording which table and row caused it. An unknown code
    ''' adds nothing.
    ''' </summary>
    Private Sub AddNewDocket(ByVal docketCodeID As Integer, ByVal sourceTableName As String, ByVal sourceTableID As Integer)
        'This sub adds a new docket to the case when needed by another action in the case
        Dim NewDocket As cCaseDocket = Nothing
        Dim DocketCode As cDocketCode = Nothing

        DocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(docketCodeID)
        If DocketCode IsNot Nothing Then
            NewDocket = CaseDockets.CreateNew()
            With NewDocket
                .DocketCodeID = DocketCode.DocketCodeID
                .DocketText = DocketCode.Parse(Me)
                DocketCode.ParseDate(Me, .DocketDate)
                ' If ParseDate leaves the docket date unset, the current database time is used
                ' instead.
                If .DocketDate = Nothing Then .DocketDate = Me._DB.GetCurrentDateTime()
                .SourceTableName = sourceTableName
                .SourceTableID = sourceTableID
                .Save()
            End With
        End If

        DocketCode = Nothing
        NewDocket = Nothing
    End Sub

#End Region 'Subs and Functions

#Region "Events Routines"

    Private Sub cCase_ChildChanged(sender As Object, e As SharedRemoting.BaseItemChangedEventArgs) Handles Me.ChildChanged
        ''''''C A S E   C H A R G E    C H I L D  - Changed
        'ARREST NAME CHANGE -- keep any changes in sync if you copy to cases
        If TypeOf e.Item Is cCaseCharge Then
            With CType(e.Item, cCaseCharge)
                'The arresting case is the child of the Charge so to get it sorted, need to load it and refresh it from the charge
                If .ChargeCount = 1 AndAlso e.PropertyName = "ArrestingCaseNumber" Then
                    If ArrestingCaseNumber <> .ArrestingCaseNumber Then
                        ArrestingCaseNumber = .ArrestingCaseNumber
                    End If
                End If
            End With
            If String.Equals(e.PropertyName, "CourtActionTaken", StringComparison.CurrentCultureIgnoreCase) OrElse
                        String.Equals(e.PropertyName, "CourtDecisionDate", StringComparison.CurrentCultureIgnoreCase) Then
                With CType(e.Item, cCaseCharge)
                    ' A disposed charge only triggers the clearance form if it has not already
                    ' been printed for this case instance.
                    If .ChargeIsDisposed AndAlso D6ClearanceFormPrinted = False Then
                        Dim Compliance As cLookup = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceAction", "6B")
                        ' The lookup must exist and its code must contain "6b" in any case.
                        ' Otherwise no form is shown and the flag stays False.
                        If Compliance IsNot Nothing AndAlso Compliance.Code.ToLower.Contains("6b") Then
                            Dim bHasComplianceAction As Boolean = False
                            For Each CaseCompliance As cCaseCompliance In CaseCompliances
                                ' An open compliance action is one with no CompleteDate. Completed
                                ' 6B actions do not count.
                                If CaseCompliance.ComplianceAction = Compliance.Code AndAlso CaseCompliance.CompleteDate = Nothing Then
                                    bHasComplianceAction = True
                                    Exit For
                                End If
                            Next
                            If bHasComplianceAction Then
                                ' The query ID comes from the lookup description and is 0 when
                                ' missing, in which case no query is looked up.
                                Dim QueryID As Short = ElvaRo.Conversion.CInt16FromObj(GlobalClass.Lookups.GetCodeFromDescription("D6Clearance", "QuerySpecialUseCodes"))
                                Dim Query As cQuery = Nothing
                                If QueryID > 0 Then Query = GlobalClass.Queries.GetByCourtTypeSpecialUseCode(CourtTypeID, QueryID)
                                If Query IsNot Nothing Then
                                    Dim SelectedItems As New List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem) From {Me}
                                    ' The report gets exactly one empty string parameter and one
                                    ' False boolean parameter.
                                    Dim ReportParameterArray1 As New List(Of String) From {""}
                                    Dim ReportParameterBooleanArray1 As New List(Of Boolean) From {False}
                                    GlobalClass.ShowReport(Query.QueryID, SelectedItems.ToArray, ReportParameterArray1.ToArray,
                                        ReportParameterBooleanArray1.ToArray, Me, Nothing, Nothing)
                                    Query = Nothing
                                End If
                                ' The flag is set once an open 6B compliance action exists, even
                                ' when no D6Clearance query is found. The form is then never
                                ' offered again for this case instance until a caller resets the
                                ' public flag.
                                D6ClearanceFormPrinted = True
                            End If
                        End If
                        Compliance = Nothing
                    End If
                End With
            End If
        End If

        ''''''''C A S E   P A R T Y - Changed
        'KEEP CASE STYLE UP TO DATE
        If TypeOf e.Item Is cCaseParty Then  'Refresh the case style for civil type cases if the first plaintiff/defendant is disposed
            ' The case style is only maintained for courts whose category is CIVIL, compared
            ' without case.
            If CourtType IsNot Nothing AndAlso String.Compare(CourtType.Category, "CIVIL", True) = 0 Then
                With CType(e.Item, cCaseParty)
                    Select Case e.PropertyName
                        ' Each of these three fields raises its own change. The style only moves
                        ' once all three are set, that is, on whichever change fills in the last
                        ' one.
                        Case "DispositionCode", "DispositionDate", "DispositionJudgeID"
                            'note that DispositionJudgeID is only set programattially, due to split of pos and index timing issue
                            If .DispositionCode.Length > 0 AndAlso
                                    .DispositionDate > DateTime.MinValue AndAlso
                                    .DispositionJudgeID > 0 Then
                                'The style is based on the first party in the list of the party type
                                'so we need to look for the case where the the first party has dispo'd and assign it to the next party
                                If CourtType IsNot Nothing AndAlso CourtType.CasePartyTypePLTF = .CasePartyType Then
                                    ' The style only moves when the disposed party is the current
                                    ' first plaintiff. If there is no next filing party, the first
                                    ' plaintiff is left as is and no event is raised.
                                    If FirstPlaintiffID = .PartyID Then
                                        Dim nextPlaintiff As cCaseParty = CaseParties.NextPrimaryFilingParty(CourtType)
                                        If nextPlaintiff IsNot Nothing Then
                                            FirstPlaintiffID = nextPlaintiff.PartyID
                                            RaiseEvent MyCaseStyleChanged(Me, EventArgs.Empty)
                                        End If
                                    End If
                                ElseIf CourtType IsNot Nothing AndAlso CourtType.CasePartyTypeDEF = .CasePartyType Then
                                    ' Same rule as for plaintiffs, using the next primary
                                    ' responding party.
                                    If FirstDefendantID = .PartyID Then
                                        Dim nextDefendant As cCaseParty = CaseParties.NextPrimaryRespondingParty(CourtType)
                                        If nextDefendant IsNot Nothing Then
                                            FirstDefendantID = nextDefendant.PartyID
                                            RaiseEvent MyCaseStyleChanged(Me, EventArgs.Empty)
                                        End If
                                    End If
                                End If
                            End If
                    End Select
                End With
            End If
        End If

        '''''''C A S E   R E O P E N - Changed
        If TypeOf e.Item Is cCaseReopen Then
            With CType(e.Item, cCaseReopen)
                'Depnding on which field is changed, take action as necessary
                Select Case e.PropertyName
                    ' When no reopen remains open, the case is closed with this reopen's close
                    ' date. Otherwise ReOpenDate follows the reopen history.
                    Case "ReopenCloseDate"
                        'Closed the case again -- keep it at the highest level
                        If CaseReopens.UnclosedReopensCount = 0 Then
                            'all are closed
                            CloseCase(CType(e.Item, cCaseReopen).ReopenCloseDate)
                        Else
                            'more reopens are open;  update the reopendate to the highest one not closed
                            ReOpenDate = CaseReopens.CaseReopenHistory.ReopenDate
                        End If
                    Case "ReopenDate"
                        'Reopened the case; keep it at the highest level
                        With CType(e.Item, cCaseReopen)
                            'if the case is in a closed status, open the case and reset the sub-status
                            If CaseStatus = "CLOS" AndAlso
                                .ReopenCloseDate = Nothing Then
                                ' The case is only reopened from CLOS when this reopen is itself
                                ' still open.
                                ReopenCase(.ReopenDate, "", Nothing, "")
                                'if the case is closed, and the closedate needs to be deleted, it would be deleted in the
                                ' reopen , and this would trigger this row, and it should see an open reopen outstanding
                                ' and it should not be counted for the problem below.
                            Else
                                'there is an open reopen outstanding, so the case should just be unclosed
                                ReOpenDate = CaseReopens.CaseReopenHistory.ReopenDate
                            End If
                        End With
                End Select
            End With
        End If

        '''''''C A S E   R E O P E N   C A S E  C H A R G E  ----    C H A R G E   -  Changed
        If TypeOf e.Item Is cCaseReopenCaseCharge Then
            Dim reopenCaseCharge As cCaseReopenCaseCharge = CType(e.Item, cCaseReopenCaseCharge)
            With reopenCaseCharge
                If reopenCaseCharge.ID > 0 Then
                    ' This re-raises ReopenCount on the linked charge so anything bound to it
                    ' refreshes. Only saved rows (ID > 0) do this.
                    CaseCharges(reopenCaseCharge.CaseChargeID).RaiseThePropertyChangedEvent(CaseCharges(reopenCaseCharge.CaseChargeID), New System.ComponentModel.PropertyChangedEventArgs("ReopenCount"))
                End If
            End With
        End If

        '''C A S E  L O C A T I O N and H I S T O R Y ----    C H E C K O U T and  C H E C K I N   - Changed
        If TypeOf e.Item Is cItemCheckout Then  'Fire the case location changed event
            With CType(e.Item, cItemCheckout)
                Select Case e.PropertyName
                    Case "CheckOutDate", "CheckInDate"
                        ' Handlers receive the current location text as the sender, not the case.
                        RaiseEvent CaseFileLocation_Changed2(StorageItems.CurrentLocationText, EventArgs.Empty)
                End Select
            End With
        End If

        '''''''C A SE     D O C K E T     C H A N G E D
        If TypeOf e.Item Is cCaseDocket Then
            With CType(e.Item, cCaseDocket)
                Select Case e.PropertyName
                    ' A single docket can raise this once for DocketCodeID and again for
                    ' DocketDate. The task, compliance and alert updates can repeat safely because
                    ' each one only touches items that are not yet completed or deactivated.
                    Case "DocketCodeID", "DocketDate"
                        'Notes: It is possible to delete both the docket and the related tasks that created it at the same time
                        '   when deleting them, this event is fired, so we have to check to make sure that the tasks our 
                        '     docket operations act on still exist after trying parse the docket text
                        'Cases that trigger actions:
                        '    If the auto-compliance is set and the docket code has a compliance code in it, mark the compliance as complete
                        '    If the auto-disposition is set and the docket code has a DispoType set, then set the charge's disposition to that type

                        Dim ParameterCaseDocket As cCaseDocket = TryCast(e.Item, cCaseDocket)
                        If ParameterCaseDocket IsNot Nothing Then
                            If ParameterCaseDocket.DocketCodeID > 0 Then
                                UpdateCaseTasksPerCaseDocket(ParameterCaseDocket)
                                UpdateCaseCompliancesPerDocket(ParameterCaseDocket)
                                UpdateCaseAlertPerDocket(ParameterCaseDocket)
                            End If
                            If ParameterCaseDocket.DocketCodeObject IsNot Nothing Then
                                If ParameterCaseDocket.DocketCodeObject.AutoDispositionType.Trim.Length > 0 Then
                                    'Assign the status -- we need to get the type of disposition based on the autodisposition type 
                                    Dim AutoDispositions As List(Of cAutoDisposition)
                                    If CourtType IsNot Nothing Then
                                        ' The disposition type is matched case-sensitively. The
                                        ' list is only used to confirm that a match exists;
                                        ' AutoDisposeCase is given the type itself.
                                        AutoDispositions = Me.AutoDispositions().Where(Function(c) ((String.Compare(c.AutoDispositionType, ParameterCaseDocket.DocketCodeObject.AutoDispositionType) = 0))).ToList()
                                        If AutoDispositions.Count > 0 Then
                                            AutoDisposeCase(False, False, ParameterCaseDocket.DocketCodeObject.AutoDispositionType, Nothing)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
            End With
        End If

        ''''C A S E   T A S K - Changed
        If TypeOf e.Item Is cCaseTask Then
            'when the task is marked complete or changed or deleted, delete or create dockets based on the task's docket code
            'Related things occur in cCaseDocket changed
            With CType(e.Item, cCaseTask)
                Dim TaskType As cTaskType = GlobalClass.TaskTypes.GetByTaskTypeID(.TaskTypeID)
                Dim Docket As cCaseDocket = Nothing
                Dim DocketCode As cDocketCode = Nothing
                Select Case e.PropertyName
                    Case "Complete", "Waived"
                        If TaskType IsNot Nothing Then
                            Using TaskDocketCodes As New cTaskTypeDocketCodes(MyBase._DB, _GlobalClass)
                                TaskDocketCodes.LoadByTaskTypeID(TaskType.TaskTypeID)
                                For i = 0 To TaskDocketCodes.Count - 1
                                    Dim TaskDocketCode As cTaskTypeDocketCode = TaskDocketCodes.ElementAt(i)
                                    ' Which flags apply depends on the property that changed. A
                                    ' docket is created only when the flag turns on, and deleted
                                    ' only when it turns off and the task type allows it.
                                    Dim IsToBeCreated = (e.PropertyName = "Waived" AndAlso TaskDocketCode.CreateDocketOnTaskWaived = True AndAlso .Waived = True) OrElse
                                                        (e.PropertyName = "Complete" AndAlso TaskDocketCode.CreateDocketOnTaskCompleted = True AndAlso .Complete = True)
                                    Dim IsToBeDeleted = (e.PropertyName = "Waived" AndAlso TaskDocketCode.DeleteDocketOnTaskUnwaived = True AndAlso .Waived = False) OrElse
                                                        (e.PropertyName = "Complete" AndAlso TaskDocketCode.DeleteDocketOnTaskUncompleted = True AndAlso .Complete = False)
                                    If IsToBeCreated Then
                                        'create a docket
                                        CaseDockets.AddDocketCodeWithParse(TaskDocketCode.DocketCodeID, GlobalClass.Database.GetCurrentDateTime(), TaskDocketCode.ToBaseItem)
                                    End If
                                    If IsToBeDeleted Then
                                        ' Deletion finds the docket by this task's table name and
                                        ' ID plus the docket code. If none is found, nothing is
                                        ' deleted.
                                        Docket = CaseDockets.GetOneOccurenceOnlyDocket(.GetTableName, .CaseTaskID, TaskDocketCode.DocketCodeID)
                                        If Docket IsNot Nothing Then
                                            Docket.Delete(True)
                                        End If
                                    End If
                                    DocketCode = Nothing
                                    Docket = Nothing
                                Next
                            End Using
                        End If
                End Select
                DocketCode = Nothing
                Docket = Nothing
                TaskType = Nothing
            End With
        End If

        '''''''''''''Update the case finalize status
        If TypeOf e.Item Is cQuerySaveHeader Then
            If e.PropertyName = "FinalizeStatus" Then
                'If you're updating the header fileds for purges, the related table's filed can't be updated 
                Dim QuerySaveHeader As cQuerySaveHeader = CType(e.Item, cQuerySaveHeader)
                If QuerySaveHeader IsNot Nothing Then
                    ' Only query headers whose source is a case docket update a docket icon.
                    If QuerySaveHeader.SourceTableName = "tblCaseDocket" Then
                        'if the source is a case docket, also make the icon of the docket has same image
                        Dim Docket As cCaseDocket = CaseDockets.GetByID(QuerySaveHeader.SourceTableID)
                        If Docket IsNot Nothing Then
                            'Force the icons to be set and reaised here
                            Docket.SetDocketIcon()
                            ' DocumentCount is raised so views bound to the docket redraw its
                            ' icon.
                            Docket.RaiseThePropertyChangedEvent(Docket, New System.ComponentModel.PropertyChangedEventArgs("DocumentCount"))
                        End If
                        Docket = Nothing
                    End If
                End If
                QuerySaveHeader = Nothing
            End If
        End If

        ''''''''warning - won't fire until citation number tab focus has been lost and sync affecting update runs
        If TypeOf e.Item Is cCitation Then  'refresh the casenumber if different
            If String.Compare(e.PropertyName, "citationnumber", True) = 0 Then
                ' The case number is only rebuilt when the court type's format includes the
                ' citation number.
                If CourtType IsNot Nothing AndAlso CourtType.CaseNumberFormat.Contains("CaseCitationNumber") Then
                    CaseNumber = CourtType.AssignCaseNumber(Me, False)
                End If
            End If
        End If

        ''''''''''  C a s e   A l e r t s
        If TypeOf e.Item Is cCaseAlert Then ' add new docket to the case 
            If e.PropertyName = "DeactivationDate" Then
                With CType(e.Item, cCaseAlert)
                    Dim AlertDocketCode = (From c As cAlertTypeDocketCode In GlobalClass.AlertTypeDocketCodes Where (String.Compare(c.AlertTypeCode, .CaseAlertType) = 0)).ToList()
                    Dim newDocket As cCaseDocket = Nothing
                    ' One docket is added for each docket code mapped to this alert type.
                    For Each DocCode In AlertDocketCode
                        newDocket = CaseDockets.CreateNew()
                        ' The blank docket is saved first so it has a CaseDocketID.
                        ' SetGetNextDocketSequenceNumber below is passed that ID when it assigns
                        ' the sequence number.
                        newDocket.Save()

                        'Customization procedure to handle custom docket text parsing
                        '    There are no rules on the parsing as the dockettext can be anything
                        Dim newDocketText As String = String.Empty
                        Using docketParser As New FENRIZAParser(False, False)
                            docketParser.Text = GlobalClass.DocketCodes(DocCode.DocketCodeID).DocketText
                            ' Parser fields resolve against the alert that changed, not against
                            ' the case.
                            docketParser.OwnerObject = e.Item
                            Try
                                ' Parser errors are swallowed, so a failed parse still saves the
                                ' docket, with empty text.
                                newDocketText = docketParser.Run(False, True)
                            Catch
                            End Try
                        End Using

                        With newDocket
                            .CaseID = Me.CaseID
                            ' The docket is dated with the alert's deactivation date, not the
                            ' current time.
                            .DocketDate = (CType(e.Item, cCaseAlert).DeactivationDate)
                            .DocketSequenceNumber = SetGetNextDocketSequenceNumber(Me.CaseID, newDocket.DocketDate, newDocket.CaseDocketID)
                            .DocketCodeID = DocCode.DocketCodeID
                            .DocketText = newDocketText
                            .Save()
                        End With
                    Next
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change to a case number component rebuilds the case numbers.
    ''' </summary>
    Private Sub cCase_CaseNumberFieldChanged(sender As Object, e As EventArgs) Handles Me.CountyBranchIDChanged, Me.DefendantIdentifierChanged, Me.CaseTypeIDChanged, Me.CaseOpenYearChanged, Me.CaseSequenceNumberChanged
        UpdateCaseNumbers()
    End Sub

    Private Sub cCase_CourtTypeIDChanged(sender As Object, e As EventArgs) Handles Me.CourtTypeIDChanged
        'Keep the court and county in step with the court type
        If CourtType IsNot Nothing AndAlso CourtType.CourtID > 0 Then
            ' The court follows the court type. The county is only replaced when that court has
            ' one; otherwise the old county stays.
            If Not CourtType.CourtID = CourtID Then CourtID = CourtType.CourtID
            If CourtType.Court IsNot Nothing AndAlso CourtType.Court.CountyID > 0 Then CountyID = CourtType.Court.CountyID
        Else
            ' With no court type, or one without a court, the court and county are cleared.
            CourtID = 0
            CountyID = 0
        End If
        UpdateCaseNumbers()
    End Sub

    Private Sub cCase_JurisdictionIDChanged(sender As Object, e As EventArgs) Handles Me.JurisdictionIDChanged
        'Keep the citations in the case's jurisdiction
        For Each Citation As cCitation In Citations
            ' Citations always follow the case's jurisdiction. Each is only set when it differs.
            If Not Citation.JurisdictionID = JurisdictionID Then Citation.JurisdictionID = JurisdictionID
        Next
    End Sub

#End Region 'Events Routines

#Region "Public Function"
    ''' <summary>
    ''' Marks the case sealed and re-points every party to the shared sealed party. It then resets
    ''' each charge's arrest and disposition names to the new first defendant.
    ''' </summary>
    Public Sub SealCase()
        CaseSecurity = CourtConstants.CaseSecurity.Sealed
        Dim Party As cCaseParty = Nothing
        Dim SealedParty As cParty = cParty.GetSealedParty(GlobalClass)
        ' If no sealed party exists, nothing below runs. The new security value is then not saved
        ' here.
        If SealedParty IsNot Nothing Then
            ' Party IDs are copied to a list first and each is checked again with Contains. This
            ' keeps the loop off the live collection while parties are being sealed.
            Dim CasePartyIDs As IEnumerable(Of Integer) = (From CaseParty As cCaseParty In Me.CaseParties Select CaseParty.CasePartyID).ToList
            If CasePartyIDs IsNot Nothing AndAlso CasePartyIDs.Count > 0 Then
                For Each CasePartyID As Integer In CasePartyIDs
                    If Me.CaseParties.Contains(CasePartyID) Then
                        Party = Me.CaseParties(CasePartyID)
                        If Party IsNot Nothing Then
                            If Party.Seal(SealedParty) Then
                                If String.Compare(Party.CasePartyType, "DEF", True) = 0 Then
                                    ' With several defendants, the last one sealed becomes the
                                    ' first defendant.
                                    FirstDefendantID = Party.PartyID
                                End If
                            End If
                        End If
                    End If
                Next
                ' The case is saved before the refresh so the reloaded parties and FirstDefendant
                ' reflect the sealing.
                Save()
                CaseParties.Refresh()
                'Update the first defendant party name and First Defendant - then the billing name gets update also
                If CaseCharges IsNot Nothing AndAlso CaseCharges.Count > 0 Then
                    For Each CaseCharge As cCaseCharge In CaseCharges
                        If FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso FirstDefendant.Party.PartyNames IsNot Nothing Then
                            ' Name type 0 of the first defendant supplies both the arrest and
                            ' disposition names.
                            CaseCharge.ArrestPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
                            CaseCharge.DispositionPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
                        End If
                        CaseCharge.Save()
                    Next
                End If
            End If
        End If
        SealedParty = Nothing
    End Sub

    Public Sub UnSealCase()
        'Sets a case as unsealed (not sealed unsealed doesn't mean not sealed)
        ' and makes the appropriate adjustments
        CaseSecurity = CourtConstants.CaseSecurity.Normal
        Dim myCase As cCase = Me
        Dim myCaseParties As cCaseParties = myCase.CaseParties
        Dim Party As cCaseParty = Nothing
        Dim CasePartyIDs As IEnumerable(Of Integer) = (From CaseParty As cCaseParty In Me.CaseParties Select CaseParty.CasePartyID).ToList
        For Each CasePartyID As Integer In CasePartyIDs
            If myCaseParties.Contains(CasePartyID) Then
                Party = Me.CaseParties(CasePartyID)
                If Party.Unseal() Then
                    If String.Compare(Party.CasePartyType, "DEF", True) = 0 Then
                        FirstDefendantID = Party.PartyID
                    End If
                End If
            End If
        Next
        ' The save comes before the refresh so FirstDefendant is read from the unsealed parties.
        Save()
        CaseParties.Refresh()

        'Update the first defendant party name and First Defendant - then the billing name gets update also
        For Each CaseCharge As cCaseCharge In myCase.CaseCharges
            CaseCharge.ArrestPartyNameID = myCase.FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.DispositionPartyNameID = myCase.FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.Save()
        Next

    End Sub

    ''' <summary>
    ''' Marks the case expunged and re-points parties to the shared expunged party, then resets
    ''' charge names as SealCase does.
    ''' </summary>
    Public Sub ExpungeCase()
        CaseSecurity = CourtConstants.CaseSecurity.Expunged
        Dim Party As cCaseParty = Nothing
        Dim ExpungedParty As cParty = cParty.GetExpungedParty(GlobalClass)
        Dim CasePartyIDs As IEnumerable(Of Integer) = (From CaseParty As cCaseParty In Me.CaseParties Select CaseParty.CasePartyID).ToList
        For Each CasePartyID As Integer In CasePartyIDs
            If Me.CaseParties.Contains(CasePartyID) Then
                Party = Me.CaseParties(CasePartyID)
                If Party.Expunge(ExpungedParty) Then
                    If String.Compare(Party.CasePartyType, "DEF", True) = 0 Then
                        ' With several defendants, the last one expunged becomes the first
                        ' defendant.
                        FirstDefendantID = Party.PartyID
                    End If
                End If
            End If
        Next
        Save()
        CaseParties.Refresh()

        'Update the first defendant party name and First Defendant - then the billing name gets update also
        For Each CaseCharge As cCaseCharge In CaseCharges
            CaseCharge.ArrestPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.DispositionPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.Save()
        Next

    End Sub

    ''' <summary>
    ''' Restores normal security, restores each party, and resets charge names from the resulting
    ''' first defendant.
    ''' </summary>
    Public Sub UnExpungeCase()
        'Sets a case as unexpunged 
        ' and makes the appropriate adjustments
        CaseSecurity = CourtConstants.CaseSecurity.Normal
        Dim Party As cCaseParty = Nothing
        Dim CasePartyIDs As IEnumerable(Of Integer) = (From CaseParty As cCaseParty In Me.CaseParties Select CaseParty.CasePartyID).ToList
        For Each CasePartyID As Integer In CasePartyIDs
            If Me.CaseParties.Contains(CasePartyID) Then
                Party = Me.CaseParties(CasePartyID)
                If Party.Unexpunge() Then
                    If String.Compare(Party.CasePartyType, "DEF", True) = 0 Then
                        FirstDefendantID = Party.PartyID
                    End If
                End If
            End If
        Next
        ' The save comes before the refresh so FirstDefendant is read from the restored parties.
        Save()
        CaseParties.Refresh()

        'Update the first defendant party name and First Defendant - then the billing name gets update also
        For Each CaseCharge As cCaseCharge In CaseCharges
            CaseCharge.ArrestPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.DispositionPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(0).PartyNameID
            CaseCharge.Save()
        Next

    End Sub
#End Region 'Public Function

End Class
