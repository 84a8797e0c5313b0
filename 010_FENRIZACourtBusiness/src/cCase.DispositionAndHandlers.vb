' Handles a court case's auto-dispositions, school-election changes, appeal loading and reactions
' to its own child and property events. PerformAutoDisposition picks the configured rules whose
' type is "UNDO" plus the pending AutoDispositionType. It applies them to each charge and saves
' it, then applies them to the case fields, with case status last. It then reopens completed
' clearance compliances, clears the pending type and saves the case. The event handlers keep
' dependent state in step: charge ReopenCount notifications, reopen dates, retention date, booking
' numbers, primary attorneys, default fees and case style.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports CourtConstants.eCourts
Imports FENRIZA.Adapters
Imports FENRIZA.Adapters.frmPaymentOptions
Imports FENRIZA.Adapters.ICreditCardCharge

Partial Public Class cCase

  Inherits cBaseCase
  Implements ElvaRo.IRightsSupport
  Implements IPurgeItem
  Implements IImageParent
  Implements IImageClass


#Region " Events "


#End Region

#Region " Private Variables "

  ''' <summary>
  ''' Backing field for SilentSchoolElect; in this file it is only stored and returned.
  ''' </summary>
  Private _SilentSchoolElect As Boolean

#End Region

#Region " ComplianceAction Specific Methods "

  ''' <summary>
  ''' Applies matching case-level rules whose conditions pass against pcase. The incoming
  ''' autoDisposition is only a loop variable, and sAutoDispositionType is read but never changed
  ''' here.
  ''' </summary>
  Private Sub ProcessCourtTypeAutoDispositions(ByVal autoDisposition As cAutoDisposition, ByRef sAutoDispositionType As String, ByVal pcase As cCase)
    ' Do the auto dispositions at the case level.
    For iADispCount As Integer = 0 To Me.AutoDispositions.Count - 1
      autoDisposition = Me.AutoDispositions.ElementAt(iADispCount)
      ' Types are matched ignoring case, and CheckConditionalCompares gets pcase as both
      ' arguments, so a rule must pass its own conditions against this case to be applied.
      If autoDisposition.AutoDispositionType.ToUpper = sAutoDispositionType.ToUpper _
      AndAlso autoDisposition.CheckConditionalCompares(pcase, pcase) Then
        ' Only rules aimed at tblCase are acted on; a rule for any other table is skipped.
        Select Case autoDisposition.FieldTableName
          Case "tblCase"
            ' Program the default disposition date to the current date. The function will insert the current date during the save process.
            If (autoDisposition.FieldName = "CaseCloseDate" AndAlso autoDisposition.FieldValue = "Today") OrElse _
               (autoDisposition.FieldName = "CaseStatus" AndAlso autoDisposition.FieldValue = "CLOS") Then
              ' A rule that would close the case is skipped while any charge is undisposed, so a
              ' case with one open charge keeps its status and close date.
              If Me.CaseCharges.AllChargesDisposed = False Then Continue For
            End If
            ' "Today" and "Now" are tokens for the database server's current time, not literal
            ' field values.
            Select Case autoDisposition.FieldValue
              Case "Today"
                ' Only an empty date (Nothing or Date.MinValue) is filled, so running the rules
                ' again keeps a date that was already set.
                If Me.FieldByName(autoDisposition.FieldName) Is Nothing OrElse _
                   Me.FieldByName(autoDisposition.FieldName) = Date.MinValue Then
                  ' "Today" stores only the date part, while "Now" below stores the full
                  ' timestamp.
                  Me.FieldByName(autoDisposition.FieldName) = Me.GlobalClass.Database.GetCurrentDateTime.[Date]
                End If
              Case "Now"
                If Me.FieldByName(autoDisposition.FieldName) Is Nothing OrElse _
                   Me.FieldByName(autoDisposition.FieldName) = Date.MinValue Then
                  Me.FieldByName(autoDisposition.FieldName) = Me.GlobalClass.Database.GetCurrentDateTime
                End If
              Case Else
                ' Field value must have changed since date has to be converted for compare.
                Dim strFieldValue As String = Convert.ToString(Me.FieldByName(autoDisposition.FieldName))
                ' Other values overwrite only a blank or "0" field, except CaseStatus, which is
                ' always eligible. For example, a rule value "DISP" leaves a field holding "ACTV"
                ' alone but replaces one holding "0".
                If String.IsNullOrWhiteSpace(strFieldValue) OrElse strFieldValue = "0" OrElse autoDisposition.FieldName = "CaseStatus" Then
                  ' Assigning only when the value differs leaves an equal field untouched.
                  If strFieldValue <> autoDisposition.FieldValue Then Me.FieldByName(autoDisposition.FieldName) = autoDisposition.FieldValue
                End If
            End Select
          Case Else
            Continue For
        End Select
      End If
    Next iADispCount

  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' Applies only rules whose type equals "UNDO" plus AutoDispositionType, compared ignoring case;
  ''' a pending type "X" selects rules typed "UNDOX". Charges are handled and saved first, then the
  ''' case fields, then the case status, and finally the clearance compliances.
  ''' </summary>
  Public Sub PerformAutoDisposition()

    Dim adCaseCharge As cCaseCharge = Nothing
    Dim autoDisposition As cAutoDisposition = Nothing
    Dim sAutoDispositionType As String
    Dim autoStatusDisposition As cAutoDisposition = Nothing
    Dim acm As cCaseCompliance = Nothing

    ' Does nothing when there are no rules or no pending type, and exits silently when the current
    ' user lacks the "AutoDisposeCase" right.
    If Me.AutoDispositions.Count > 0 AndAlso Me.AutoDispositionType.Trim.Length > 0 Then
      If Me.GlobalClass.Database.CurrentUser.Rights.CanAccess("AutoDisposeCase") = False Then Exit Sub

      ' Do the auto dispositions at the charge level.
      sAutoDispositionType = String.Format("UNDO{0}", Me.AutoDispositionType)
      ' Every charge gets every matching tblCaseCharge rule. Its DispositionPartyNameID is then
      ' cleared and it is saved, even if no rule matched it.
      For iChgCount As Integer = 0 To Me.CaseCharges.Count - 1
        adCaseCharge = Me.CaseCharges.ElementAt(iChgCount)
        For iADispCount As Integer = 0 To Me.AutoDispositions.Count - 1
          autoDisposition = Me.AutoDispositions.ElementAt(iADispCount)
          If String.Compare(autoDisposition.AutoDispositionType, sAutoDispositionType, True) = 0 Then
            Select Case autoDisposition.FieldTableName
              Case "tblCaseCharge"
                Select Case autoDisposition.FieldValue
                  ' On a charge, "Today" fills only an empty date, while any other value at the
                  ' Case Else overwrites the field unconditionally.
                  Case "Today"
                    ' Program the default disposition date to the current date. The function will insert the current date during the save process.
                    If adCaseCharge.FieldByName(autoDisposition.FieldName) Is Nothing OrElse _
                    adCaseCharge.FieldByName(autoDisposition.FieldName) = Date.MinValue Then
                      adCaseCharge.FieldByName(autoDisposition.FieldName) = Me.GlobalClass.Database.GetCurrentDateTime.[Date]
                    End If
                  Case Else
                    adCaseCharge.FieldByName(autoDisposition.FieldName) = autoDisposition.FieldValue
                End Select
              Case Else
                Continue For
            End Select
          End If
        Next iADispCount
        ' We just undisposed the beneficiary too since there is not dispositionpartynameid to a case.
        adCaseCharge.DispositionPartyNameID = 0
        ' Each charge is saved inside the loop, so charge changes are stored before the case
        ' itself is saved at the end.
        adCaseCharge.Save()
      Next iChgCount


      ' Case-level pass. A CaseStatus rule is held back rather than applied; if several match, the
      ' last one in the list is the one applied.
      For iADispCount As Integer = 0 To Me.AutoDispositions.Count - 1
        autoDisposition = Me.AutoDispositions.ElementAt(iADispCount)
        If autoDisposition.FieldTableName.ToLower = "tblcase" AndAlso autoDisposition.FieldName.ToLower = "casestatus" _
          AndAlso String.Equals(autoDisposition.AutoDispositionType, sAutoDispositionType, StringComparison.CurrentCultureIgnoreCase) Then
          autoStatusDisposition = autoDisposition
          Continue For
        End If
        ' Unlike ProcessCourtTypeAutoDispositions, this pass overwrites the field even when it
        ' already has a value and checks no conditions.
        If autoDisposition.AutoDispositionType.ToUpper = sAutoDispositionType.ToUpper Then
          Select Case autoDisposition.FieldTableName
            Case "tblCase"
              Select Case autoDisposition.FieldValue
                Case "Today"
                  ' Program the default disposition date to the current date. The function will insert the current date during the save process.
                  Me.FieldByName(autoDisposition.FieldName) = Me.GlobalClass.Database.GetCurrentDateTime.[Date]
                Case Else
                  Me.FieldByName(autoDisposition.FieldName) = autoDisposition.FieldValue
              End Select
            Case Else
              Continue For
          End Select
        End If
      Next iADispCount

      If Not autoStatusDisposition Is Nothing Then
        'Case status auto disposition update must be performed last.  Otherwise any disposition that 1st changes the 
        'case status will raise a validation error interrupting the auto-dispositions that follow thus not properly
        'acting on the case charge level dispositions.
        Me.FieldByName(autoStatusDisposition.FieldName) = autoStatusDisposition.FieldValue
        autoStatusDisposition = Nothing
      End If

      ' Need to set complete date to nothing for clearance type compliance actions if they are completed

      For Each acm In Me.CaseCompliances.Where(Function(x) x.ComplianceActionIsClearanceType = True).ToList
        ' Only clearance compliances that are complete and not on hold are reopened; held ones
        ' keep their completion.
        If acm.Complete = True AndAlso acm.Hold = False Then
          acm.Complete = False
          ' Date.MinValue serves as the empty-date marker, matching the empty-date checks
          ' elsewhere in this file.
          acm.CompleteDate = Date.MinValue
          acm.Save()
        End If
      Next

      ' Clearing the pending type before saving makes a repeat call stop at the guard above,
      ' because the trimmed type is then empty.
      Me.AutoDispositionType = String.Empty

      Me.Save()

    End If

  End Sub

  ''' <summary>
  ''' One-shot: D6Cleared is raised only while D6ClearanceFormPrinted is False. The flag is set
  ''' after raising, so handlers still see it False, and an exception from a handler leaves it unset
  ''' for a later retry.
  ''' </summary>
  Public Sub PrintD6ClearanceForm()

    If Me.D6ClearanceFormPrinted = True Then Return
    RaiseEvent D6Cleared(Me, EventArgs.Empty)
    Me.D6ClearanceFormPrinted = True

  End Sub

  ''' <summary>
  ''' True as soon as any rule exists; unlike PerformAutoDisposition, it checks neither the user's
  ''' right nor a pending type.
  ''' </summary>
  Public ReadOnly Property CanAutoDispose() As Boolean

    Get
      Return Me.AutoDispositions.Count > 0
    End Get

  End Property

  ''' <summary>
  ''' Exact, case-sensitive match on "CLOS"; a reopened case ("REOP") reports False.
  ''' </summary>
  Public ReadOnly Property IsClosed() As Boolean

    Get
      Return (Me.CaseStatus = "CLOS")
    End Get

  End Property

  ''' <summary>
  ''' Only raises TCATSFlags_Changed, so listeners can react to a TCATS flag change.
  ''' </summary>
  Public Sub TCATSFlagChanged()
    RaiseEvent TCATSFlags_Changed(Me, System.EventArgs.Empty)
  End Sub

#End Region

#Region " Properties "

  Public ReadOnly Property DefaultTransactionParty() As cCaseParty
    Get
      Return CaseParties.DefaultTransactionParty
    End Get
  End Property

  Public ReadOnly Property DefaultTransactionOnBehalfOfParty() As cCaseParty
    Get
      Return CaseParties.DefaulTransanctionOnBehalfOfParty
    End Get
  End Property

  ''' <summary>
  ''' Only charges with a positive CitationID and a loaded Citation are flagged. The citation is
  ''' flagged and saved before the charge, and other charges are skipped silently.
  ''' </summary>
  Public Sub SendToTCATS()
    For Each charge In Me.CaseCharges
      If charge.CitationID > 0 AndAlso Not charge.Citation Is Nothing Then
        charge.Citation.ValidateCitationForTCATS = True
        charge.Citation.Save()
        charge.ValidateChargeForTCATS = True
        charge.Save()
      End If
    Next
  End Sub

  ''' <summary>
  ''' Built lazily on first read and cached in _Appeals afterwards, so later changes to AppealCases
  ''' are not reflected while the cache is set.
  ''' </summary>
  Public ReadOnly Property Appeals() As cAppeals
    Get
      If Me._Appeals Is Nothing Then
        Me._Appeals = New cAppeals(Me._DB_, Me.GlobalClass)
        ' The ID list removes duplicates, so an appeal reached through several appeal-case links
        ' is loaded once.
        Dim appealIDs As New List(Of Integer)
        For iAppealCase As Integer = 0 To Me.AppealCases.Count - 1
          If Not appealIDs.Contains(Me.AppealCases.Items(iAppealCase).AppealID) Then appealIDs.Add(Me.AppealCases.Items(iAppealCase).AppealID)
        Next iAppealCase
        If appealIDs.Count > 0 Then
          Dim appeal As cAppeal = Nothing
          For iAppeal As Integer = 0 To appealIDs.Count - 1
            appeal = New cAppeal(Me._DB_, Me.GlobalClass)
            appeal.Load(appealIDs(iAppeal))
            ' Only appeals whose load produced a positive AppealID go into the collection.
            If appeal.AppealID > 0 Then Me._Appeals.Add(appeal)
          Next iAppeal
          ' The last appeal object created is disposed when its load gave no positive ID, because
          ' it was not added to the collection.
          If appeal IsNot Nothing AndAlso appeal.AppealID <= 0 Then appeal.Dispose()
        End If
        ' ParentItem is set even when the collection is empty.
        Me._Appeals.ParentItem = Me
      End If
      Return Me._Appeals
    End Get
  End Property

  ''' <summary>
  ''' Always reports -1, and the setter discards any value given.
  ''' </summary>
  Public Property EvidenceTypeID() As Integer Implements IPurgeItem.EvidenceTypeID
    Get
      Return -1
    End Get
    Set(ByVal value As Integer)
    End Set
  End Property

#End Region

#Region " Public Added Properties"

  Public Property SilentSchoolElect() As Boolean
    Get
      Return Me._SilentSchoolElect
    End Get
    Set(ByVal value As Boolean)
      Me._SilentSchoolElect = value
    End Set
  End Property


#End Region

#Region " Event Handlers "

  Private Sub cCase_SchoolElectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SchoolElectionChanged
    ' Resolves the new election code within the "SchoolElection" lookup group and dispatches on
    ' the lookup's key.
    Dim lu As cLookup = Me.GlobalClass.Lookups.GetByCodeLookupGroup(Me.SchoolElection, "SchoolElection")
    If Not lu Is Nothing Then

      Select Case lu.LookupKey
        Case "schoolcomplete"
          ' "FS" is the fallback strategy code when no "fineschool" ComplianceType lookup exists;
          ' otherwise the lookup's trimmed code is used.
          Dim lFSStrategy As String = "FS"

          If Me.GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool") IsNot Nothing Then
            lFSStrategy = Me.GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool").Code.Trim
          End If

          ' The IDs are copied to a list first, and each compliance whose trimmed, upper-cased
          ' type equals the strategy code is marked complete at database time and saved.
          For Each Id As Integer In Me.CaseCompliances.Select(Function(x) x.ID).ToList
            Dim cc As cCaseCompliance = Me.CaseCompliances.Item(Id)
            If cc.ComplianceType.Trim.ToUpper = lFSStrategy Then
              cc.Complete = True
              cc.CompleteDate = Me._DB.GetCurrentDateTime
              cc.Save()
            End If
          Next Id
        Case "schoolelect"
          ' Election runs only when CanElectDrivingSchool(False) allows it, whereas
          ' "schoolordered" below elects without that check.
          If Me.CanElectDrivingSchool(False) Then
            Me.ElectDrivingSchool(False)
          End If
        Case "schoolfailedtocomply"

          Me.FailedToCompleteTrafficSchool(False)
        Case "schoolfailedtocomplyaddfcsandlatefee"
          Me.FailedToCompleteTrafficSchool(True)
        Case "schoolineligible"
          ' Undoes the election only when the previous election was "S" (ignoring case) and
          ' nothing has been paid toward assessments.
          If String.Equals(Me._PreviousSchoolElection, "S", StringComparison.CurrentCultureIgnoreCase) AndAlso Me.TotalAssessedAmountPaid = 0 Then
            Me.UndoElectDrivingSchool()
          End If
        Case "schoolordered"
          Me.ElectDrivingSchool(False)
      End Select

    Else
      ' With no matching lookup, an unpaid case undoes the school election. A paid case changes
      ' nothing and only shows an information box explaining why.
      If Me.TotalAssessedAmountPaid > 0 Then
        System.Windows.Forms.MessageBox.Show("This case has already been paid so the fine disbursement changes were not applied and disposition information was not updated." & Environment.NewLine & _
                                             "To apply changes to the fine disbursement the original receipt must be modified before electing school then reposted." & Environment.NewLine & _
                                             "If the original receipt is not modified the disposition will need to be manually changed to reflect school election.", _
                                              "Changes to Fine Disbursements Not Applied", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
      Else
        Me.UndoElectDrivingSchool()
      End If
    End If

  End Sub

#End Region

#Region " Class Synchorization Methods "
  ''' <summary>
  ''' Uses the first defendant's last driving-school election date, passing this case's ID. An
  ''' election 11 months ago gives True, one 13 months ago gives False, and Date.MinValue (none
  ''' found) gives False.
  ''' </summary>
  Public Function ElectedSchoolInLastYear() As Boolean
    Dim val As Date = cParty.DateLastElectedDrivingSchool(Me.FirstDefendantID, Me.CaseID)
    If val > Date.MinValue Then
      Return val.AddYears(1) >= Me.GlobalClass.Database.GetCurrentDateTime
    Else
      Return False
    End If
  End Function

  Public Function DateLastElectedTrafficSchool() As Date
    Return cParty.DateLastElectedDrivingSchool(Me.FirstDefendantID, Me.CaseID)
  End Function
  Public Function DrivingSchoolEventCount() As Integer
    Return cParty.DrivingSchoolEventCount(Me.FirstDefendantID)
  End Function
#End Region

#Region " Child Events "

  ''' <summary>
  ''' When a reopen is removed, the case status and reopen fields are recalculated from the reopens
  ''' that remain, and the affected charges are told that their ReopenCount changed.
  ''' </summary>
  Private Sub cCase_ChildRemoved(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemRemovedEventArgs) Handles Me.ChildRemoved
    If TypeOf e.ItemRemoved Is cCaseReopen Then
      Dim pCaseReopen As cCaseReopen = DirectCast(e.ItemRemoved, cCaseReopen)
      ' OPEN, DELETED, EFILEP and PEND cases keep their status and reopen fields; only REOP and
      ' CLOS are recalculated.
      Select Case CaseStatus
        Case "OPEN"
        Case "REOP", "CLOS"
          ' This case needs to be closed since the user has to put in a looks like closed date when reopening.
          If CaseReopens.UnclosedReopensCount = 0 Then
            'A court type can be setup to not force the case to be closed when there are undisposed charges.
            'There is a checkbox on the court type config "uchkClosedWithUndisposedChrgs.  If it is checked
            'the case status can close with undisposed charges.
            If (Me.CourtType IsNot Nothing AndAlso Me.CourtType.AllowCloseCaseWithUndisposedCharges) OrElse Me.AllChargesDisposed Then
              Me.CaseStatus = "CLOS"
            End If
            ' With no reopens left, the reopen fields are blanked; otherwise the history is
            ' rebuilt and the dates are read from it.
            If CaseReopens.Count = 0 Then
              Me.ReOpenReason = String.Empty
              Me.ReOpenDate = Date.MinValue
              Me.ReOpenCloseDate = Date.MinValue
            Else
              CaseReopens.ResetReopenHistory()
              Me.ReOpenDate = CaseReopens.CaseReopenHistory.ReopenDate
              Me.ReOpenCloseDate = CaseReopens.MaxReopenClosedDate
            End If
          Else
            'Now that we removed a reopen we need to update the reopen history.
            CaseReopens.ResetReopenHistory()
            Me.ReOpenDate = CaseReopens.CaseReopenHistory.ReopenDate
            ' An unclosed reopen still exists, so the case has no reopen close date.
            Me.ReOpenCloseDate = Date.MinValue
          End If
        Case "DELETED", "EFILEP", "PEND"
      End Select
      ' Raising PropertyChanged("ReopenCount") on each affected charge still in the collection
      ' lets anything bound to the count refresh.
      For Each cr As cCaseReopenCaseCharge In pCaseReopen.CaseReopenCaseCharges
        If Me.CaseCharges.Contains(cr.CaseChargeID) Then
          Me.CaseCharges(cr.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(cr.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
        End If
      Next cr
    End If
    If TypeOf e.ItemRemoved Is cCaseReopenCaseCharge Then
      Dim pCaseReopenCaseCharge As cCaseReopenCaseCharge = DirectCast(e.ItemRemoved, cCaseReopenCaseCharge)
      ' Only links that were already saved (positive ID) trigger the notification.
      If pCaseReopenCaseCharge.ID > 0 Then
        Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
      End If
    End If

  End Sub

  Private Sub cCase_ChildAdded(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemAddedEventArgs) Handles Me.ChildAdded

    If TypeOf e.ItemAdded Is cCaseReopen Then
      Dim pCaseReopen As cCaseReopen = DirectCast(e.ItemAdded, cCaseReopen)
      ' Unsaved reopens are skipped here; cCase_NewChildSaved raises the same notifications once
      ' they are saved.
      If pCaseReopen.ID > 0 Then
        For Each cr As cCaseReopenCaseCharge In pCaseReopen.CaseReopenCaseCharges
          Me.CaseCharges(cr.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(cr.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
        Next cr
      End If
    End If
    If TypeOf e.ItemAdded Is cCaseReopenCaseCharge Then
      Dim pCaseReopenCaseCharge As cCaseReopenCaseCharge = DirectCast(e.ItemAdded, cCaseReopenCaseCharge)
      If pCaseReopenCaseCharge.ID > 0 Then
        Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
      End If
    End If

    If TypeOf e.ItemAdded Is cCaseDocket Then
      Dim cacd As cCaseDocket = TryCast(e.ItemAdded, cCaseDocket)
      ' Tasks, compliances and alerts are driven by the docket only when the case itself raised
      ' the event.
      If Not cacd Is Nothing AndAlso e.Thrower = FENRIZA.SharedRemoting.BaseItemType.cCase Then
        Me.UpdateCaseTasksPerCaseDocket(cacd)
        Me.UpdateCaseCompliancesPerDocket(cacd)
        Me.UpdateCaseAlertPerDocket(cacd)
      End If
      ' A docket code that carries an auto-disposition type triggers AutoDisposeCase with that
      ' type, but only when a court type is loaded and the case has case-level rules on
      ' CaseCloseDate or CaseStatus.
      If Not cacd.DocketCodeObject Is Nothing AndAlso cacd.DocketCodeObject.AutoDispositionType.Length > 0 Then
        If (Not Me.CourtType Is Nothing AndAlso (From c As cAutoDisposition In Me.AutoDispositions Where c.ObjectType = CourtConstants.Constants.ObjectType.Case AndAlso (String.Equals(c.FieldName, "CaseCloseDate", StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals(c.FieldName, "CaseStatus", StringComparison.CurrentCultureIgnoreCase))).ToList.Count > 0) Then
          AutoDisposeCase(False, False, cacd.DocketCodeObject.AutoDispositionType, Nothing)
        End If
      End If
    End If

    If TypeOf e.ItemAdded Is cCaseParty Then
      Dim cp As cCaseParty = TryCast(e.ItemAdded, cCaseParty)
      ' An attorney ("ATT", ignoring case) attached to a party becomes primary for the first
      ' defendant if the defendant has no attorney. Failing that, it becomes primary for the first
      ' plaintiff if the plaintiff has none; the defendant side is checked first.
      If cp.ParentCasePartyID > 0 AndAlso String.Compare(cp.CasePartyType, "ATT", True) = 0 Then
        If Me.CaseParties.Contains(cp.ParentCasePartyID) Then
          If Me.DefendantAttorneyID <= 0 AndAlso Me.CaseParties(cp.ParentCasePartyID).PartyID = Me.FirstDefendantID Then
            Me.FirstDefendantCaseParty.MakeAttorneyPrimaryAttorney(cp)
          ElseIf Me.PlaintiffAttorneyID <= 0 AndAlso Me.CaseParties(cp.ParentCasePartyID).PartyID = Me.FirstPlaintiffID Then
            Me.FirstPlaintiffCaseParty.MakeAttorneyPrimaryAttorney(cp)
          End If
        End If
      End If
    End If

    If TypeOf e.ItemAdded Is cCaseCharge Then
      ' Charges added while SuppressDirty is set are left alone; others with a blank booking
      ' number take the case's booking number.
      If e.ItemAdded.SuppressDirty = False Then
        Dim cs As cCaseCharge = CType(e.ItemAdded, cCaseCharge)
        If cs.BookingNumber.Trim.Length = 0 Then
          DirectCast(e.ItemAdded, cCaseCharge).BookingNumber = Me.BookingNumber
        End If
        cs = Nothing
      End If
    End If

  End Sub

  ''' <summary>
  ''' Mirrors cCase_ChildAdded for items that have just been saved, so reopen notifications and
  ''' attorney promotion also happen for children that had no ID when they were added.
  ''' </summary>
  Private Sub cCase_NewChildSaved(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemAddedEventArgs) Handles Me.NewChildSaved
    If TypeOf e.ItemAdded Is cCaseReopen Then
      Dim pCaseReopen As cCaseReopen = DirectCast(e.ItemAdded, cCaseReopen)
      For Each cr As cCaseReopenCaseCharge In pCaseReopen.CaseReopenCaseCharges
        Me.CaseCharges(cr.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(cr.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
      Next cr
    End If
    If TypeOf e.ItemAdded Is cCaseReopenCaseCharge Then
      Dim pCaseReopenCaseCharge As cCaseReopenCaseCharge = DirectCast(e.ItemAdded, cCaseReopenCaseCharge)
      Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID).RaiseThePropertyChangedEvent(Me.CaseCharges(pCaseReopenCaseCharge.CaseChargeID), New PropertyChangedEventArgs("ReopenCount"))
    End If

    If TypeOf e.ItemAdded Is cCaseParty Then
      Dim cp As cCaseParty = TryCast(e.ItemAdded, cCaseParty)
      If cp.ParentCasePartyID > 0 AndAlso String.Compare(cp.CasePartyType, "ATT", True) = 0 Then
        If Me.CaseParties.Contains(cp.ParentCasePartyID) Then
          If Me.DefendantAttorneyID <= 0 AndAlso Me.CaseParties(cp.ParentCasePartyID).PartyID = Me.FirstDefendantID Then
            Me.FirstDefendantCaseParty.MakeAttorneyPrimaryAttorney(cp)
          ElseIf Me.PlaintiffAttorneyID <= 0 AndAlso Me.CaseParties(cp.ParentCasePartyID).PartyID = Me.FirstPlaintiffID Then
            Me.FirstPlaintiffCaseParty.MakeAttorneyPrimaryAttorney(cp)
          End If
        End If
      End If
    End If

  End Sub

  Private Sub cCase_BookingNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BookingNumberChanged

    Dim pCaseCharge As cCaseCharge = Nothing
    ' Charges whose booking number equals the case's original value, as recorded by the base
    ' class, follow the new value. With original "B1" and new "B2", a charge on "B1" becomes "B2"
    ' and one on "B7" stays.
    Dim sOriginalValue As String = ElvaRo.Conversion.CStrFromObj(MyBase.GetFieldOriginalValue("BookingNumber"))

    For icc As Integer = 0 To Me.CaseCharges.Count - 1
      pCaseCharge = Me.CaseCharges.ElementAt(icc)
      If pCaseCharge.BookingNumber = sOriginalValue Then
        pCaseCharge.BookingNumber = Me.BookingNumber
      End If
    Next icc

  End Sub

#End Region

#Region " Embedded Object Property Update Handling "

  Private Sub cCase_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged

    Select Case e.PropertyName
      Case "CaseTypeID", "ClaimAmount"

        If String.Equals(e.PropertyName, "CaseTypeID", StringComparison.CurrentCultureIgnoreCase) Then
          ' Only a CaseTypeID change resets the fees-set flag; a ClaimAmount change recomputes
          ' defaults without resetting it.
          _courtAndCaseTypeFeesSet = False
        End If

        ' Changes to the case type or claim amount can lead to different defaults.
        If Me.CaseTypeID = 0 Then Exit Sub

        ' Reached only for a nonzero CaseTypeID; the Exit Sub above also skips the case style
        ' block at the end of this handler.
        Me.AddDefaultFeesPerCourtTypeAndCaseType()

      ' Any of these date changes recalculates RetentionDate and then calls CloseCase with
      ' ReOpenCloseDate.
      Case "ReopenDate", "CaseCloseDate", "ReopenCloseDate"

        ' With reopens, the retention date is the latest reopen close date once all reopens are
        ' closed, and Date.MinValue while one is open. Without reopens, it is the case close date.
        If Me.CaseReopens.Count > 0 Then
          If Me.CaseReopens.UnclosedReopensCount = 0 Then
            Me.RetentionDate = Me.CaseReopens.MaxReopenClosedDate
          Else
            Me.RetentionDate = Date.MinValue
          End If
        Else
          Me.RetentionDate = Me.CaseCloseDate
        End If

        ' If this is a case with a closed case then close the charges if not already disposed.
        Me.CloseCase(Me.ReOpenCloseDate)

      Case "CourtTypeID"
        ' Citation auto-docket codes are re-evaluated only when a court type is set and the case
        ' is not closed.
        If Me.CourtTypeID > 0 AndAlso Me.CaseStatus <> "CLOS" Then
          For citcnt As Integer = 0 To Me.Citations.Count - 1
            Dim cit = Me.Citations.ElementAt(citcnt)
            If Not cit Is Nothing Then
              cit.CheckCitationAutoDocketCode()
            End If
            cit = Nothing
          Next
        End If
      Case "ForeclosureStatus"
        ' The status date is stamped only for changes made while SuppressDirty is off.
        If Not Me.SuppressDirty Then
          Me.ForeclosureStatusDate = Me._DB.GetCurrentDateTime
        End If
      Case "ArrestingCaseNumber"
        ' The case number is regenerated only when the court type's number format contains the
        ' arresting case number token, ignoring case.
        If Not Me.CourtType Is Nothing AndAlso Me.CourtType.CaseNumberFormat.ToLower.Contains("arrestingcasenumber") Then
          Me.CaseNumber = Me.CourtType.AssignCaseNumber(Me, False)
        End If
      Case "EmailSentFromDocketTab"
        ' Auto-docketing runs only when it is enabled and not already in progress, which stops it
        ' from re-entering itself.
        If Me.GlobalClass.EnableAutoDocketing AndAlso Me.GlobalClass.AutoDocketing = False Then
          Dim validatedData As New Collections.Specialized.HybridDictionary
          validatedData.Add("EmailSentFromDocketTab", True)

          GlobalClass.AutoDocket(Me, validatedData)

          validatedData.Clear()
          validatedData = Nothing
        End If
    End Select

    ' The case style is recomputed only when the parent case style setting is on and the style has
    ' not been hand-edited.
    If Me.GlobalClass.Settings.UseParentCaseStyle AndAlso Me.CaseStyleEdited = False Then
      Select Case e.PropertyName
        Case "FirstPlaintiffID", "FirstDefendantID"
          Dim bHasPlainTiffInFormat As Boolean = Me.GetCaseStyleFormat.Contains("FirstPlaintiff")
          Dim bHasDefendantInFormat As Boolean = Me.GetCaseStyleFormat.Contains("FirstDefendant")
          Dim bApplyCaseStyle As Boolean = False
          ' Each party named in the format must be set and must not carry its placeholder display
          ' name. A format naming both parties needs both, and a format naming neither leaves the
          ' style unchanged.
          If bHasPlainTiffInFormat AndAlso bHasDefendantInFormat Then
            bApplyCaseStyle = (Me.FirstPlaintiffID > 0 AndAlso Me.FirstDefendantID > 0 _
                              AndAlso Not Me.FirstPlaintiff Is Nothing AndAlso Me.FirstPlaintiff.DisplayName <> "Plaintiff Not Entered" _
                              AndAlso Not Me.FirstDefendant Is Nothing AndAlso Me.FirstDefendant.DisplayName <> "Defendant Not Entered")
          ElseIf bHasPlainTiffInFormat Then
            bApplyCaseStyle = (Me.FirstPlaintiffID > 0 _
                               AndAlso Not Me.FirstPlaintiff Is Nothing AndAlso Me.FirstPlaintiff.DisplayName <> "Plaintiff Not Entered")
          ElseIf bHasDefendantInFormat Then
            bApplyCaseStyle = (Me.FirstDefendantID > 0 _
                               AndAlso Not Me.FirstDefendant Is Nothing AndAlso Me.FirstDefendant.DisplayName <> "Defendant Not Entered")
          End If
          If bApplyCaseStyle Then
            Me.CaseStyle = Me.GetCaseStyle
          End If
      End Select
    End If


  End Sub

#End Region


End Class
