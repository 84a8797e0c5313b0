' Holds a court case's state and events, and does three jobs: defendant lookups, event
' auto-scheduling and first-charge display. It also keeps two SQL texts for listing a party's
' other cases. The lookup setters pass a booking number or SSN to GlobalClass services and put any
' party found on the first defendant, creating a "DEF" case party when there is none, then raise a
' change event. Scheduling runs in two steps. CheckAndSetEventIfNeeded takes an event level from
' the charges' current-phase statutes and picks a matching court-type event type.
' AutoScheduleEventType then finds a tblEvent row, books the case on it and raises that event's
' scheduled counts.
Imports FENRIZA.Shared
Imports FENRIZAMisc
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports WebSupergoo.ABCpdf11
Imports System.Linq
Imports System.Text
Imports FENRIZA.ScanOCRProcessing
Imports ElvaRo
Imports System.Collections.Generic
Imports System.Web.Services
Imports System.Windows.Forms
Imports CourtConstants
Imports CourtDataLayer
Imports FENRIZA.eRecord
Imports FENRIZA.Court.Documents
Imports Newtonsoft.Json
Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass
#Region " Class Level Vars "
    ''' <summary>
    ''' Read and written only through the SkipExcludeFeesCheckForPaymentPlanStatus property, which
    ''' hands out and stores the list reference itself, so every holder of that reference sees the
    ''' same list and any change made to it.
    ''' </summary>
    Private _SkipExcludeFeesCheckForPaymentPlanStatus As List(Of String)
    Public Event AddPartialPaymentFee As AddPartialPaymentFeeEventHandler
    Private _SelectedImageClass As IImageClass
    Private _PrimaryMultiCase As Boolean
    Private _thumbnail As cCaseThumbnail

#End Region

#Region " Multicase Vars "
    Private _DocketCodeCollection As Collection

#End Region

#Region " Other "

    Private _caseOpenDateCache As DateTime

#End Region

#Region " Child Collections "

    ' Both of these are in process of being phased out in favor of using the Object Collection codes in the Case Object Collection section below
    Private _TaskTypeCollection As Collection
    Private _ComplianceTypeCollection As Collection

    Private _AlertTypeCollection As Collection
    Private _FeeCollection As Collection

    Private _EmailCollection As List(Of cAutoEmailField)
    Private _ActionCollection As Collection

#End Region

#Region " Printing "

    Private _printBitMap As Bitmap
    Private _printDocument As cDocument
    Private _printPDFDocument As Doc

#End Region


    Public TempReopenCloseDate As Date

#Region " Reset Case Key Data in memory "

    'This is used when a case is closed or re-opened.  The reason being is that we allow
    'the user to see the conditions of the case, but the case information should be read-only.
    'This flag allows them to later override read-only if they need to fix a glitch
    'for some reason without having to exit and to re-get the case again.

#End Region


#Region " Events "

    Public Event RecusalText_Changed As RecusalText_ChangedEventHandler

    Public Event JudgeAssignedReason_Changed As JudgeAssignedReason_ChangedEventHandler

    Public Event D6Cleared As D6ClearedEventHandler

    Public Event TCATSFlags_Changed As TCATSFlags_ChangedEventHandler

    Public Event LateFeePaid As LateFeePaidEventHandler

    Public Event CaseReopened As CaseReopenedEventHandler

    Public Event MyCaseStyleChanged As MyCaseStyleChangedEventHandler

    Public Event FirstDefendantDLNumberChanged As FirstDefendantDLNumberChangedEventHandler

    Public Event BookingNumberAndLookupChanged As BookingNumberAndLookupChangedEventHandler

    Public Event CaseRefreshed As CaseRefreshedEventHandler

    Public Event JudgeChanged As JudgeChangedEventHandler

#End Region

    Public PreviousCaseOpenDate As Date

#Region " General Properties "


    Public Event DocketCreated As DocketCreatedEventHandler

#End Region

#Region " Child Collections "

#End Region

#Region " Child Objects "

    Private _caseFileTrails As cCaseFileTrails

    Public Event CaseFileLocation_Changed As CaseFileLocation_ChangedEventHandler

    Public Event CaseFileLocation_Changed2 As CaseFileLocation_Changed2EventHandler

#End Region


#Region " Email Settings "

    Private _agency As cParty
    Private _MemoryCaseCitationNumber As String

#End Region

#Region "case information"
    Private _ICPEvent As cEvent
    Private _ICPCaseEvent As cCaseEvent

    Private _MemoryCourtType As cCourtType

    Private _MemoryFirstPlaintiffName As String
    Private _MemoryFirstDefendantName As String
#End Region

#Region " Election of Driving School Flag "

    Private _lfParty As cParty
    Private _NewCasePartyTypes As cCasePartyTypes

#End Region
    Public CaseOpenYearDate As Date

#Region " Consolidation Variables "

    Private _consolidatedToCase As cCase
    Private _consolidatedFromCase As cCase

    Private _transferToCase As cCase
    Private _transferFromCase As cCase

#End Region




    Private _Appeals As cAppeals

    Private _purgeDocumentations As cDocuments
    Private _purgeDocManager As cPurgeDocManager
    Private _documents As cDocuments

    ''' <summary>
    ''' Declared with Implements, so a handler attached through an IImageClass reference is attached
    ''' to this event.
    ''' </summary>
    Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

    ''' <summary>
    ''' Also implements an IImageClass event, so code holding the case only as IImageClass can
    ''' subscribe here.
    ''' </summary>
    Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave

    Private _parentProbationCase As cCase

    Private _parentProbationCaseGuiltyCharges As cCaseCharges

    Private _ConsolidationCasePartyIDS As List(Of Integer)

    ' For Consolidations
    Private _ConsolidationCaseDocketIDs As List(Of Integer)
    Private _ConsolidationCaseChargeIDs As List(Of Integer)
    Private _ConsolidationCaseBondIDs As List(Of Integer)
    Private _ConsolidationCaseProcessActionIDs As List(Of Integer)
    Private _ConsolidationCaseCasePartyTypeMapping As SortedList(Of Integer, String)


    Public Event StartProgress As StartProgressEventHandler
    Public Event IncrementConsolidation As IncrementConsolidationEventHandler
    Private _ConsolidationDocketDateToUse As ConsolidationDocketdate
    Private _Consolidating As Boolean
    Private _allRelatedCases As List(Of cCase)
    Private _parentCodefendantCase As cCase
    Private _paymentPlans As cPaymentPlans

#Region "CaseHistory"
    Private Const _sqlCaseHistory As String = _
      "SELECT DISTINCT	 " &
     "	 c.CaseID	 " &
     "	,c.CaseNumber	 " &
     "	,cpt.Description CasePartyType	 " &
     "	,c.SentToCollectionDate	 " &
     "	,dbo.fnGetLookupDescription(c.CaseStatus,'CaseStatus') As CaseStatus	 " &
     "	,dbo.fnGetLookupDescription(cc.CourtActionTaken,'CourtActionTaken') As CourtActionTaken	 " &
     "	,c.CaseOpenDate	 " &
     "	,c.ActiveProcess " & _
     "      ,( SELECT TOP 1 RESULT.ActiveProcess FROM ( SELECT *, LEN(ActiveProcess) AS RowLength FROM( SELECT (OUTERRESULT.ProcessAction + CASE WHEN OUTERRESULT.Row <= 1 THEN '' ELSE ',' + " &
     "(SELECT ISNULL(ProcessAction, '') FROM (SELECT ROW_NUMBER() OVER( ORDER BY ProcessActionTypeDescription ASC) AS Row, DUPLICATEINNER.ProcessActionTypeDescription AS ProcessAction " & _
     "FROM (SELECT DISTINCT ProcessActionTypeDescription  " & _
     "FROM tblCaseProcessAction " & _
     "INNER JOIN tblProcessActionType ON tblProcessActionType.ProcessActionTypeID = tblCaseProcessAction.ProcessActionTypeID " & _
     "WHERE tblCaseProcessAction.CaseID = c.CaseID ) AS DUPLICATEINNER ) AS DUPLICATEOUTER WHERE DUPLICATEOUTER.Row = (OUTERRESULT.Row - 1)) END ) AS ActiveProcess " & _
     "FROM (SELECT ROW_NUMBER() OVER( ORDER BY ProcessActionTypeDescription ASC) AS Row, INNERRESULT.ProcessActionTypeDescription AS ProcessAction FROM (SELECT DISTINCT ProcessActionTypeDescription  FROM tblCaseProcessAction INNER JOIN tblProcessActionType ON tblProcessActionType.ProcessActionTypeID = tblCaseProcessAction.ProcessActionTypeID WHERE tblCaseProcessAction.CaseID = c.CaseID ) AS INNERRESULT ) AS OUTERRESULT ) AS FINALRESULT ) AS RESULT ORDER BY RowLength DESC ) AS ActiveProcessNames " & _
     "      ,ISNULL((Select SUM(AmountOutstanding) FROM tblCaseFee WITH(NOLOCK) WHERE CaseID = c.CaseID AND Assessed = 1), 0.00) as Fees	 " &
     "	,s.UserDefinedCode	 " &
     "	,s.StatuteLongDescription	" &
    "	,ISNULL((SELECT TOP 1	 " &
     "		CAST(ce.CaseStartDateTime as varchar(25)) + '|' +			 " &
     "ISNULL(et.EventTypeCode, '?') + '|' +		 " &
     "	 ISNULL(et.EventTypeDescription, '?')		 " &
     " FROM tblCaseEvent ce with (nolock)	 " &
     "	    LEFT OUTER JOIN tblEventType et with (nolock) ON ce.CaseEventTypeID=et.EventTypeID				" &
     "INNER JOIN tblEvent e with (nolock) ON ce.EventID = e.EventID      " &
     " LEFT OUTER JOIN tblCourtTypeCourtResult ctcr WITH (NOLOCK) ON c.CourtTypeID = ctcr.CourtTypeID AND ce.CourtResult = ctcr.CourtResult" &
     "		  WHERE 		  " &
     "	e.StartDateTime >= @date AND		  " &
     "	ce.CaseID = c.caseID AND		  " &
     "	ISNULL(ctcr.Disposed,0) = 0		  " &
     "ORDER BY ce.CaseStartDateTime), '')" &
     " AS EventInfo," &
      "		  ISNULL((SELECT TOP 1 CitationNumber FROM tblCitation WITH (NOLOCK) WHERE CitationID=cc.CitationID),'') CitationNumber" & _
     "	 FROM	 " &
     "	tblCase c with (nolock)	 " &
     "	LEFT OUTER JOIN tblCaseCharge cc with (nolock)	 " &
     "		ON c.CaseID=cc.CaseID	 " &
     "	LEFT OUTER JOIN tblCaseParty cp WITH (NOLOCK)	 " &
     "		ON c.CaseID=cp.CaseID AND c.FirstDefendantID=cp.PartyID	 " &
     "	LEFT OUTER JOIN tblCasePartyType cpt WITH (NOLOCK)	 " &
     "		ON c.CourtTypeID=cpt.CourtTypeID AND cp.CasePartyType=cpt.CasePartyType	 " &
     "	LEFT OUTER JOIN tblStatute s with (nolock)	    " &
     "ON s.StatuteID = 	    (	      " &
     "SELECT 	        " &
     "CASE cc.ChargePhase	          " &
     "WHEN 'I' THEN cc.InitialStatuteID	          " &
     "WHEN 'P' THEN cc.ProsecutorStatuteID	          WHEN 'C' THEN cc.CourtStatuteID	          ELSE cc.StatuteID	        END	     ) 	" &
     " WHERE	 " &
     "	c.CaseID IN (SELECT DISTINCT CaseID FROM tblCaseParty with (nolock) WHERE PartyID=@PartyID AND CasePartyType <> 'VICT' ) 	 " &
     "	AND c.CaseID <> @CaseID AND c.CourtTypeID IN (@CourtTypeIDs)	" &
     " ORDER BY	 " &
     "	 c.CaseOpenDate Desc, c.CaseNumber"

    ''' <summary>
    ''' Web form of the history query: same columns minus ActiveProcessNames and CitationNumber. The
    ''' %%WHERECLAUSE%% token must be replaced with real SQL before the text can run. The extra
    ''' joins to tblParty (p) and tblCourtType (ct) add no selected columns, so they are there for
    ''' the substituted where clause to use.
    ''' </summary>
    Private Const _sqlWebCaseHistory As String = _
       "SELECT DISTINCT	 " &
                 "	 c.CaseID	 " &
                 "	,c.CaseNumber	 " &
                 "	,cpt.Description CasePartyType	 " &
                 "	,c.SentToCollectionDate	 " &
                 "	,dbo.fnGetLookupDescription(c.CaseStatus,'CaseStatus') As CaseStatus	 " &
                 "	,dbo.fnGetLookupDescription(cc.CourtActionTaken,'CourtActionTaken') As CourtActionTaken	 " &
                 "	,c.CaseOpenDate	 " &
                 "	,c.ActiveProcess " &
                 "  ,ISNULL((Select SUM(AmountOutstanding) FROM tblCaseFee WITH(NOLOCK) WHERE CaseID = c.CaseID AND Assessed = 1), 0.00) as Fees	 " &
                 "	,s.UserDefinedCode	 " &
                 "	,s.StatuteLongDescription	" &
                "	,ISNULL((SELECT TOP 1	 " &
                 "		CAST(ce.CaseStartDateTime as varchar(25)) + '|' +			 " &
                 "ISNULL(et.EventTypeCode, '?') + '|' +		 " &
                 "	 ISNULL(et.EventTypeDescription, '?')		 " &
                 " FROM tblCaseEvent ce with (nolock)	 " &
                 "	    LEFT OUTER JOIN tblEventType et with (nolock) ON ce.CaseEventTypeID=et.EventTypeID				" &
                 "INNER JOIN tblEvent e with (nolock) ON ce.EventID = e.EventID      " &
                 " LEFT OUTER JOIN tblCourtTypeCourtResult ctcr WITH (NOLOCK) ON c.CourtTypeID = ctcr.CourtTypeID AND ce.CourtResult = ctcr.CourtResult" &
                 "		  WHERE 		  " &
                 "	e.StartDateTime >= @date AND		  " &
                 "	ce.CaseID = c.caseID AND		  " &
                 "	ISNULL(ctcr.Disposed,0) = 0		  " &
                 "ORDER BY ce.CaseStartDateTime), '')" &
                 " AS EventInfo" &
                 "	 FROM	 " &
                 "	tblCase c with (nolock)	 " &
                 "	LEFT OUTER JOIN tblCaseCharge cc with (nolock)	 " &
                 "		ON c.CaseID=cc.CaseID	 " &
                 "	LEFT OUTER JOIN tblCaseParty cp WITH (NOLOCK)	 " &
                 "		ON c.CaseID=cp.CaseID AND c.FirstDefendantID=cp.PartyID	 " &
                 "	LEFT OUTER JOIN tblParty p WITH (NOLOCK)	 " &
                 "		ON c.FirstDefendantID=p.PartyID	 " &
                 "	LEFT OUTER JOIN tblCourtType ct WITH (NOLOCK)	 " &
                 "		ON c.CourtTypeID=ct.CourtTypeID	 " &
                 "	LEFT OUTER JOIN tblCasePartyType cpt WITH (NOLOCK)	 " &
                 "		ON c.CourtTypeID=cpt.CourtTypeID AND cp.CasePartyType=cpt.CasePartyType	 " &
                 "	LEFT OUTER JOIN tblStatute s with (nolock)	    " &
                 "ON s.StatuteID = 	    (	      " &
                 "SELECT 	        " &
                 "CASE cc.ChargePhase	          " &
                 "WHEN 'I' THEN cc.InitialStatuteID	          " &
                 "WHEN 'P' THEN cc.ProsecutorStatuteID	          WHEN 'C' THEN cc.CourtStatuteID	          ELSE cc.StatuteID	        END	     ) 	" &
                 " %%WHERECLAUSE%%	 " &
                  "ORDER BY	 " &
                 "	 c.CaseOpenDate Desc, c.CaseNumber"
#End Region

#Region " Defendant Lookup "

    Public Property SkipExcludeFeesCheckForPaymentPlanStatus() As List(Of String)
        Get
            Return _SkipExcludeFeesCheckForPaymentPlanStatus
        End Get
        Set(ByVal value As List(Of String))
            _SkipExcludeFeesCheckForPaymentPlanStatus = value
        End Set
    End Property

    ''' <summary>
    ''' The getter is just BookingNumber. The setter always stores the number, then asks the service
    ''' for a party with that booking number. Only when one is found is it set on the first
    ''' defendant and BookingNumberAndLookupChanged raised; otherwise nothing else changes and no
    ''' event fires.
    ''' </summary>
    Public Property BookingNumberJailPartyLookup() As String
        Get
            Return BookingNumber
        End Get
        Set(ByVal value As String)
            BookingNumber = value
            Dim foundParty As cParty = GlobalClass.GetPartyFromSvcByBookingNumber(value)
            If foundParty IsNot Nothing Then
                Dim defendant As cCaseParty = FirstDefendant
                ' With no first defendant yet, a new case party of type "DEF" is created so the
                ' found party has somewhere to go.
                If defendant Is Nothing Then defendant = CaseParties.CreateNew("DEF")
                defendant.Party = foundParty
                RaiseEvent BookingNumberAndLookupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' BookingNumber is set before ProcessJailData is called, so that routine already sees the new
    ''' number on the case it is given.
    ''' </summary>
    Public Property BookingNumberJailCaseLookup() As String
        Get
            Return BookingNumber
        End Get
        Set(ByVal value As String)
            BookingNumber = value
            GlobalClass.ProcessJailData(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Reads as an empty string when there is no first defendant or it has no Party. Setting it
    ''' never writes an SSN onto the case. It only replaces the first defendant's Party with the one
    ''' the service finds for that SSN, and raises FirstDefendantDLNumberChanged. When no party is
    ''' found, nothing changes.
    ''' </summary>
    Public Property FirstDefendantSSN() As String
        Get
            Dim result As String = ""
            Dim defendant As cCaseParty = FirstDefendant
            If defendant IsNot Nothing AndAlso defendant.Party IsNot Nothing Then result = defendant.Party.SSN
            Return result
        End Get
        Set(ByVal value As String)
            Dim foundParty As cParty = GlobalClass.GetPartyFromSvcBySSN(value)
            If foundParty IsNot Nothing Then
                Dim defendant As cCaseParty = FirstDefendant
                If defendant Is Nothing Then defendant = CaseParties.CreateNew("DEF")
                defendant.Party = foundParty
                RaiseEvent FirstDefendantDLNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Additional Properties For Displaying "


    ''' <summary>
    ''' Books the case on an event of a set day dt. The level is taken from the first charge whose
    ''' current statute has CaseEventRequired of 3 or more; if no charge qualifies it stays 0,
    ''' unlike the parameterless overload. Only the first court-type event type in
    ''' GlobalClass.CourtTypeEventTypes that matches either rule below is scheduled. So an
    ''' auto-schedule entry listed before the requested eventTypeID wins over it.
    ''' </summary>
    Public Sub CheckAndSetEventIfNeeded(ByVal dt As DateTime, Optional ByVal eventTypeID As Integer = 0)
        ' For a Date, = Nothing compares with the default value, so an unset date falls back to
        ' the first-available search and eventTypeID is then ignored.
        If dt = Nothing Then
            CheckAndSetEventIfNeeded()
            Exit Sub
        End If
        ' Check to see if the any of the charges on the case requires an event to be set and if so, set the next event.
        Dim requiredCaseEventLevel As Short = 0
        For Each charge As cCaseCharge In CaseCharges
            If charge.CurrentPhaseStatute IsNot Nothing Then
                If charge.CurrentPhaseStatute.CaseEventRequired >= 3 Then
                    requiredCaseEventLevel = charge.CurrentPhaseStatute.CaseEventRequired
                    Exit For
                End If
            End If
        Next
        For Each cte As cCourtTypeEventType In GlobalClass.CourtTypeEventTypes
            ' An explicit eventTypeID is honoured whatever its AutoSchedule or CaseEventRequired
            ' values, as long as it belongs to this case's court type.
            If cte.CourtTypeID = CourtTypeID AndAlso eventTypeID > 0 AndAlso cte.EventTypeID = eventTypeID Then
                AutoScheduleEventType(cte, dt)
                Exit For
            Else
                ' Without an explicit match, the type must auto-schedule and have the same level.
                ' For example, eventTypeID 0 and no charge at 3 or above gives level 0, so the
                ' first auto-scheduling type for this court with CaseEventRequired 0 is booked on
                ' dt.
                If cte.CourtTypeID = CourtTypeID AndAlso cte.AutoSchedule > 0 AndAlso cte.CaseEventRequired = requiredCaseEventLevel Then
                    AutoScheduleEventType(cte, dt)
                    Exit For
                End If
            End If
        Next cte
    End Sub

    ''' <summary>
    ''' Does nothing unless some charge's current statute needs level 3 or more, so level-0 event
    ''' types are never booked from here. No date is passed, so AutoScheduleEventType searches for
    ''' the next event with room from the base date on.
    ''' </summary>
    Public Sub CheckAndSetEventIfNeeded()

        ' Check to see if the any of the charges on the case requires an event to be set and if so, set the next event.
        Dim requiredCaseEvent As Boolean = False
        Dim requiredCaseEventLevel As Short = 0
        For Each charge As cCaseCharge In CaseCharges
            If charge.CurrentPhaseStatute IsNot Nothing Then
                If charge.CurrentPhaseStatute.CaseEventRequired >= 3 Then
                    requiredCaseEventLevel = charge.CurrentPhaseStatute.CaseEventRequired
                    requiredCaseEvent = True
                    Exit For
                End If
            End If
        Next
        If Not requiredCaseEvent Then Exit Sub

        For Each cte As cCourtTypeEventType In GlobalClass.CourtTypeEventTypes
            If cte.CourtTypeID = CourtTypeID AndAlso cte.AutoSchedule > 0 AndAlso cte.CaseEventRequired = requiredCaseEventLevel Then
                AutoScheduleEventType(cte)
                Exit For
            End If
        Next cte

    End Sub

    ''' <summary>
    ''' Builds one of two SELECT TOP 1 queries on tblEvent, loads the row and books the case on it.
    ''' The base date is the database's current time, replaced by the arrest date of the first
    ''' charge that has one. Both branches put the date into the SQL as invariant yyyyMMdd text, so
    ''' the comparison does not depend on the machine's culture.
    ''' </summary>
    Private Sub AutoScheduleEventType(ByRef CourtTypeEventType As cCourtTypeEventType, Optional ByVal setDate As Date = Nothing)
        Dim dt As Date = GlobalClass.Database.GetCurrentDateTime
        If CaseCharges.Count > 0 Then
            For Each charge As cCaseCharge In CaseCharges
                ' Charges are scanned in collection order, and the first non-default arrest date
                ' wins even if a later charge's arrest date is earlier.
                If charge.ArrestDate <> Nothing Then
                    dt = charge.ArrestDate
                    Exit For
                End If
            Next
        End If
        Using nextEv As New cEvent(_DB, GlobalClass)
            Dim sql As New Text.StringBuilder

            ' No fixed day, so search from the base date plus DaysOffset. For example, an offset
            ' of 14 admits events starting on or after the day 14 days past the arrest, from
            ' midnight. Full events are skipped. Among the rest, the earliest start is taken, and
            ' on a tie the one with fewer cases scheduled.
            If setDate = Nothing Then
                ' The date goes in as yyyyMMdd with no time, so any event on the first allowed day
                ' qualifies. An EventCountMax of 0 means no limit.
                sql.Append("SELECT TOP 1 * FROM tblEvent WITH (NOLOCK) WHERE active=1 and EventTypeID=" & CourtTypeEventType.EventTypeID.ToString & " AND (EventCountMax=0 OR EventCountScheduled<EventCountMax) AND StartDateTime>='" & dt.AddDays(CourtTypeEventType.DaysOffset).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'")
                ' NoAutoSchedule and AutoScheduleFirstAvailable add no judge filter.
                ' AutoScheduleCaseJudge filters by the case's judge only when JudgeID is above 0;
                ' with no judge, any judge's event can be picked.
                Select Case CourtTypeEventType.AutoSchedule
                    Case CourtConstants.AutoScheduleCaseEventType.NoAutoSchedule
                    Case CourtConstants.AutoScheduleCaseEventType.AutoScheduleFirstAvailable
                    Case CourtConstants.AutoScheduleCaseEventType.AutoScheduleCaseJudge
                        If JudgeID > 0 Then sql.Append(" AND JudgeID=" & JudgeID.ToString)
                    Case CourtConstants.AutoScheduleCaseEventType.AutoScheduleAssignedJudges
                        ' The IN list is seeded with 0, so events with JudgeID 0 still qualify and
                        ' the list is valid even when no judge is active. Active judges 12 and 15
                        ' give " AND JudgeID IN (0,12,15)". When the court type has no judges at
                        ' all, no filter is added.
                        If CourtType.Judges.Count > 0 Then
                            sql.Append(" AND JudgeID IN (0")
                            For Each judge As cPartyJudge In CourtType.Judges
                                If judge.Active = True Then sql.Append("," & judge.PartyID.ToString)
                            Next
                            sql.Append(")")
                        End If
                End Select

                sql.Append(" ORDER BY StartDateTime, EventCountScheduled")
            Else


                ' A fixed day limits the search to events of the type starting between 00:00:00
                ' and 23:59:59 on that day. Capacity and judge filters are not applied here, so a
                ' full event can still be picked.
                sql.Append("SELECT TOP 1 * FROM tblEvent WITH (NOLOCK) WHERE active=1 and EventTypeID=" & CourtTypeEventType.EventTypeID.ToString & " AND StartDateTime>='" & setDate.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00' and StartDateTime <='" & setDate.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59'")
                sql.Append(" ORDER BY StartDateTime, EventCountScheduled")
            End If

            nextEv.Load(sql.ToString)
            ' A case event is added only when the loaded event has a positive EventID and the case
            ' is not already on that event. Calling again for the same event therefore does not
            ' book it twice or raise its counts again.
            If nextEv.EventID > 0 AndAlso CaseEvents.GetByEventID(nextEv.EventID) Is Nothing Then
                ' The new case event is saved before the event's counts change. Each booking adds
                ' one to both EventCountScheduled and DefendantCountScheduled. The saved
                ' EventCountScheduled is what the capacity test (EventCountMax) checks on later
                ' first-available searches.
                With CaseEvents.CreateNew
                    .EventID = nextEv.EventID
                    .CaseEventTypeID = nextEv.EventTypeID
                    .CaseStartDateTime = nextEv.StartDateTime
                    .Save()
                End With
                nextEv.EventCountScheduled += 1
                nextEv.DefendantCountScheduled += 1
                nextEv.Save()
            End If
        End Using
    End Sub

#End Region

#Region " Case Related Object Like Parties, Charges, etc "

#Region " Property FirstChargeDisposition "
    ''' <summary>
    ''' Gives the court action description of the first item in CaseCharges. It returns "Charge Not
    ''' Found" when there are no charges, or when reading Items(0) throws, since that exception is
    ''' caught and dropped.
    ''' </summary>
    Public ReadOnly Property FirstChargeDisposition() As String
        Get
            Dim disp As String = "Charge Not Found"
            Dim charge As cCaseCharge = Nothing
            If CaseCharges.Count > 0 Then
                Try
                    charge = CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If
            If charge IsNot Nothing Then disp = charge.CourtActionTakenDescription
            Return disp
        End Get
    End Property
#End Region

#End Region

End Class
