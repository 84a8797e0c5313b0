' Adds to the charge lazily cached display names for the arresting agency and the name at arrest,
' plus description lookups for the status and degree codes of the initial, prosecutor and court
' phases. A PropertyChanged handler keeps the attached citation, case fees, deferment dates and
' disposition judge in step with edits, runs the TCATS check, and then flags jail booking data for
' refresh when a court or sentencing field changes. Separate change handlers derive license
' suspension and probation end dates, stamp prosecutor dates and fill essential fact text from the
' chosen fact ID. Shared helpers normalize fractional lengths and query charge rows by restitution
' or citation.
Imports System.Data.Common
Imports FENRIZA.Utilities
Imports System.ComponentModel
Imports FENRIZA.Outcalls
Imports FENRIZA.iCal
Imports ElvaRo
Imports System.Reflection
Imports System.Data.SqlClient
Imports FENRIZA.BenchmarkTCATSAdapter
Imports FENRIZA.BenchmarkTCATSAdapter.BenchmarkTCATS_Core
Imports System.Threading

Partial Public Class cCaseCharge
	Inherits cBaseCaseCharge
	Implements IMultiSelectChildren

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	' Private Class variables.
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

	Public ReadOnly Property ArrestingAgencyDisplayName() As String
		Get
			' The name is cached in _arrestingAgencyDisplayName and looked up only while the cache
			' is empty. The ArrestingAgencyID setter clears the cache, so a new ID forces a fresh
			' lookup on the next read.
			If ArrestingAgencyID > 0 Then
				' If no agency matches the ID, the cache stays empty and the lookup is repeated on
				' every read.
				If _arrestingAgencyDisplayName.Length = 0 Then
					Dim ag = GlobalClass.PartyAgencies.GetByID(ArrestingAgencyID)
					If ag IsNot Nothing Then _arrestingAgencyDisplayName = ag.DisplayName
					ag = Nothing
				End If
			End If
			Return _arrestingAgencyDisplayName
		End Get
	End Property

	Public Overrides Property ArrestingAgencyID As Integer
		Get
			Return MyBase.ArrestingAgencyID
		End Get
		Set(value As Integer)
			' The cache is cleared before the new ID is stored so that the display name can never
			' describe the previous agency.
			_arrestingAgencyDisplayName = String.Empty
			MyBase.ArrestingAgencyID = value
		End Set
	End Property

	Public ReadOnly Property NameAtArrest() As String
		Get
			If ArrestPartyNameID > 0 Then
				' The name at arrest uses the same caching as the agency name: a cPartyName is
				' loaded for the ID, its display name is kept, and the object is disposed.
				If _nameAtArrest.Length = 0 Then
					Dim tmpPartyName As New cPartyName(_DB, GlobalClass)
					tmpPartyName.Load(ArrestPartyNameID)
					If tmpPartyName IsNot Nothing Then _nameAtArrest = tmpPartyName.DisplayName
					tmpPartyName.Dispose()
				End If
			End If
			Return _nameAtArrest
		End Get
	End Property

	Public Overrides Property ArrestPartyNameID As Integer
		Get
			Return MyBase.ArrestPartyNameID
		End Get
		Set(value As Integer)
			_nameAtArrest = String.Empty
			MyBase.ArrestPartyNameID = value
		End Set
	End Property

	Public ReadOnly Property InitialChargeStatusDescription As String
		Get
			Return GetChargeStatusDescription("I")
		End Get
	End Property

	Public ReadOnly Property ProsecutorChargeStatusDescription As String
		Get
			Return GetChargeStatusDescription("P")
		End Get
	End Property

	Public ReadOnly Property CourtChargeStatusDescription As String
		Get
			Return GetChargeStatusDescription("C")
		End Get
	End Property

	''' <summary>
	''' Maps a phase letter ("I", "P" or "C") to that phase's status code and to the lookup group of
	''' the same name, then returns the lookup's description. An unrecognized letter leaves both the
	''' code and the group empty, and a code with no matching lookup gives an empty string.
	''' </summary>
	Private Function GetChargeStatusDescription(ByVal pchargephase As String) As String
		Dim s As String = String.Empty
		Dim id As String = String.Empty
		Dim type As String = String.Empty
		Select Case pchargephase
			Case "I"
				id = InitialChargeStatus
				type = "InitialChargeStatus"
			Case "P"
				id = ProsecutorChargeStatus
				type = "ProsecutorChargeStatus"
			Case "C"
				id = CourtChargeStatus
				type = "CourtChargeStatus"
		End Select
		Dim chargestatus = GlobalClass.Lookups.GetByCodeLookupGroup(id, type)
		If chargestatus IsNot Nothing Then
			s = chargestatus.Description
		End If
		chargestatus = Nothing
		Return s
	End Function

	Public ReadOnly Property InitialChargeDegreeDescription As String
		Get
			Return GetChargeDegreeDescription("I")
		End Get
	End Property

	Public ReadOnly Property ProsecutorChargeDegreeDescription As String
		Get
			Return GetChargeDegreeDescription("P")
		End Get
	End Property

	Public ReadOnly Property CourtChargeDegreeDescription As String
		Get
			Return GetChargeDegreeDescription("C")
		End Get
	End Property

	''' <summary>
	''' Works like GetChargeStatusDescription, except that all three phases share the single
	''' "ChargeDegree" lookup group.
	''' </summary>
	Private Function GetChargeDegreeDescription(ByVal pchargephase As String) As String
		Dim s As String = String.Empty
		Dim id As String = String.Empty
		Select Case pchargephase
			Case "I"
				id = InitialChargeDegree
			Case "P"
				id = ProsecutorChargeDegree
			Case "C"
				id = CourtChargeDegree
		End Select
		Dim chargedegree = GlobalClass.Lookups.GetByCodeLookupGroup(id, "ChargeDegree")
		If chargedegree IsNot Nothing Then
			s = chargedegree.Description
		End If
		chargedegree = Nothing
		Return s
	End Function

	Public ReadOnly Property InitialChargeLevelDescription As String
		Get
			Return GetChargeLevelDescription("I")
		End Get
	End Property

	''' <summary>
	''' Handles each edit in three steps: field-specific side effects, then
	''' CheckPropertyChangeForTCATS, then the jail booking flag. Several branches assign other
	''' properties, and that can raise PropertyChanged again and re-enter this handler.
	''' </summary>
	Private Sub HandlePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged

		Select Case e.PropertyName
			Case "OffenseDate"
				' _UpdateCaseFees works as a one-shot flag: fees are updated on the next
				' OffenseDate change only, and then the flag is reset.
				If _UpdateCaseFees Then
					UpdateCaseFees(False, "")
					_UpdateCaseFees = False
				End If
				If Citation IsNot Nothing Then
					' Only a set offense date is copied, and only when the calendar day differs,
					' so a change in time alone leaves the citation untouched.
					If OffenseDate <> Nothing Then
						If Citation.ViolationDate.Date <> OffenseDate.Date Then
							Citation.ViolationDate = OffenseDate
						End If
					End If
				End If
				' Runs on every OffenseDate change, whether or not the one-shot fee flag was set.
				RecalculateCaseFeesDueDate()
			Case "ArrestingAgencyID"
				If Citation IsNot Nothing Then
					If Citation.AgencyID <> ArrestingAgencyID Then
						Citation.AgencyID = ArrestingAgencyID
					End If
				End If
				If ParentCase IsNot Nothing Then
					' Fees whose CaseChargeID matches this charge rebuild their disbursements with
					' the new agency in effect.
					For Each cf As cCaseFee In ParentCase.CaseFees
						If cf.CaseChargeID = CaseChargeID Then
							cf.CreateDisbursements(Nothing)
						End If
					Next
				End If
			Case "InitialStatuteID", "ProsecutorStatuteID", "CourtStatuteID"
				' The changed statute ID is read by name; a value of zero or less means that
				' phase's statute was cleared, and the citation is removed.
				If ElvaRo.Conversion.CIntFromObj(Me.FieldByName(e.PropertyName)) > 0 Then
					Dim s As cStatute = CurrentPhaseStatute
					' This Return leaves the whole handler, so it also skips the TCATS check and
					' the jail booking flag.
					If s Is Nothing Then
						Return
					End If
					If Citation Is Nothing AndAlso s.CitationRequired Then
						RaiseCitationNeeded()
					ElseIf Citation IsNot Nothing Then
						' The citation takes the statute of the latest phase that requires one,
						' checked court, then prosecutor, then initial. If no phase requires a
						' citation, the citation's statute is left unchanged, but the event is
						' still raised.
						If CourtStatute IsNot Nothing AndAlso CourtStatute.CitationRequired Then
							Citation.StatuteID = CourtStatuteID
						ElseIf ProsecutorStatute IsNot Nothing AndAlso ProsecutorStatute.CitationRequired Then
							Citation.StatuteID = ProsecutorStatuteID
						ElseIf InitialStatute IsNot Nothing AndAlso InitialStatute.CitationRequired Then
							Citation.StatuteID = InitialStatuteID
						End If
						RaiseCitationNeeded()
					Else
						' Reached only when there is no citation and the current statute does not
						' require one.
						SafeDeleteCitation(False)
					End If
					s = Nothing
				Else
					SafeDeleteCitation(False)
				End If

			Case "CaseID"
				' The citation follows the charge to its new case, except while CopyingCase is
				' set.
				If CitationID > 0 AndAlso Citation IsNot Nothing AndAlso CopyingCase = False Then Citation.CaseID = CaseID
			Case "ProsecutorDefermentType"
				' Clearing the type also clears the status and both dates. Setting a type stamps a
				' start date from the database clock when none is present.
				If ProsecutorDefermentType.Length = 0 Then
					ProsecutorDefermentStatus = String.Empty
					ProsecutorDefermentDate = Nothing
					ProsecutorDefermentEndDate = Nothing
				Else
					If ProsecutorDefermentDate = Nothing Then ProsecutorDefermentDate = _DB.GetCurrentDateTime
				End If
			Case "ProsecutorDefermentDate"
				' This mirrors the type rule: clearing the date clears the type, which re-enters
				' the handler and clears the status and end date as well.
				If ProsecutorDefermentDate = Nothing Then ProsecutorDefermentType = String.Empty
			Case "CourtActionTaken"
				If ParentCase IsNot Nothing AndAlso ParentCase.IsReadOnly = False Then
					If GlobalClass.Settings.AutoPopulateCourtPhaseDispositionJudge Then
						' A judge that is already set is never overwritten. Without one, an action
						' text fills the case's judge, and a blank action leaves the ID at zero.
						If DispositionJudgeID <= 0 Then
							If CourtActionTaken.Trim.Length > 0 Then
								DispositionJudgeID = ParentCase.JudgeID
							Else
								DispositionJudgeID = 0
							End If
						End If
					End If
				End If
		End Select

		CheckPropertyChangeForTCATS(sender, e)

		Select Case e.PropertyName
			' Any change to these court and sentencing fields marks the jail booking data for
			' update; JailBookingDataChanged sets the same flag from outside.
			Case "CourtActionTaken", "CourtDecisionDate", "ArrestingCaseNumber", "CreditTimeServedYears", "CreditTimeServedMonths", "CreditTimeServedDays",
				 "MinConfinementYears", "MinConfinementMonths", "MinConfinementDays", "MaxConfinementYears", "MaxConfinementMonths", "MaxConfinementDays",
				 "SuspendConfinementYears", "SuspendConfinementMonths", "SuspendConfinementDays",
				 "ProbationLengthYears", "ProbationLengthMonths", "ProbationLengthDays", "CourtStatuteNumber", "CourtStatuteDescription",
				 "SentenceImposedDate", "SentencingJudgeID", "SentenceStatus", "SentenceEffectiveDate", "SentenceNotes"
				_updateJailBookingData = True
		End Select
	End Sub

	Public Sub JailBookingDataChanged()
		_updateJailBookingData = True
	End Sub

	''' <summary>
	''' When the court type asks for it, this re-dates every unpaid, auto-assessed fee that is
	''' compared against the offense date and that belongs to the current-phase statute's fee list.
	''' Each matching fee takes the offense date as its effective date, gets a due date from the
	''' court type fee's default compliance days, and is saved.
	''' </summary>
	Private Sub RecalculateCaseFeesDueDate()
		If CurrentPhaseStatuteID > 0 AndAlso ParentCase IsNot Nothing Then
			If ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.RecalculateFeeDueDate Then
				If ParentCase.CaseFees IsNot Nothing AndAlso ParentCase.CaseFees.Count > 0 Then
					Dim CurrentPhase As cStatute = GlobalClass.Statutes(CurrentPhaseStatuteID)
					Dim CurrentPhaseStatutefees As cStatuteFees = CurrentPhase.StatuteFees
					For idxCaseFee As Integer = 0 To ParentCase.CaseFees.Count - 1
						Dim cf = ParentCase.CaseFees.ElementAt(idxCaseFee)
						Dim ctf = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(ParentCase.CourtType.CourtTypeID, cf.Fee.FeeID)
						If cf.AmountPaid = 0 AndAlso ctf IsNot Nothing AndAlso cf.Fee IsNot Nothing AndAlso cf.Fee.AutoAssess AndAlso cf.Fee.EffectiveDateCompareField.ToLower.Equals("offensedate") AndAlso CurrentPhaseStatutefees IsNot Nothing AndAlso CurrentPhaseStatutefees.Any(Function(sf) sf.FeeID = cf.Fee.FeeID) Then
							cf.EffectiveDate = OffenseDate
							' Comparing with "> Nothing" means later than DateTime.MinValue, that
							' is, an offense date is set. Without one, the effective date is reset
							' and the fee is not saved.
							If cf.EffectiveDate > Nothing Then
								cf.DueDate = cCaseFee.CalculateDueDate(OffenseDate, ctf.DefaultComplianceDays, GlobalClass, -1, -1)
								cf.Save()
							Else
								cf.EffectiveDate = Nothing
							End If
						End If
					Next
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Get a OBTSLengths object by the passed Years, Months and Days
	''' </summary>
	''' <param name="years">decimal</param>
	''' <param name="months">decimal</param>
	''' <param name="days">decimal</param>
	''' <returns>OBTSLengths object</returns>
	''' <remarks></remarks>
	Public Shared Function DetermineOBTSLengths(ByVal years As Decimal, ByVal months As Decimal, ByVal days As Decimal) As OBTSLengths
		' Normalizes a length into whole years, months under 12 and days under 30, using 12 months
		' per year and 30 days per month. Days are rounded up. For example, 1.5 years and 45 days
		' becomes 1 year 6 months 45 days, then 1 year 7 months 15 days. A total of zero or less
		' returns an empty OBTSLengths.
		Dim retData As New OBTSLengths
		If years + months + days > 0 Then
			Dim mo As String = months.ToString
			Dim ye As String = years.ToString
			Dim finalyears As Decimal = years
			Dim finalmonths As Decimal = months
			Dim finaldays As Decimal = days
			Dim totalyears As Integer = 0
			Dim totalmonths As Integer = 0
			Dim totaldays As Integer = 0
			If ye.Contains(".") Then
				If ye.Substring(ye.IndexOf(".")).Length > 1 Then finalmonths += (12 * (years - Math.Floor(years)))
			End If
			totalyears = CInt(Math.Floor(finalyears))
			If mo.Contains(".") Then
				' Only the fraction of the months passed in carries into days; a fraction of the
				' months derived from years is floored away. For example, 2.1 years gives 1.2
				' extra months, of which only 1 is kept.
				If mo.Substring(mo.IndexOf(".")).Length > 1 Then finaldays += (30 * (months - Math.Floor(months)))
			End If
			totalmonths = CInt(Math.Floor(finalmonths))
			Dim extrayears As Integer = 0
			Dim extramonths As Integer = 0
			totaldays = CInt(Math.Ceiling(finaldays))
			While totaldays >= 30
				extramonths += 1
				totaldays -= 30
			End While
			totalmonths += extramonths
			While totalmonths >= 12
				extrayears += 1
				totalmonths -= 12
			End While
			totalyears += extrayears
			retData.Years = totalyears
			retData.Months = totalmonths
			retData.Days = totaldays
		End If
		Return retData
	End Function

	Private Sub cCaseCharge_LicenseSuspendedLengthChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LicenseSuspendedDaysChanged,
	 Me.LicenseSuspendedMonthsChanged, Me.LicenseSuspendedYearsChanged, Me.DLSuspensionStartDateChanged
		' Skipped while SuppressDirty is set. The end date is the start date plus years, months
		' and days, each rounded to a whole number by CInt and added in that order, so
		' Date.AddMonths clamps a start on the 31st to the last day of a shorter month.
		If SuppressDirty = False Then
			If GlobalClass.Settings.AutoPopulateDLSuspensionEndDate Then
				Dim tmpLengthDays As Decimal = LicenseSuspendedYears + LicenseSuspendedMonths + LicenseSuspendedDays
				If tmpLengthDays > 0 Then
					' With no start date of its own, the suspension starts on the sentence
					' effective date, if there is one.
					If DLSuspensionStartDate = Nothing AndAlso SentenceEffectiveDate <> Nothing Then DLSuspensionStartDate = SentenceEffectiveDate
					If DLSuspensionStartDate <> Nothing Then
						Dim dtEndDate As Date = DLSuspensionStartDate
						dtEndDate = dtEndDate.AddYears(CInt(LicenseSuspendedYears))
						dtEndDate = dtEndDate.AddMonths(CInt(LicenseSuspendedMonths))
						dtEndDate = dtEndDate.AddDays(CInt(LicenseSuspendedDays))
						DLSuspensionEndDate = dtEndDate
					End If
				End If
			End If
		End If
	End Sub

	Private Sub cCaseCharge_ProbationLengthDaysChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ProbationLengthDaysChanged,
	 Me.ProbationLengthMonthsChanged, Me.ProbationLengthYearsChanged, Me.ProbationStartDateChanged
		If SuppressDirty = False Then
			' If the field default for ProbationStartDate marks that field hidden, the handler
			' stops before any start or end date is derived.
			Dim cafe As cFieldDefault = GlobalClass.FieldDefaults_GetByFieldNameFieldTableName("ProbationStartDate", "tblCaseCharge")
			If cafe IsNot Nothing Then
				If cafe.FieldVisible = False Then
					Exit Sub
				End If
			End If
			If ProbationLengthYears + ProbationLengthMonths + ProbationLengthDays > 0 Then
				' A missing start date is taken from SentenceEffectiveDate, which may itself be
				' empty. The parent case's start date is filled the same way when it is empty.
				If ProbationStartDate = Nothing Then
					ProbationStartDate = SentenceEffectiveDate
				End If
				If ParentCaseCharges IsNot Nothing AndAlso ParentCaseCharges.ParentCase IsNot Nothing Then
					If ParentCaseCharges.ParentCase.ProbationStartDate = Nothing Then
						ParentCaseCharges.ParentCase.ProbationStartDate = SentenceEffectiveDate
					End If
				End If
			Else
			End If
			' The end date is written to the parent case, not to the charge. This step runs even
			' when all the lengths are zero, so a zero length makes the end date equal to the
			' start date.
			If GlobalClass.Settings.AutoPopulateProbationEndDate Then
				If ProbationStartDate <> Nothing Then
					If ParentCaseCharges IsNot Nothing AndAlso ParentCaseCharges.ParentCase IsNot Nothing Then
						Dim dtEndDate As Date = ProbationStartDate
						dtEndDate = dtEndDate.AddYears(CInt(ProbationLengthYears))
						dtEndDate = dtEndDate.AddMonths(CInt(ProbationLengthMonths))
						dtEndDate = dtEndDate.AddDays(CInt(ProbationLengthDays))
						ParentCaseCharges.ParentCase.ProbationEndDate = dtEndDate
					End If
				End If
			End If
		End If
	End Sub

	Private Sub cCaseCharge_ProsecutorFinalActionChanged(sender As Object, e As EventArgs) Handles Me.ProsecutorFinalActionChanged
		' Skipped while consolidating. The dates here use the local machine clock, whereas the
		' deferment date is read from the database.
		If Consolidating Then Exit Sub
		Dim dtNow As DateTime = DateTime.Now
		' A non-blank action stamps the decision date if it is empty. It stamps the file date too,
		' unless the action's lookup marks it as disposing the charge; an unknown code counts as
		' non-disposing. A blank action clears both dates.
		If ProsecutorFinalAction.Trim.Length > 0 Then
			Dim pfa = GlobalClass.ProsecutorFinalActions.GetByProsecutorCode(ProsecutorFinalAction)
			If pfa IsNot Nothing Then
				If pfa.DisposeCharge = False Then
					If ProsecutorFileDate = Nothing Then
						ProsecutorFileDate = dtNow
					End If
				End If
			Else
				If ProsecutorFileDate = Nothing Then
					ProsecutorFileDate = dtNow
				End If
			End If
			pfa = Nothing
			If ProsecutorFinalDecisionDate = Nothing Then
				ProsecutorFinalDecisionDate = dtNow
			End If
		Else
			ProsecutorFileDate = Nothing
			ProsecutorFinalDecisionDate = Nothing
		End If
	End Sub

	Private Sub cCaseCharge_InitialEssentialFactIDChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.InitialEssentialFactIDChanged
		If InitialEssentialFactID = 0 Then
			InitialEssentialFacts = String.Empty
		Else
			' Looks first in the initial statute's own facts and then in the global list; an ID
			' found in neither gives empty text.
			If InitialStatute.EssentialFacts.Contains(InitialEssentialFactID) Then
				InitialEssentialFacts = InitialStatute.EssentialFacts.Item(InitialEssentialFactID).EssentialFactText
			ElseIf GlobalClass.EssentialFacts.Contains(InitialEssentialFactID) Then
				InitialEssentialFacts = GlobalClass.EssentialFacts.Item(InitialEssentialFactID).EssentialFactText
			Else
				InitialEssentialFacts = String.Empty
			End If
		End If
	End Sub

	Private Sub cCaseCharge_ProsecutorEssentialFactIDChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ProsecutorEssentialFactIDChanged
		If ProsecutorEssentialFactID = 0 Then
			ProsecutorEssentialFacts = String.Empty
		Else
			' The prosecutor and court phases look only in the global essential facts list.
			ProsecutorEssentialFacts = GlobalClass.EssentialFacts.Item(ProsecutorEssentialFactID).EssentialFactText
		End If
	End Sub

	Private Sub cCaseCharge_CourtEssentialFactIDChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CourtEssentialFactIDChanged
		If CourtEssentialFactID = 0 Then
			CourtEssentialFacts = String.Empty
		Else
			CourtEssentialFacts = GlobalClass.EssentialFacts.Item(CourtEssentialFactID).EssentialFactText
		End If
	End Sub

	''' <summary>
	''' Returns the CaseIDs of the charges with the passed RestitutionID
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CaseIDsFromRestitutionID(ByVal piRestitutionID As Integer) As List(Of Integer)
		' Returns distinct case IDs in ascending order. An ID of zero or less returns an empty
		' list without querying, and any error is rethrown with the restitution ID in its message.
		Dim ciJudgeList As New List(Of Integer)
		Try
			If piRestitutionID > 0 Then
				Dim sqlQuery As String = "SELECT DISTINCT CaseID FROM tblCaseCharge WITH (NOLOCK) WHERE RestitutionID  = " & piRestitutionID & " ORDER BY CaseID"
				Using results As DbDataReader = DataBaseShared.GetDataReader(sqlQuery)
					While results.Read
						ciJudgeList.Add(results.GetInt32(0))
					End While
					results.Close()
				End Using
			End If
		Catch ex As Exception
			Throw New ApplicationException("Error Finding CaseIDs by a RestitutionID: " & piRestitutionID & ": " & ex.Message, ex)
		End Try
		Return ciJudgeList
	End Function

	''' <summary>
	''' Returns a cCaseCharge.CaseChargeID from the cCitation.CitationID and cCase.CaseID
	''' </summary>
	Public Shared Function CaseChargeIDByCitationID(ByVal piCitationID As Integer, ByVal piCaseID As Integer) As Integer
		Dim tmpData As Integer = 0
		Try
			If piCitationID > 0 Then
				' The placeholder order is reversed: {1} is the case ID and {0} is the citation
				' ID. A citation ID of zero or less returns 0 without querying.
				Dim sqlQuery As String = String.Format("SELECT CaseChargeID FROM tblCaseCharge WITH (NOLOCK) WHERE CaseID = {1} AND CitationID = {0} ", piCitationID, piCaseID)
				tmpData = CIntFromObj(DataBaseShared.ExecuteScalar(sqlQuery))
			End If
		Catch ex As Exception
			Throw New ApplicationException("Error Finding CaseChargeID by CitationID: " & piCitationID & ": " & ex.Message, ex)
		End Try
		Return tmpData
	End Function

	Public Sub SynchronizeSentencing()
		CurrentSentencing.Synchronize(Me)
	End Sub

	Public Function GetStringValueByPropertyName(ByVal pPropertyName As String) As Object

		Dim stemp As String = String.Empty
		Dim Err As Boolean = False
		' Strips any braces, wraps the name in double braces, and runs it through the parser with
		' this charge as owner. A parse error gives an empty string.
		Using myParser As New FENRIZAParser(False, False)
			myParser.OwnerObject = Me
			myParser.Text = "{{" & pPropertyName.Replace("{{", "").Replace("}}", "") & "}}"
			stemp = myParser.Run(Err, True)
		End Using
		If Err = False Then
			Return stemp
		Else
			Return String.Empty
		End If

	End Function

	''' <summary>
	''' Get the property information for the passed string property name
	''' </summary>
	''' <param name="pPropertyName">String</param>
	''' <returns>Type and Value</returns>
	''' <remarks></remarks>
	Public Sub GetPropertyInfoByPropertyName(ByVal pPropertyName As String, ByRef pType As Type, ByRef pValue As String)
		'Retrieve the property descriptor for the selected item 
		Try
			' The lock is created on first use inside SyncLock Me, so two threads cannot each
			' create their own. The write lock then lets only one descriptor lookup run at a time
			' on this instance.
			SyncLock Me
				If PropertyInfoLock Is Nothing Then
					PropertyInfoLock = New ReaderWriterLockSlim
				End If
			End SyncLock
			PropertyInfoLock.EnterWriteLock()

			Dim propertyName As String = pPropertyName.Replace("{{", "").Replace("}}", "")
			Dim propertyDescriptorCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.GetType())
			Dim propertyDescriptor As PropertyDescriptor = propertyDescriptorCollection.Find(propertyName, True)
			'Clean up
			propertyDescriptorCollection = Nothing
			If propertyDescriptor IsNot Nothing Then
				' Reduces the property type to four kinds: numeric types become Decimal, date
				' types become DateTime, Boolean stays Boolean, and everything else becomes
				' String. The name is matched ignoring case; an unknown name reports String and
				' leaves pValue unchanged.
				Select Case propertyDescriptor.PropertyType.Name.ToLower
					Case "string"
						pType = GetType(String)
					Case "decimal", "integer", "int32", "int16", "int64", "double", "single"
						pType = GetType(Decimal)
					Case "date", "datetime"
						pType = GetType(DateTime)
					Case "boolean"
						pType = GetType(Boolean)
					Case Else
						pType = GetType(String)
				End Select
				pValue = ElvaRo.Conversion.StringFromObject(propertyDescriptor.GetValue(Me))
			Else
				pType = GetType(String)
			End If

		Finally
			PropertyInfoLock.ExitWriteLock()
		End Try
	End Sub

End Class
