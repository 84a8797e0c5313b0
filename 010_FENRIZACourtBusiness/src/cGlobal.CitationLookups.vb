' Holds the court-business lookups and rules used around citations, cases, online payment,
' collection agencies, document stamping and endorsements. Image loading copies file bytes from an
' image_path column into an image_stream column of a data table. Citation and case lookups run
' scalar SQL against tblCitation and tblCase, and load a cCase only when a positive CaseID comes
' back. ExcludeFromBCCS runs a fixed sequence of case checks and stops at the first one that
' applies. The auto-agency property rotates through the active collection agencies once per week,
' and its state lives in Settings. The endorsement functions prefer a court's own list and
' otherwise fall back to the defaults.
Imports System.IO
Imports System.Drawing.Imaging
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Core
Imports FENRIZA.Constants
Imports System.Data.SqlClient
Imports FENRIZA.Constants.ConstantRoutines
Imports System.Data.OleDb
Imports Aspose.Words
Imports FENRIZA.Core.Encryption
Imports FENRIZA.Interfaces
Imports System.Xml.Serialization
Imports System.Text
Imports System.Web.HttpUtility
Imports FENRIZA.Business
Imports ElvaRo
Imports ElvaRo.Conversion

Partial Public Class cGlobal
    Implements IDisposable

#Region "Setup functions"

    ''' <summary>
    ''' Reads the whole file into a byte array and stores it in the named field. A blank path or a
    ''' missing file returns without touching the row, and any exception while reading also leaves
    ''' the row unchanged.
    ''' </summary>
    Public Shared Sub LoadImage(objDataRow As DataRow, sImageField As String, sFilePath As String)
		If sFilePath Is Nothing OrElse sFilePath.Trim() = String.Empty Then
			Return

		End If
		Try
			If Not File.Exists(sFilePath) Then
				Return

			End If
			Dim fstream As New System.IO.FileStream(sFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The upper bound is Length - 1, so the array holds exactly Length bytes. A single
            ' Read call is expected to fill it.
            Dim binData As Byte() = New Byte(fstream.Length - 1) {}
			fstream.Read(binData, 0, System.Convert.ToInt32(fstream.Length))
			fstream.Close()
			objDataRow(sImageField) = binData

        Catch ex As Exception
		End Try
	End Sub

    ''' <summary>
    ''' Only the first table of the data set is processed, and any other tables are left as they
    ''' are.
    ''' </summary>
    Public Shared Sub SetImageBlobsInDataSet(ds As DataSet)
        If ds IsNot Nothing AndAlso ds.Tables IsNot Nothing AndAlso ds.Tables.Count > 0 Then
            SetImageBlobsInDataSet(ds.Tables(0))
        End If
    End Sub

    ''' <summary>
    ''' Both columns must exist or nothing happens. A DBNull path becomes an empty string through
    ''' Convert.ToString, so LoadImage skips that row.
    ''' </summary>
    Public Shared Sub SetImageBlobsInDataSet(dt As DataTable)
        If dt Is Nothing Then
            Return
        End If
        Dim imagePathColumn As DataColumn = dt.Columns("image_path")
        If imagePathColumn Is Nothing Then
            Return
        End If
        Dim imageStreamColumn As DataColumn = dt.Columns("image_stream")
        If imageStreamColumn Is Nothing Then
            Return
        End If
        For Each dr As DataRow In dt.Rows
            LoadImage(dr, "image_stream", Convert.ToString(dr("image_path")))
        Next
    End Sub

    ''' <summary>
    ''' Only citations already linked to a case (CaseID &gt; 0) count. Single quotes are doubled so
    ''' the number stays inside the SQL string literal.
    ''' </summary>
    Public Function DoesCitationNumberExistsInDB(citationNumber As String) As Boolean
        Return CIntFromObj(Database.ExecuteScalar("SELECT COUNT(*) FROM tblCitation WITH(NOLOCK) WHERE CaseID>0 AND CitationNumber='" & citationNumber.Replace("'", "''") & "'")) > 0
    End Function

    ''' <summary>
    ''' The existence check runs first, so a citation with no linked case returns Nothing before the
    ''' second query. If several rows match, ExecuteScalar takes the CaseID from the first row
    ''' returned.
    ''' </summary>
    Public Function GetCaseFromCitationNumber(citationNumber As String) As cCase
        If Not DoesCitationNumberExistsInDB(citationNumber) Then
            Return Nothing
        End If
        Dim newCaseID = CIntFromObj(Database.ExecuteScalar("SELECT CaseID FROM tblCitation WITH(NOLOCK) WHERE CaseID>0 AND CitationNumber='" & citationNumber.Replace("'", "''") & "'"))
        If newCaseID = 0 Then
            Return Nothing
        Else
            Dim newCase As New cCase(Database, Me)
            newCase.Load(newCaseID)
            Return newCase
        End If
    End Function

    ''' <summary>
    ''' The pre-check ignores the agency, so a citation that exists only under another agency passes
    ''' it. The agency-filtered query then yields 0, and the function returns Nothing.
    ''' </summary>
    Public Function GetCaseFromCitationNumberAndAgencyID(citationNumber As String, agencyId As Integer) As cCase
        If Not DoesCitationNumberExistsInDB(citationNumber) Then
            Return Nothing
        End If
        Dim sql = $"SELECT CaseID FROM tblCitation WITH(NOLOCK) WHERE CaseID>0 AND CitationNumber='{citationNumber.Replace("'", "''")}' AND AgencyID={agencyId}"
        Dim newCaseID = CIntFromObj(Database.ExecuteScalar(sql))
        If newCaseID = 0 Then
            Return Nothing
        Else
            Dim newCase As New cCase(Database, Me)
            newCase.Load(newCaseID)
            Return newCase
        End If
    End Function

    ''' <summary>
    ''' The second query joins case to citation, so the case number and the citation number must
    ''' belong to the same case. Otherwise the scalar is 0 and Nothing is returned.
    ''' </summary>
    Public Function GetCaseFromCaseNumberCitationNumber(caseNumber As String, citationNumber As String) As cCase
        If Not DoesCitationNumberExistsInDB(citationNumber) Then
            Return Nothing
        End If
        Dim newCaseID = CIntFromObj(Database.ExecuteScalar("SELECT c.CaseID FROM tblCase c WITH(NOLOCK) INNER JOIN tblCitation cit WITH(NOLOCK) ON c.CaseID=cit.CaseID WHERE c.CaseNumber='" & caseNumber.Replace("'", "''") & "' AND cit.CitationNumber='" & citationNumber.Replace("'", "''") & "'"))
        If newCaseID = 0 Then
            Return Nothing
        Else
            Dim newCase As New cCase(Database, Me)
            newCase.Load(newCaseID)
            Return newCase
        End If
    End Function

    ''' <summary>
    ''' Looks for a different case that has the same arresting case number and a nonzero first
    ''' defendant other than the one given. A blank number or a zero defendant returns Nothing at
    ''' once.
    ''' </summary>
    Public Function GetCaseFromArrestingCaseNumber(arrestingCaseNumber As String, firstDefendantID As Integer) As cCase
        Dim newCaseID As Integer
        If arrestingCaseNumber.Trim.Length = 0 OrElse firstDefendantID = 0 Then
            Return Nothing
        End If
        ' TOP 1 has no ORDER BY, so when several cases match, the query does not fix which one is
        ' chosen.
        newCaseID = CIntFromObj(Database.ExecuteScalar("SELECT TOP 1 CaseID FROM tblCase WITH(NOLOCK) WHERE CaseID > 0 AND FirstDefendantID NOT IN (0," & firstDefendantID.ToString & ") AND ArrestingCaseNumber = '" & arrestingCaseNumber.Replace("'", "''") & "'"))
        If newCaseID <= 0 Then
            Return Nothing
        Else
            Dim newCase As New cCase(Database, Me)
            newCase.Load(newCaseID)
            Return newCase
        End If
    End Function

    ''' <summary>
    ''' Returns True when the case must not take online payment, with Message set to the reason of
    ''' the first check that applies. The checks run in order and the first hit returns. A Nothing
    ''' case or CaseID 0 returns True and leaves Message unchanged.
    ''' </summary>
    Public Function ExcludeFromBCCS(ByRef CaseObject As Business.cCase, Optional ByRef Message As String = "") As Boolean
        Dim skipPaymentPlanStatuses As List(Of String)
        If CaseObject Is Nothing OrElse CaseObject.CaseID = 0 Then
            Return True
        End If

        If Settings.BCCSExcludeFutureCourtDates Then
            For Each ce As cCaseEvent In CaseObject.CaseEvents
                ' The event start is compared with today's date at midnight, so an event later
                ' today also counts as future. Disposed events never count.
                If ce.CaseStartDateTime > Database.GetCurrentDateTime.Date AndAlso Not ce.CaseEventDisposed Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has undisposed court events."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludePaymentPlan Then
            If CaseObject.PaymentPlans.Count > 0 Then
                Message = $"Case Number: {CaseObject.CaseNumber} contains a payment plan."
                Return True
            End If
        End If

        If Settings.BCCSExcludeProbation Then
            If CaseObject.ActiveProbation Then
                Message = $"Case Number: {CaseObject.CaseNumber} is on active probation."
                Return True
            End If
        End If

        If Settings.BCCSExcludeCitationFatalInjury Then
            For Each Citation As cCitation In CaseObject.Citations
                If Citation.FatalInjury Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has citation(s) with fatal injury."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludeCitationSeriousInjury Then
            For Each Citation As cCitation In CaseObject.Citations
                If Citation.SeriousInjury Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has citation(s) with serious injury."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludeCitationInjury Then
            For Each Citation As cCitation In CaseObject.Citations
                If Citation.Injury Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has citation(s) with injury."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludeCitationAccident Then
            For Each Citation As cCitation In CaseObject.Citations
                If Citation.Crash Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has citation(s) with a crash."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludeCitationSpeedLimitOverage > 0 Then
            For Each Citation As cCitation In CaseObject.Citations
                ' The overage must be strictly greater than the setting. With a setting of 20, an
                ' overage of 21 excludes the case and 20 does not. Only citations whose parent
                ' charge exists and is not yet disposed are tested.
                If Citation.SpeedLimitOverage > Settings.BCCSExcludeCitationSpeedLimitOverage AndAlso Citation.ParentCaseCharge IsNot Nothing AndAlso Not Citation.ParentCaseCharge.ChargeIsDisposed Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has citation(s) with speed limit overage."
                    Return True
                End If
            Next
        End If

        If Settings.BCCSExcludeMinimumAge > 0 Then
            ' Comparing DOB with Nothing tests it against the default date, so an unset birth date
            ' skips the age check.
            If CaseObject.FirstDefendant IsNot Nothing AndAlso CaseObject.FirstDefendant.Party IsNot Nothing AndAlso CaseObject.FirstDefendant.Party.DOB > Nothing Then
                For Each charge As cCaseCharge In CaseObject.CaseCharges
                    ' Whole years are counted by calendar birthdays reached by the offense date.
                    ' Every charge's offense date is tested, not only the earliest.
                    If cCaseParty.WholeYears(CaseObject.FirstDefendant.Party.DOB, charge.OffenseDate) < Settings.BCCSExcludeMinimumAge Then
                        Message = $"Case Number: {CaseObject.CaseNumber} has a defendant under the minimum age."
                        Return True
                    End If
                Next
            End If
        End If

        ' A missing status list is replaced by an empty one, so the fee loop below can test Count
        ' without a null check.
        skipPaymentPlanStatuses = If(CaseObject.SkipExcludeFeesCheckForPaymentPlanStatus Is Nothing, New List(Of String), CaseObject.SkipExcludeFeesCheckForPaymentPlanStatus)

        For Each fee As cCaseFee In CaseObject.CaseFees
            If fee.Assessed AndAlso fee.AmountOutstanding > 0 AndAlso fee.Fee IsNot Nothing Then
                If fee.Fee.ExcludeFromBCCS Then
                    ' Only the first status in the list is compared. A flagged fee is let through
                    ' only when it sits on a payment plan of this case whose AccountStatus equals
                    ' that status.
                    If skipPaymentPlanStatuses.Count > 0 AndAlso fee.PaymentPlanID > 0 AndAlso CaseObject.PaymentPlans.Any(Function(x) x.AccountStatus = skipPaymentPlanStatuses.First AndAlso x.PaymentPlanID = fee.PaymentPlanID) Then
                        Continue For
                    End If
                    Message = $"Case Number: {CaseObject.CaseNumber} includes a fee that prohibits online payment."
                    Return True
                End If
            End If
        Next

        For Each charge In CaseObject.CaseCharges
            If charge.CurrentPhaseStatute IsNot Nothing AndAlso charge.CurrentPhaseStatute.ExcludeFromBCCS AndAlso Not charge.ChargeIsDisposed Then
                Message = $"Case Number: {CaseObject.CaseNumber} includes a charge statute that prohibits online payment."
                Return True
            End If
        Next

        ' A zero or negative total outstanding both exclude the case.
        If Not CaseObject.TotalAssessedAmountOutstanding > 0 Then
            Message = $"Case Number: {CaseObject.CaseNumber} does not have an outstanding balance."
            Return True
        End If

        If CaseObject.CourtType IsNot Nothing AndAlso CaseObject.CourtType.ExcludeFromBCCS Then
            Message = $"Case Number: {CaseObject.CaseNumber} court type is excluded from online payment."
            Return True
        End If

        If Settings.BCCSExcludeCasesSentToCollections Then
            If CaseObject.SentToCollectionDate > Nothing OrElse CaseObject.SentToCollectionAmount > 0 OrElse
               CaseObject.SentToCollectionAgencyID > 0 Then
                Message = $"Case Number: {CaseObject.CaseNumber} was sent to collections."
                Return True
            End If

            For Each plan As cPaymentPlan In CaseObject.PaymentPlans
                If plan.SentToCollectionsDate > Nothing OrElse plan.SentToCollectionsAmount > 0 OrElse
                CaseObject.SentToCollectionAgencyID > 0 Then
                    Message = $"Case Number: {CaseObject.CaseNumber} was sent to collections."
                    Return True
                End If
            Next

        End If

        ' Only actions that are active and whose type is flagged for exclusion count. A case with
        ' active process but no such action passes this check.
        If CaseObject.ActiveProcess Then
            For Each A In CaseObject.CaseProcessActions
                If A.ProcessActionType IsNot Nothing AndAlso A.ProcessActionType.ExcludeFromBCCS AndAlso A.ActiveProcess Then
                    Message = $"Case Number: {CaseObject.CaseNumber} has an outstanding active process or warrant."
                    Return True
                End If
            Next

        End If

        If Settings.BCCSExcludeCasesWithPIA Then
            If CaseObject.PIACallDate > Nothing Then
                Message = $"Case Number: {CaseObject.CaseNumber} has a Plea in Absentia."
                Return True
            End If
        End If

        ' Undisposed charges matter only when the court type is present and does not allow payment
        ' before disposition.
        If CaseObject.CourtType IsNot Nothing AndAlso Not CaseObject.CourtType.AllowPaymentsPriorToDisposition Then
            If Not CaseObject.CaseCharges.AllChargesDisposed Then
                Message = $"Case Number: {CaseObject.CaseNumber} has undisposed charges."
                Return True
            End If
        End If

        If CaseObject.ExcludeFromBCCS Then
            Message = $"Case Number: {CaseObject.CaseNumber} is unable to accept online payments."
            Return True
        End If

        ' A case is excluded when it has no sequence number or its status is PEND, BOOKINGP or
        ' EFILEP. WARRANTP excludes it whatever the sequence number.
        If Not (CaseObject.CaseSequenceNumber <> 0 _
                AndAlso CaseObject.CaseStatus <> "PEND" _
                AndAlso CaseObject.CaseStatus <> "BOOKINGP" _
                AndAlso CaseObject.CaseStatus <> "EFILEP") _
                    OrElse CaseObject.CaseStatus = "WARRANTP" Then
            Message = $"Case Number: {CaseObject.CaseNumber} is pending and has not been assigned a sequence number."
            Return True
        End If

        '-- everything else let's go payment!
        Return False
    End Function

#End Region


	''' <summary>
	''' Loads every import row flagged readytoprocess = 1 into a new collection bound to this
	''' object's database.
	''' </summary>
	Public Function GetCitationImportRecordsReadyToProcess() As cCitationImports
		Dim CitationImports As New cCitationImports(Database, Me)
		CitationImports.Load("select * from tblCitationImport WITH(NOLOCK) where readytoprocess=1")
		Return CitationImports
	End Function

#Region "Auto Agency Property"
    ''' <summary>
    ''' Returns the active collection agency to use, moving on to the next agency in the list when a new week has started. Saves the settings.
    ''' </summary>
    Public ReadOnly Property GetAutoAgencyID As Integer
        Get
            ' Candidates are active agencies whose sub type is "coll", compared without regard to
            ' case, and ordered by PartyID so that positions stay stable between calls. The query
            ' is deferred, so each Count and ElementAt runs it again.
            Dim aa = From a In PartyAgencies
                     Where a.Active = True _
                         AndAlso a.PrimaryPartySubType.ToLower.Equals("coll")
            aa = From b In aa Order By b.PartyID
            If aa.Count() > 0 Then
                Dim dt = Database.GetCurrentDateTime
                ' On first use, the first agency and the current time are stored, so the week
                ' comparison below sees the same week and keeps that agency.
                If Settings.LastUsedAutoAgency <= 0 Then
                    Settings.LastUsedAutoAgency = aa.ElementAt(0).PartyID
                End If
                If Settings.LastAutoAgencyRun <= Nothing Then
                    Settings.LastAutoAgencyRun = dt
                End If

                Dim newResult = (From a In aa Where a.PartyID = Settings.LastUsedAutoAgency).SingleOrDefault
                ' If the stored agency is no longer active, the first one is used instead and
                ' stored.
                If newResult Is Nothing Then
                    newResult = aa.ElementAt(0)
                    Settings.LastUsedAutoAgency = newResult.PartyID
                End If
                ' Only week-of-year numbers are compared; the year plays no part in the test.
                Dim lastWeek = DatePart(DateInterval.WeekOfYear, Settings.LastAutoAgencyRun)
                Dim currentWeek = DatePart(DateInterval.WeekOfYear, dt)
                Dim agencyToUseID = 0
                If lastWeek = currentWeek Then
                    agencyToUseID = Settings.LastUsedAutoAgency
                Else
                    '-- get the nearst agency and then get the next one in the list
                    Dim nearestAgency = aa.Select(Function(a, index) If(a.PartyID = newResult.PartyID, index, -1)).OrderByDescending(Of Integer)(Function(x) x).FirstOrDefault
                    ' The Mod wraps the rotation. With three agencies and the stored one at index
                    ' 2, (2 + 1) Mod 3 = 0 selects the first again.
                    agencyToUseID = aa.ElementAt((nearestAgency + 1) Mod aa.Count()).PartyID
                    Settings.LastUsedAutoAgency = agencyToUseID
                End If
                ' Every read of this property stamps the run time and saves settings, so reading
                ' it has side effects.
                Settings.LastAutoAgencyRun = dt
                Settings.Save()
                Return agencyToUseID
            Else
                Return 0
            End If
        End Get
    End Property
#End Region

#Region "Restamp needed for insert/append"
    ''' <summary>
    ''' Returns True if ImprintFormat or ImprintPageNumFormat contains variables that need to be updated after insert/append is performed.
    ''' </summary>
    Public ReadOnly Property RestampNeededForInsertAppend As Boolean
        Get
            Dim retval As Boolean = False
            ' Either placeholder in the imprint format is enough to require restamping.
            If Settings.ImprintFormat.Contains("{xx}") OrElse Settings.ImprintFormat.Contains("{x}") Then
                retval = True
            End If
            ' The page-number format is checked only when page numbering is on and the imprint
            ' format has not already set the flag.
            If Not retval AndAlso Settings.ImprintPageNumber AndAlso (Settings.ImprintPageNumFormat.Contains("{xx}") OrElse Settings.ImprintPageNumFormat.Contains("{x}")) Then
                retval = True
            End If
            Return retval
        End Get
    End Property
#End Region

#Region "Endorsements"
    ''' <summary>
    ''' Returns the enabled endorsements with use code 1, ordered by SequenceNumber. When the court
    ''' has enabled entries of its own, only those are returned; otherwise the CourtID 0 defaults
    ''' are returned. A Nothing Endorsements list gives Nothing rather than an empty list.
    ''' </summary>
    Public Function NormalEndorsements(courtid As Integer) As List(Of cEndorsement)
        Dim __courtID = courtid
        If Endorsements Is Nothing Then
            Return Nothing
        End If
        If __courtID > 0 AndAlso (From x In Endorsements Where x.SpecialUseCode = 1 AndAlso x.Enabled AndAlso x.CourtID = __courtID).Count > 0 Then
            Return (From x In Endorsements Where x.SpecialUseCode = 1 AndAlso x.Enabled AndAlso x.CourtID = __courtID Order By x.SequenceNumber).ToList
        Else
            Return (From x In Endorsements Where x.SpecialUseCode = 1 AndAlso x.Enabled AndAlso x.CourtID = 0 Order By x.SequenceNumber).ToList
        End If
    End Function

    ''' <summary>
    ''' Same pattern for use code 2. Here the court-specific test counts rows whatever their Enabled
    ''' state, while the returned list keeps only enabled ones.
    ''' </summary>
    Public Function eFileEndorsements(courtid As Integer) As List(Of cEndorsement)
        Dim __courtID = courtid
        If Endorsements Is Nothing Then
            Return Nothing
        End If
        If __courtID > 0 AndAlso (From x In Endorsements Where x.SpecialUseCode = 2 AndAlso x.CourtID = __courtID).Count > 0 Then
            Return (From x In Endorsements Where x.SpecialUseCode = 2 AndAlso x.Enabled AndAlso x.CourtID = __courtID Order By x.SequenceNumber).ToList '-- endorsements specific to the court
        Else
            Return (From x In Endorsements Where x.SpecialUseCode = 2 AndAlso x.Enabled AndAlso x.CourtID = 0 Order By x.SequenceNumber).ToList '-- default endorsements
        End If
    End Function

    ''' <summary>
    ''' Same pattern for use code 3. Court-specific entries are chosen only when at least one of
    ''' them is enabled.
    ''' </summary>
    Public Function eRecordEndorsements(courtid As Integer) As List(Of cEndorsement)
        Dim __courtID = courtid
        If Endorsements Is Nothing Then
            Return Nothing
        End If
        If __courtID > 0 AndAlso (From x In Endorsements Where x.SpecialUseCode = 3 AndAlso x.Enabled AndAlso x.CourtID = __courtID).Count > 0 Then
			Return (From x In Endorsements Where x.SpecialUseCode = 3 AndAlso x.Enabled AndAlso x.CourtID = __courtID Order By x.SequenceNumber).ToList '-- endorsements specific to the court
		Else
			Return (From x In Endorsements Where x.SpecialUseCode = 3 AndAlso x.Enabled AndAlso x.CourtID = 0 Order By x.SequenceNumber).ToList '-- default endorsements
		End If
    End Function

    ''' <summary>
    ''' Same pattern for use code 4. As with code 2, the court-specific test does not look at
    ''' Enabled, but the returned rows are filtered by it.
    ''' </summary>
    Public Function eRecordCertificationEndorsements(courtid As Integer) As List(Of cEndorsement)
        Dim __courtID = courtid
        If Endorsements Is Nothing Then
            Return Nothing
        End If
        If __courtID > 0 AndAlso (From x In Endorsements Where x.SpecialUseCode = 4 AndAlso x.CourtID = __courtID).Count > 0 Then
            Return (From x In Endorsements Where x.SpecialUseCode = 4 AndAlso x.Enabled AndAlso x.CourtID = __courtID Order By x.SequenceNumber).ToList '-- endorsements specific to the court
        Else
            Return (From x In Endorsements Where x.SpecialUseCode = 4 AndAlso x.Enabled AndAlso x.CourtID = 0 Order By x.SequenceNumber).ToList '-- default endorsements
        End If
    End Function
#End Region
End Class
