' Partial class cCase adds case-level logic on top of cBaseCase. It reopens closed cases whose
' charges are not all disposed, resolves the case style and its format, and works out whether a
' VOR is required. It reads and writes the network of related-case records that link codefendant
' cases, opening other cases through GlobalClass.OpenGlobalCase. It also offers filtered lookups
' over the case's recordings, events and charges. Scheduling runs as a chain: ScheduleCaseEvent
' calls CheckToScheduleCaseEvent, which asks GetPersonalEventsConflictingWithEvent for overlapping
' personal events of active parties and may prompt the user or require an override before anything
' is saved.
Option Explicit On
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports FENRIZA.FDF

Partial Public Class cCase
	Inherits cBaseCase
	Implements ElvaRo.IRightsSupport
	Implements IPurgeItem
	Implements IImageParent
	Implements IImageClass

#Region "Properties"

#Region "Case Properties"

	''' <summary>
	''' Only acts on a case whose status is "CLOS". The loop sets the flag as soon as it finds any
	''' charge that is not disposed, and that flag alone reopens the case and clears its close date.
	''' A closed case with no charges stays closed.
	''' </summary>
	Public Sub OpenCaseIfNotAllChargesDisposed()
		If CaseStatus = "CLOS" Then
			Dim hasCourtActionTaken As List(Of cLookup) = (From x In GlobalClass.Lookups Where String.Compare(x.LookupGroup, "courtactiontaken" & Me.CourtTypeCode, True) = 0).ToList
			If hasCourtActionTaken.Count = 0 Then hasCourtActionTaken = (From x In GlobalClass.Lookups Where String.Compare(x.LookupGroup, "courtactiontaken", True) = 0).ToList
			Dim strDispositionCounted As String = String.Empty
			Dim courtActionTakenLook As cLookup = Nothing
			Dim completelyDismissed As Boolean = False
			For Each cc As cCaseCharge In Me.CaseCharges
				If cc.ChargeIsDisposed = False Then
					completelyDismissed = True
					Exit For
				End If
			Next
			If completelyDismissed = True Then
				CaseStatus = "OPEN"
				Me.CaseCloseDate = Nothing
			End If
		End If
	End Sub

	''' <summary>
	''' ClearConsolidationIDS empties these lists and the mapping below in place rather than
	''' replacing them, so anyone holding a reference to one of them sees it emptied.
	''' </summary>
	Public Property ConsolidationCasePartyIDS As List(Of Integer)
		Get
			Return _ConsolidationCasePartyIDS
		End Get
		Set(value As List(Of Integer))
			_ConsolidationCasePartyIDS = value
		End Set
	End Property
	Public Property ConsolidationCaseDocketIDs As List(Of Integer)
		Get
			Return _ConsolidationCaseDocketIDs
		End Get
		Set(value As List(Of Integer))
			_ConsolidationCaseDocketIDs = value
		End Set
	End Property
	Public Property ConsolidationCaseChargeIDs As List(Of Integer)
		Get
			Return _ConsolidationCaseChargeIDs
		End Get
		Set(value As List(Of Integer))
			_ConsolidationCaseChargeIDs = value
		End Set
	End Property
	Public Property ConsolidationCaseBondIDs As List(Of Integer)
		Get
			Return _ConsolidationCaseBondIDs
		End Get
		Set(value As List(Of Integer))
			_ConsolidationCaseBondIDs = value
		End Set
	End Property
	Public Property ConsolidationCaseProcessActionIDs As List(Of Integer)
		Get
			Return _ConsolidationCaseProcessActionIDs
		End Get
		Set(value As List(Of Integer))
			_ConsolidationCaseProcessActionIDs = value
		End Set
	End Property
	Public Property ConsolidationCaseCasePartyTypeMapping As SortedList(Of Integer, String)
		Get
			Return _ConsolidationCaseCasePartyTypeMapping
		End Get
		Set(value As SortedList(Of Integer, String))
			_ConsolidationCaseCasePartyTypeMapping = value
		End Set
	End Property
	''' <summary>
	''' Calls Clear on each of the six collections without a null check, so all of them must already
	''' be assigned.
	''' </summary>
	Public Sub ClearConsolidationIDS()
		ConsolidationCasePartyIDS.Clear()
		ConsolidationCaseDocketIDs.Clear()
		ConsolidationCaseChargeIDs.Clear()
		ConsolidationCaseBondIDs.Clear()
		ConsolidationCaseProcessActionIDs.Clear()
		ConsolidationCaseCasePartyTypeMapping.Clear()
	End Sub
	Public Property ConsolidationDocketDateToUse As ConsolidationDocketdate
		Get
			Return _ConsolidationDocketDateToUse
		End Get
		Set(value As ConsolidationDocketdate)
			_ConsolidationDocketDateToUse = value
		End Set
	End Property
	Public Property Consolidating As Boolean
		Get
			Return _Consolidating
		End Get
		Set(value As Boolean)
			_Consolidating = value
		End Set
	End Property

	''' <summary>
	''' The case type and the charges are consulted only for a saved case (CaseID &gt; 0). The first
	''' charge that requires a VOR ends the loop. If nothing has set the result by then, it falls
	''' back to whether CaseSecurity equals the VORRequired security constant, which is the only
	''' test applied to an unsaved case.
	''' </summary>
	Public ReadOnly Property VORRequired As Boolean
		Get
			VORRequired = False
			If CaseID > 0 Then
				Dim ct As cCaseType = (From x In GlobalClass.CaseTypes Where x.CaseTypeID = Me.CaseTypeID).FirstOrDefault
				If ct IsNot Nothing Then VORRequired = ct.VORRequired
				If VORRequired = False Then
					For Each cc As cCaseCharge In Me.CaseCharges
						VORRequired = cc.VORRequired
						If VORRequired = True Then Exit For
					Next
				End If
			End If
			If VORRequired = False Then VORRequired = Me.CaseSecurity = CourtConstants.CaseSecurity.VORRequired
		End Get
	End Property

	''' <summary>
	''' A non-empty format on the case type wins. Otherwise the court type's format is returned even
	''' if it is empty, and an empty string is returned only when neither type is set.
	''' </summary>
	Public Function GetCaseStyleFormat() As String
		If CaseType IsNot Nothing AndAlso Not String.IsNullOrEmpty(CaseType.CaseStyleFormat) Then
			Return CaseType.CaseStyleFormat
		ElseIf CourtType IsNot Nothing Then
			Return CourtType.CaseStyleFormat
		Else
			Return String.Empty
		End If
	End Function

	''' <summary>
	''' While SuppressDirty is set, the getter returns the stored style unchanged. Otherwise a blank
	''' stored style is replaced by the generated one: with UseParentCaseStyle it is written into
	''' the base property so later reads see it, and without that setting it is returned without
	''' being stored.
	''' </summary>
	Public Overrides Property CaseStyle As String
		Get
			If Not SuppressDirty Then
				If MyBase.CaseStyle.Trim().Length = 0 Then
					If GlobalClass.Settings.UseParentCaseStyle Then
						MyBase.CaseStyle = GetCaseStyle
					Else
						Return GetCaseStyle
					End If
				End If
			End If
			Return MyBase.CaseStyle
		End Get
		Set(value As String)
			' Assignments are ignored entirely unless UseParentCaseStyle is on. A value that
			' differs case-insensitively from the stored one is pushed to the child cases before
			' it is stored, unless SuppressDirty is set.
			If GlobalClass.Settings.UseParentCaseStyle Then
				If Not SuppressDirty Then
					If String.Compare(value, MyBase.CaseStyle, True) <> 0 Then
						If GlobalClass.Settings.UseParentCaseStyle Then Me.RelatedCases.UpdateCaseStyleInChildCases(value)
					End If
				End If
				MyBase.CaseStyle = value
			End If
		End Set
	End Property

	''' <summary>
	''' Built once and cached in _allRelatedCases, and nothing here resets it. Each relation row
	''' that involves this case contributes its other end, and this case's own ID and duplicates are
	''' skipped. Every ID found is opened through OpenGlobalCase.
	''' </summary>
	Public ReadOnly Property AllRelatedCases As List(Of cCase)
		Get
			If _allRelatedCases Is Nothing Then
				_allRelatedCases = New List(Of cCase)
				Dim allRels As New List(Of Integer)
				Using cRels As New cRelatedCases(Me._DB, _GlobalClass)
					' For CaseID 42 the filter becomes "WHERE 42 IN (ParentCaseID, ChildCaseID)",
					' which matches rows where the case sits on either side.
					cRels.Load(String.Format("SELECT {0} FROM {1} WHERE {2} IN (ParentCaseID, ChildCaseID)", cRels.GetCSVListofDBFields, cRels.GetTableName, Me.CaseID))
					' The condition holds only when exactly one row was found. In that case the
					' set is reloaded as every row sharing that row's ParentCaseID, so cases
					' linked through the same parent are picked up too.
					If Not cRels.Count <> 1 Then
						Dim parentID As Integer = cRels.ElementAt(0).ParentCaseID
						cRels.Load(String.Format("SELECT {0} FROM {1} WHERE ParentCaseID = {2}", cRels.GetCSVListofDBFields, cRels.GetTableName, parentID))
					End If
					For Each crel As cRelatedCase In cRels
						If Me.CaseID <> crel.ParentCaseID AndAlso allRels.Contains(crel.ParentCaseID) = False Then allRels.Add(crel.ParentCaseID)
						If Me.CaseID <> crel.ChildCaseID AndAlso allRels.Contains(crel.ChildCaseID) = False Then allRels.Add(crel.ChildCaseID)
					Next
				End Using
				For Each relatedCaseID As Integer In allRels
					Dim c As cCase = GlobalClass.OpenGlobalCase(relatedCaseID)
					_allRelatedCases.Add(c)
				Next
			End If
			Return _allRelatedCases
		End Get
	End Property

	''' <summary>
	''' Zero means not yet known. ParentCodefendantCase fills it from this case's related-case
	''' records the first time it is read.
	''' </summary>
	Public Property CodefendantBaseCaseID As Integer
	Public ReadOnly Property ParentCodefendantCase As cCase
		Get
			If _parentCodefendantCase Is Nothing Then
				If CodefendantBaseCaseID = 0 Then
					' The relation code comes from the "caserelationshiptype" lookup with key
					' "parent", falling back to "PARENT CASE". This matches the code written on
					' this case's side by CreateRelatedCaseRecordsForCodefendantCases. The base
					' case is that row's ChildCaseID.
					Dim parentCodefendantRelationType As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower() = "caserelationshiptype" AndAlso x.LookupKey.ToLower = "parent").FirstOrDefault
					Dim parentCodefendantRelationTypeCode As String = If(parentCodefendantRelationType Is Nothing, "PARENT CASE", parentCodefendantRelationType.Code)
					Dim parentCodefendantRelated As cRelatedCase = (From x In Me.RelatedCases Where x.Relation = parentCodefendantRelationTypeCode).FirstOrDefault
					If parentCodefendantRelated IsNot Nothing Then CodefendantBaseCaseID = parentCodefendantRelated.ChildCaseID
				End If

				If CodefendantBaseCaseID > 0 Then
					' A base case that is already open is returned from OpenCases without being
					' cached, so each read looks it up again. Only a case opened here is kept in
					' _parentCodefendantCase.
					If GlobalClass.OpenCases.Contains(CodefendantBaseCaseID) Then
						Return TryCast(GlobalClass.OpenCases.Item(CodefendantBaseCaseID), cGlobal.OpenCaseInfo).CaseObject
					Else
						_parentCodefendantCase = GlobalClass.OpenGlobalCase(CodefendantBaseCaseID)
					End If
				End If
			End If
			Return _parentCodefendantCase
		End Get
	End Property

	Public Sub CreateRelatedCaseRecordsForCodefendantCases(ByVal baseCaseID As Integer)

		' Does nothing for a zero or negative ID, for this case's own ID, or when the rights check
		' fails. The three relation codes come from the "caserelationshiptype" lookups with keys
		' child, parent and sibling, each with a hard-coded fallback code.
		If baseCaseID > 0 AndAlso baseCaseID <> Me.ID AndAlso GlobalClass.Database.CurrentUser.Rights.OnlyCanAccess("ChangeCourtTypeAndCaseTypeOnChildCase") Then
			Dim parentCodefendantRelationTypeCodeChildCase As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower() = "caserelationshiptype" AndAlso x.LookupKey.ToLower = "child").FirstOrDefault
			Dim parentCodefendantRelationTypeCodeChildCaseCode As String = If(parentCodefendantRelationTypeCodeChildCase Is Nothing, "CHILD", parentCodefendantRelationTypeCodeChildCase.Code)

			Dim parentCodefendantRelationTypeCode As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower() = "caserelationshiptype" AndAlso x.LookupKey.ToLower = "parent").FirstOrDefault
			Dim parentCodefendantRelationTypeCodeCode As String = If(parentCodefendantRelationTypeCode Is Nothing, "PARENT CASE", parentCodefendantRelationTypeCode.Code)

			Dim siblingRelationTypeCode As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower() = "caserelationshiptype" AndAlso x.LookupKey.ToLower = "sibling").FirstOrDefault
			Dim siblingRelationTypeCodeCode As String = If(siblingRelationTypeCode Is Nothing, "SIBLING CASE", siblingRelationTypeCode.Code)


			Dim baseCase As cCase = Nothing
			Try
				baseCase = GlobalClass.OpenGlobalCase(baseCaseID)
				If baseCase IsNot Nothing AndAlso baseCase.ID > 0 Then

					' Every record is looked up before it is created, so running the method again
					' for the same base case adds no duplicate rows. The link is written in both
					' directions: base to this case as child, and this case to base as parent.
					Dim parentChild As cRelatedCase = (From x In baseCase.RelatedCases Where x.ChildCaseID = Me.ID AndAlso x.Relation = parentCodefendantRelationTypeCodeChildCaseCode).FirstOrDefault
					If parentChild Is Nothing Then
						parentChild = baseCase.RelatedCases.CreateNew
						parentChild.ParentCaseID = baseCase.ID
						parentChild.ChildCaseID = Me.CaseID
						parentChild.Relation = parentCodefendantRelationTypeCodeChildCaseCode
						parentChild.Save()
					End If

					Dim childParent As cRelatedCase = (From x In Me.RelatedCases Where x.ChildCaseID = baseCase.CaseID AndAlso x.Relation = parentCodefendantRelationTypeCodeCode).FirstOrDefault
					If childParent Is Nothing Then
						childParent = Me.RelatedCases.CreateNew()
						childParent.ParentCaseID = Me.CaseID
						childParent.ChildCaseID = baseCase.CaseID
						childParent.Relation = parentCodefendantRelationTypeCodeCode
						childParent.Save()
					End If

					Dim siblingCase As cCase = Nothing
					Dim caseRelation As cRelatedCase = Nothing

					' Each other child of the base case gets a pair of sibling rows, one held by
					' the sibling and one held by this case.
					For Each chldCase As cRelatedCase In baseCase.RelatedCases
						If chldCase.ChildCaseID <> Me.CaseID AndAlso chldCase.Relation = parentCodefendantRelationTypeCodeChildCaseCode Then 'CHILD CASE
							siblingCase = Nothing
							Try
								siblingCase = GlobalClass.OpenGlobalCase(chldCase.ChildCaseID)
								If siblingCase IsNot Nothing AndAlso siblingCase.CaseID > 0 Then
									caseRelation = (From x In siblingCase.RelatedCases Where x.ChildCaseID = Me.ID AndAlso x.Relation = siblingRelationTypeCodeCode).FirstOrDefault
									If caseRelation Is Nothing Then
										caseRelation = siblingCase.RelatedCases.CreateNew
										caseRelation.ParentCaseID = siblingCase.CaseID
										caseRelation.ChildCaseID = Me.ID
										caseRelation.Relation = siblingRelationTypeCodeCode
										caseRelation.Save()
									End If

									caseRelation = (From x In Me.RelatedCases Where x.ChildCaseID = siblingCase.ID AndAlso x.Relation = siblingRelationTypeCodeCode).FirstOrDefault
									If caseRelation Is Nothing Then
										caseRelation = Me.RelatedCases.CreateNew()
										caseRelation.ParentCaseID = Me.CaseID
										caseRelation.ChildCaseID = siblingCase.ID
										caseRelation.Relation = siblingRelationTypeCodeCode
										caseRelation.Save()
									End If
								End If
							Finally
								' Each sibling is closed as soon as its rows are written, and the
								' base case is closed in the outer Finally, so cases opened here
								' do not stay open even when a save throws.
								If siblingCase IsNot Nothing Then GlobalClass.CloseGlobalCase(siblingCase, False)
							End Try
						End If
					Next
				End If
			Finally
				If baseCase IsNot Nothing Then GlobalClass.CloseGlobalCase(baseCase, False)
			End Try
		End If
	End Sub

	''' <summary>
	''' Gets the first case recording matching a type code or a case redemption.
	''' </summary>
	''' <param name="typeCode">Pass in the type code value for the type of recording to look for or leave null/blank to get the first recording, sorted by ascending, disregarding type.</param>
	''' <param name="sortAscending">Decides whether the recordings are sorted ascending (True) or descending (False) by recording date before finding first matching type.</param>
	''' <param name="caseRedemptionID">Gets a recording for a specific case redemption</param>
	''' <returns>The first recording (sorted by ascending or descending based upon boolean passed in) matching any type code or the one that matches the type code.</returns>
	Public Function GetRecording(ByVal typeCode As String, ByVal sortAscending As Boolean, Optional caseRedemptionID As Integer = 0) As cCaseRecording
		' A positive caseRedemptionID takes precedence and ignores typeCode completely. The sort
		' direction only decides whether the earliest or the latest RecordingDate comes first.
		If sortAscending Then
			If caseRedemptionID > 0 Then
				Return (From x In Me.CaseRecordings Where caseRedemptionID = x.CaseRedemptionID).OrderBy(Function(x) x.RecordingDate).FirstOrDefault
			Else
				Return (From x In Me.CaseRecordings Where String.IsNullOrEmpty(typeCode) OrElse x.RecordDocumentType = typeCode).OrderBy(Function(x) x.RecordingDate).FirstOrDefault
			End If
		Else
			If caseRedemptionID > 0 Then
				Return (From x In Me.CaseRecordings Where caseRedemptionID = x.CaseRedemptionID).OrderByDescending(Function(x) x.RecordingDate).FirstOrDefault
			Else
				Return (From x In Me.CaseRecordings Where String.IsNullOrEmpty(typeCode) OrElse x.RecordDocumentType = typeCode).OrderByDescending(Function(x) x.RecordingDate).FirstOrDefault
			End If
		End If
	End Function

	''' <summary>
	''' Gets a case event for a specific type, using a comma-delimited list of codes for the event type.
	''' </summary>
	Public Function CaseEventByType(ByVal caseEventTypeCode As String, ByVal disposed As Boolean) As cCaseEvent
		' Codes are split on commas without trimming, so "A, B" produces " B" and matches nothing
		' coded "B". The first matching event is returned in collection order, not in date order.
		Dim eventTypeCodes As New HashSet(Of String)(caseEventTypeCode.Split(","c))
		' In VB, Nothing compares equal to String.Empty. True selects events whose
		' disposition is set, and False selects events with no disposition.
		Return (From x In Me.CaseEvents Where (x.CourtResult <> String.Empty) = disposed AndAlso eventTypeCodes.Contains(x.CaseEventTypeCode)).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first entry of CaseParty(partyType), or Nothing when there is none.
	''' </summary>
	Public Function CasePartyByPartyType(ByVal partyType As String) As cCaseParty
		Return Me.CaseParty(partyType).FirstOrDefault
	End Function

	Public Function ChargesByFinalPlea(finalPlea As String) As List(Of cCaseCharge)
		Return (From x As cCaseCharge In Me.CaseChargesOrdered Where x.CourtFinalPlea = finalPlea).ToList
	End Function

	Public Function ChargesByCourtActionTaken(courtActionTaken As String) As List(Of cCaseCharge)
		' Empty entries are dropped, so "A,,B" yields two codes. Entries are not trimmed. The
		' matches come back in ChargeCount order from CaseChargesOrdered.
		Dim arActionTaken As String() = courtActionTaken.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
		Return (From x As cCaseCharge In Me.CaseChargesOrdered Where arActionTaken.Contains(x.CourtActionTaken)).ToList
	End Function

	Public Function CaseChargesOrdered() As List(Of cCaseCharge)
		Return (From x In Me.CaseCharges Order By x.ChargeCount).ToList
	End Function
#End Region
#End Region


#Region "Methods"
	''' <summary>
	''' Returns Nothing when CheckToScheduleCaseEvent refuses, and in that case nothing is created
	''' or saved.
	''' </summary>
	Public Function ScheduleCaseEvent(pEvent As cEvent) As cCaseEvent
		Dim ce As cCaseEvent = Nothing
		If CheckToScheduleCaseEvent(pEvent) Then
			ce = Me.CaseEvents.CreateNew

			' For a case that is already saved, the new case event is first saved with just its
			' EventID while SuppressDirty is set. The Finally block restores the flag even if that
			' save fails.
			If Me.CaseID > 0 Then
				Try
					ce.SuppressDirty = True
					ce.EventID = pEvent.EventID
					ce.Save()
				Finally
					ce.SuppressDirty = False
				End Try
			End If
			ce.EventID = pEvent.EventID 'Since cases aren't saved after creating a hearing event, we have to save this again [for a reschedule of the hearing event] in order to get the right information on the reports.
			' Clearing CourtResult leaves the case event undisposed, so CaseEventByType with
			' disposed False will find it.
			ce.CourtResult = String.Empty
			' A start time already on the case event is kept; only an unset one takes the event's
			' start.
			If ce.CaseStartDateTime = Nothing Then
				ce.CaseStartDateTime = pEvent.StartDateTime
			End If

			ce.Save()
			' The event's scheduled count goes up by one and is saved each time a case event is
			' created here.
			pEvent.EventCountScheduled += 1
			pEvent.Save()
		End If
		Return ce
	End Function

	''' <summary>
	''' A Nothing event returns False. When conflicts exist, answering No refuses. Answering Yes
	''' schedules straight away for a user holding the "ScheduleEventWithPersonalConflict" right,
	''' and otherwise the result of the override form decides.
	''' </summary>
	Public Function CheckToScheduleCaseEvent(ByVal pEvent As cEvent) As Boolean
		Dim canBeScheduled As Boolean = False

		If pEvent IsNot Nothing Then
			Dim conflictingPersonalEvents As IEnumerable(Of cPersonalEvent) = GetPersonalEventsConflictingWithEvent(pEvent)

			If conflictingPersonalEvents IsNot Nothing AndAlso conflictingPersonalEvents.Count > 0 Then
				Dim partyNames As String = String.Join(Environment.NewLine, conflictingPersonalEvents.Select(Function(x) cParty.GetPartyDisplayName(x.PartyID)))
				Dim msg As String = String.Format("The following parties have conflicting personal events with the selected event on {0} at {1}:{2}{3}{4}", pEvent.StartDate, pEvent.StartTime, Environment.NewLine, Environment.NewLine, partyNames)
				msg &= String.Format("{0}{0}Do you want to schedule this event anyway?", Environment.NewLine)

				If GlobalClass.ShowMessageBox(msg, "Personal Event Conflict!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
					If Me._DB.CurrentUser.Rights.CanAccess("ScheduleEventWithPersonalConflict") Then
						canBeScheduled = True
					Else
						canBeScheduled = GlobalClass.ShowOverrideForm(Me.ToBaseItem, "Schedule Case Event with Conflicting Personal Event", "ScheduleEventWithPersonalConflict")
					End If
				End If
			Else 'If GetPersonalEventsConflictingWithEvent() returned no conflicting events...
				canBeScheduled = True
			End If
		End If

		Return canBeScheduled
	End Function

	Public Function GetPersonalEventsConflictingWithEvent(ByVal pEvent As cEvent) As IEnumerable(Of cPersonalEvent)
		Dim conflictingPersonalEvents As New List(Of cPersonalEvent)

		' load any existing personal events for each of the involved parties
		For Each partyOnCase As cCaseParty In Me.CaseParties
			' Only parties with no deactivate date are checked, and a fresh cPersonalEvents
			' collection is loaded for each party.
			If partyOnCase.DeactivateDate = Nothing Then
				Using personalEvents As New cPersonalEvents(GlobalClass.Database, GlobalClass)
					' Comparing with Nothing here means the event must have a start set, not the
					' default Date.
					If pEvent.StartDateTime > Nothing AndAlso personalEvents.GetPersonalEventsForPartyForDate(partyOnCase.PartyID, pEvent.StartDateTime) > 0 Then
						' Two intervals overlap unless one ends at or before the other begins, so
						' touching ends are not a conflict. For an event from 9:00 to 10:00, a
						' personal event from 10:00 to 11:00 is kept out, while one from 9:30 to
						' 10:30 is added.
						conflictingPersonalEvents.AddRange(personalEvents.Where(Function(p) Not (pEvent.EndDateTime <= p.StartDateTime OrElse pEvent.StartDateTime >= p.EndDateTime)).ToList())
					End If
				End Using
			End If
		Next

		Return conflictingPersonalEvents
	End Function

#End Region

End Class
