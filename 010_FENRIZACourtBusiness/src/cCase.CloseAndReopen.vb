' Handles the life cycle of a court case record: closing it, reopening it, copying selected
' dockets to other cases, building codefendant cases, and loading cases by number. CloseCase and
' ReopenCase each guard against re-entry with a private flag that is set on entry and cleared in a
' Finally block. Closing writes its date either onto the case or onto the reopen records,
' depending on whether any reopen exists, and then stamps a court result on future events.
' Reopening adds a cCaseReopen row with its chosen charges. SyncReopenWithCase and
' UpdateReopenReason keep the case's own reopen fields and those reopen rows aligned. Save defers
' fee checks for new events until after the base save, and Save and both Load overloads record the
' judge ID in _judgeIDFromLoad.
Option Explicit On
Option Strict On

Imports FENRIZA.SharedRemoting

Imports ElvaRo
Imports PTGCSLib
Imports FENRIZA.Security
Imports FENRIZA.Interfaces
Imports FENRIZA.BMDLInterface
Imports FENRIZA.BMJailInterface
Imports System.ComponentModel
Imports FENRIZA.Reports

Imports FENRIZA.eRecord
Imports FENRIZA.SharedRemoting.Attributes

Partial Public Class cCase
  Inherits cBaseCase
  Implements IPurgeItem, ElvaRo.IRightsSupport, IImageParent, IImageClass

#Region " "
#End Region

#Region " Overrides "

    ''' <summary>
    ''' Re-entry guard for ReopenCase, exposed through the ReopeningCase property. It is true only
    ''' while a reopen is in progress.
    ''' </summary>
    Private _ReopeningCase As Boolean

#End Region

#Region "Constructors"

    Private _SettingClosedCaseBackToOpen As Boolean

#End Region

#Region "Public Properties"



#End Region

#Region "Copy To"

#Region "Recursive"

    ''' <summary>
    ''' Builds one new case for each non-null party and returns how many it created. Each new case
    ''' gets the base fields, a derived case number, a "Codefendant" link to this case, the
    ''' non-DEF/JDG parties, the party as its DEF, all events and charges, and the dockets that are
    ''' not auto dockets. Each case is saved as it is built, so an exception part way through leaves
    ''' the earlier cases in place.
    ''' </summary>
    <Obsolete("Codefendant Creation Now Done Another way, make sure you want to use this")>
    Public Function CreateCodefendantCases(pCodefendantParties() As cParty) As Integer
        Dim oList As New ArrayList

        ' Counts created cases only, so Nothing entries neither count nor trip the limit. The
        ' check runs before a case is built, so 26 cases are created and the 27th non-null party
        ' throws.
        Dim iCodefendantCount As Integer = 0
        For Each oCodefendantParty In pCodefendantParties
            If oCodefendantParty Is Nothing Then
                Continue For
            ElseIf iCodefendantCount > 25 Then
                Throw New ApplicationException("Cannot Create more than 25 Codefendants due to Case Numbering Issue!")
            End If

            ' "A" is used as the starting identifier when the case has no CourtType. Otherwise the
            ' court type's own first-defendant identifier is passed to
            ' GetNextAvailableCaseNumberLetter.
            Dim sFirstDefendantIdentifier As String = "A"

            If Me.CourtType IsNot Nothing Then
                sFirstDefendantIdentifier = Me.CourtType.FirstDefendantIdentifier
            End If

            Dim sNewCaseNumberLetter As String = Me.GetNextAvailableCaseNumberLetter(sFirstDefendantIdentifier)
            ' Progress uses the full array length, including Nothing entries, as the total.
            Me.SetPercentDone("CodefendantCreation", iCodefendantCount, pCodefendantParties.Length, "Creating Codefendant " & sNewCaseNumberLetter & " for " & oCodefendantParty.DisplayName)

            Dim oNewCodefCase As New cCase(MyBase._DB, MyBase._GlobalClass)
            MyBase.CopyTo(oNewCodefCase)


            ' Keeps this case's number minus one trailing character and appends the new letter.
            ' The cut length is taken from the copy's CaseNumber.
            oNewCodefCase.CaseNumber = Me.CaseNumber.Substring(0, oNewCodefCase.CaseNumber.Length - 1) & sNewCaseNumberLetter
            ' Replaces the fourth-from-last character and keeps the last three. For example
            ' "ABC123A001" with letter "B" gives "ABC123" & "B" & "001" = "ABC123B001".
            oNewCodefCase.UniformCaseNumber = Me.UniformCaseNumber.Substring(0, Me.UniformCaseNumber.Length - 4) & sNewCaseNumberLetter & Me.UniformCaseNumber.Substring(Me.UniformCaseNumber.Length - 3, 3)

            ' The first save gives the new case its CaseID, which the related-case row and the
            ' child collections need below.
            oNewCodefCase.Save()

            Dim oNewRelatedCase As New cRelatedCase(MyBase._DB, MyBase._GlobalClass)
            ' The link runs from this case as parent to the new case as child.
            oNewRelatedCase.ParentCaseID = Me.CaseID
            oNewRelatedCase.ChildCaseID = oNewCodefCase.CaseID
            oNewRelatedCase.Relation = "Codefendant"

            oNewRelatedCase.CreateByUserID = MyBase._DB.CurrentUser.PartyID
            oNewRelatedCase.CreateDate = GlobalClass.Database.GetCurrentDateTime

            oNewRelatedCase.Save()

            ' There is a "DEF" type for the Primary Defendant - the new codefendant is put into
            ' its own "DEF" record below, the other case parties are copied to the new case
            Dim oCasePartyMatchedGuarantor As Integer = 0
            For Each oCaseParty As cCaseParty In Me.CaseParties
                ' DEF and JDG rows are left out, so the copied case keeps only this case's other
                ' party types. The new defendant is added as DEF below.
                If oCaseParty.CasePartyType <> "DEF" AndAlso oCaseParty.CasePartyType <> "JDG" Then
                    Dim oNewSameAsCaseParty As cCaseParty = oNewCodefCase.CaseParties.CreateNew
                    oCaseParty.CopyTo(oNewSameAsCaseParty)
                    oNewSameAsCaseParty.CaseID = oNewCodefCase.ID
                End If
            Next

            ' Create a new record to assign the new partyID to
            Dim oParentPrimary As cCaseParty = oNewCodefCase.CaseParties.CreateNew
            ' The codefendant becomes the sole DEF row on the new case, with sequence 1.
            oParentPrimary.PartyID = oCodefendantParty.ID
            oParentPrimary.PartySequence = 1
            oParentPrimary.CasePartyType = "DEF"
            ' save the whole thing...
            oNewCodefCase.CaseParties.Save()


            ' This is set after the party rows are saved and is persisted by the final Save of the
            ' new case.
            oNewCodefCase.FirstDefendantID = oCodefendantParty.ID

            ' Every event is copied and re-pointed at the new case, then saved as one collection.
            For Each oCaseEvent As cCaseEvent In Me.CaseEvents
                Dim oNewCaseEvent As cCaseEvent = oNewCodefCase.CaseEvents.CreateNew
                oCaseEvent.CopyTo(oNewCaseEvent)
                oNewCaseEvent.CaseID = oNewCodefCase.ID
            Next

            oNewCodefCase.CaseEvents.Save()

            For Each oCaseCharge As cCaseCharge In Me.CaseCharges
                Dim oNewCaseCharge As cCaseCharge = oNewCodefCase.CaseCharges.CreateNew
                oCaseCharge.CopyTo(oNewCaseCharge)
                oNewCaseCharge.CaseID = oNewCodefCase.ID
            Next
            oNewCodefCase.CaseCharges.Save()

            For Each oCaseDocket As cCaseDocket In Me.CaseDockets
                ' Dockets whose code is marked AutoDocket are not copied. Dockets with no code
                ' object are copied.
                If oCaseDocket.DocketCodeObject Is Nothing OrElse oCaseDocket.DocketCodeObject.AutoDocket = False Then
                    Dim oNewCaseDocket As cCaseDocket = oNewCodefCase.CaseDockets.CreateNew
                    oCaseDocket.CopyTo(oNewCaseDocket)
                    oNewCaseDocket.CaseID = oNewCodefCase.ID
                End If
            Next
            oNewCodefCase.CaseDockets.Save()

            ' The second save persists FirstDefendantID and any other case fields changed after
            ' the first save.
            oNewCodefCase.Save()
            iCodefendantCount += 1
        Next

        Return iCodefendantCount
    End Function

#End Region

#End Region

#Region "Not Copied"
    ''' <summary>
    ''' For each target case, copies the dockets of this case whose CaseDocketID is in
    ''' selectedDockets. The attached documents and images are copied with them. Settings decide
    ''' whether reference numbers and audit fields carry over. During consolidation,
    ''' ConsolidationDocketDateToUse decides the docket date.
    ''' </summary>
    Public Sub CopyDockets(selectedDockets As List(Of Integer), toCaseList As List(Of cCase))

        Dim thisFile As cDocument
        Dim assignRefNumber As Boolean = False

        ' Sorting first means the reverse index loop below handles dockets from last to first in
        ' date-sequence order.
        CaseDockets.SortByDateSequence()

        Dim doMaintainReferenceNumber As Boolean = GlobalClass.Settings.MaintainDocketReferenceNumberDuringConsolidation

        Dim cdNew As cCaseDocket = Nothing

        Dim docketToCopy As cCaseDocket = Nothing

        Dim skipFields As New List(Of String)

        ' When reference numbers are not maintained, both reference fields are excluded from
        ' CopyTo, so the target dockets do not inherit them.
        If Not doMaintainReferenceNumber Then ' if maintain, then keep the reference number from the original docket
            skipFields.Add("ReferenceNumber")
            skipFields.Add("AssignReferenceNumber")
        End If

        For Each targetCase As cCase In toCaseList

            ' The source index y is reused further down to read documents from the same source
            ' docket.
            For y As Integer = CaseDockets.Count() - 1 To 0 Step -1
                If selectedDockets.IndexOf(CaseDockets.Items(y).CaseDocketID) > -1 Then

                    ' Raised for every selected docket on every target, before the bond check, so
                    ' progress also counts dockets skipped below.
                    RaiseEvent IncrementConsolidation(Me, EventArgs.Empty)
                    docketToCopy = CaseDockets.Items(y)

                    Dim bondDocketAlreadyAdded As Boolean = False

                    ' A bond docket is skipped when a bond on the target case already has this
                    ' docket as its PostCaseDocketID. This avoids a second copy of the same bond
                    ' posting.
                    If docketToCopy.SourceTableName.ToLower() = "tblcasebond" Then
                        For Each bond As cCaseBond In targetCase.CaseBonds
                            If bond.PostCaseDocketID = docketToCopy.CaseDocketID Then
                                bondDocketAlreadyAdded = True
                                Exit For
                            End If
                        Next
                    End If

                    If bondDocketAlreadyAdded Then
                        Continue For
                    End If

                    ' The docket is created without being added, and is added to the target
                    ' collection only after it has been saved.
                    cdNew = targetCase.CaseDockets.CreateNewNoAdd
                    docketToCopy.CopyTo(cdNew, skipFields.ToArray)

                    cdNew.DocketText = docketToCopy.DocketText

                    ' With the Today option during consolidation, the copy is dated now instead of
                    ' keeping the source docket date.
                    If Consolidating AndAlso ConsolidationDocketDateToUse = ConsolidationDocketdate.Today Then
                        cdNew.DocketDate = GlobalClass.GetCurrentDateTime
                    End If

                    ' The source flag is captured here and put back onto the copy after the saves
                    ' below.
                    assignRefNumber = docketToCopy.AssignReferenceNumber

                    cdNew.CaseID = targetCase.CaseID

                    ' When the setting is on, the copy keeps the source's creator, modifier and
                    ' their dates rather than those of the current user.
                    If GlobalClass.Settings.CopyCreateAndModifyForDockets Then
                        cdNew.CreateByUserID = docketToCopy.CreateByUserID
                        cdNew.CreateDate = docketToCopy.CreateDate
                        cdNew.ModifyByUserID = docketToCopy.ModifyByUserID
                        cdNew.ModifyDate = docketToCopy.ModifyDate
                    End If

                    ' save the docket
                    cdNew.Save()

                    ' With the Original option, after the save the copy's create date and creator
                    ' are set from the source docket.
                    If Consolidating AndAlso ConsolidationDocketDateToUse = ConsolidationDocketdate.Original Then
                        cdNew.SetCreateDateAndID(docketToCopy.CreateDate, docketToCopy.CreateByUserID)
                    End If


                    targetCase.CaseDockets.Add(cdNew)
                    cdNew.CaseID = targetCase.CaseID
                    ' The copy starts with CCISSequenceNumber 0 rather than the source's value.
                    cdNew.CCISSequenceNumber = 0


                    If GlobalClass.Settings.CopyCreateAndModifyForDockets Then
                        cdNew.CreateByUserID = docketToCopy.CreateByUserID
                        cdNew.CreateDate = docketToCopy.CreateDate
                        cdNew.ModifyByUserID = docketToCopy.ModifyByUserID
                        cdNew.ModifyDate = docketToCopy.ModifyDate
                    End If
                    ' save the docket
                    cdNew.Save()

                    targetCase.CaseDockets.Add(cdNew)
                    cdNew.CaseID = targetCase.CaseID
                    cdNew.AssignReferenceNumber = assignRefNumber

                    ' Only the first document collection, Documents(0), of the source docket is
                    ' copied.
                    If docketToCopy.Documents(0).Count() > 0 Then
                        For x = 0 To docketToCopy.Documents(0).Count() - 1
                            Try
                                thisFile = cdNew.Documents(0).CreateNewNoAdd
                                ' if populated, set source table and id so there is a reference about where the file came from
                                thisFile.SuppressDirty = True
                                ' This reads the same source docket as docketToCopy. SuppressDirty
                                ' is set around the copy so the field assignments do not mark the
                                ' new file dirty.
                                CaseDockets.Items(y).Documents(0).Items(x).CopyTo(thisFile)
                                ' SourceTableID points at the new docket, whose CaseDocketID
                                ' exists because cdNew has already been saved.
                                thisFile.SourceTableID = cdNew.CaseDocketID
                                thisFile.SuppressDirty = False
                                thisFile.Save()
                                ' Don't forget to copy the image to the relocated file/row


                                If docketToCopy.Documents(0).Items(x).ImageStream IsNot Nothing Then
                                    ' Image bytes are not part of CopyTo, so when the source has
                                    ' an ImageStream it is saved onto the new file separately.
                                    thisFile.SaveImage(docketToCopy.Documents(0).Items(x).ImageStream, True)
                                End If

                                ' add the new file to the current Docket objects DocumentsCollection collection
                                cdNew.Documents(0).Add(thisFile)
                            Catch ex As Exception
                                ' A failure on one document is logged, and the loop goes on with
                                ' the next document and docket.
                                GlobalClass.LogMessage(ex.Message, ex, TraceEventType.Error)
                                ' ignore this problem
                            End Try
                        Next
                    End If

                    ' The icon is set after the documents are attached.
                    cdNew.SetDocketIcon()
                End If
            Next

            ' Each target's docket collection is saved once, after all its selected dockets are
            ' handled.
            targetCase.CaseDockets.Save()

        Next

    End Sub

    Public Sub AutoAssignToCollectionAgency()
        ' The agency ID comes from GlobalClass.GetAutoAgencyID, and the case is saved at once.
        Me.SentToCollectionAgencyID = GlobalClass.GetAutoAgencyID
        Me.Save()
    End Sub

#End Region

#Region " New Stuff "

    <IndexInfoItem("IX_tblCase_CaseNumber",
               "",
               False, False, False,
               "tblCase",
               "CaseNumber")>
    <Description("Load a collection based on the IX_tblCase_CaseNumber index on the CaseNumber column")>
    Public Overridable Function LoadByCaseNumber(ByRef pCaseNumber As String) As Integer
        ' Added NoLock

        Dim sSQL As String

        ' WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can be
        ' returned. The case number is passed as a parameter. The result is whatever MyBase.Load
        ' returns.
        sSQL = "SELECT " & Me.GetCSVListofDBFields &
                " FROM " & Me.GetTableName & " WITH (NOLOCK) " &
                " WHERE CaseNumber = @CaseNumber"
        Dim oCmd As System.Data.Common.DbCommand

        oCmd = MyBase._DB.GetCommand(sSQL)
        oCmd.Parameters.Add(MyBase._DB.Param("@CaseNumber", pCaseNumber))

        Return MyBase.Load(oCmd)

    End Function

    <IndexInfoItem("IX_tblCase_UniformCaseNumber",
               "",
               False, False, False,
               "tblCase",
               "CaseNumber")>
    <Description("Load a collection based on the IX_tblCase_UniformCaseNumber index on the CaseNumber column")>
    Public Overridable Function LoadByUniformCaseNumber(ByRef pUniformCaseNumber As String) As Integer
        ' Added NoLock
        Dim sSQL As String

        ' Same pattern as LoadByCaseNumber, but it filters on the UniformCaseNumber column.
        sSQL = "SELECT " & Me.GetCSVListofDBFields &
                " FROM " & Me.GetTableName & " WITH (NOLOCK) " &
                " WHERE UniformCaseNumber = @UniformCaseNumber"
        Dim oCmd As System.Data.Common.DbCommand

        oCmd = MyBase._DB.GetCommand(sSQL)
        oCmd.Parameters.Add(MyBase._DB.Param("@UniformCaseNumber", pUniformCaseNumber))

        Return MyBase.Load(oCmd)

    End Function

    ''' <summary>
    ''' Events with CaseEventID &lt;= 0 are collected before the base save, because they count as
    ''' new only until that save gives them IDs. After the save, each of them runs CheckToAddFees.
    ''' </summary>
    Public Overrides Function Save(pSaveDate As Date) As Integer

        Dim oEventList As New List(Of cCaseEvent)

        ' The _FKT_ checks act only on child collections that are already loaded, so a save does
        ' not force them to load.
        If MyBase._FKT_CaseEvents IsNot Nothing Then
            For Each oCaseEvent As cCaseEvent In CaseEvents
                If oCaseEvent.CaseEventID <= 0 Then
                    oEventList.Add(oCaseEvent)
                End If
            Next
        End If

        If MyBase._FKT_Citations IsNot Nothing Then Citations.Save()

        Save = MyBase.Save(pSaveDate)

        ' _judgeIDFromLoad is updated only for a positive JudgeID, so a cleared judge keeps the
        ' previous baseline.
        If JudgeID > 0 Then
            _judgeIDFromLoad = JudgeID
        End If

        If MyBase._FKT_CaseEvents IsNot Nothing Then
            For Each oCaseEvent In oEventList
                oCaseEvent.CheckToAddFees()
            Next
        End If
    End Function

    Public Overrides Function Load() As Integer
        Load = MyBase.Load()

        ' After each load, _judgeIDFromLoad holds the judge as read from the database.
        _judgeIDFromLoad = JudgeID
    End Function

    Public Overrides Function Load(psSQL As String) As Integer
        Load = MyBase.Load(psSQL)

        _judgeIDFromLoad = JudgeID
    End Function

#End Region

#Region "Transaction Functions"

#Region "Generic Transactions"
    ''' <summary>Gets the transactions for this particular case</summary>
    ''' <param name="targetCaseId">(Optional) If not supplied, then will return the transactions for this case.
    ''' Otherwise will do for the passed in Id.</param>
    Public Function GetTransactions(Optional ByVal targetCaseId As Integer? = Nothing) As System.Data.DataTable

        Try

            ' With no argument, the query runs for this case.
            If Not targetCaseId.HasValue Then

                targetCaseId = Me.CaseID

            End If

            Dim sSQL As New System.Text.StringBuilder

            With sSQL
                .AppendLine("SELECT")
                .AppendLine("  t.TransactionID,")
                ' TotalFees counts only detail rows for this case and leaves out REVERSE entries.
                ' A transaction shared with other cases therefore shows only this case's share.
                .AppendLine("  (SELECT SUM(td.AmountPaid) FROM tblTransactionDetail td WITH (NOLOCK) WHERE td.TransactionID=t.TransactionID AND td.EntryType<>'REVERSE' AND td.CaseID=@CaseID) TotalFees,")
                ' TotalPayments sums every payment on the transaction, whatever the case, and
                ' excludes payment types flagged ForApplicationUseOnly.
                .AppendLine("  (SELECT SUM(tp.PaymentAmount) FROM tblTransactionPayment tp WITH (NOLOCK) WHERE tp.TransactionID=t.TransactionID AND tp.PaymentTypeID IN (SELECT PaymentTypeID FROM tblPaymentType WITH (NOLOCK) WHERE ForApplicationUseOnly=0)) TotalPayments,")
                .AppendLine("  t.RefundAmount,")
                .AppendLine("  t.ReceiptNumber,")
                .AppendLine("  t.CashierDate,")
                .AppendLine("  cp.UserLogin,")
                .AppendLine("  t.TransactionName,")
                .AppendLine("  t.Status")
                .AppendLine("FROM tblTransaction t WITH(NOLOCK)")
                .AppendLine("  LEFT OUTER JOIN tblParty cp WITH(NOLOCK)")
                .AppendLine("    ON t.CashierByUserID = cp.PartyID")
                .AppendLine("WHERE")
                ' Only transactions that have at least one detail row for the case are listed.
                .AppendLine("  TransactionID IN")
                .AppendLine("  (")
                .AppendLine("    SELECT")
                .AppendLine("      DISTINCT TransactionID")
                .AppendLine("    FROM tblTransactionDetail td WITH(NOLOCK)")
                .AppendLine("    WHERE td.CaseID = @CaseID")
                .AppendLine("  )")
                ' Newest cashier date first.
                .AppendLine("ORDER BY CashierDate DESC")
            End With

            Using oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL.ToString())

                oCmd.Parameters.Add(_DB.Param("CaseId", targetCaseId))

                ' Returns the first table of the data set.
                Return _DB.ExecuteDataSet(oCmd).Tables(0)

            End Using

        Catch ex As Exception
            ' -- Throw the error back up.
            Throw

        End Try

    End Function
#End Region

#End Region

#Region "CaseDocket Functions and childs"

#End Region

#Region "Close Case Region"

    Public Function NeedsToDisplayViewEditReopenCaseCharge() As Boolean
        Dim bReturn As Boolean = False

        ' True only when SelectChargesOnCaseReopen is on and the case has a ReOpenDate other than
        ' Date.MinValue.
        If (GlobalClass.Settings.SelectChargesOnCaseReopen = True) Then
            If ReOpenDate <> Date.MinValue Then
                bReturn = True
            End If

        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns True when called re-entrantly or when blocked by held money. In the held-money case
    ''' the close date and CLOS status are undone. Returns False when the user declines to close
    ''' several reopens or no date is given. Otherwise it closes any unclosed reopens, writes the
    ''' date, sets the status to CLOS and updates future events.
    ''' </summary>
    Public Function CloseCase(pdate As Date) As Boolean
        ' A call made while a close is already running returns True and does nothing.
        If _ClosingCase Then
            Return True
        End If

        Try
            Me._ClosingCase = True
            ' The "CloseCaseWithHoldMoney" rule message is read from a full Validate run. Any
            ' non-empty text stops the close.
            Dim voRule As FENRIZA.SharedRemoting.cValidation = Me.Validate(Nothing)
            Dim sError As String = voRule.Message("CloseCaseWithHoldMoney")

            If sError <> "" Then
                ' issue an error
                GlobalClass.ShowMessageBox(voRule.Message("CloseCaseWithHoldMoney"), "Unable to Close Case", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' display error message
                ' reset the value

                If Me.CaseCloseDate <> Nothing Then
                    Me.CaseCloseDate = Nothing
                End If
                ' Revert restores CaseStatus to its earlier value, so a CLOS set by the caller
                ' does not stay.
                If Me.CaseStatus = "CLOS" Then
                    Me.Revert("CaseStatus")
                End If

                ' quit function
                Return True
            End If

            Dim continueClosing As Boolean = True
            ' Zero unclosed reopens skips both branches. One is closed without asking. Two or more
            ' need a Yes from the user.
            Dim unclosedReopenCount = CaseReopens.UnclosedReopensCount

            If unclosedReopenCount > 1 Then
                ' ask if they want to close them
                Dim msg As New System.Text.StringBuilder()
                msg.AppendFormat("{0} reopen(s) will be closed if you continue. Proceed?", unclosedReopenCount)
                Dim res = GlobalClass.ShowMessageBox(msg.ToString(), "Confirm Action", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If res = DialogResult.Yes Then
                    continueClosing = True
                    ' all unclosed reopens must be closed as well
                    Me.CaseReopens.CloseAllReopens(pdate)
                Else
                    continueClosing = False
                End If

            ElseIf unclosedReopenCount > 0 Then
                ' setting case to a status of closed, when there is only 1 reopen record.

                ' you cannot close a record with more than 2 or more (need to ask them)
                ' when there is a reopen, you need the close date to be on the reopen record.
                Me.CaseReopens.CloseAllReopens(pdate)
                continueClosing = True

            End If


            If continueClosing Then

                ' Count includes reopens that were closed earlier. Once any reopen exists, the
                ' close date goes to ReOpenCloseDate and CaseCloseDate is left unchanged.
                If Me.CaseReopens.Count > 0 Then
                    Me.ReOpenCloseDate = pdate
                Else
                    ' set on the case record
                    If pdate <> Nothing Then
                        Me.CaseCloseDate = pdate
                    Else
                        continueClosing = False
                    End If
                End If
                If continueClosing Then

                    ' Any exception from setting the status is swallowed, and
                    ' DisposeCourtTypeEventTypes still runs.
                    Try
                        Me.CaseStatus = "CLOS"
                    Catch ex As Exception

                    End Try
                    DisposeCourtTypeEventTypes()


                End If

            End If

            Return continueClosing

        Catch ex As Exception

            Throw

        Finally
            ' The guard is cleared on every exit path, including the early returns and a rethrow.
            Me._ClosingCase = False
        End Try
    End Function
    Public ReadOnly Property CaseCloseDateText() As String
        Get
            Dim retdatetext As String = String.Empty
            ' Date.MinValue gives an empty string rather than a formatted minimum date.
            If CaseCloseDate <> Date.MinValue Then
                retdatetext = CaseCloseDate.ToShortDateString()
            End If
            Return retdatetext
        End Get
    End Property

    ' Set the closed court result of this CourtType on the case's future events
    Private Sub DisposeCourtTypeEventTypes()

        ' Loads the event types of this case's court type that have a CaseClosedCourtResult. For
        ' each, it looks up the matching court result and applies it to this case's events of that
        ' type that start after now. Events already past keep their result.
        Dim oTypes As New cCourtTypeEventTypes(GlobalClass.Database, GlobalClass)

        ' The WHERE filter keeps only types whose CaseClosedCourtResult is neither null nor empty.
        oTypes.Load("SELECT " + oTypes.GetCSVListofDBFields + " FROM " + oTypes.GetTableName + " WHERE CourtTypeID = " & CourtTypeID & " AND ISNULL(CaseClosedCourtResult, '') <> ''")
        If oTypes.Count() > 0 Then
            Dim oCourtTypeEventType As cCourtTypeEventType
            Dim oCourtTypeCourtResult As cCourtTypeCourtResult = Nothing
            Dim oCaseEvents As IEnumerable(Of cCaseEvent) = Nothing
            ' get a current now date - to use for all updates
            Dim dtNow As Date = GlobalClass.Database.GetCurrentDateTime
            ' get all the court type event types that contain a closed CourtResult
            For Each oCourtTypeEventType In oTypes
                oCourtTypeCourtResult = New cCourtTypeCourtResult(GlobalClass.Database, GlobalClass)
                ' Single quotes are doubled before the result text is placed in the SQL. With TOP
                ' 1 and ORDER BY id DESC, the highest-ID match wins when duplicates exist.
                oCourtTypeCourtResult.Load("SELECT TOP 1 " + oCourtTypeCourtResult.GetCSVListofDBFields + " FROM " + oCourtTypeCourtResult.GetTableName +
                                           " WHERE CourtTypeID = " & oCourtTypeEventType.CourtTypeID & " AND CourtResult = '" & If(oCourtTypeEventType.CaseClosedCourtResult, "").Replace("'", "''") & "'" +
                                           " ORDER BY CourtTypeCourtResultID DESC")
                ' if we have any results
                If oCourtTypeCourtResult.CourtTypeCourtResultID > 0 Then
                    ' get all the case event that match
                    oCaseEvents = From r In Me.CaseEvents
                         Where r.CaseEventTypeID = oCourtTypeEventType.EventTypeID
                    ' update them all to the new court result
                    For Each oCaseEvent As cCaseEvent In oCaseEvents
                        ' Only events whose start is later than the one timestamp read before the
                        ' loop get the result. All of them share that timestamp as
                        ' CourtResultDate.
                        If oCaseEvent.CaseStartDateTime > dtNow Then
                            oCaseEvent.CourtResult = oCourtTypeCourtResult.CourtResult
                            oCaseEvent.CourtResultDate = dtNow
                        End If
                    Next
                End If
            Next
        End If
    End Sub
#End Region

#Region "Open Case Region"

    Public Property ReopeningCase As Boolean
        Get
            ' Read by ReopenCase as its re-entry guard.
            Return _ReopeningCase
        End Get
        Set(ByVal value As Boolean)
            _ReopeningCase = value
        End Set
    End Property

    Public Property SettingClosedCaseBackToOpen As Boolean
        Get
            Return Me._SettingClosedCaseBackToOpen
        End Get
        Set(ByVal value As Boolean)
            Me._SettingClosedCaseBackToOpen = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the case to REOP and clears ReOpenCloseDate. It then saves a new reopen row with one
    ''' charge link per entry in Charges, saves the case, raises CaseReopened and returns the new
    ''' reopen's ID. The case's own ReOpenDate and ReOpenReason are set only when the case was CLOS,
    ''' so reopening an open case adds a row without changing them.
    ''' </summary>
    Public Function ReopenCase(preopenDate As Date, Optional ByVal preopenReason As String = "", Optional ByVal Charges As List(Of cCaseCharge) = Nothing, Optional preopenComments As String = "") As Integer

        If Me.ReopeningCase Then
            ' A re-entrant call returns Nothing, which the Integer result turns into 0.
            Return Nothing
        End If

        Try
            Me.ReopeningCase = True
            ' default the reopendate to today
            If preopenDate = Nothing Then
                ' A missing date defaults to the database's current date and time.
                preopenDate = MyBase._DB.GetCurrentDateTime
            End If

            ' create the initial new reopen record when reopening a closed case
            ' but dont when reopening an OPEN case!
            If Me.CaseStatus = "CLOS" Then
                ' set the reopen date and the reopen reason
                Me.ReOpenDate = preopenDate
                ' A blank reason leaves the case's existing ReOpenReason unchanged.
                If preopenReason.Trim.Length > 0 Then
                    Me.ReOpenReason = preopenReason
                End If

            End If
            ' set the status now
            ' set the status
            Me.CaseStatus = "REOP"

            Me.ReOpenCloseDate = Nothing
            Dim newReopenCase = Me.CaseReopens.CreateNew()

            With newReopenCase
                .CaseID = Me.CaseID
                .ReopenDate = preopenDate

                Dim lastIndex As Integer = 0
                Dim newCRCC As cCaseReopenCaseCharge = Nothing
                If Charges IsNot Nothing Then
                    newCRCC = Nothing
                    lastIndex = Charges.Count - 1
                    ' The charge links are created from the end of the list to the start.
                    For locIdx = lastIndex To 0 Step -1
                        newCRCC = .CaseReopenCaseCharges.CreateNew()
                        With newCRCC
                            .CaseChargeID = Charges(locIdx).ID
                        End With
                        newCRCC = Nothing
                    Next
                End If

                If preopenReason.Trim.Length = 0 Then
                    ' A blank reason falls back to the case's ReOpenReason, which may come from an
                    ' earlier reopen.
                    preopenReason = Me.ReOpenReason
                End If

                .ReopenReason = preopenReason
                .ReopenComment = preopenComments
                ' The reopen row is saved first so its ID exists. The charge links are then
                ' pointed at it and saved.
                .Save()

                lastIndex = newReopenCase.CaseReopenCaseCharges.Count - 1
                For locIdx = lastIndex To 0 Step -1
                    newReopenCase.CaseReopenCaseCharges.Items(locIdx).CaseReopenID = newReopenCase.ID
                Next

                newReopenCase.CaseReopenCaseCharges.Save()


            End With
            ' Persists the REOP status, the cleared close date and any reopen fields set above.
            Me.Save()
            ' raise the event
            RaiseEvent CaseReopened(newReopenCase, EventArgs.Empty)

            ' Because of the Finally block, ReopeningCase is false again by the time the caller
            ' gets this ID.
            Return newReopenCase.ID
        Finally
            ' reset no matter what!
            Me.ReopeningCase = False
        End Try

    End Function
    ''' <summary>
    ''' Copies the case's current ReOpenReason onto the unclosed reopen row, if there is one.
    ''' Nothing is saved here.
    ''' </summary>
    Public Sub UpdateReopenReason()
        ' get the reopen record.
        Dim reopen = Me.CaseReopens.FindUnclosedRecord
        If reopen IsNot Nothing Then
            With reopen
                .ReopenReason = Me.ReOpenReason
            End With
        End If
    End Sub

    ''' <summary>
    ''' Picks a reopen with no ReopenDate if any exists, otherwise the one with the latest
    ''' ReopenDate and then the highest ID. It copies that row's reason and dates onto the case and
    ''' saves. With no reopen rows, the case is left unchanged.
    ''' </summary>
    Public Sub SyncReopenWithCase()
        Using oReopen As New cCaseReopen(GlobalClass.Database, GlobalClass)
            ' load the most recent one first
            oReopen.Load("IF( (SELECT COUNT(CaseReopenID)" & _
                         " FROM " & oReopen.GetTableName & _
                         " WHERE CaseID = " & Me.CaseID & " AND ISNULL(ReopenDate, '') = '') > 0) BEGIN" & _
                         " 	SELECT TOP 1 " & oReopen.GetCSVListofDBFields & _
                         " FROM " & oReopen.GetTableName & _
                         " WHERE CaseID = " & Me.CaseID & " AND " & _
                         "       ISNULL(ReopenDate, '') = ''" & _
                         " ORDER BY ReopenDate DESC, CaseReopenID ASC" & _
                         " END ELSE BEGIN" & _
                         " 	SELECT TOP 1 " & oReopen.GetCSVListofDBFields & _
                         " FROM " & oReopen.GetTableName & _
                         " WHERE CaseID = " & Me.CaseID & _
                         " ORDER BY ReopenDate DESC, CaseReopenID DESC" & _
                         " END")
            If oReopen.CaseReopenID > 0 Then
                ' The current suppress flag is kept and restored afterwards, so the caller's
                ' dirty-tracking state is unchanged.
                Dim _bReopenSuppressDirty = Me._bSuppressDirty

                ' when loading collection, set it to true so it doesn't fire on every record
                Me._bSuppressDirty = True

                Me._suppressDirtyAllowSave = True

                ' sync the data fields only!
                Me.ReOpenReason = oReopen.ReopenReason
                ' Only these three reopen fields are synced. Status and other case fields are not
                ' touched.
                Me.ReOpenDate = oReopen.ReopenDate
                Me.ReOpenCloseDate = oReopen.ReopenCloseDate

                Me._bSuppressDirty = _bReopenSuppressDirty

                Me._suppressDirtyAllowSave = False

                ' save!
                Me.Save()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each read runs a query and returns a new cCaseReopen for the earliest reopen, by ReopenDate
    ''' and then ID. It returns Nothing when the case has no reopen row, so callers must check for
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property OriginalCaseReopen As cCaseReopen
        Get
            Dim oReopen As New cCaseReopen(GlobalClass.Database, GlobalClass)
            ' load the earliest one
            oReopen.Load("IF( (SELECT COUNT(CaseReopenID)" & _
                         "  FROM " & oReopen.GetTableName & _
                         "  WHERE CaseID = " & Me.CaseID & ") > 0) BEGIN" & _
                         " 	SELECT TOP 1 " & oReopen.GetCSVListofDBFields & _
                         " FROM " & oReopen.GetTableName & _
                         " WHERE CaseID = " & Me.CaseID & _
                         " ORDER BY ReopenDate ASC, CaseReopenID ASC" & _
                         " END ELSE BEGIN" & _
                         " 	SELECT TOP 1 " & oReopen.GetCSVListofDBFields & _
                         " FROM " & oReopen.GetTableName & _
                         " WHERE CaseID = 0" & _
                         " ORDER BY ReopenDate ASC, CaseReopenID ASC" & _
                         " END")
            ' When no row loaded, the object is disposed before Nothing is returned.
            If oReopen.CaseReopenID <= 0 Then
                oReopen.Dispose()
                oReopen = Nothing
            End If
            Return oReopen
        End Get
    End Property

#End Region

    ' Set the active process flag from the case process actions
    Public Sub SetActiveProcessFlag()
        ' ActiveProcess becomes true at the first active action. It is false when none is active
        ' or the collection is empty.
        For Each oAction As cCaseProcessAction In Me.CaseProcessActions
            If oAction.ActiveProcess Then
                Me.ActiveProcess = True
                Return
            End If
        Next
        Me.ActiveProcess = False
    End Sub

End Class
