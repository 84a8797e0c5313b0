' Extends the case business object with access-right naming, juvenile tests, display text and
' delegating totals. Rights are named per court type and case type: SecurityMatrixCode builds the
' suffix, UseSecurityMatrix checks whether a suffixed right exists, and the Allow/View right
' properties pick a suffixed or plain name from that check. Several juvenile tests apply different
' age rules to the first defendant or first plaintiff, using the database clock, the open date or
' a configured date. Most lookups use the shared GlobalClass caches on every call, while a few
' properties build a value once and keep it in a backing field. The money totals pass straight
' through to CaseFees and are recomputed on each read.
#Region " Imports "

Imports System
Imports System.Linq
Imports System.Collections.Generic
Imports System.Data.SqlDbType
Imports System.Text
Imports VB = Microsoft.VisualBasic

Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports FENRIZA.Court.Business.cBaseCase

#End Region

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements FENRIZA.Court.Business.IPurgeItem
    Implements IImageClass


#Region " Properties "

#Region " Table Field Properties "

#End Region

#Region " NonTable Field Properties "

#Region "Case File Location Changed"

    ''' <summary>
    ''' Records a file movement as a new trail row stamped with the logged-in party and the database
    ''' clock, and saves it at once. The event is raised only after Save returns, so if Save throws,
    ''' listeners are not told of the move.
    ''' </summary>
    Public Sub Tracker_TransferCase(ByVal fromLocationId As Integer, ByVal toLocationId As Integer, ByVal comment As String, ByVal caseVolume As String)
        Dim trail As cCaseFileTrail = CaseFileTrails.CreateNew
        With trail
            .CaseID = Me.CaseID
            .FromCaseFileLocationID = fromLocationId
            .ToCaseFileLocationID = toLocationId
            .ModifyByUserID = GlobalClass.LoggedInParty.PartyID
            .ModifyDate = GlobalClass.Database.GetCurrentDateTime
            .Comment = comment
            .CaseVolume = caseVolume
            .Save()
        End With
        'raise events
        RaiseEvent CaseFileLocation_Changed(Me, EventArgs.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' Builds the "CourtType_CaseType" suffix from the cached lookups, for example "CR" and "M"
    ''' give "CR_M". With no court type but a case type the result starts with "_", and with neither
    ''' it is empty.
    ''' </summary>
    Public ReadOnly Property SecurityMatrixCode() As String
        Get
            Dim code As String = ""
            If Me.CourtType IsNot Nothing Then
                code = Me.CourtType.CourtType
            End If
            If Me.CaseType IsNot Nothing Then
                code &= "_" & Me.CaseType.CaseType
            End If
            Return code
        End Get
    End Property

    ''' <summary>
    ''' Only the sealed-case right is probed, but its presence switches all four right-name
    ''' properties below to the suffixed form. A matrix that defines only the expunged or
    ''' confidential suffix therefore still falls back to plain names.
    ''' </summary>
    Public Function UseSecurityMatrix() As Boolean
        Return (GlobalClass.Rights.GetByRightName("AllowViewSealedCase" & SecurityMatrixCode) IsNot Nothing)
    End Function

    Public ReadOnly Property AllowViewSealedCaseRight() As String
        Get
            If UseSecurityMatrix() Then
                Return "AllowViewSealedCase" & SecurityMatrixCode
            Else
                Return "AllowViewSealedCase"
            End If
        End Get
    End Property

    Public ReadOnly Property AllowViewExpungedCaseRight() As String
        Get
            If UseSecurityMatrix() Then
                Return "AllowViewExpungedCase" & SecurityMatrixCode
            Else
                Return "AllowViewExpungedCase"
            End If
        End Get
    End Property

    Public ReadOnly Property AllowViewConfidentialCaseRight() As String
        Get
            If UseSecurityMatrix() Then
                Return "AllowViewConfidentialCase" & SecurityMatrixCode
            Else
                Return "AllowViewConfidentialCase"
            End If
        End Get
    End Property

    Public ReadOnly Property ViewCaseMarkedHideFromWebRight() As String
        Get
            If UseSecurityMatrix() Then
                Return "ViewCaseMarkedHideFromWeb" & SecurityMatrixCode
            Else
                Return "ViewCaseMarkedHideFromWeb"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Works out the same suffix in SQL for a case that is not loaded. Unlike SecurityMatrixCode,
    ''' an empty or missing case type adds no trailing "_". The integer id is formatted into the {0}
    ''' placeholder.
    ''' </summary>
    Public Shared Function GetSecurityMatrixCodeFromDB(ByVal pDatabase As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pcaseId As Integer) As String
        Dim bldr As New StringBuilder
        bldr.AppendLine("SELECT")
        bldr.AppendLine(vbTab & "CT.CourtType + CASE WHEN ISNULL(CAT.CaseType,'') = '' THEN '' ELSE '_' + ISNULL(CAT.CaseType,'') END as Code")
        bldr.AppendLine("FROM tblCase C")
        bldr.AppendLine(vbTab & "LEFT OUTER JOIN tblCourtType CT")
        bldr.AppendLine(vbTab & vbTab & "ON C.CourtTypeID = CT.CourtTypeID")
        bldr.AppendLine(vbTab & "LEFT OUTER JOIN tblCaseType CAT")
        bldr.AppendLine(vbTab & vbTab & "ON C.CaseTypeID = CAT.CaseTypeID")
        bldr.AppendLine("WHERE")
        bldr.AppendLine(vbTab & "C.CaseID = {0}")
        bldr.AppendLine("")
        Return CStrFromObj(pDatabase.ExecuteScalar(String.Format(bldr.ToString, pcaseId)))
    End Function

    ''' <summary>
    ''' Loads the agency party on first read and keeps it in _agency. A later change to AgencyID is
    ''' not reflected until that field is cleared.
    ''' </summary>
    Public ReadOnly Property Agency() As cParty
        Get
            If _agency Is Nothing Then
                Dim party As cParty
                party = New cParty(_DB, GlobalClass)
                party.Load(AgencyID)
                _agency = party
            End If
            Return _agency
        End Get
    End Property

    ''' <summary>
    ''' Passes straight through to CaseAlerts. By default only active alerts are counted.
    ''' </summary>
    Public Function GetCountOfAlertType(ByVal alerType As String, Optional ByVal requireActive As Boolean = True) As Integer
        Return Me.CaseAlerts.GetCountOfCaseAlertType(alerType, requireActive)
    End Function

#End Region

#End Region

#Region " Methods "

#Region " Shared Methods "
#End Region

#Region " NonTable Methods "
    ''' <summary>
    ''' Holds a citation number that is not yet backed by a citation. CaseCitationNumber reads it
    ''' only while the case has no citations.
    ''' </summary>
    Public Property MemoryCaseCitationNumber() As String
        Get
            Return _MemoryCaseCitationNumber
        End Get
        Set(ByVal value As String)
            _MemoryCaseCitationNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Walks the charges in prosecutor sequence order and returns the number of the first citation
    ''' that is both linked and present in Citations. If citations exist but no charge points to one
    ''' of them, the result is "" and the memory number is ignored.
    ''' </summary>
    Public ReadOnly Property CaseCitationNumber() As String
        Get
            If Me.Citations.Count > 0 Then
                Dim thisCaseCharges = (From x In Me.CaseCharges Order By x.ProsecutorSequenceNumber).ToList
                For idx As Integer = 0 To thisCaseCharges.Count - 1
                    If thisCaseCharges.ElementAt(idx).CitationID > 0 AndAlso Me.Citations.Contains(thisCaseCharges(idx).CitationID) Then
                        Return Me.Citations(thisCaseCharges(idx).CitationID).CitationNumber
                    End If
                Next
                Return ""
            ElseIf MemoryCaseCitationNumber.Length > 0 Then
                Return MemoryCaseCitationNumber
            Else
                Return String.Empty
            End If
        End Get
    End Property


#End Region

    ''' <summary>
    ''' The LINQ projection is deferred, so each enumeration builds fresh cCaseBond objects, and
    ''' changes made to one set are not seen in the next.
    ''' </summary>
    Public ReadOnly Property RelatedBonds() As IEnumerable(Of cCaseBond)
        Get
            Return Me.RelatedCaseBonds.Select(Function(x) New cCaseBond(x.CaseBondID, Me, Me.GlobalClass))
        End Get
    End Property

    ''' <summary>
    ''' Collects each distinct positive judge id from the case, its events, process actions and
    ''' charge dispositions, keeping them as strings. For example, JudgeID 5, DispositionJudgeID 5
    ''' and an event judge 7 give "5,7". With no ids, no query runs and an empty collection is
    ''' returned.
    ''' </summary>
    Public ReadOnly Property CaseJudges() As cParties
        Get
            Dim parties As New cParties(_DB_, GlobalClass)
            Dim list As New List(Of String)
            If JudgeID > 0 Then
                list.Add(JudgeID.ToString)
            End If
            If DispositionJudgeID > 0 Then
                If Not list.Contains(DispositionJudgeID.ToString) Then
                    list.Add(DispositionJudgeID.ToString)
                End If
            End If
            For Each ce As cCaseEvent In CaseEvents
                If ce.JudgeID > 0 Then
                    If Not list.Contains(ce.JudgeID.ToString) Then
                        list.Add(ce.JudgeID.ToString)
                    End If
                End If
            Next
            For Each cpa As cCaseProcessAction In Me.CaseProcessActions
                If cpa.PartyJudgeID > 0 Then
                    If Not list.Contains(cpa.PartyJudgeID.ToString) Then
                        list.Add(cpa.PartyJudgeID.ToString)
                    End If
                End If
            Next
            For Each c As cCaseCharge In Me.CaseCharges
                If c.DispositionJudgeID > 0 Then
                    If Not list.Contains(c.DispositionJudgeID.ToString) Then
                        list.Add(c.DispositionJudgeID.ToString)
                    End If
                End If
            Next
            If list.Count > 0 Then
                Dim SQL As String = String.Format("SELECT * FROM tblParty WHERE PartyID IN ({0})", String.Join(",", list.ToArray))
                parties.Load(SQL)
            End If
            Return parties
        End Get
    End Property

    ''' <summary>
    ''' Builds a new lookup on every read and filters recusal-hearing judges by this case's court
    ''' type.
    ''' </summary>
    Public ReadOnly Property RecusalHearingJudges() As cParties
        Get
            Dim list As New cCourtTypeJudges(_DB_, _GlobalClass)
            Return list.CourtTypeRecusalHearingJudges(CourtTypeID)
        End Get
    End Property

    ''' <summary>
    ''' Setting the flag copies it to every charge whose ICP sentencing is not yet committed.
    ''' Committed charges keep their own value, so they may differ from the case flag afterward.
    ''' </summary>
    Public Property ICPSelected() As Boolean
        Get
            Return Me._icpselected
        End Get

        Set(ByVal value As Boolean)
            _icpselected = value
            For Each cc As cCaseCharge In CaseCharges
                If Not cc.ICPSentencingCommitted Then
                    cc.ICPSelected = Me._icpselected
                End If

            Next

        End Set
    End Property
    ''' <summary>
    ''' Plain holders that the ICP flow sets and reads back. Nothing in this class fills them on its
    ''' own.
    ''' </summary>
    Public Property ICPEvent() As FENRIZA.Court.Business.cEvent
        Get
            Return _ICPEvent
        End Get
        Set(ByVal value As FENRIZA.Court.Business.cEvent)
            _ICPEvent = value
        End Set

    End Property
    Public Property ICPCaseEvent() As FENRIZA.Court.Business.cCaseEvent
        Get
            Return _ICPCaseEvent
        End Get
        Set(ByVal value As FENRIZA.Court.Business.cCaseEvent)
            _ICPCaseEvent = value
        End Set
    End Property
    ''' <summary>
    ''' Formats as "number - style", for example "X1 - A v. B".
    ''' </summary>
    Public ReadOnly Property CaseInfo() As String
        Get
            Return String.Format("{0} - {1}", Me.CaseNumber, Me.CaseStyle)
        End Get
    End Property
    Public ReadOnly Property AttorneyPartyType() As String
        Get
            Return "ATT"
        End Get
    End Property
    ''' <summary>
    ''' Computed by CaseFees on each read, not stored on the case.
    ''' </summary>
    Public ReadOnly Property NonPaymentPlanTotalAmountOutstanding() As Decimal
        Get
            Return Me.CaseFees.NonPaymentPlanTotalAmountOutstanding
        End Get
    End Property
    ''' <summary>
    ''' A plain value holder. No fee logic in this class reads or sets it.
    ''' </summary>
    Public Property PaymentPlanSendToCollectionAmountForFeeBasedOn() As Decimal
        Get
            Return Me._paymentPlanSentToCollectionAmountForFeeBasedOn

        End Get

        Set(ByVal value As Decimal)
            Me._paymentPlanSentToCollectionAmountForFeeBasedOn = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the case has no court type. Otherwise the court type builds the
    ''' presentation for this case.
    ''' </summary>
    Public ReadOnly Property CourtTypePresentation() As cCourtTypePresentation
        Get
            If Me.CourtType IsNot Nothing Then
                Return Me.CourtType.Presentation(Me)
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' The check is scoped by this case's court type id.
    ''' </summary>
    Public ReadOnly Property HasRegistryFee() As Boolean
        Get
            Return Me.CaseFees.HasRegistryFee(Me.CourtTypeID)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Both change events are raised only when the value actually changes. A change in reason also
    ''' counts as a change in recusal text for listeners.
    ''' </summary>
    Public Property JudgeAssignReason() As String
        Get
            Return Me._judgeAssignedReason
        End Get
        Set(ByVal value As String)
            If Me._judgeAssignedReason <> value Then
                Me._judgeAssignedReason = value
                RaiseEvent JudgeAssignedReason_Changed(Me, EventArgs.Empty)
                RaiseEvent RecusalText_Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The first call writes the "Recusals: " prefix and later calls append. Two calls with A and B
    ''' give "Recusals: A, B".
    ''' </summary>
    Public Sub AddRecusal(ByVal judgeName As String)
        If Me.JudgeRecusalReason.Length > 0 Then
            Me.JudgeRecusalReason += ", " & judgeName
        Else
            Me.JudgeRecusalReason = "Recusals: " & judgeName
        End If
    End Sub

    ''' <summary>
    ''' Raises RecusalText_Changed only on a real change, so setting the same text again is silent.
    ''' </summary>
    Public Property RecusalText() As String
        Get
            Return Me._recusalText

        End Get
        Set(ByVal value As String)
            If Me._recusalText <> value Then
                Me._recusalText = value
                RaiseEvent RecusalText_Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    Public Property BaseCaseIDForCodefendant() As Integer
        Get
            Return Me._BaseCaseIDForCodefendant
        End Get
        Set(ByVal value As Integer)
            Me._BaseCaseIDForCodefendant = value
        End Set
    End Property

    ''' <summary>
    ''' Each of the following collection properties creates its collection on first read and returns
    ''' that same instance after, so callers add to shared state on the case.
    ''' </summary>
    Public ReadOnly Property DocketCodeCollection() As Microsoft.VisualBasic.Collection
        Get
            If _DocketCodeCollection Is Nothing Then
                _DocketCodeCollection = New VB.Collection
            End If
            Return _DocketCodeCollection
        End Get
    End Property

    Public ReadOnly Property TaskTypeCollection() As Microsoft.VisualBasic.Collection
        Get
            If _TaskTypeCollection Is Nothing Then
                _TaskTypeCollection = New VB.Collection
            End If
            Return _TaskTypeCollection

        End Get
    End Property

    Public ReadOnly Property ComplianceTypeCollection() As Microsoft.VisualBasic.Collection

        Get
            If _ComplianceTypeCollection Is Nothing Then
                _ComplianceTypeCollection = New VB.Collection
            End If
            Return _ComplianceTypeCollection

        End Get
    End Property

    Public ReadOnly Property AlertTypeCollection() As Microsoft.VisualBasic.Collection

        Get
            If _AlertTypeCollection Is Nothing Then
                _AlertTypeCollection = New VB.Collection
            End If
            Return _AlertTypeCollection
        End Get
    End Property

    Public ReadOnly Property FeeCollection() As Microsoft.VisualBasic.Collection

        Get
            If _FeeCollection Is Nothing Then
                _FeeCollection = New VB.Collection
            End If
            Return _FeeCollection
        End Get
    End Property

    Public ReadOnly Property EmailCollection() As List(Of cAutoEmailField)
        Get
            If _EmailCollection Is Nothing Then
                _EmailCollection = New List(Of cAutoEmailField)
            End If
            Return _EmailCollection
        End Get
    End Property

    Public ReadOnly Property ActionCollection() As Microsoft.VisualBasic.Collection

        Get
            If _ActionCollection Is Nothing Then
                _ActionCollection = New VB.Collection
            End If
            Return _ActionCollection
        End Get
    End Property

    ''' <summary>
    ''' Taken from the logged-in user's branch, not the case's branch. It is upper-cased, and "M" is
    ''' used when the user has no branch.
    ''' </summary>
    Public ReadOnly Property CourtBranchLetter() As String
        Get
            If Me.GlobalClass.LoggedInParty.CountyBranch IsNot Nothing Then
                Return Me.GlobalClass.LoggedInParty.CountyBranch.CountyBranchCode.ToUpper
            Else
                Return "M"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the case's own branch id against the cached branches. An unknown or zero id gives "M".
    ''' </summary>
    Public ReadOnly Property CountyBranchCode() As String
        Get
            If Me.GlobalClass.CountyBranches.Contains(Me.CountyBranchID) Then
                Return Me.GlobalClass.CountyBranches(Me.CountyBranchID).CountyBranchCode.ToUpper
            Else
                Return "M"
            End If
        End Get
    End Property

    ''' <summary>
    ''' An unknown or zero case type id gives "A" rather than Nothing.
    ''' </summary>
    Public ReadOnly Property CaseTypeCode() As String
        Get
            If Me.GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
                Return Me.GlobalClass.CaseTypes(Me.CaseTypeID).CaseType
            Else
                Return "A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each total below delegates to CaseFees on every read, so repeated reads redo the
    ''' calculation.
    ''' </summary>
    Public ReadOnly Property GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid() As Decimal
        Get
            Return CaseFees.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid()
        End Get
    End Property

    Public ReadOnly Property TotalAssessedAmountOutstanding() As Decimal
        Get
            Return CaseFees.GetTotalAssessedAmountOutstanding()
        End Get
    End Property

    Public ReadOnly Property TotalAssessedAmountOutstandingForIcpOnly() As Decimal
        Get
            Return CaseFees.GetTotalAssessedAmountOutstandingForIcpOnly()
        End Get
    End Property

    Public ReadOnly Property TotalAmountOutstanding() As Decimal
        Get
            Return CaseFees.GetTotalAmountOutstanding()
        End Get
    End Property

    Public ReadOnly Property TotalAssessedAmountPaid() As Decimal
        Get
            Return CaseFees.GetTotalAssessedAmountPaid()
        End Get
    End Property

    Public ReadOnly Property TotalAmountPaid() As Decimal
        Get
            Return CaseFees.GetTotalAmountPaid()

        End Get
    End Property

    Public ReadOnly Property TotalAssessedWaivedAmount() As Decimal
        Get
            Return CaseFees.GetTotalAssessedWaivedAmount()
        End Get
    End Property

    Public ReadOnly Property TotalAssessedWaivedAmountForIcpOnly() As Decimal
        Get
            Return CaseFees.GetTotalAssessedWaivedAmountForIcpOnly()
        End Get
    End Property

    ''' <summary>
    ''' Both lookups must exist and be active. The court type is checked first, and the case type
    ''' can only turn a yes into a no. With CaseTypeID 0, the court type alone decides.
    ''' </summary>
    Public ReadOnly Property SendToUCR() As Boolean
        Get

            Dim blnSendToUCR As Boolean = False

            'Does the Court Type Send To UCR
            If CourtTypeID > 0 Then
                Dim ucr As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(CourtTypeCode, "UCRSendCourtType")
                blnSendToUCR = (ucr IsNot Nothing AndAlso ucr.Active)

                If blnSendToUCR AndAlso CaseTypeID > 0 Then
                    'Does the Case Type Send To UCR - just to make sure
                    Dim ucr_caseType As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(CaseTypeCode, "UCRSendCaseType")
                    blnSendToUCR = (ucr_caseType IsNot Nothing AndAlso ucr_caseType.Active)
                End If
            End If

            Return blnSendToUCR


        End Get
    End Property

    ''' <summary>
    ''' Picks the date that matches the status code. For "CLOS", a reopen close date beats the first
    ''' close date. An unknown code is logged as a warning and falls back to the open date.
    ''' </summary>
    Public ReadOnly Property StatusDate() As Date
        Get
            Dim retVal As Date = Date.MinValue
            Select Case CaseStatus
                Case "OPEN"
                    retVal = Me.CaseOpenDate

                Case "REOP"
                    retVal = Me.ReOpenDate


                Case "CLOS"
                    If Me.ReOpenCloseDate > Date.MinValue Then
                        retVal = Me.ReOpenCloseDate
                    Else
                        retVal = Me.CaseCloseDate
                    End If

                Case Else
                    GlobalClass.LogMessage("Invalid Status For Case " & ID & " - " & Me.ToString & ": """ & CaseStatus & """", , TraceEventType.Warning)
                    retVal = Me.CaseOpenDate
            End Select
            ' An unset date equals Nothing. For example, "REOP" with no ReOpenDate still returns
            ' CaseOpenDate.
            If retVal = Nothing Then
                retVal = Me.CaseOpenDate
            End If
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Uses the cache's indexer directly, with no Contains check as CaseType has.
    ''' </summary>
    Public ReadOnly Property Division() As cDivision
        Get
            Return GlobalClass.Divisions(DivisionID)
        End Get
    End Property

    ''' <summary>
    ''' Unlike CaseType below, this goes through GetByCaseTypeID rather than a Contains check and
    ''' the indexer.
    ''' </summary>
    Public ReadOnly Property CaseTypeClass() As cCaseType
        Get
            Return GlobalClass.CaseTypes.GetByCaseTypeID(Me.CaseTypeID)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an unknown id, and many members here rely on that null check.
    ''' </summary>
    Public ReadOnly Property CaseType() As cCaseType
        Get
            If Me.GlobalClass.CaseTypes.Contains(Me.CaseTypeID) Then
                Return Me.GlobalClass.CaseTypes(Me.CaseTypeID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The designator test holds only when the court type exists and does not turn on
    ''' ConsiderJuvenileWindows. In every other case the age test below replaces it.
    ''' </summary>
    <System.ComponentModel.Description("Returns True if the Case is considered a Juvenile Case (by Court Type CourtDesignator)")>
    Public ReadOnly Property IsJuvenile() As Boolean
        Get
            Dim bJuvenile As Boolean = False
            bJuvenile = (CourtType IsNot Nothing AndAlso String.Compare(CourtType.CourtDesignator, "J", StringComparison.OrdinalIgnoreCase) = 0)
            If (CourtType Is Nothing OrElse CourtType.ConsiderJuvenileWindows) Then

                bJuvenile = False
                ' The plaintiff is checked only when the first defendant has no usable birth date.
                ' A case with an adult defendant is never juvenile because of a minor plaintiff.
                If Me.FirstDefendant IsNot Nothing AndAlso Me.FirstDefendant.Party IsNot Nothing AndAlso Me.FirstDefendant.Party.DOB > Date.MinValue Then
                    ' Age is whole years, counted by the birthdays reached by the database's
                    ' current time. A party counts as juvenile up to the day before the 18th
                    ' birthday.
                    If cCaseParty.WholeYears(Me.FirstDefendant.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then bJuvenile = True
                ElseIf Me.FirstPlaintiff IsNot Nothing AndAlso Me.FirstPlaintiff.Party IsNot Nothing AndAlso Me.FirstPlaintiff.Party.DOB > Date.MinValue Then
                    If cCaseParty.WholeYears(Me.FirstPlaintiff.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then bJuvenile = True
                End If

            End If
            Return bJuvenile
        End Get
    End Property

    ''' <summary>
    ''' Gated by ConsiderJuvenile, not the Windows flag. Only the first defendant is used, with age
    ''' counted at the case open date, so a party who turns 18 after opening stays juvenile.
    ''' </summary>
    <System.ComponentModel.Description("Returns True if the Case is considered a Juvenile Case (by Court Type CourtDesignator)")>
    Public ReadOnly Property IsJuvenileWeb() As Boolean
        Get

            Dim bJuvenile As Boolean = False
            If (CourtType Is Nothing OrElse CourtType.ConsiderJuvenile) Then

                If Me.FirstDefendant IsNot Nothing AndAlso Me.FirstDefendant.Party IsNot Nothing AndAlso Me.FirstDefendant.Party.DOB > Date.MinValue Then
                    If cCaseParty.WholeYears(Me.FirstDefendant.Party.DOB, Me.CaseOpenDate) < 18 Then
                        bJuvenile = True
                    End If
                End If
            End If
            Return bJuvenile
        End Get
    End Property


    ''' <summary>
    ''' Used when the court type turns on ConsiderJuvenileWindows. The age limit and the date it is
    ''' measured at come from settings. If the setting is not a known enum name (case-insensitive),
    ''' the age is not positive or the defendant has no birth date, the rule falls back to under 18
    ''' at the current time.
    ''' </summary>
    Public ReadOnly Property IsJuvenileWindows() As Boolean
        Get
            Dim bJuvenile As Boolean = False
            Dim cJuvenileBaseAgeOn As cCase.eJuvenileBaseAgeOn
            Dim considerAgeJuv As Integer = GlobalClass.Settings.CitationEntryConsiderJuvenileAge
            Dim considerDate As Date

            If CourtType IsNot Nothing Then

                If CourtType.ConsiderJuvenileWindows Then
                    If [Enum].TryParse(GlobalClass.Settings.CitationEntryJuvenileAgeBaseDate, True, cJuvenileBaseAgeOn) AndAlso considerAgeJuv > 0 AndAlso FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso FirstDefendant.Party.DOB <> Nothing Then

                        If cJuvenileBaseAgeOn = cCase.eJuvenileBaseAgeOn.OffenseDate Then


                            ' Offense-date mode prefers the first citation's violation date, then
                            ' the first charge's offense date, then the open date. If none is set,
                            ' considerDate keeps its default value.
                            If Me.Citations IsNot Nothing AndAlso Me.Citations.FirstOrDefault IsNot Nothing AndAlso Me.Citations.FirstOrDefault.ViolationDate <> Nothing Then
                                considerDate = Me.Citations.FirstOrDefault.ViolationDate
                            ElseIf Me.CaseCharges IsNot Nothing AndAlso Me.CaseCharges.FirstOrDefault IsNot Nothing AndAlso Me.CaseCharges.FirstOrDefault.OffenseDate <> Nothing Then
                                considerDate = Me.CaseCharges.FirstOrDefault.OffenseDate
                            ElseIf Me.CaseOpenDate <> Nothing Then
                                considerDate = Me.CaseOpenDate
                            End If

                        ElseIf cJuvenileBaseAgeOn = cCase.eJuvenileBaseAgeOn.CaseOpenDate Then


                            If Me.CaseOpenDate <> Nothing Then
                                considerDate = Me.CaseOpenDate
                            End If

                        ElseIf cJuvenileBaseAgeOn = cCase.eJuvenileBaseAgeOn.CurrentDate Then

                            considerDate = GlobalClass.Database.GetCurrentDateTime

                        End If

                        ' Same whole-year rule as IsJuvenile, but measured at considerDate
                        ' against the configured age. With age 16, a party whose 16th
                        ' birthday falls after considerDate makes the case juvenile.
                        If cCaseParty.WholeYears(FirstDefendant.Party.DOB, considerDate) < considerAgeJuv Then
                            bJuvenile = True
                        End If

                    ElseIf FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso FirstDefendant.Party.DOB > Date.MinValue Then
                        If cCaseParty.WholeYears(FirstDefendant.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then bJuvenile = True
                    End If

                    ' Checked after the defendant test whatever the defendant result, always at
                    ' the current time against 18. A minor plaintiff alone can therefore make the
                    ' case juvenile.
                    If FirstPlaintiff IsNot Nothing AndAlso FirstPlaintiff.Party IsNot Nothing AndAlso FirstPlaintiff.Party.DOB > Date.MinValue Then
                        If cCaseParty.WholeYears(FirstPlaintiff.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then
                            bJuvenile = True
                        End If
                    End If
                End If

            ElseIf FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso FirstDefendant.Party.DOB > Date.MinValue Then
                If cCaseParty.WholeYears(FirstDefendant.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then bJuvenile = True
            End If

            Return bJuvenile
        End Get
    End Property


    ''' <summary>
    ''' Same under-18 test at the current time, but for the first plaintiff only, and only when the
    ''' court type has the Windows flag.
    ''' </summary>
    Public ReadOnly Property IsJuvenileWindowsPlaintiff() As Boolean
        Get
            If CourtType IsNot Nothing AndAlso CourtType.ConsiderJuvenileWindows AndAlso FirstPlaintiff IsNot Nothing AndAlso FirstPlaintiff.Party IsNot Nothing AndAlso FirstPlaintiff.Party.DOB > Date.MinValue Then
                If cCaseParty.WholeYears(FirstPlaintiff.Party.DOB, GlobalClass.Database.GetCurrentDateTime()) < 18 Then
                    Return True
                End If
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' A holder kept apart from CourtType, which always resolves from _CourtTypeID and never reads
    ''' this field.
    ''' </summary>
    Public Property MemoryCourtType() As cCourtType
        Get
            Return _MemoryCourtType
        End Get
        Set(ByVal value As cCourtType)
            _MemoryCourtType = value
        End Set
    End Property

    ''' <summary>
    ''' Resolved from the shared cache on each read, so a changed _CourtTypeID shows up at once.
    ''' </summary>
    Public ReadOnly Property CourtType() As cCourtType
        Get
            Return GlobalClass.CourtTypes.GetByCourtTypeID(_CourtTypeID)
        End Get
    End Property

    Public Property PrimaryMultiCase() As Boolean
        Get
            Return _PrimaryMultiCase
        End Get
        Set(ByVal value As Boolean)
            _PrimaryMultiCase = value
        End Set
    End Property

    ''' <summary>
    ''' With UseParentCaseStyle set and a parent codefendant case present, the parent's stored style
    ''' is copied. Otherwise a non-empty case type format wins over the court type. With neither,
    ''' the result is empty.
    ''' </summary>
    Public ReadOnly Property GetCaseStyle() As String
        Get
            Dim caseStyle As String = String.Empty
            If GlobalClass.Settings.UseParentCaseStyle AndAlso ParentCodefendantCase IsNot Nothing Then
                caseStyle = ParentCodefendantCase.CaseStyle
            Else
                If CaseType IsNot Nothing AndAlso Not String.IsNullOrEmpty(CaseType.CaseStyleFormat) Then
                    caseStyle = CaseType.GetCaseStyle(Me)
                ElseIf CourtType IsNot Nothing Then
                    caseStyle = CourtType.GetCaseStyle(Me)
                End If
            End If
            Return caseStyle
        End Get
    End Property

    ''' <summary>
    ''' Chooses the format by the same precedence as GetCaseStyle and looks for "nocase" in any
    ''' letter case. For example, "{Plaintiff} NoCase" gives True.
    ''' </summary>
    Public ReadOnly Property CaseStyleIncludesNoCase() As Boolean
        Get
            If CourtType Is Nothing Then
                Return False
            End If

            Dim caseStyleFormat As String = String.Empty
            If CaseType IsNot Nothing AndAlso Not String.IsNullOrEmpty(CaseType.CaseStyleFormat) Then
                caseStyleFormat = CaseType.CaseStyleFormat
            ElseIf CourtType IsNot Nothing Then
                caseStyleFormat = CourtType.CaseStyleFormat
            End If
            Return If(caseStyleFormat, "").Trim().ToLower().IndexOf("nocase") > -1
        End Get
    End Property

    Public Property MemoryFirstPlaintiffName() As String
        Get
            Return _MemoryFirstPlaintiffName
        End Get
        Set(ByVal value As String)
            _MemoryFirstPlaintiffName = value
        End Set
    End Property
    ''' <summary>
    ''' Shows the agency's party code when the first plaintiff is the case agency and has a code,
    ''' and the display name otherwise. Sealing or expungement on either the case or the party masks
    ''' the name unless the user holds the matching right, and sealing takes precedence. A sealed
    ''' case with no plaintiff still shows "SEALED" instead of "Plaintiff Not Entered".
    ''' </summary>
    Public ReadOnly Property FirstPlaintiffName() As String
        Get
            Dim caseAgency As String = "Plaintiff Not Entered"
            Dim party As cCaseParty = Me.FirstPlaintiff
            Dim possiblyRestrictedBySealingFlag As Boolean = (CaseSecurity = CourtConstants.CaseSecurity.Sealed)
            Dim possiblyRestrictedByExpungementFlag As Boolean = (CaseSecurity = CourtConstants.CaseSecurity.Expunged)
            If party IsNot Nothing Then
                If FirstPlaintiffID = AgencyID AndAlso (FirstPlaintiffID > 0) AndAlso Not party.Party.PartyCode = String.Empty Then
                    caseAgency = party.Party.PartyCode
                Else
                    caseAgency = party.DisplayName
                End If
                possiblyRestrictedBySealingFlag = possiblyRestrictedBySealingFlag OrElse party.IsSealed()
                possiblyRestrictedByExpungementFlag = possiblyRestrictedByExpungementFlag OrElse party.IsExpunged()
            End If

            Dim rightName As String = If(possiblyRestrictedBySealingFlag, "AllowViewSealedParty", If(possiblyRestrictedByExpungementFlag, "AllowViewExpungedParty", ""))

            ' The rights check here goes through _DB.Rights, while the right-name properties above
            ' use GlobalClass.Rights.
            If (Not String.IsNullOrEmpty(rightName)) AndAlso (Not _DB.Rights.OnlyCanAccess(rightName)) Then
                caseAgency = If(rightName.ToLower.Contains("seal"), "SEALED", "EXPUNGED")
            End If

            Return caseAgency
        End Get
    End Property



#Region " Caches "
#End Region


End Class

#Region " Collection Class "

#End Region
