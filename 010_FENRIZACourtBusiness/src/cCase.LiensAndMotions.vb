' Adds lien, motion, sworn-acceptance, compliance, security and printing behaviour to the case.
' Liens tie case fees to interest sources. UpdateLien links and unlinks fees along with their
' interest records. VacateLien vacates the fees' payment plans and cuts unpaid interest
' disbursements back to what was paid. DeleteLien and EditSuspendInterest act on each fee's
' interest record for one lien. Auto-disposition reports are rendered to a PDF stream that
' PrintPDF loads into fields, and the page handler draws one rendered page per event, so PrintPDF
' must set the document and reset the page counter before calling Print.
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports WebSupergoo.ABCpdf11

Imports CourtConstants
Imports ElvaRo


Partial Public Class cCase
    Inherits cBaseCase
    Implements ElvaRo.IRightsSupport
    Implements IImageParent
    Implements IPurgeItem
    Implements IImageClass

#Region " Print Things "


#End Region
#Region " Collections used in a Case "

    ''' <summary>
    ''' Builds the named objects a report can draw on, keyed by the names report definitions use.
    ''' SortedDictionary.Add throws on a duplicate key, so each key appears once. The first
    ''' defendant and first plaintiff are looked up with the court type's own party type codes, and
    ''' their attorneys with the "ATT" code. CLKPartyID holds the logged-in party.
    ''' </summary>
    Public Overloads Function ReportObjects() As SortedDictionary(Of String, FENRIZA.SharedRemoting.FENRIZABaseClassItem)
        Dim colReportObjects As New SortedDictionary(Of String, FENRIZA.SharedRemoting.FENRIZABaseClassItem)
        colReportObjects.Add("_case", Me)
        colReportObjects.Add("_caseevent", Me.ICPCaseEvent)
        colReportObjects.Add("_event", Me.ICPEvent)
        colReportObjects.Add("_courttype", Me.CourtType)
        colReportObjects.Add("_casejudge", Me.Judge)
        colReportObjects.Add("DEFCasePartyID", Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstDefendantID, Me.CourtType.CasePartyTypeDEF))
        colReportObjects.Add("DEFATTCasePartyID", Me.CaseParties.GetByPartyIDCasePartyType(Me.DefendantAttorneyID, "ATT"))
        colReportObjects.Add("PLTFCasePartyID", Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, Me.CourtType.CasePartyTypePLTF))
        colReportObjects.Add("PLTFATTCasePartyID", Me.CaseParties.GetByPartyIDCasePartyType(Me.PlaintiffAttorneyID, "ATT"))
        colReportObjects.Add("CLKPartyID", GlobalClass.LoggedInParty)
        Return colReportObjects
    End Function


    ''' <summary>
    ''' Returns the first defendant's party names as combo items, or an empty list when there is no
    ''' first defendant, so callers can bind the result without a null check.
    ''' </summary>
    Public ReadOnly Property FirstDefendantNames() As List(Of cComboItem)
        Get
            If (Not Me.FirstDefendant Is Nothing) Then
                Return Me.FirstDefendant.Party.PartyNames.GetComboListOfNames
            Else
                Return New List(Of cComboItem)
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The answer comes from the court type's presentation for this case's type: it is True only
    ''' when that presentation shows process actions on a new case. A missing court type or a
    ''' missing presentation gives False.
    ''' </summary>
    Public Overloads Function IsAWarrantCaseType() As Boolean
        'Returns true if it is a warrant case type.
        If (Me.CourtType Is Nothing) Then Return False
        Dim ctp = Me.CourtType.Presentation(Me.CaseTypeID)
        If (ctp Is Nothing) Then Return False
        Return ctp.NewCase_ShowProcessActions
    End Function

    ''' <summary>
    ''' Copies the defaults of a court-type process action type onto a case process action, and does
    ''' nothing unless both are given. When the type names an issue-to party type and the case has a
    ''' party of that type, that party and its current address are copied. If no such party is
    ''' found, the existing ids stay. When no party type is named, both ids are reset to 0.
    ''' </summary>
    Public Sub SetDefaultsOnProcessAction(ByVal pCPA As cCaseProcessAction, ByVal pCTPAT As cCourtTypeProcessActionType)

        If pCPA IsNot Nothing AndAlso pCTPAT IsNot Nothing Then
            With pCTPAT
                pCPA.ProcessActionTypeID = .ProcessActionTypeID
                pCPA.ExecuteStatusCode = .InitialStatusCode

                Dim reasonLookup As cLookup
                Dim reasonCodes As String()

                If .IssueToPartyType.Length > 0 Then
                    Dim issueToCaseParty As cCaseParty = CaseParties.GetByCasePartyType(.IssueToPartyType)
                    If issueToCaseParty IsNot Nothing Then
                        If issueToCaseParty.CurrentAddress IsNot Nothing Then pCPA.IssuedToPartyAddressID = issueToCaseParty.CurrentAddress.PartyAddressID
                        pCPA.IssuedToPartyID = issueToCaseParty.PartyID
                    End If
                    issueToCaseParty = Nothing
                Else
                    pCPA.IssuedToPartyID = 0
                    pCPA.IssuedToPartyAddressID = 0
                End If

                reasonLookup = Nothing
                ' Default reason codes are comma separated. Split of an empty string yields one
                ' empty element, hence the check on reasonCodes(0). Each code found in the
                ' "ProcessActionReason" lookup group appends its description, on a new line, to
                ' whatever reason text the action already holds; unknown codes are skipped. For
                ' example, "A,B" with both found and empty starting text gives descA, CrLf, descB.
                reasonCodes = Split(.DefaultProcessActionReasonCode, ",")
                If reasonCodes.Length > 0 AndAlso reasonCodes(0).Length > 0 Then
                    For Each reasonCode As String In reasonCodes
                        reasonLookup = GlobalClass.Lookups.GetByCodeLookupGroup(reasonCode, "ProcessActionReason")
                        If reasonLookup IsNot Nothing Then pCPA.ProcessActionReasonCode = String.Format("{0}{1}{2}", pCPA.ProcessActionReasonCode, IIf(pCPA.ProcessActionReasonCode.Length > 0, vbCrLf, ""), reasonLookup.Description)
                    Next
                Else
                    pCPA.ProcessActionReasonCode = String.Empty
                End If

                pCPA.Method = .Method
                pCPA.ExecuteAgencyPartyID = .ExecutingAgencyPartyID
                pCPA.ExecuteOfficerPartyID = .ExecutingOfficerPartyID
                pCPA.SetBondAmount = .BondAmount
                pCPA.ReleaseOptions = .ReleaseOptions
                ' Order and execute dates copy the issue date, so all three start at the same
                ' database time.
                pCPA.IssueDate = GlobalClass.Database.GetCurrentDateTime
                pCPA.OrderDate = pCPA.IssueDate
                pCPA.ExecuteDate = pCPA.IssueDate
            End With
        End If

    End Sub

    ''' <summary>
    ''' Clears the case's sent-to-collection state, vacates the payment plans of the lien's fees,
    ''' and suspends the lien's interest on each fee. Interest disbursements are reduced to what was
    ''' paid, then the lien is stamped as vacated and the case is saved.
    ''' </summary>
    Public Sub VacateLien(ByVal caseLien As cCaseLien)

        If SentToCollectionDate <> Date.MinValue Then
            SentToCollectionDate = Date.MinValue
            SentToCollectionAmount = 0D
            SentToCollectionAgencyID = 0
        End If

        ' Collect the payment plans of the fees on the lien.
        Dim paymentPlansToVacate As New List(Of cPaymentPlan)
        Dim caseFee As cCaseFee = Nothing

        ' Gathers each payment plan once, even when several of the lien's fees share it, so every
        ' plan is vacated a single time. Lien fees that are not among this case's fees are
        ' skipped.
        For lienFeeIndex As Integer = 0 To caseLien.CaseLienCaseFees.Count() - 1
            If CaseFees.Contains(caseLien.CaseLienCaseFees.ElementAt(lienFeeIndex).CaseFeeID) Then
                caseFee = CaseFees.Item(caseLien.CaseLienCaseFees.ElementAt(lienFeeIndex).CaseFeeID)
                If caseFee.PaymentPlanID > 0 AndAlso PaymentPlans.Contains(caseFee.PaymentPlanID) AndAlso Not paymentPlansToVacate.Contains(PaymentPlans(caseFee.PaymentPlanID)) Then
                    paymentPlansToVacate.Add(PaymentPlans(caseFee.PaymentPlanID))
                End If
            End If
        Next

        Dim paymentPlan As cPaymentPlan = Nothing
        Dim paymentPlanStatus As cPaymentPlanStatus = Nothing

        For planIndex As Integer = 0 To paymentPlansToVacate.Count - 1
            paymentPlan = paymentPlansToVacate.ElementAt(planIndex)
            ' A plan sent to collections is brought back first. A plan not already in a Vacated
            ' status is then run through a chain: the first status with the Vacated special-use
            ' code, the first status action for that status, and the plan action it names. That
            ' action is performed at the database time. If any link in the chain is missing, the
            ' plan's status is left unchanged.
            If paymentPlan.SentToCollections Then paymentPlansToVacate.ElementAt(planIndex).UndoSendToCollections()

            paymentPlanStatus = GlobalClass.PaymentPlanStatuses.GetByStatus(paymentPlan.Status)
            If paymentPlanStatus IsNot Nothing AndAlso Not (paymentPlanStatus.PaymentPlanStatusSpecialUseCode = ElvaRo.Conversion.CInt16FromObj(CourtConstants.PaymentPlanStatusSpecialUseCodes.Vacated)) Then
                Dim vacatedStatus As cPaymentPlanStatus = GlobalClass.PaymentPlanStatuses.Where(Function(x) ElvaRo.Conversion.CIntFromObj(x.PaymentPlanStatusSpecialUseCode) = ElvaRo.Conversion.CIntFromObj(CourtConstants.PaymentPlanStatusSpecialUseCodes.Vacated)).FirstOrDefault()
                If vacatedStatus IsNot Nothing Then
                    Dim vacatedStatusAction As cPaymentPlanStatusAction = GlobalClass.PaymentPlanStatusActions.Where(Function(x) x.PaymentPlanStatusID = vacatedStatus.PaymentPlanStatusID).FirstOrDefault()
                    If vacatedStatusAction IsNot Nothing Then
                        Dim vacateAction As cPaymentPlanAction = GlobalClass.PaymentPlanActions.Where(Function(x) x.PaymentPlanActionID = vacatedStatusAction.PaymentPlanActionID).FirstOrDefault()
                        If vacateAction IsNot Nothing Then paymentPlan.PerformAction(vacateAction, False, _DB.GetCurrentDateTime, 0)
                    End If
                End If
            End If
        Next

        ' Suspend the lien interest and take back the unpaid interest disbursements.
        Dim caseFeeInterest As cCaseFeeInterest = Nothing
        Dim caseFeeDisbursement As cCaseFeeDisbursement = Nothing
        Dim interestDisbursement As cCaseFeeInterestDisbursement = Nothing
        Dim vacatedInterest As Decimal = 0D

        For lienFeeIndex As Integer = 0 To caseLien.CaseLienCaseFees.Count() - 1
            If CaseFees.Contains(caseLien.CaseLienCaseFees.ElementAt(lienFeeIndex).CaseFeeID) Then
                caseFee = CaseFees.Item(caseLien.CaseLienCaseFees.ElementAt(lienFeeIndex).CaseFeeID)
                ' vacatedInterest is reset for each fee and collects the unpaid part of the
                ' disbursements belonging to this lien's interest records. It is then taken off
                ' the fee's accrued interest.
                vacatedInterest = 0D

                For interestIndex As Integer = 0 To caseFee.CaseFeeInterests.Count() - 1
                    caseFeeInterest = caseFee.CaseFeeInterests.ElementAt(interestIndex)
                    If caseFeeInterest.CaseLienID = caseLien.CaseLienID Then
                        caseFeeInterest.Suspend = True

                        For disbursementIndex As Integer = 0 To caseFeeInterest.CaseFeeInterestDisbursements.Count() - 1
                            interestDisbursement = caseFeeInterest.CaseFeeInterestDisbursements.ElementAt(disbursementIndex)
                            If caseFee.CaseFeeDisbursements.Contains(interestDisbursement.CaseFeeDisbursementID) Then
                                caseFeeDisbursement = caseFee.CaseFeeDisbursements(interestDisbursement.CaseFeeDisbursementID)
                                ' CalculatedAmount keeps the original disbursement, DisburseAmount
                                ' is cut to what was paid, and the difference counts as vacated.
                                ' Example: disbursed 100 with 30 paid leaves calculated 100,
                                ' disbursed 30, and adds 70 to vacatedInterest.
                                caseFeeDisbursement.CalculatedAmount = caseFeeDisbursement.DisburseAmount
                                vacatedInterest += caseFeeDisbursement.DisburseAmount - caseFeeDisbursement.AmountPaid
                                caseFeeDisbursement.DisburseAmount = caseFeeDisbursement.AmountPaid
                            End If
                        Next

                        caseFee.InterestAccrued -= vacatedInterest
                    End If
                Next
            End If
        Next

        ' The lien gets its vacated date before the case is saved.
        caseLien.VacatedDate = _DB.GetCurrentDateTime
        Save()

    End Sub

    ''' <summary>
    ''' For each fee on the lien, finds the matching case fee and marks that fee's interest record
    ''' for this lien as deleted. Only the first matching fee holding such a record is used. The
    ''' lien itself is deleted last.
    ''' </summary>
    Public Sub DeleteLien(ByVal pLien As cCaseLien)

        Dim caseFeeInterest As cCaseFeeInterest = Nothing

        For Each lienCaseFee As cCaseLienCaseFee In pLien.CaseLienCaseFees
            caseFeeInterest = Nothing

            For Each caseFee As cCaseFee In CaseFees
                If caseFee.CaseFeeID = lienCaseFee.CaseFeeID Then
                    caseFeeInterest = caseFee.CaseFeeInterests.GetByCaseLienID(pLien.ID)
                    If caseFeeInterest IsNot Nothing Then
                        caseFeeInterest.Delete(False)
                        Exit For
                    End If
                End If
            Next

            ' caseFeeInterest is reset for every lien fee, so only a record found for this fee is
            ' saved; the save makes its delete take effect.
            If caseFeeInterest IsNot Nothing Then caseFeeInterest.Save()
        Next

        caseFeeInterest = Nothing
        pLien.Delete(True)

    End Sub

    ''' <summary>
    ''' pSelectedInterestType must not be Nothing, since its ID is read. After the lien's own fields
    ''' are updated, its linked fees are reconciled with pSelectedFees in three passes: drop
    ''' unselected fees, add interest to new ones, then link the new ones.
    ''' </summary>
    Public Sub UpdateLien(ByVal pLien As cCaseLien, ByVal pInterestStartDate As Date, ByVal pJudgementDate As Date, ByVal pSelectedFees As List(Of cCaseFee), ByVal pSelectedInterestType As cInterestType, ByVal pPercentageRate As Decimal, ByVal pDescription As String)

        If pLien Is Nothing Then Exit Sub

        Dim lienAmount As Decimal = 0D

        With pLien
            .LienDate = pJudgementDate
            .InterestTypeID = pSelectedInterestType.ID
            .InterestStartDate = pInterestStartDate
            .LienPercentage = pPercentageRate
            .Description = pDescription
        End With

        ' Remove the fees that are no longer selected.
        For lienFeeIndex As Integer = pLien.CaseLienCaseFees.Count() - 1 To 0 Step -1
            Dim caseFeeInterest As cCaseFeeInterest = Nothing
            Dim lienCaseFee As cCaseLienCaseFee = pLien.CaseLienCaseFees.Items(lienFeeIndex)
            Dim caseFee As cCaseFee = CaseFees.Where(Function(x) x.CaseFeeID = lienCaseFee.CaseFeeID).SingleOrDefault()

            If caseFee IsNot Nothing AndAlso lienCaseFee IsNot Nothing AndAlso Not (pSelectedFees.Where(Function(x) x.CaseFeeID = lienCaseFee.CaseFeeID).Count() > 0) Then
                caseFeeInterest = caseFee.CaseFeeInterests.GetByCaseLienID(pLien.ID)
                If caseFeeInterest IsNot Nothing Then
                    caseFeeInterest.Delete(False)
                    caseFeeInterest.Save()
                End If
                lienCaseFee.Delete(False)
                lienCaseFee.Save()
            End If
        Next

        ' Add the interest source to the newly selected fees.
        For feeIndex As Integer = 0 To pSelectedFees.Count - 1
            Dim selectedFee As cCaseFee = pSelectedFees(feeIndex)
            ' The lien amount totals every selected fee, new or already linked; fees of 100 and 50
            ' give 150. Only fees with no link yet get an interest source and the lien's date and
            ' rate. Fees already linked keep their existing interest settings, even when the rate
            ' passed in has changed.
            lienAmount += selectedFee.TotalFee
            If Not (pLien.CaseLienCaseFees.Where(Function(x) x.CaseFeeID = selectedFee.CaseFeeID).Count() > 0) Then
                selectedFee.AddInterestSource(pSelectedInterestType, pInterestStartDate, pPercentageRate, pLien.ID, False)
                selectedFee.LienDate = pLien.LienDate
                selectedFee.LienPercentage = pPercentageRate
            End If
        Next

        ' Link the newly selected fees to the lien.
        For feeIndex As Integer = 0 To pSelectedFees.Count - 1
            Dim selectedFee As cCaseFee = pSelectedFees(feeIndex)
            Dim newLienCaseFee As cCaseLienCaseFee = Nothing
            If Not (pLien.CaseLienCaseFees.Where(Function(x) x.CaseFeeID = selectedFee.CaseFeeID).Count() > 0) Then
                newLienCaseFee = pLien.CaseLienCaseFees.CreateNew()
                With newLienCaseFee
                    .CaseLienID = pLien.ID
                    .CaseFeeID = selectedFee.ID
                End With
            End If
        Next

        ' The link collection is saved before the lien itself.
        pLien.LienAmount = lienAmount
        pLien.CaseLienCaseFees.Save()
        pLien.Save()

    End Sub

    ''' <summary>
    ''' Sets or clears suspension on the interest record joining the lien fee's case fee to this
    ''' lien, saving it immediately. The loop stops at the first match; when no fee or record
    ''' matches, nothing changes.
    ''' </summary>
    Public Sub EditSuspendInterest(ByVal plien As cCaseLien, ByVal plienfee As cCaseLienCaseFee, ByVal pbSuspend As Boolean)

        Dim caseFeeInterest As cCaseFeeInterest = Nothing

        For Each caseFee As cCaseFee In CaseFees
            If caseFee.CaseFeeID = plienfee.CaseFeeID Then
                caseFeeInterest = caseFee.CaseFeeInterests.GetByCaseLienID(plien.ID)
                If caseFeeInterest IsNot Nothing Then
                    caseFeeInterest.Suspend = pbSuspend
                    caseFeeInterest.Save()
                    Exit For
                End If
            End If
        Next

        caseFeeInterest = Nothing

    End Sub

    ''' <summary>
    ''' Raised whenever this case's custody location code changes.
    ''' </summary>
    Private Sub cCase_CustodyLocationCodeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CustodyLocationCodeChanged
        UpdateCustodyLocationOnOtherCases()
    End Sub

    ''' <summary>
    ''' Copies the code to the first defendant's other cases. This happens only when the setting is
    ''' on, the case has a first defendant, and both this case and the target cases use the
    ''' "DEFAULT" header format. Single quotes in the code are doubled so the SQL literal stays
    ''' intact. The update runs straight against the table rather than through case objects.
    ''' </summary>
    Private Sub UpdateCustodyLocationOnOtherCases()

        If GlobalClass.Settings.UpdateCustodyLocationOnAllDefendantCases AndAlso FirstDefendantID > 0 Then
            If CourtTypePresentation IsNot Nothing AndAlso CourtTypePresentation.General_HeaderFormat = "DEFAULT" Then
                Dim sql As String = "UPDATE tblCase SET CustodyLocationCode='" & CustodyLocationCode.Trim.Replace("'", "''") & "' FROM tblCase c WITH (NOLOCK) INNER JOIN tblCourtTypePresentation ctp WITH (NOLOCK) ON c.CourtTypeID=ctp.CourtTypeID WHERE c.FirstDefendantID=" & FirstDefendantID.ToString & " AND c.CaseID<>" & CaseID.ToString & " AND ctp.General_HeaderFormat='DEFAULT'"
                _DB.ExecuteNonQuery(sql)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Creates and saves a motion. The event id is mapped to this case's case event for that event;
    ''' the id stays 0 when none is given or none is found.
    ''' </summary>
    Public Sub AddMotion(ByVal pMotionTypeID As Integer, ByVal pMotionByID As Integer, ByVal pMotionResultID As Integer, ByVal pConditions As String, ByVal pcomment As String, ByVal peventid As Integer)

        Dim caseEventID As Integer = 0

        If peventid > 0 Then
            If CaseEvents.GetByEventID(peventid) IsNot Nothing Then caseEventID = CaseEvents.GetByEventID(peventid).CaseEventID
        End If

        Dim caseMotion As cCaseMotion = CaseMotions.CreateNew()
        With caseMotion
            .CaseEventID = caseEventID
            .MotionTypeID = pMotionTypeID
            .MotionByID = pMotionByID
            .MotionResultID = pMotionResultID
            .Conditions = pConditions
            .Comment = pcomment
            .CaseEventID = caseEventID
            .Save()
        End With

    End Sub

    ''' <summary>
    ''' Motion types and the "by" list below are both filtered by this case's court type and case
    ''' type.
    ''' </summary>
    Public Function GetMotionTypes() As List(Of cMotionType)
        Return GlobalClass.MotionTypes.GetMotionTypes(CourtTypeID, CaseTypeID)
    End Function

    Public Function GetMotionBys() As List(Of cMotionBy)
        Return GlobalClass.MotionBys.GetMotionBys(Me.CourtTypeID, Me.CaseTypeID)
    End Function

    ''' <summary>
    ''' Acceptance happens only after an officer has sworn. The citation image is attached, the
    ''' logged-in party is recorded as magistrate with the database time, and the case is saved. The
    ''' result is True whether or not anything was done.
    ''' </summary>
    Public Function AcceptSworn() As Boolean

        If Me.SwornByOfficerID <> 0 Then  'Only accept the sworn once it has been sworn by an officer.

            AddCitationImageToCase()

            Me.SwornByMagistrateID = GlobalClass.LoggedInParty.PartyID
            Me.SwornByDate = GlobalClass.Database.GetCurrentDateTime
            Me.Save()

        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the party id of the first case party of type "OFF", or 0 when there is none or no
    ''' party collection.
    ''' </summary>
    Public Function GetOfficerIDFromCaseParties() As Integer

        If (Me.CaseParties IsNot Nothing) Then
            For Each Cp As cCaseParty In Me.CaseParties
                If Cp.CasePartyType = "OFF" Then
                    Return Cp.PartyID
                End If
            Next
        End If

        Return 0
    End Function

    Public Sub RejectSworn()

    End Sub

    ''' <summary>
    ''' Stops at the first incomplete compliance; a case with no compliances counts as all complete.
    ''' </summary>
    Public ReadOnly Property AllCompliancesComplete() As Boolean
        Get
            Dim allComplete As Boolean = True
            For Each compliance As cCaseCompliance In CaseCompliances
                If Not compliance.Complete Then
                    allComplete = False
                    Exit For
                End If
            Next
            Return allComplete
        End Get
    End Property

    Public ReadOnly Property AllCompliancesCompleteOrOnHold() As Boolean
        Get
            ' Counts compliances that are neither complete nor on hold; zero of them, including an
            ' empty list, gives True.
            Return CaseCompliances.Where(Function(x) Not x.Complete AndAlso Not x.Hold).Count() = 0
        End Get
    End Property

    Public Sub DetermineJurisdiction()
        ' Recomputes the jurisdiction from the agency, the current jurisdiction and the court
        ' type.
        JurisdictionID = cCourtType.DetermineJurisdiction(AgencyID, JurisdictionID, CourtType, GlobalClass)
    End Sub

    Public Sub SetVORRequired()
        'Set the security on the case.  This function will not remove case items printed only for VOR.
        Me.CaseSecurity = CourtConstants.CaseSecurity.VORRequired
        ' The save is immediate, so the new security level is stored without a separate save by
        ' the caller.
        Me.Save()
    End Sub

    Public Sub RemoveVORRequired()
        'Set the security on the case.  This function will not set case items as only VOR printed.
        Me.CaseSecurity = CourtConstants.CaseSecurity.Normal
        Me.Save()
    End Sub

    ''' <summary>
    ''' Shared, so it can run without a case instance. Both ids must be positive, otherwise nothing
    ''' happens. For each task type set to complete when this docket code is created, the case's
    ''' tasks of that type that are still open are marked complete with the database time and
    ''' current user. They are saved once per task type.
    ''' </summary>
    Public Shared Sub CompleteCaseTasksFromCaseDocket(ByVal caseId As Integer, ByVal docketCodeId As Integer)

        If (caseId > 0 AndAlso docketCodeId > 0) Then

            Dim ccasetasks As cCaseTasks = Nothing

            ' Get Task types that should be completed on the docket 
            Dim ctaskTypeDocketCodes As New cTaskTypeDocketCodes(DataBaseShared, GlobalsShared)
            ctaskTypeDocketCodes.LoadByDocketCodeID(docketCodeId)

            For icount As Integer = 0 To ctaskTypeDocketCodes.Count() - 1
                Dim ctaskTypeDocketCode As cTaskTypeDocketCode = ctaskTypeDocketCodes.ElementAt(icount)

                If (ctaskTypeDocketCode.CompleteTaskOnDocketCreated = True) Then

                    ' Loop through all case task that are associated with the case id and task type id
                    ccasetasks = New cCaseTasks(DataBaseShared, GlobalsShared)
                    ' The query is built from the task collection's own field list and table name;
                    ' both ids are integers.
                    ccasetasks.Load(String.Format("SELECT {0} FROM {1} WHERE CaseID={2} AND TaskTypeID={3}", ccasetasks.GetCSVListofDBFields, ccasetasks.GetTableName, caseId, ctaskTypeDocketCode.TaskTypeID))

                    For ccasetaskcount As Integer = 0 To ccasetasks.Count() - 1
                        Dim ccasetask As cCaseTask = ccasetasks.ElementAt(ccasetaskcount)

                        ' Check if task is completed.
                        If (ccasetask.Complete = False AndAlso ccasetask.CompleteDate = Nothing) Then

                            ' Mark it as completed
                            ccasetask.Complete = True
                            ccasetask.CompleteDate = DataBaseShared.GetCurrentDateTime
                            ccasetask.CompleteByUserID = DataBaseShared.CurrentUser.PartyID

                        End If

                    Next

                    ccasetasks.Save()
                    ccasetasks = Nothing

                End If

            Next

        End If


    End Sub

    Public Shared Function GetCaseSecurity(ByVal caseID As Integer) As Integer

        ' ISNULL makes a null CaseSecurity read as 0. A missing case also yields 0; a database
        ' error is raised to the caller.
        Dim sql As String = "SELECT ISNULL(CaseSecurity,0) FROM tblCase WHERE CaseID = " & caseID.ToString

        Dim intReturnValue As Integer = 0

        Try
            ' The Catch only rethrows, so any database error still reaches the caller.
            intReturnValue = ElvaRo.Conversion.CIntFromObj(DataBaseShared.ExecuteScalar(sql))
        Catch ex As Exception
            Throw
        End Try


        Return intReturnValue

    End Function

    Public Shared Function IsCaseSealed(ByVal caseID As Integer) As Boolean
        ' Each check queries the database afresh through GetCaseSecurity.
        Return GetCaseSecurity(caseID) = CourtConstants.CaseSecurity.Sealed
    End Function

    Public Shared Function IsCaseExpunged(ByVal caseID As Integer) As Boolean

        Return GetCaseSecurity(caseID) = CourtConstants.CaseSecurity.Expunged

    End Function

    ''' <summary>
    ''' Runs only when the auto-disposition's FieldTableName contains "runreport", in any case.
    ''' FieldName is then the key of a report query, which must exist with a positive id. A given
    ''' charge is passed to the report as an extra object. The case event stays Nothing. Output
    ''' happens only when bPrint is set.
    ''' </summary>
    Private Sub RunReportForAutoDisposition(ByVal tAutoDisposition As cAutoDisposition, Optional ByVal tCaseCharge As cCaseCharge = Nothing, Optional ByVal bPrint As Boolean = False)

        Dim tCaseEvent As cEvent = Nothing
        Dim tQuery As cQuery = Nothing
        Dim tObjects As List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem) = Nothing

        If tAutoDisposition Is Nothing OrElse String.IsNullOrEmpty(tAutoDisposition.FieldTableName) OrElse Not (tAutoDisposition.FieldTableName.ToLower.Contains("runreport")) Then Exit Sub


        Dim strReportKey As String = tAutoDisposition.FieldName

        tQuery = GlobalClass.Queries.GetByQueryKeyQueryType(strReportKey, "Report")

        If tQuery Is Nothing OrElse Not (tQuery.QueryID > 0) Then Exit Sub

        If tCaseCharge IsNot Nothing Then
            tObjects = New List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem)
            tObjects.Add(tCaseCharge)
        End If

        If bPrint Then

            Try
                ' With no charge an empty object array is passed. Any exception while building or
                ' printing the PDF is caught and dropped, so the caller continues; the Using block
                ' disposes the stream after Print returns.
                Using pdfStream As Stream = GlobalClass.PDFStreamFromReportAndAutoDocket(Me, tCaseEvent, tQuery, If(tObjects, New List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem)()).ToArray)

                    PrintPDF(pdfStream, String.Format("PDF_{0}", tQuery.Description))

                End Using

            Catch ex As Exception

            End Try
        End If



        tCaseEvent = Nothing
        tQuery = Nothing

    End Sub

    Private Sub PrintPDF(ByVal pdfStream As Stream, ByVal documentName As String)

        ' The print document is created once and reused; its PrintPage event is routed to
        ' _DocPrinter_PrintPage through Handles.
        If (_DocPrinter Is Nothing) Then
            _DocPrinter = New PrintDocument
            Dim reportPrinter As String = GlobalClass.GetPrinterName("Report")
            If Not String.IsNullOrEmpty(reportPrinter) Then _DocPrinter.PrinterSettings.PrinterName = reportPrinter
        End If

        ' A new document starts on the default printer, replaced above by the report printer from
        ' the settings when one is set. With neither, the user is warned and nothing prints.
        If _DocPrinter.PrinterSettings.PrinterName.Length = 0 Then _DocPrinter.PrinterSettings.PrinterName = GlobalClass.GetPrinterName("Report")
        If _DocPrinter.PrinterSettings.PrinterName = "" Then
            GlobalClass.ShowMessageBox("The report printer has not been set.  Please set the report printer.",
                                        "Cannot Perform Action",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)

            Exit Sub
        End If

        ' Reset the printer page number.
        _printDocument = Nothing
        _printPageNumber = 0
        _printBitMap = Nothing

        ' insert the license key here
        Dim key As String

        key = "YOUR-ABCPDF-LICENSE-KEY"


        ' Any previous PDF document is disposed before it is replaced.
        If _printPDFDocument IsNot Nothing Then _printPDFDocument.Dispose()
        _printPDFDocument = New WebSupergoo.ABCpdf11.Doc()
        ' The license is set on the document before it reads the stream.
        _printPDFDocument.SetInfo(0, "License", key)
        _printPDFDocument.Read(pdfStream)

        ' Assign the resolution.
        _DocPrinter.DefaultPageSettings.PrinterResolution = _DocPrinter.PrinterSettings.PrinterResolutions(0)

        ' Assign the name of the document.
        _DocPrinter.DocumentName = documentName

        ' Set margins on document
        _DocPrinter.DefaultPageSettings.Margins.Left = 0
        _DocPrinter.DefaultPageSettings.Margins.Right = 0
        _DocPrinter.DefaultPageSettings.Margins.Top = 0
        _DocPrinter.DefaultPageSettings.Margins.Bottom = 0

        'Center the printing on the page
        _DocPrinter.OriginAtMargins = True

        ' Identify the page range.
        _DocPrinter.PrinterSettings.FromPage = 1
        ' The printable range covers every page of the loaded PDF.
        _DocPrinter.PrinterSettings.ToPage = _printPDFDocument.PageCount
        _DocPrinter.PrinterSettings.MinimumPage = 1
        _DocPrinter.PrinterSettings.MaximumPage = _printPDFDocument.PageCount

        ' Assign the number of copies.
        _DocPrinter.PrinterSettings.Copies = 1

        ' Print the page images.
        _DocPrinter.Print()


    End Sub

    ''' <summary>
    ''' Dispatches each page to whichever source is loaded. PrintPDF clears _printDocument, so a PDF
    ''' job draws only through PrintPDFDocument.
    ''' </summary>
    Private Sub _DocPrinter_PrintPage(sender As Object, e As PrintPageEventArgs) Handles _DocPrinter.PrintPage
        If Not _printDocument Is Nothing Then
            PrintDocument(sender, e)
        End If

        If Not _printPDFDocument Is Nothing Then
            PrintPDFDocument(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' This routine prints the document file pages.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument(sender As Object, e As PrintPageEventArgs)

        ' Print the page.
        Try
            ' Draws one page image of _printDocument at the top-left, scaled to the page bounds
            ' minus twice the hard margins. Bounds 850 wide with a hard margin of 25 give a width
            ' of 800. The page number is not advanced and HasMorePages is False, so each print job
            ' draws a single page.
            Dim marginLeft As Integer = _DocPrinter.DefaultPageSettings.HardMarginX
            Dim marginTop As Integer = _DocPrinter.DefaultPageSettings.HardMarginY

            ' Calculate the width and height of the area to print.
            Dim pageWidth As Integer = (e.PageBounds.Width - (2 * marginLeft))
            Dim pageHeight As Integer = (e.PageBounds.Height - (2 * marginTop))

            ' Now, display the image.

            ' Get the image of the page to be printed.
            ' Assign the variable with the image of the page.
            _printBitMap = _printDocument.GetBitMap(_printPageNumber, e.PageBounds.Width, e.PageBounds.Height, False)

            ' Set a interpolation mode to improve image resolution.
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            ' Draw the image of page onto the defined area of the page.
            e.Graphics.DrawImage(_printBitMap, 0, 0, pageWidth, pageHeight)

            ' Dispose of the object.
            _printBitMap.Dispose()
            _printBitMap = Nothing

            ' Assign the proper value to property.
            e.HasMorePages = False

        Catch ex As Exception
            ' Errors are rethrown with the document and page number added to the message.
            Dim e2 As New ApplicationException("Error During Printing Document " & _printDocument.ToString & " Page# " & _printPageNumber.ToString & ": " & ex.Message, ex)
            Throw e2
        End Try

    End Sub

    Private Sub PrintPDFDocument(sender As Object, e As PrintPageEventArgs)

        ' Print the page.
        Try
            ' The counter moves before rendering, so the first event renders page 1. For a 3-page
            ' PDF the events render pages 1, 2 and 3, with HasMorePages True, True, then False.
            _printPageNumber += 1

            ' Now, display the image.

            ' Get the image of the page to be printed.
            ' Assign the variable with the image of the page.
            _printPDFDocument.PageNumber = _printPageNumber
            ' Each page is rendered at the configured DPI and drawn unscaled, 10 units below the
            ' top edge.
            _printPDFDocument.Rendering.DotsPerInch = GlobalClass.Settings.PDFRenderingDPI
            _printBitMap = _printPDFDocument.Rendering.GetBitmap()

            ' Draw the image of page onto the page.
            e.Graphics.DrawImage(_printBitMap, 0, 10)

            ' Dispose of the object.
            _printBitMap.Dispose()
            'HasMorePages stays true while _printPageNumber is below the page count of _printPDFDocument,
            'and _printPageNumber is advanced on each page so it doesn't loop.
            ' Assign the proper value to property.
            e.HasMorePages = (_printPageNumber <> _printPDFDocument.PageCount)

        Catch ex As Exception
            ' Errors are rethrown with the document name and page number added to the message.
            Dim e2 As New ApplicationException("Error During Printing PDF Document " & _DocPrinter.DocumentName & " Page# " & _printPageNumber.ToString & ": " & ex.Message, ex)
            Throw e2
        End Try

    End Sub

End Class
