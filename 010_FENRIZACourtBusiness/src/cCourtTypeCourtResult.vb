Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' Holds data about court results per courttype. - Collection of cCourtTypeCourtResult objects for tblCourtTypeCourtResult Table
''' </summary>
''' <remarks></remarks>
<Description("Holds data about court results per courttype. - Collection of cCourtTypeCourtResult objects for tblCourtTypeCourtResult Table")> _
Public Class cCourtTypeCourtResults
    Inherits cBaseCourtTypeCourtResults

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <param name="pDB">Valid database connection</param>
    ''' <param name="pGlobal">Global object instance which exposes this collection.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.

    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.new() 'to suppress the warning
    End Sub

    ''' <summary>
    ''' Returns a boolean indicating if the court result exists in the collection.
    ''' </summary>
    ''' <param name="pcourtResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ContainsCourtResult(ByVal pcourtResult As String) As Boolean
        ' Both sides are trimmed and compared case-insensitively, so " abc" matches "ABC". A
        ' Nothing argument throws when Trim is called on it. An empty collection returns
        ' False.
        For Each cst As cCourtTypeCourtResult In Me
            If String.Compare(cst.CourtResult.Trim(), pcourtResult.Trim, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns a boolean indicating if the court result exists in the collection.
    ''' </summary>
    ''' <param name="pcourtResultKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ContainsCourtResultKey(ByVal pcourtResultKey As String) As Boolean
        ' This matches on CourtResultKey, not CourtResult. It uses the same trimmed,
        ' case-insensitive comparison, and a Nothing key throws on Trim.
        For Each cst As cCourtTypeCourtResult In Me
            If String.Compare(cst.CourtResultKey.Trim(), pcourtResultKey.Trim, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Loads a single court result with the specified key, if found, or nothing if not.
    ''' </summary>
    ''' <param name="pKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetByCourtResultKey(ByVal pKey As String) As cCourtTypeCourtResult


        ' This returns the first match in collection order. Any later row with the same
        ' trimmed, case-insensitive key is never returned.
        For Each cst As cCourtTypeCourtResult In Me
            If String.Compare(cst.CourtResultKey.Trim(), pKey.Trim, True) = 0 Then
                Return cst
            End If
        Next
        Return Nothing
    End Function

End Class

''' <summary>
''' Holds data about court results per courttype. - Individual Row Class for the tblCourtTypeCourtResult Table
''' </summary>
''' <remarks></remarks>
<Description("Holds data about court results per courttype. - Individual Row Class for the tblCourtTypeCourtResult Table")> _
Public Class cCourtTypeCourtResult
    Inherits cBaseCourtTypeCourtResult

    ''' <summary>
    ''' Both callbacks are per row instance and stay Nothing until set. When unset, the display
    ''' and next-event steps are skipped silently rather than raising an error.
    ''' </summary>
    Private _delPresentCPA As PresentCaseProcessAction = Nothing
    Private _delSelectNextEvent As SelectNextEvent = Nothing

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.
    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.new() 'to suppress the warning
    End Sub

#Region " Processing Action Section "

    ''' <summary>
    ''' Sets the client side routine that displays a newly created case process action.
    ''' </summary>
    ''' <param name="pdelPresentCPA"></param>
    ''' <remarks></remarks>
    Public Sub SetDelegatePresentCPA(ByVal pdelPresentCPA As PresentCaseProcessAction)
        ' Each call replaces the previous routine. Passing Nothing turns off display of new
        ' process actions for this row.
        _delPresentCPA = pdelPresentCPA
    End Sub

    ''' <summary>
    ''' Sets the client side routine that lets the user select the next event.
    ''' </summary>
    ''' <param name="pdelSelectNextEvent"></param>
    ''' <remarks></remarks>
    Public Sub SetDelegateSelectNextEvent(ByVal pdelSelectNextEvent As SelectNextEvent)
        ' Each call replaces the previous routine. Passing Nothing turns off the next-event
        ' selection step in ProcessSelectedCourtResult.
        _delSelectNextEvent = pdelSelectNextEvent
    End Sub

    ''' <summary>
    ''' Passes the case process action to the client side routine, if one was set.
    ''' </summary>
    ''' <param name="pcaseProcessAction"></param>
    ''' <remarks></remarks>
    Private Sub ShowCaseProcessActionDetails(ByVal pcaseProcessAction As cCaseProcessAction)
        ' This is only reached after a process action has been created and saved, so the
        ' callback receives a persisted action.
        If _delPresentCPA IsNot Nothing Then _delPresentCPA.Invoke(pcaseProcessAction)
    End Sub

    ''' <summary>
    ''' Processes the selected court result; creates new case based on ProcessActionTypeID value (and others) and values set in tblCourtTypeProcessActionType
    ''' </summary>
    ''' <param name="pcase">BMDL case that was disposed</param>
    ''' <param name="pcurrentevent">BMDL event that is currently occurring.</param>
    ''' <param name="selectedEvents">List of cEvents that the client passes in which are subject to change at the client interface as next events are established/set on the case.  Since a removesheduled occurs on the primary NextEvent, wee need this list maintained by the client.</param>
    ''' <param name="continuedCases">List of cCase occurs at this point.  This list is then refreshed at the client interface as next events are established/set, as it holds a list of the next cases to try to auto-schedule... think about it, at this stage we haven't generated anything yet, but we wan to cross off all other auto-scheduled events.</param>
    ''' <param name="pcaseProcessAction">(ByRef)(Optional) Once set (from nothing to something useful) the client can take care of displaying this said data (the new action) to the user without us needing to muck with VB forms from the DB layer.</param>
    ''' <param name="pNewCase">(ByRef)(iptional) Vital for certain in-court processing steps, tracks the new case that may be spawned, and used to build links/set parties/etc.</param>
    ''' <param name="primPartyID">(Optional) Paramter used with some court results to help identify if a new case should have a specifed party, label p1 can be mapped anywhere to any party type (through the custom description in tblCourtTypeCourtResult tblCourtCaseRelationshipType tblPartyType)</param>
    ''' <param name="secPartyID">(Optional) Paramter used with some court results to help identify if a new case should have a specifed party, label p2 can be mapped anywhere to any party type (through the custom description in tblCourtTypeCourtResult tblCourtCaseRelationshipType tblPartyType)</param>
    ''' <remarks></remarks>
    Public Sub ProcessSelectedCourtResult(ByVal pcase As cCase, _
                                          ByVal pcurrentevent As cEvent, _
                                          ByRef selectedEvents As List(Of cEvent), _
                                          ByRef continuedCases As List(Of cCase), _
                                          ByRef pcaseProcessAction As cCaseProcessAction, _
                                          Optional ByRef pNewCase As cCase = Nothing, _
                                          Optional ByVal primPartyID As Integer = 0, _
                                          Optional ByVal secPartyID As Integer = 0)

        Try

            ' This stays Nothing when no current event is given or the original case has no
            ' event with that EventID. Later steps test it before use.
            Dim thCaseEvent As cCaseEvent = Nothing

            If pcurrentevent IsNot Nothing Then
                thCaseEvent = pcase.CaseEvents.GetByEventID(pcurrentevent.EventID)

            End If

            ' Next-event selection runs before any case or process action is created. The
            ' client therefore works against the original case when it updates selectedEvents
            ' and continuedCases.
            If NextEventRequired Then

                ' The case's judge takes priority. The current event's judge is used only when
                ' the case has none.
                If pcase.Judge Is Nothing Then
                    ShowSelectNextEvent(pcase, If(pcurrentevent Is Nothing, Nothing, pcurrentevent.Judge), pcurrentevent, selectedEvents, continuedCases)
                Else
                    ShowSelectNextEvent(pcase, pcase.Judge, pcurrentevent, selectedEvents, continuedCases)
                End If

            End If

            ' A ProcessActionTypeID of zero or less skips everything below. No new case,
            ' charge or process action is made, and the display callback is not invoked.
            If ProcessActionTypeID > 0 Then
                'if the ProcessActionTypeID is > 0 then we need to put in process 
                'do not assume that if there is a processaction there is a court result (not neccessarily true, vice versa is true though)

                'create new case
                If ProcessActionNewCourtTypeID > 0 Then
                    ' A new case is opened only when a new court type is configured. The open
                    ' date comes from the database server's clock, and the open year is
                    ' derived from that same value, so the two always agree.
                    GlobalClass.LogMessage("ProcessSelectedCourtResult - Creating new case", , TraceEventType.Information, False)
                    pNewCase = New cCase(GlobalClass.Database, GlobalClass)
                    pNewCase.CourtTypeID = ProcessActionNewCourtTypeID
                    pNewCase.CaseOpenDate = GlobalClass.Database.GetCurrentDateTime
                    pNewCase.CaseOpenYear = pNewCase.CaseOpenDate.Year
                    ' The case is created and saved before any parties or charges are
                    ' attached. The case number is logged only after this save.
                    pNewCase.CreateNewCase()
                    pNewCase.Save()

                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " created.", , TraceEventType.Information, False)

                    'Create the default parties
                    pNewCase.CaseParties.CreateDefaultParties(True) 'not part of the standard create new case
                    ' The default parties are created before the defendant, witness and
                    ' complainant steps, so those steps find and reuse a default party of the
                    ' same type instead of adding a second one.
                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Default parties created.", , TraceEventType.Information, False)

                    'Take the defendant from the original case and put them in the new case.
                    Dim thCaseParty As cCaseParty = Nothing

                    ' The defendant is copied only when the original case has one.
                    ' FirstDefendantID is set on both the party row and the new case, and each
                    ' is saved.
                    If pcase.FirstDefendantID > 0 Then
                        thCaseParty = pNewCase.CaseParties.GetByCasePartyType("DEF")

                        If thCaseParty Is Nothing Then
                            thCaseParty = pNewCase.CaseParties.CreateNew("DEF")
                        End If
                        thCaseParty.PartyID = pcase.FirstDefendantID
                        thCaseParty.Save()
                        pNewCase.FirstDefendantID = pcase.FirstDefendantID
                        pNewCase.Save()

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Defendant added.", , TraceEventType.Information, False)

                    End If

                    'If passing values for a "partytypecode" then attach those to the case
                    If primPartyID > 0 Then

                        ' In this method primPartyID always fills the WIT party type. If a WIT
                        ' party already exists, its PartyID is overwritten rather than a
                        ' second one being added.
                        thCaseParty = pNewCase.CaseParties.GetByCasePartyType("WIT")

                        If thCaseParty Is Nothing Then
                            thCaseParty = pNewCase.CaseParties.CreateNew("WIT")
                        End If
                        thCaseParty.PartyID = primPartyID
                        thCaseParty.Save()

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Witness added.", , TraceEventType.Information, False)


                    End If
                    If secPartyID > 0 Then
                        ' In this method secPartyID always fills the COMP party type. It
                        ' follows the same reuse-or-create rule as the witness.
                        thCaseParty = pNewCase.CaseParties.GetByCasePartyType("COMP")

                        If thCaseParty Is Nothing Then
                            thCaseParty = pNewCase.CaseParties.CreateNew("COMP")
                        End If
                        thCaseParty.PartyID = secPartyID
                        thCaseParty.Save()

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Complainant added.", , TraceEventType.Information, False)

                    End If
                    ' A charge is created only when a new statute is configured. It goes on
                    ' the new case only, and each later change to it is saved straight away.
                    If ProcessActionNewStatuteID > 0 Then

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Creating charge.", , TraceEventType.Information, False)
                        Dim loCaseCharge As cCaseCharge = pNewCase.CaseCharges.CreateNew()
                        'CRIMINAL cases only have one charge and the charge needs to have the case category.

                        Dim lsInitialStatuteID As Integer

                        ' The configured statute is the default. On a MuniSystem, the original
                        ' case's first charge can override it with the FTAStatuteID of its
                        ' CurrentPhaseStatute; only Items(0) is considered.
                        lsInitialStatuteID = ProcessActionNewStatuteID
                        If GlobalClass.Settings.MuniSystem Then

                            'Check to see if originating case has charges.
                            If Not pcase Is Nothing AndAlso pcase.CaseCharges.Count > 0 Then

                                'Check to see if the original case has a charge.
                                If Not pcase.CaseCharges.Items(0) Is Nothing Then

                                    'Check to see if the original charge has a "Current Phase Statute."
                                    If Not pcase.CaseCharges.Items(0).CurrentPhaseStatute Is Nothing Then

                                        'If there is a traffic statute corresponding to the original charge's statute.
                                        If pcase.CaseCharges.Items(0).CurrentPhaseStatute.FTAStatuteID > 0 Then
                                            'Use the FTAStatuteID from the original charge as the initial statuteID for this charge.
                                            lsInitialStatuteID = pcase.CaseCharges.Items(0).CurrentPhaseStatute.FTAStatuteID

                                        End If

                                    Else

                                        If pcase Is Nothing Then
                                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case is Nothing.", , TraceEventType.Information, False)
                                        ElseIf pcase.CaseCharges.Count = 0 Then
                                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case " & pcase.CaseNumber & " has no charges.", , TraceEventType.Information, False)
                                        ElseIf pcase.CaseCharges.Items(0) Is Nothing Then
                                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case " & pcase.CaseNumber & " has no charges.", , TraceEventType.Information, False)
                                        ElseIf pcase.CaseCharges.Items(0).CurrentPhaseStatute Is Nothing Then
                                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case " & pcase.CaseNumber & " CurrentPhaseStatute is Nothing.", , TraceEventType.Information, False)
                                            ' When the first charge has no CurrentPhaseStatute,
                                            ' the fallback order is CourtStatute.FTAStatuteID,
                                            ' then InitialStatute.FTAStatuteID. The first value
                                            ' above zero wins; otherwise the configured statute
                                            ' stays.
                                            If Not pcase.CaseCharges.Items(0).CourtStatute Is Nothing AndAlso pcase.CaseCharges.Items(0).CourtStatute.FTAStatuteID > 0 Then
                                                lsInitialStatuteID = pcase.CaseCharges.Items(0).CourtStatute.FTAStatuteID
                                                GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case " & pcase.CaseNumber & " Used CourtStatute.FTAStatuteID.", , TraceEventType.Information, False)
                                            ElseIf Not pcase.CaseCharges.Items(0).InitialStatute Is Nothing AndAlso pcase.CaseCharges.Items(0).InitialStatute.FTAStatuteID > 0 Then
                                                lsInitialStatuteID = pcase.CaseCharges.Items(0).InitialStatute.FTAStatuteID
                                                GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Originating Case " & pcase.CaseNumber & " Used InitialStatute.FTAStatuteID.", , TraceEventType.Information, False)
                                            End If
                                        End If
                                    End If

                                End If

                            End If
                        End If

                        'Need to link the statute
                        loCaseCharge.InitialStatuteID = lsInitialStatuteID
                        ' The charge is saved with its statute before any bond amount is set,
                        ' so the bond steps below update an existing row.
                        loCaseCharge.Save()

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New charge InitialStatuteID=" & lsInitialStatuteID.ToString & ".", , TraceEventType.Information, False)

                        'We need to record the bond amount from the statute.
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Check if FTABondAmount populated on original charge statute.", , TraceEventType.Information, False)
                        ' Example: a CurrentPhaseStatute FTABondAmount of 250 sets the new
                        ' charge's bond to 250. A zero or missing FTA amount leaves the bond
                        ' at its default.
                        If pcase.CaseCharges.Count > 0 AndAlso Not pcase.CaseCharges.Items(0) Is Nothing AndAlso Not pcase.CaseCharges.Items(0).CurrentPhaseStatute Is Nothing AndAlso pcase.CaseCharges.Items(0).CurrentPhaseStatute.FTABondAmount > 0 Then
                            loCaseCharge.SetBondAmount = pcase.CaseCharges.Items(0).CurrentPhaseStatute.FTABondAmount
                            loCaseCharge.Save()
                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - FTABondAmount = " & loCaseCharge.SetBondAmount.ToString("$#,##0.00"), , TraceEventType.Information, False)
                        End If

                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Check if original bond amount greater than FTABondAmount.", , TraceEventType.Information, False)
                        ' The larger amount wins. With an FTA bond of 250 and an original bond
                        ' of 500, the new charge gets 500; with an original bond of 100, it
                        ' keeps 250.
                        If pcase.CaseCharges.Count > 0 AndAlso pcase.CaseCharges.Items(0).SetBondAmount > loCaseCharge.SetBondAmount Then
                            loCaseCharge.SetBondAmount = pcase.CaseCharges.Items(0).SetBondAmount
                            loCaseCharge.Save()
                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Original bond amount = " & loCaseCharge.SetBondAmount.ToString("$#,##0.00"), , TraceEventType.Information, False)
                        End If

                        'Set offense date on charge for the new case.
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Set OffenseDate", , TraceEventType.Information, False)
                        ' The offense date is the date part of the current case event's start
                        ' time, with the time dropped. It is skipped when no matching case
                        ' event was found.
                        If Not thCaseEvent Is Nothing Then
                            loCaseCharge.OffenseDate = thCaseEvent.CaseStartDateTime.Date
                            loCaseCharge.Save()
                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - OffenseDate = " & loCaseCharge.OffenseDate.ToShortDateString, , TraceEventType.Information, False)
                        End If

                        'Set initial charge status.
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Set InitialChargeStatus", , TraceEventType.Information, False)
                        ' A blank or whitespace-only status leaves the charge's initial status
                        ' as created.
                        If ProcessActionNewChargeInitialChargeStatus.Trim.Length > 0 Then
                            loCaseCharge.InitialChargeStatus = ProcessActionNewChargeInitialChargeStatus
                            loCaseCharge.Save()
                            GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - InitialChargeStatus = " & loCaseCharge.InitialChargeStatus, , TraceEventType.Information, False)
                        End If

                    End If

                End If

                ' pNewCase is ByRef, so a case supplied by the caller also takes this branch,
                ' even when no new court type is configured and nothing was created here.
                If pNewCase IsNot Nothing Then

                    'since there is a new case create the process for the new case, not the current case.
                    'In most cases where this arises the original case val will be nothing.
                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Create CaseProcessAction", , TraceEventType.Information, False)
                    ' The process action belongs to the new case but is built with the
                    ' original case's event and the configured reason.
                    pcaseProcessAction = pNewCase.CaseProcessActions.AddProcessAction(GlobalClass.ProcessActionTypes(ProcessActionTypeID), thCaseEvent, ProcessActionReason)

                    'need to attach the new caseprocessaction to the event if appropriate (if thCasEvent is not nothing)
                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction determine CaseEventID " & If(thCaseEvent Is Nothing, "", thCaseEvent.CaseEventID.ToString), , TraceEventType.Information, False)
                    If thCaseEvent Is Nothing Then
                        'This CASE id doesn't have the selected event... bypass status change for now just skip.
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction CaseEvent is Nothing", , TraceEventType.Information, False)

                    Else
                        ' The event link is set and saved only when a matching case event
                        ' exists. Otherwise the action keeps whatever AddProcessAction gave
                        ' it.
                        pcaseProcessAction.CaseEventID = thCaseEvent.CaseEventID
                        pcaseProcessAction.Save()
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - CaseEventID = " & thCaseEvent.CaseEventID.ToString, , TraceEventType.Information, False)

                    End If

                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction determine OriginatingCaseID", , TraceEventType.Information, False)
                    ' The originating case ID is the only link recorded here from the new
                    ' case's action back to the case the result was selected on.
                    If pcase Is Nothing Then
                        'Should not happen.
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction OriginalCase is Nothing", , TraceEventType.Information, False)
                    Else
                        pcaseProcessAction.OriginatingCaseID = pcase.CaseID
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction OriginatingCaseID = " & pcase.CaseID.ToString, , TraceEventType.Information, False)
                    End If

                    'need to set the new case as active based on the result that was just processed.
                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - Set tblCase.ActiveProcess flag", , TraceEventType.Information, False)
                    ' Only the new case is flagged as having an active process in this branch.
                    ' The original case's flag is not touched.
                    pNewCase.SetActiveProcessFlag()
                    pNewCase.Save()

                    'need to set the bond amount for the new case based on the bond amount in the case/charge object
                    'Here we assume that if the court results spawned a new case then the bond amount should be set to equal the bond amount of the 
                    'case from which that court result was selected.

                    GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction set BondAmount", , TraceEventType.Information, False)
                    ' The bond is copied only while the action's own bond is zero, so a
                    ' nonzero amount from AddProcessAction is kept. The source is the new
                    ' case's first charge.
                    If pNewCase.CaseCharges.Count > 0 AndAlso pcaseProcessAction.SetBondAmount = 0 Then

                        pcaseProcessAction.SetBondAmount = pNewCase.CaseCharges.Items(0).SetBondAmount
                        GlobalClass.LogMessage("ProcessSelectedCourtResult - New case " & pNewCase.CaseNumber & " - New CaseProcessAction SetBondAmount = " & pcaseProcessAction.SetBondAmount.ToString("$#,##0.00"), , TraceEventType.Information, False)
                    End If


                Else
                    'there is no new case, so use the current case for the process.
                    pcaseProcessAction = pcase.CaseProcessActions.AddProcessAction(GlobalClass.ProcessActionTypes(ProcessActionTypeID), thCaseEvent, ProcessActionReason)

                    ' With no new case, the action, its event link and the active-process flag
                    ' all go on the original case, which is then saved.
                    If thCaseEvent IsNot Nothing Then pcaseProcessAction.CaseEventID = thCaseEvent.CaseEventID
                    pcase.SetActiveProcessFlag()
                    pcase.Save()


                End If

                ' This runs once per call, in either branch, after the saves above, and only
                ' when a process action was created.
                ShowCaseProcessActionDetails(pcaseProcessAction)

            End If

        Catch

            ' The original exception is rethrown unchanged. No rollback is done here, so saves
            ' made before the failure are not undone by this method.
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Simply invoke the client side routine so that it's handled at the client side.  It is passed the selectedevents list and continue cases lists, so it coan be updated with the correct information.
    ''' </summary>
    ''' <param name="pcase"></param>
    ''' <param name="judge"></param>
    ''' <param name="currentEvent"></param>
    ''' <param name="selectedEvents"></param>
    ''' <param name="continuedCases"></param>
    ''' <remarks></remarks>
    Private Sub ShowSelectNextEvent(ByVal pcase As cCase, ByVal judge As cPartyJudge, ByVal currentEvent As cEvent, ByRef selectedEvents As List(Of cEvent), ByRef continuedCases As List(Of cCase))
        ' The same list objects the caller passed in go to the callback, so any change the
        ' callback makes to their contents is seen by the caller.
        If _delSelectNextEvent IsNot Nothing Then _delSelectNextEvent.Invoke(pcase, judge, currentEvent, selectedEvents, continuedCases)

    End Sub

#End Region

End Class
