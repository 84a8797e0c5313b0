' Holds the validation rules, sentencing reset and property-change handlers of a criminal case
' charge, which moves through initial, prosecutor and court phases. ClearSentencing retires the
' active sentence record, opens a new one and repoints case-reopen rows to it. ValidatePerSettings
' and ValidateForOBTS collect every failed rule into one message, store it or raise
' ValidationError, and return a pass flag. The change handlers react to statute, status, sequence
' and disposition edits by recomputing the charge phase and points, copying statutes between
' phases, adjusting fees or the parent case, and usually saving the charge. Citation creation and
' TCATS flagging tie the charge to its citation.
Imports ElvaRo.Conversion
Partial Public Class cCaseCharge

  Inherits cBaseCaseCharge
  Implements IMultiSelectChildren

  Public Event CitationAdded As CitationAddedEventHandler
  Public Event CitationNeeded As CitationNeededEventHandler
  ''' <summary>
  ''' Raised by both validation methods with the collected message; the first argument is empty for
  ''' the settings check and "OBTS" for the full check.
  ''' </summary>
  Public Event ValidationError As ValidationErrorEventHandler
  Public Event ChargeStatusChanged_Prosecutor As ChargeStatusChanged_ProsecutorEventHandler

  ''' <summary>
  ''' Returns the ID of the sentence record created here, after stamping and saving the old one,
  ''' which becomes inactive.
  ''' </summary>
  Public Function ClearSentencing(ByVal pClearSentencingFields As Boolean, ByVal pDocketChangesOnly As Boolean, ByVal paction As String) As Integer
    Dim iCaseChargeSentenceID As Integer = 0

    ' The outgoing sentence keeps a record of which action closed it and when, using the database
    ' clock.
    Me.CurrentSentencing.SentenceAction = paction
    Me.CurrentSentencing.SentenceActionDate = Me.GlobalClass.Database.GetCurrentDateTime
    Me.SynchronizeSentencing()
    Me.CurrentSentencing.Save()

    ' The docket link is removed before the new sentence exists.
    Me.RemoveLinkToSentencingCaseDocket()

    Dim newCaseChargeSentence As FENRIZA.Court.Business.cCaseChargeSentence
    newCaseChargeSentence = CaseChargeSentences.CreateNew()
    newCaseChargeSentence.CaseChargeID = CaseChargeID

    ' Exactly one sentence per charge is flagged active; the collection save writes both flags
    ' together.
    CurrentSentencing.Active = False
    newCaseChargeSentence.Active = True
    CaseChargeSentences.Save()

    If pClearSentencingFields Then
      Try
        ' Auto-docketing is off while fields are blanked; the Finally sets it back to True, even
        ' if clearing throws, whatever it was before.
        Me.GlobalClass.EnableAutoDocketing = False
        Me.ClearSentencingFields()
        If Me.GlobalClass.Settings.ClearSentencingAdditionalFields.Trim.Length > 0 Then
          ' The setting is a comma-separated list of field names; each name is used as written,
          ' without trimming, and names FieldExists rejects are skipped.
          Dim vf() As String = Me.GlobalClass.Settings.ClearSentencingAdditionalFields.Split(",".ToCharArray)
          For Each sf As String In vf
            If Me.FieldExists(sf) Then Me.FieldByName(sf) = String.Empty
          Next
        End If
      Finally
        Me.GlobalClass.EnableAutoDocketing = True
      End Try
    End If

    Me.DocketSentencingChangesOnly = pDocketChangesOnly
    newCaseChargeSentence.DocketSentencingChangesOnly = pDocketChangesOnly

    ' The second collection save persists the DocketSentencingChangesOnly flag set on the new
    ' sentence after the first save.
    CaseChargeSentences.Save()
    Me.Save()

    ''''''''''''''' End Note or Sentence '''''''''''''''
    If Not Me.ParentCase Is Nothing Then
      ' Reopen rows for this charge with a sentence ID of 0 receive the ID of CurrentSentencing as
      ' it resolves at this point, and each reopen's rows are saved.
      For Each reopen As cCaseReopen In Me.ParentCase.CaseReopens
        ''Move Pending to Active CaseRecord Data''
        For Each prc As cCaseReopenCaseCharge In reopen.CaseReopenCaseCharges
          If prc.CaseChargeID = Me.CaseChargeId Then
            If prc.CaseChargeSentenceID = 0 Then
              prc.CaseChargeSentenceID = Me.CurrentSentencing.CaseChargeSentenceId
            End If
          End If
        Next
        reopen.CaseReopenCaseCharges.Save()
      Next

    End If
    ' A positive ID means the new sentence was saved; only then are open reopens repointed to it.
    If newCaseChargeSentence.CaseChargeSentenceId > 0 Then
      If Not Me.ParentCase Is Nothing Then
        'This code link NoteorSentence to CaseReopenID based on Different CloseDate
        Dim reOpens As IEnumerable(Of cCaseReopen) = Me.ParentCase.CaseReopens.Where(Function(reopen) (reopen.ReopenCloseDate = Date.MinValue) AndAlso reopen.CaseReopenCaseCharges.Where(Function(reopencharge) (reopencharge.CaseChargeID = Me.CaseChargeID) AndAlso (Not Me.CaseChargeSentences.GetByCaseChargeSentenceId(reopencharge.CaseChargeSentenceID).Active)).Count > 0)
        ' The filter keeps reopens whose close date is unset and that hold a row for this charge
        ' pointing at a sentence that is not active.
        For Each reopen As cCaseReopen In reOpens
          ' Only the row for this charge on a matching reopen is moved to the new sentence.
          For Each cr As cCaseReopenCaseCharge In reopen.CaseReopenCaseCharges
            If cr.CaseChargeID = Me.CaseChargeID Then
              cr.CaseChargeSentenceID = newCaseChargeSentence.ID
              cr.Save()
            End If
          Next
        Next
      End If
    End If
    iCaseChargeSentenceID = newCaseChargeSentence.CaseChargeSentenceId

    Return iCaseChargeSentenceID

  End Function

  ''' <summary>
  ''' Checks only the two future-date rules that settings can switch on; returns False when either
  ''' fails and raises ValidationError only if valErrWithEvents is True.
  ''' </summary>
  Public Function ValidatePerSettings(Optional ByVal valErrWithEvents As Boolean = True) As Boolean

    Dim bValid As Boolean = True
    Dim sError As New Text.StringBuilder
    Dim d As DateTime = Me.GlobalClass.Database.GetCurrentDateTime

    ' Only the date parts are compared, so a value later today passes while tomorrow fails; an
    ' unset date (Date.MinValue) never counts as future.
    If Me.GlobalClass.Settings.AllowFutureSentenceImposedDate = False Then
      If Me.SentenceImposedDate.Date > d.Date Then
        bValid = False
        sError.AppendLine("SentenceImposedDate should not be in the future.")
      End If
    End If

    If Me.GlobalClass.Settings.AllowFutureSentenceEffectiveDate = False Then
      If Me.SentenceEffectiveDate.Date > d.Date Then
        bValid = False
        sError.AppendLine("SentenceEffectiveDate should not be in the future.")
      End If
    End If

    If bValid = False AndAlso valErrWithEvents = True Then
      RaiseEvent ValidationError("", Me, sError.ToString)
    End If

    Return bValid

  End Function

  ''' <summary>
  ''' Runs every OBTS rule without stopping at the first failure, so the message can list several
  ''' problems; the result is also written to OBTSErrorMessages.
  ''' </summary>
  Public Function ValidateForOBTS(Optional ByVal valErrWithEvents As Boolean = True) As Boolean

    Dim bValid As Boolean = True
    Dim sError As New Text.StringBuilder
    Dim d As DateTime = Me.GlobalClass.Database.GetCurrentDateTime

    ''''''''''''''''''''''''''''

    If Me.ArrestDate <> Date.MinValue AndAlso Me.InitialChargeStatus = "F" Then
      ' For example, an arrest on March 1 with an offense on March 5 fails; an arrest with no
      ' offense date at all fails through the ElseIf.
      If Me.ArrestDate.Date < Me.OffenseDate.Date And Me.OffenseDate <> #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Arrest Date should not precede the offense date.")
      ElseIf Me.OffenseDate = #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Arrest dates can not be input before offense date.")
      End If
    End If

    If Me.ProsecutorFileDate <> Date.MinValue AndAlso Me.OffenseDate.Date <> #12:00:00 AM# Then
      If Me.ProsecutorFileDate.Date < Me.OffenseDate.Date AndAlso Me.OffenseDate <> #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Prosecutor File Date should not precede the offense date.")
      ElseIf Me.OffenseDate = #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Prosecutor file date should not be input before offense date.")
      End If
    End If

    If Me.ProsecutorFinalDecisionDate <> Date.MinValue Then
      ' The rule is skipped when the file date is unset.
      If Me.ProsecutorFinalDecisionDate.Date < Me.ProsecutorFileDate.Date AndAlso Me.ProsecutorFileDate <> Date.MinValue Then
        bValid = False
        sError.AppendLine("Prosecutor Final Decision Date should not precede the prosecutore file date.")
      End If
    End If

    If Me.SentenceImposedDate <> Date.MinValue Then
      If Me.SentenceImposedDate.Date < Me.OffenseDate.Date AndAlso Me.OffenseDate <> #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Sentence Imposed Date should not precede the offense date.")
      ElseIf Me.OffenseDate = #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Sentence imposed date should not be input before offense date.")
      End If
    End If

    If Me.SentenceEffectiveDate <> Date.MinValue Then
      If Me.SentenceEffectiveDate.Date < Me.OffenseDate.Date AndAlso Me.OffenseDate <> #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Sentence Effective Date should not precede the offense date.")
      ElseIf Me.OffenseDate = #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("Sentence effective date should not be input before offense date.")
      End If
    End If

    ' These repeat the ValidatePerSettings rules so that this method alone covers them.
    If Me.GlobalClass.Settings.AllowFutureSentenceImposedDate = False Then
      If Me.SentenceImposedDate.Date > d.Date Then
        bValid = False
        sError.AppendLine("SentenceImposedDate should not be in the future.")
      End If
    End If

    If Me.GlobalClass.Settings.AllowFutureSentenceEffectiveDate = False Then
      If Me.SentenceEffectiveDate.Date > d.Date Then
        bValid = False
        sError.AppendLine("SentenceEffectiveDate should not be in the future.")
      End If
    End If

    If Not Me.CourtDecisionDate = Date.MinValue Then
      ' A plea date of Date.MinValue would make any decision date look later, so the inner check
      ' keeps unset plea dates from failing.
      If Me.CourtDecisionDate.Date < Me.CourtFinalPleaEnteredDate.Date Then
        If Not Me.CourtFinalPleaEnteredDate = Date.MinValue Then
          bValid = False
          sError.AppendLine("Court Decision Date should not precede the plea date.")
        End If
      End If
    End If


    If String.IsNullOrEmpty(Me.ProsecutorFinalAction) = False Then
      Dim pfa As New cProsecutorFinalAction(Me.GlobalClass.Database, Me.GlobalClass)
      ' Loads the active final action whose ProsecutorCode matches; single quotes in the code are
      ' doubled so the value stays inside the SQL string literal.
      pfa.Load(String.Format("SELECT {0} FROM {1} WHERE ProsecutorCode = '{2}' AND Active = 1", pfa.GetCSVListofDBFields, pfa.GetTableName, Me.ProsecutorFinalAction.Replace("'", "''")))
      ' The rule applies only when the loaded action has a positive ID, forbids a court phase, and
      ' there is no parent case or court type; then any court value fails.
      If pfa.ProsecutorFinalActionID > 0 AndAlso pfa.AllowCourtPhase = False AndAlso (Me.ParentCase Is Nothing OrElse Me.ParentCase.CourtType Is Nothing) Then
        If Me.IsCourtPhaseEmpty = False Then
          bValid = False
          sError.AppendLine("The prosecutor final action for the case charge does not allow for a court phase.  Please clear out any values so that the Court tab can be disabled.")
        End If
      End If
      pfa.Dispose()
      pfa = Nothing
    End If

    ' The four initial-phase pairing rules apply only when the charge is not direct-filed.
    If Me.DirectFiling = False Then
      If Me.InitialStatuteID > 0 AndAlso Me.InitialChargeStatus.Trim.Length <= 0 Then
        bValid = False
        sError.AppendLine("The initial statute is entered but has no status associated.  Please enter the initial charge status.")
      End If

      If Me.InitialChargeStatus.Trim.Length > 0 AndAlso Me.InitialStatuteID = 0 Then
        bValid = False
        sError.AppendLine("The initial charge status is entered but has no statute associated.  Please enter the initial statute.")
      End If

      If Me.InitialChargeStatus.Trim.Length > 0 AndAlso Me.ArrestDate = #12:00:00 AM# Then
        bValid = False
        sError.AppendLine("The initial charge status is entered but has no date associated.  Please enter the initial status date.")
      End If

      If Me.ArrestDate > #12:00:00 AM# AndAlso Me.InitialChargeStatus.Trim.Length <= 0 Then
        bValid = False
        sError.AppendLine("The initial charge status date is entered but has no status associated.  Please enter the initial charge status.")
      End If
    End If

    ' The rules below require statute and status, and action and date, to be entered as pairs in
    ' each phase.
    If Me.ProsecutorStatuteID > 0 AndAlso Me.ProsecutorChargeStatus.Trim.Length <= 0 Then
      bValid = False
      sError.AppendLine("The prosecutor statute is entered but has no status associated.  Please enter the prosecutor charge status.")
    End If

    If Me.CourtStatuteID > 0 AndAlso Me.CourtChargeStatus.Trim.Length <= 0 Then
      bValid = False
      sError.AppendLine("The court statute is entered but has no status associated.  Please enter the court charge status.")
    End If

    If Me.ProsecutorChargeStatus.Trim.Length > 0 AndAlso Me.ProsecutorStatuteID = 0 Then
      bValid = False
      sError.AppendLine("The prosecutor charge status is entered but has no statute associated.  Please enter the prosecutor statute.")
    End If

    If Me.CourtChargeStatus.Trim.Length > 0 AndAlso Me.CourtStatuteID = 0 Then
      bValid = False
      sError.AppendLine("The court charge status is entered but has no statute associated.  Please enter the court statute.")
    End If

    If Me.ProsecutorFinalAction.Trim.Length > 0 AndAlso Me.ProsecutorFinalDecisionDate = #12:00:00 AM# Then
      bValid = False
      sError.AppendLine("The prosecutor final action is entered but has no date associated. Please enter the prosecutor final action date.")
    End If

    If Me.ProsecutorFinalDecisionDate <> #12:00:00 AM# AndAlso Me.ProsecutorFinalAction.Trim.Length <= 0 Then
      bValid = False
      sError.AppendLine("The prosecutor final action date is entered but has no final decision associated. Please enter the prosecutor final action.")
    End If

    If Me.CourtActionTaken.Trim.Length > 0 AndAlso Me.CourtDecisionDate = #12:00:00 AM# Then
      bValid = False
      sError.AppendLine("The court disposition is entered but has no date associated. Please enter the court disposition date.")
    End If

    If Me.CourtDecisionDate <> #12:00:00 AM# AndAlso Me.CourtActionTaken.Trim.Length <= 0 Then
      bValid = False
      sError.AppendLine("The court disposition date is entered but has no disposition associated. Please enter the court disposition.")
    End If

    ''''''''''''''''''''''''''''
    'update OBTS Error field
    Me.OBTSErrorMessages = sError.ToString

    If bValid = False AndAlso valErrWithEvents = True Then
      RaiseEvent ValidationError("OBTS", Me, sError.ToString)
    End If

    Return bValid

  End Function

  ''' <summary>
  ''' True only when all seven court-phase fields are unset; zero or negative statute IDs count as
  ''' unset.
  ''' </summary>
  Public Function IsCourtPhaseEmpty() As Boolean
    Return String.IsNullOrEmpty(Me.CourtChargeStatus) _
      AndAlso Me.CourtStatuteID <= 0 _
      AndAlso String.IsNullOrEmpty(Me.CourtStatuteDescription) _
      AndAlso String.IsNullOrEmpty(Me.CourtFinalPlea) _
      AndAlso Me.CourtFinalPleaEnteredDate = #12:00:00 AM# _
      AndAlso String.IsNullOrEmpty(Me.CourtActionTaken) _
      AndAlso Me.CourtDecisionDate = #12:00:00 AM#
  End Function

  ''' <summary>
  ''' True when the stored procedure returns at least one row for this charge and day; the date goes
  ''' as a short date string in the current culture.
  ''' </summary>
  Public Function SentenceInformationEnteredOnDate(ByVal AuditDate As Date) As Boolean

    Dim b As Boolean = False
    Dim params() As KeyValuePair(Of String, Object) = { _
      New KeyValuePair(Of String, Object)("@CaseChargeID", Me.CaseChargeID), _
      New KeyValuePair(Of String, Object)("@AuditDate", AuditDate.ToShortDateString)}
    Dim nRows As Integer = MyBase.LoadProcedureWithParams("win_SentenceInformationEnteredOnDate_2_5", params)
    b = nRows > 0
    Return b
  End Function

  ''' <summary>
  ''' Maps a phase code to its field-name prefix regardless of case, so "p" yields "Prosecutor"; any
  ''' other code throws ArgumentException.
  ''' </summary>
  Public Shared Function GetFieldPrefixFromChargePhase(ByVal psChargePhase As String) As String

    Dim s As String = ""

    Select Case psChargePhase.ToUpper
      Case "I"
        s = "Initial"
      Case "P"
        s = "Prosecutor"
      Case "C"
        s = "Court"
      Case Else
        Throw New ArgumentException("Unknown Charge Phase Type """ & psChargePhase & """ passed to GetFieldPrefixFromChargePhase")
    End Select

    Return s

  End Function

  ''' <summary>
  ''' Picks the furthest phase with a statute: court over prosecutor over initial. A nonzero ID
  ''' converts to True, so court 0 and prosecutor 12 gives "P". If all three are 0, ChargePhase
  ''' keeps its value. It is assigned only when it differs.
  ''' </summary>
  Private Sub SetChargePhase()

    If Me.CourtStatuteID Then
      If Me.ChargePhase <> "C" Then
        Me.ChargePhase = "C"
      End If
    ElseIf Me.ProsecutorStatuteID Then
      If Me.ChargePhase <> "P" Then
        Me.ChargePhase = "P"
      End If
    ElseIf Me.InitialStatuteID Then
      If Me.ChargePhase <> "I" Then
        Me.ChargePhase = "I"
      End If
    End If

  End Sub

  ''' <summary>
  ''' Only for the charge with prosecutor sequence 1, and only when the court type uses the arrest
  ''' name, the first defendant's display name becomes this arrest name if that name belongs to the
  ''' defendant's party; the defendant is saved at once.
  ''' </summary>
  Private Sub cCaseCharge_ArrestPartyNameIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ArrestPartyNameIDChanged
    If Me.ProsecutorSequenceNumber = 1 AndAlso Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CourtType Is Nothing Then
      If Me.ParentCase.CourtType.UseArrestNameAsDisplayName AndAlso Not Me.ParentCase.FirstDefendant Is Nothing Then
        If Not Me.ParentCase.FirstDefendant.Party Is Nothing AndAlso Not Me.ParentCase.FirstDefendant.Party.PartyNames Is Nothing AndAlso Me.ParentCase.FirstDefendant.Party.PartyNames.Contains(Me.ArrestPartyNameID) Then
          Me.ParentCase.FirstDefendant.DisplayPartyNameID = Me.ArrestPartyNameID
          Me.ParentCase.FirstDefendant.Save()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Every dependency is checked for Nothing first, and the handler returns quietly if any is
  ''' missing.
  ''' </summary>
  Private Sub cCaseCharge_CourtActionTakenChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CourtActionTakenChanged

    If Me.GlobalClass Is Nothing OrElse Me.GlobalClass.LoggedInParty Is Nothing Then
      Return
    End If

    'Only recognize the loggedin party  if the system is for the municipal court
    If Me.GlobalClass.Settings Is Nothing Then
      Return
    End If

    ' In municipal systems, a non-empty disposition fills the disposing party and decision date
    ' only when they are still unset; existing values are never overwritten.
    If Me.GlobalClass.Settings.MuniSystem Then
      With Me.GlobalClass.LoggedInParty
        If Me.CourtActionTaken <> String.Empty Then
          If Me.DisposedByID = 0 Then
            Me.DisposedByID = .PartyID
          End If
        End If

        If Me.CourtActionTaken <> String.Empty Then
          If Me.CourtDecisionDate = #12:00:00 AM# Then
            Me.CourtDecisionDate = Now()
          End If
        End If
      End With

    End If

    ' The value as first loaded lets the fee routines compare the old disposition with the new
    ' one.
    Dim sLoadCourtActionTaken As String = CStrFromObj(MyBase.GetFieldOriginalValue("CourtActionTaken")).Trim
    ' Fees are added only when the court type asks for them at disposition and the case was not
    ' auto-disposed; waiving and unwaiving run in every case.
    If Me.ParentCase IsNot Nothing AndAlso Not Me.ParentCase.AutoDisposed AndAlso Me.ParentCase.CourtType IsNot Nothing AndAlso Me.ParentCase.CourtType.AddFeesAtDisposition = True Then 'Change Request 6/28/2010
      UpdateCaseFees(True, sLoadCourtActionTaken)
    End If
    Me.Waive_unWaive_FeesAccordingToCourtActionTaken(True, sLoadCourtActionTaken)

  End Sub


  ''' <summary>
  ''' Points follow the new court statute. A court status of "S", matched without regard to case,
  ''' puts the prosecutor statute back, or the initial statute when there is no prosecutor statute,
  ''' and copies that phase's fields. The charge is then saved.
  ''' </summary>
  Private Sub cCaseCharge_CourtStatuteIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CourtStatuteIDChanged

    Me.SetChargePhase()
    Me.SetPoints(CourtStatuteID)

    If String.Compare(Me.CourtChargeStatus, "S", True) = 0 Then
      If Me.ProsecutorStatute Is Nothing Then
        Me.CourtStatuteID = Me.InitialStatuteID
        Me.SetCourtChargeFieldsEqualToInitialChargeFields()
      Else
        Me.CourtStatuteID = Me.ProsecutorStatuteID
        Me.SetCourtChargeFieldsEqualToProsecutorChargeFields()
      End If
    Else
      Me.SetCourtChargeFields()
    End If
    Me.Save()

  End Sub

  ''' <summary>
  ''' Same pattern as the court handler: status "S" forces the initial statute and copies the
  ''' initial fields, otherwise the prosecutor fields are derived; the charge is then saved.
  ''' </summary>
  Private Sub cCaseCharge_ProsecutorStatuteIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ProsecutorStatuteIDChanged

    Me.SetChargePhase()
    Me.SetPoints(ProsecutorStatuteID)
    If String.Compare(Me.ProsecutorChargeStatus, "S", True) = 0 Then
      Me.ProsecutorStatuteID = Me.InitialStatuteID
      Me.SetProsecutorFieldsEqualToInitialChargeFields()
    Else
      Me.SetProsecutorChargeFields()
    End If
    Me.Save()

  End Sub

  Private Sub cCaseCharge_InitialStatuteIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.InitialStatuteIDChanged

    Me.SetChargePhase()
    Me.SetPoints(Me.InitialStatuteID)

    ' Saved only under sequence-sorted new-case style or when the charge already belongs to a
    ' saved case (CaseID above 0).
    If Me.GlobalClass.Settings.NewCaseStyle = CaseDocketStyles.SortBySequence OrElse Me.CaseID > 0 Then
      Me.Save()
    End If
  End Sub


  ''' <summary>
  ''' Looks the statute up in the cached global list; if no statute matches, ChargePoints keeps its
  ''' previous value.
  ''' </summary>
  Private Sub SetPoints(ByVal statuteID As Integer)
    Dim oStat As cStatute
    oStat = (From s As cStatute In Me.GlobalClass.Statutes _
               Where s.StatuteID = statuteID).FirstOrDefault
    If Not oStat Is Nothing Then
      Me.ChargePoints = oStat.ChargePoints
    End If
    oStat = Nothing
  End Sub
  ''' <summary>
  ''' Runs when the prosecutor sequence number changes. When this charge becomes sequence 1, its
  ''' arresting case number is copied to the parent case, which is saved only if the value differs.
  ''' </summary>
  Private Sub cCaseCharge_ChargeCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ProsecutorSequenceNumberChanged
    If Me.ProsecutorSequenceNumber = 1 Then
      If Not Me.ParentCase Is Nothing Then
        If Me.ParentCase.ArrestingCaseNumber <> Me.ArrestingCaseNumber Then
          Me.ParentCase.ArrestingCaseNumber = Me.ArrestingCaseNumber
          Me.ParentCase.Save()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' When True, the prosecutor status handler does not default the final action.
  ''' </summary>
  Public Property Consolidating() As Boolean

  Private Sub cCaseCharge_ProsecutorChargeStatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ProsecutorChargeStatusChanged

    ' Status "S" copies the initial statute into the prosecutor phase and moves the phase to "P"
    ' unless it is already "C".
    Select Case Me.ProsecutorChargeStatus
      Case "S"
        Me.ProsecutorStatuteID = Me.InitialStatuteID
        If Me.ChargePhase <> "C" Then
          Me.ChargePhase = "P"
        End If
      Case "C"

      Case Else

    End Select

    Select Case Me.ProsecutorChargeStatus
      ' For statuses "N" and "C", an empty final action takes the global default code, if one
      ' exists.
      Case "N", "C"
        'It upsets me that there is so much business logic in here
        'which should not be in the user interface.  But changing the
        'bindings such that the two form fields (ProsecutorChargeStatus
        'and ProsecutorFinalAction) can be individually
        'bound is more effort than I want to put into it at the moment.
        If Me.Consolidating = False Then
          If Me.ProsecutorChargeStatus.Trim.Length > 0 AndAlso Me.ProsecutorFinalAction.Trim.Length = 0 Then
            If Not Me.GlobalClass.ProsecutorFinalActions.GetDefaultProsecutorCode Is Nothing Then
              Me.ProsecutorFinalAction = Me.GlobalClass.ProsecutorFinalActions.GetDefaultProsecutorCode.ProsecutorCode
            End If
          End If
        End If

    End Select

    ' The property-change notice and the event are raised before the charge is saved.
    MyBase.RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("FinishedEditingChargeStatusFields"))
    RaiseEvent ChargeStatusChanged_Prosecutor(Me, EventArgs.Empty)
    Me.Save()
  End Sub

  Private Sub cCaseCharge_CourtChargeStatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CourtChargeStatusChanged

    ' Status "S" moves the charge to the court phase and takes the prosecutor statute when a
    ' prosecutor status is entered, otherwise the initial statute; municipal systems also apply
    ' the recommendation to the sentence.
    Select Case Me.CourtChargeStatus
      Case "S"
        Me.ChargePhase = "C"
        If Me.ProsecutorChargeStatus.Trim.Length > 0 Then
          Me.CourtStatuteID = Me.ProsecutorStatuteID
        Else
          Me.CourtStatuteID = Me.InitialStatuteID
        End If

        If Not Me.GlobalClass Is Nothing AndAlso Not Me.GlobalClass.Settings Is Nothing AndAlso Me.GlobalClass.Settings.MuniSystem = True Then
          Me.ApplyRecommendationToSentence()
        End If
      Case "C"

      Case Else


    End Select

    Me.Save()

  End Sub

  ''' <summary>
  ''' Returns Nothing if a citation is already linked. With a parent case, the citation comes from
  ''' the case's collection and copies the offense date, jurisdiction, agency, case and officer.
  ''' Without a parent case, a standalone citation gets only the CaseID and a warning is logged
  ''' after saving.
  ''' </summary>
  Public Function CreateCitationForCharge() As cCitation
    If Me.CitationID > 0 Then
      'Do Nothing - relationship already exists
      Return Nothing
    End If

    Dim bNoParentCase As Boolean = False

    'Create and add Citation
    Dim c As cCitation = Nothing
    If Not Me.ParentCase Is Nothing Then
      c = Me.ParentCase.Citations.CreateNew
      c.ViolationDate = Me.OffenseDate
      c.JurisdictionID = Me.ParentCase.JurisdictionID
      c.AgencyID = Me.ArrestingAgencyID
      c.CaseID = Me.ParentCase.CaseID
      c.OfficerID = Me.ParentCase.GetOfficerIDFromCaseParties
    Else
      bNoParentCase = True
      c = New cCitation(Me._DB_, Me._GlobalClass)
      c.CaseID = Me.CaseID
    End If

    Me.CitationID = c.ID
    Me._Citation = c

    ' The citation statute is the current phase's statute, or the initial statute when there is
    ' none.
    If Not Me.CurrentPhaseStatute Is Nothing Then
      c.StatuteID = Me.CurrentPhaseStatute.StatuteID
    Else
      c.StatuteID = Me.InitialStatuteID
    End If
    c.MemoryCaseChargeID = Me.CaseChargeID
    c.TemplateID = Me.GlobalClass.Settings.DefaultCitationTemplateID

    Me._Citation = c
    c.Save()

    If bNoParentCase = True Then
      Me.GlobalClass.LogMessage("Citation Created (ID#  " & c.ID.ToString & ") without a valid Parent Case for CaseCharge ID " & Me.ID, Nothing, TraceEventType.Warning, False)
    End If

    ' CitationID is set again after Save so the charge holds the citation's ID as it stands after
    ' saving.
    Me.CitationID = c.CitationID
    Me._Citation = c
    Return c
  End Function

  ''' <summary>
  ''' Finds the auto-docket for the linked citation, through the parent case's dockets or by loading
  ''' dockets for the citation's table and ID, and records it on the citation if found. The event
  ''' then carries the citation and the docket, which may be Nothing.
  ''' </summary>
  Private Sub RaiseCitationAdded()
    'If the event is raised, then a citation was added to the case charge
    'so be sure to add a citation added docket here
    Dim ad As cCaseDocket = Nothing
    Dim adsm As cCaseDockets = Nothing
    If Not Me.ParentCase Is Nothing Then
      ad = Me.ParentCase.CaseDockets.FindCitationAutoDocket(Me._Citation)
      If Not ad Is Nothing Then
        Me._Citation.CaseDocketID = ad.CaseDocketID
      End If
    Else
      adsm = New cCaseDockets(Me._DB_, Me._GlobalClass)
      adsm.LoadBySourceTableAndSourceID(Me._Citation.GetTableName, Me._Citation.CitationID)
      ad = adsm.FindAutoDocket(Me._Citation.ToBaseItem)
      If Not ad Is Nothing Then
        Me._Citation.CaseDocketID = ad.CaseDocketID
      End If
    End If

    Dim cae As New CitationAddedEventArgs(Me._Citation, ad)
    RaiseEvent CitationAdded(Me, cae)

    ' The temporary docket collection is disposed only after handlers have run, so they can still
    ' use the docket.
    If Not adsm Is Nothing Then
      adsm.Dispose()
      adsm = Nothing
    End If
    ad = Nothing
  End Sub

  Private Sub RaiseCitationNeeded()
    RaiseEvent CitationNeeded(Me, EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' A setting chooses between per-field TCATS flagging based on field defaults and the classic
  ''' check.
  ''' </summary>
  Private Sub CheckPropertyChangeForTCATS(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

    If Me.GlobalClass.Settings.UseFieldDefaultSendToTCATS() = True Then
      Me.CheckPropertyChangeForTcatsWithFieldDefaults(e.PropertyName)
    Else
      'OLD logic in Case/CaseCharge/Citation/Party to always validate TCATS, no matter what
      'changed on the case or anything attached to it
      Me.CheckPropertyChangeForTcatsClassic(e.PropertyName)
    End If ''End If UseFieldDefaultSendToTCATS()
  End Sub

  ''' <summary>
  ''' Uses the field-default row for this table and property; no row, or a SendToTCATS value of 0,
  ''' leaves both flags untouched.
  ''' </summary>
  Private Sub CheckPropertyChangeForTcatsWithFieldDefaults(ByVal propertyName As String)

    Dim fld As cFieldDefault = Me.GlobalClass.FieldDefaults_GetByTableNameFieldName(Me.GetTableName, propertyName)

    If Not fld Is Nothing Then
      If fld.SendToTCATS <> 0 Then
        Dim bValidateCase As Boolean = False
        Dim bValidateCitation As Boolean = False
        'Validate Currently Consists of:
        ' Case, CaseParties
        ' CASE CHARGE
        ' Citation, CitationParty
        '  It might be nice to move this as separate object
        '     that way we can:
        '   - Better handle the tracking of errors
        '   - Be reported on easier
        '   - Fire Alerts instead of messageboxes

        If fld.SendToTCATS = 1 Then 'Case
          bValidateCase = True
        ElseIf fld.SendToTCATS = 3 Then 'Case and Charge
          bValidateCase = True
          bValidateCitation = True
        ElseIf fld.SendToTCATS = 4 Then
          bValidateCitation = True
        ElseIf fld.SendToTCATS = 2 Then
          bValidateCitation = True
        End If

        If bValidateCitation = True Then Me._ValidateChargeForTCATS = True
        ' The citation flag is set only when a citation is attached.
        If bValidateCase = True AndAlso Not Me.Citation Is Nothing Then Me.Citation.ValidateCitationForTCATS = True

      End If
    End If
  End Sub

End Class
