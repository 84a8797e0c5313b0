' Builds a purge record, gathers the cases and evidence that are candidates for it, and moves them
' through the purge steps. Candidates come from stored query texts in GlobalClass.Queries, joined
' with UNION, or from a command the caller supplies. Each candidate is stamped with this purge's
' ID and a documentation-complete flag, and then its collection is saved. Setting a court type or
' query gives the purge a disposition number: a sequence number is drawn, then a format is parsed
' with this object as owner. The usual order is FindPurgeCandidates, then optionally
' MoveItemsToTempLocation, then FinalizePurge; Delete instead reverses temp moves and clears the
' candidate tags.
Imports System.ComponentModel

Imports FENRIZA.Shared.Dapper
Imports fenriza.Shared
Imports ElvaRo

''' --------------------------------------------------------------------------------------------------------
''' <summary>
''' Stores info regarding purging of data/items. - Individual Row Class for the tblPurge Table
''' </summary>
''' --------------------------------------------------------------------------------------------------------
<Description("Stores info regarding purging of data/items. - Individual Row Class for the tblPurge Table")> _
Public Class cPurge
	Inherits cBasePurge

#Region "New and Dispose"

	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)

	End Sub
	''' --------------------------------------------------------------------------------------------------------
	''' <summary>
	''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
	''' </summary>
	''' --------------------------------------------------------------------------------------------------------
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

#End Region

#Region "Custom Code"

	''' <summary>
	''' A disposition number is assigned only when a positive value differs from the old one,
	''' SuppressDirty is off and PurgeDispositionNumber is still empty. For example, changing 0 to 3
	''' draws a number, but a later change from 3 to 5 keeps the existing number.
	''' </summary>
	Public Overrides Property CourtTypeID() As Integer
		Get
			Return MyBase.CourtTypeID
		End Get
		Set(ByVal value As Integer)
			' The old value is read before the base setter runs, so the change test compares
			' against the previous court type.
			Dim lOldCourtTypeID As Integer = MyBase.CourtTypeID
			MyBase.CourtTypeID = value
			If Not SuppressDirty Then
				If (value > 0) AndAlso (lOldCourtTypeID <> value AndAlso String.IsNullOrEmpty(PurgeDispositionNumber)) Then
					PurgeDispositionNumber = AssignPurgeDispositionNumber()
				End If
			End If
		End Set
	End Property

       ''' <summary>
       ''' Works like CourtTypeID, but the number comes from the query's sequence and format through
       ''' AssignPurgeDispositionNumber_Query.
       ''' </summary>
       Public Overrides Property QueryID() As Integer
           Get
               Return MyBase.QueryID
           End Get
           Set(ByVal value As Integer)
               Dim lOldQueryID As Integer = MyBase.QueryID
               MyBase.QueryID = value
               If Not SuppressDirty Then
                   If (value > 0) AndAlso (lOldQueryID <> value AndAlso String.IsNullOrEmpty(PurgeDispositionNumber)) Then
                       PurgeDispositionNumber = AssignPurgeDispositionNumber_Query()
                   End If
               End If
           End Set
       End Property

	''' <summary>
	''' Set by both assignment methods just before the parser runs with this object as owner, so its
	''' value is current during parsing.
	''' </summary>
	Private _purgeSequence As Integer = 0

	Public Property PurgeSequence() As Integer
		Get
			Return _purgeSequence
		End Get
		Set(ByVal value As Integer)
			_purgeSequence = value
		End Set
	End Property

	''' <summary>
	''' Save runs first so this purge row is stored before its ID is written onto each candidate.
	''' </summary>
	Public Sub FindPurgeCandidates()
		Save()

		Dim sSQLBuilder As New System.Text.StringBuilder
		Dim oCourtType As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(CourtTypeID)
           ' The court-type-specific query CF_PURGECANDIDATE_ plus the court type name is used
           ' when one exists, matched without regard to case. Otherwise every query whose key
           ' starts with CF_PURGECANDIDATE is unioned.
           If CourtTypeID > 0 AndAlso oCourtType.CourtTypeID > 0 AndAlso GlobalClass.Queries.Any(Function(x) x.QueryKey.ToUpper = ("CF_PURGECANDIDATE_" & oCourtType.CourtType).ToUpper) Then
               sSQLBuilder.AppendLine(GlobalClass.Queries.GetQueryByKey("CF_PURGECANDIDATE_" & oCourtType.CourtType).QueryText)
           Else
               For Each oQuery In GlobalClass.Queries
                   If oQuery.QueryKey.StartsWith("CF_PURGECANDIDATE") Then
                       ' The length test runs before the text is appended, so the first query goes
                       ' in bare and each later one is preceded by line feed, UNION, line feed.
                       ' Queries A and B give A, UNION, B. Unlike the match above, StartsWith here
                       ' is case-sensitive.
                       sSQLBuilder.AppendLine(String.Format("{0}{1}{2}{3}", IIf(sSQLBuilder.Length > 0, ControlChars.Lf, ""), IIf(sSQLBuilder.Length > 0, "UNION", ""), IIf(sSQLBuilder.Length > 0, ControlChars.Lf, ""), oQuery.QueryText))
                   End If
               Next
           End If

		' When no query text was gathered, Cases is not reloaded, and the loop below stamps
		' whatever it already holds.
		If sSQLBuilder.Length > 0 Then
			_FKT_Cases = New cCases(_DB_, GlobalClass)
			_FKT_Cases.ParentItem = Me
			_FKT_Cases.ParentPurge = Me
			_FKT_Cases.Load(sSQLBuilder.ToString)
			InitChildClass(_FKT_Cases)
		End If

		'Set PurgeID for the cases designated as purge candidates
		For Each oCase As cCase In Cases
			' A candidate counts as documentation-complete when the CASEFILE storage item type
			' returns no purge documentation codes for it.
			oCase.PurgeDocumentationComplete = GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE").GetPurgeDocumentationCodes(oCase).Length = 0
			oCase.PurgeID = ID
		Next
		Cases.Save()

		' Evidence candidates are gathered the same way, but there is no court-type-specific
		' evidence query.
		sSQLBuilder = New System.Text.StringBuilder
		For Each oQuery In GlobalClass.Queries
			If oQuery.QueryKey.StartsWith("EV_PURGECANDIDATE") Then
				sSQLBuilder.AppendLine(String.Format("{0}{1}{2}{3}", IIf(sSQLBuilder.Length > 0, ControlChars.Lf, ""), IIf(sSQLBuilder.Length > 0, "UNION", ""), IIf(sSQLBuilder.Length > 0, ControlChars.Lf, ""), oQuery.QueryText))
			End If
		Next

		' The size is computed after cases are stamped and saved but before evidence is loaded;
		' only case documents are counted.
		SizeAtDisk = CalculateSizeAtDisk()

		If sSQLBuilder.Length > 0 Then
			_FKT_Evidences = New cEvidences(_DB_, GlobalClass)
			_FKT_Evidences.ParentItem = Me
			_FKT_Evidences.ParentPurge = Me
			_FKT_Evidences.Load(sSQLBuilder.ToString)
			InitChildClass(_FKT_Evidences)
		End If

		'Set PurgeID for the evidence designated as purge candidates
		For Each oEvidence As cEvidence In Evidences
			oEvidence.PurgeDocumentationComplete = GlobalClass.StorageItemTypes.GetByApplicationKey("EVIDENCE").GetPurgeDocumentationCodes(oEvidence).Length = 0
			oEvidence.PurgeID = ID
		Next
		Evidences.Save()
	End Sub
	''' --------------------------------------------------------------------------------------------------------
	''' <param name="cmd">A DbCommand object that contains the SQL statement to execute.  The connection must 
	'''     be Open.  This command object may be something like the Access command used, which ran a query
	'''     that takes parameters from an access form to restrict the selection of Purge Candidates to a 
	'''     subset of the total number of cases in the database.</param>
	''' --------------------------------------------------------------------------------------------------------
	Public Sub FindPurgeCandidates(ByVal cmd As System.Data.Common.DbCommand)

		' With no command, Cases keeps its current contents and those are stamped. This overload
		' never loads evidence.
		If Not cmd Is Nothing Then
			_FKT_Cases = New cCases(_DB_, GlobalClass)
			_FKT_Cases.ParentItem = Me
			_FKT_Cases.ParentPurge = Me
			_FKT_Cases.Load(cmd)
			InitChildClass(_FKT_Cases)
		End If

		'Set PurgeID for the cases designated as purge candidates
		For Each oCase As cCase In Cases
			oCase.PurgeDocumentationComplete = GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE").GetPurgeDocumentationCodes(oCase).Length = 0
			oCase.PurgeID = ID
		Next
		Cases.Save()

		SizeAtDisk = CalculateSizeAtDisk()
	End Sub

	''' <summary>
	''' Refreshes cases, their dockets and each docket's first document set, then sums GetDataLength
	''' over those documents. The result is 0 when there are no cases.
	''' </summary>
	Public Function CalculateSizeAtDisk() As Long
		Dim lSize As Long = 0
		Cases.Refresh()
		For Each oCase As cCase In Cases
			oCase.CaseDockets.Refresh()
			For Each oCD As cCaseDocket In oCase.CaseDockets
				oCD.Documents(0).Refresh()
				For Each oDocument As cDocument In oCD.Documents(0)
					lSize += oDocument.GetDataLength()
				Next
			Next
		Next
		Return lSize
	End Function

	''' <summary>
	''' Temp locations are reversed first, while Cases and Evidences are still loaded. Afterwards
	''' both collections are disposed and their fields set to Nothing, so later access reloads them.
	''' </summary>
	Public Sub PerformPreDeleteFunctions()
		ReverseTempLocations()

		'Clean up Purge Child Items
		For Each oCase As cCase In Cases
			' Clearing PurgeID releases the case from this purge, and its purge documentation rows
			' are deleted and saved.
			oCase.PurgeID = 0
			oCase.PurgeDocumentations.DeleteAll()
			oCase.PurgeDocumentations.Save()
		Next
		Cases.Save()
		Cases.Clear(True)
		Cases.Dispose()
		_FKT_Cases = Nothing

		For Each oEvidence As cEvidence In Evidences
			oEvidence.PurgeID = 0
			oEvidence.PurgeDocumentations.DeleteAll()
			oEvidence.PurgeDocumentations.Save()
		Next
		Evidences.Save()
		Evidences.Dispose()
		_FKT_Evidences = Nothing
	End Sub

	Public Sub ReverseTempLocations()
		' Acts only when the flag set by MoveItemsToTempLocation is true, so calling it again
		' after a reversal that cleared nothing still repeats the reversal.
		If ItemsMovedToTempLocation Then
			For Each oCase As cCase In Cases
				oCase.StorageItems.ReversePurgeTempLocation()
			Next

			For Each oEvidence As cEvidence In Evidences
				oEvidence.StorageItems.ReversePurgeTempLocation()
			Next
		End If
	End Sub

       ''' <summary>
       ''' Cleanup runs before the base delete, so candidates are untagged and temp moves undone
       ''' before the purge row goes.
       ''' </summary>
       Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
           PerformPreDeleteFunctions()
           MyBase.Delete(bSave)
       End Sub

	Public Sub MoveItemsToTempLocation()
		For Each oCase As cCase In Cases
			oCase.StorageItems.MoveToPurgeTempLocation()
		Next

		For Each oEvidence As cEvidence In Evidences
			oEvidence.StorageItems.MoveToPurgeTempLocation()
		Next

		' The flag is saved with the row so that a later Delete knows the moves must be reversed.
		ItemsMovedToTempLocation = True
		Save()
	End Sub

	Public Sub FinalizePurge()
		Dim dtNow As Date = _DB.GetCurrentDateTime
		Dim lPurgeSCID As Integer = 0

		' The court type's PurgeStorageContainerID is tried first, and the query's is used only
		' when that gives 0. For example, a court type with 0 and a query with 12 selects
		' container 12. With a container, storage items are moved; without one, they are deleted.
		If CourtTypeID > 0 Then
			Dim oCT As cCourtType = GlobalClass.CourtTypes.Where(Function(x) x.CourtTypeID = CourtTypeID).FirstOrDefault()
			If oCT IsNot Nothing Then
				lPurgeSCID = oCT.PurgeStorageContainerID
			End If
		End If
		If lPurgeSCID = 0 AndAlso QueryID > 0 Then
			Dim oQ As cQuery = GlobalClass.Queries.Where(Function(x) x.QueryID = QueryID).FirstOrDefault()
			If oQ IsNot Nothing Then
				lPurgeSCID = oQ.PurgeStorageContainerID
			End If
		End If

		Dim oSC As cStorageContainer = Nothing
		If lPurgeSCID > 0 Then
			oSC = New cStorageContainer(GlobalClass.Database, GlobalClass)
			oSC.Load(lPurgeSCID)
		End If

		Dim oCase As cCase = Nothing
		' The case list is read fresh from tblCase by PurgeID, not from the Cases collection. Each
		' case is loaded on its own and disposed after finalizing.
		For Each thisCase As PurgeCase In Me.GetAllPOCOCases
			oCase = New cCase(GlobalClass.Database, GlobalClass)
			oCase.Load(thisCase.CaseID)

			If oSC IsNot Nothing Then
				FinalizePurgeCaseNew(oCase, oSC)
			Else
				FinalizePurgeCaseOld(oCase)
			End If

			oCase.Dispose()
			oCase = Nothing
		Next

		' Stamped once all cases are done, using the time read at the start of the run.
		PurgeDate = dtNow
		PurgeByPartyID = _DB.CurrentUser.PartyID
		Save()
	End Sub
	Private Sub FinalizePurgeCaseNew(ByVal thisCase As cCase, ByVal purgeStorageContainer As cStorageContainer)
		Dim dtNow As Date = _DB.GetCurrentDateTime

		' A container whose ID is 0 leaves the case untouched, and the case is not purged either.
		If purgeStorageContainer IsNot Nothing AndAlso purgeStorageContainer.StorageContainerID > 0 Then
               Dim lSPParameters As New List(Of KeyValuePair(Of String, Object))
               lSPParameters.Add(New KeyValuePair(Of String, Object)("@ParentContainerID", purgeStorageContainer.StorageContainerID))
               ' The stored procedure receives the parent container ID and returns the location
               ' string applied to every storage item of this case.
               Dim sHomeLocation As String = CStrFromObj(GlobalClass.Database.ExecuteScalarProcedure("win_SetHomeLocation_2_6", lSPParameters))
               lSPParameters.Clear()
               lSPParameters = Nothing

			'Make sure the home StorageItem is in the Purge SC and has the correct location
			If thisCase.StorageItems.Count = 0 Then
				' A missing home item is created only when CaseTrackerEnabled equals 2. It is
				' saved, attached to the collection, and saved again.
				If GlobalClass.Settings.CaseTrackerEnabled = 2 Then
					With thisCase.StorageItems.CreateNew
						.CaseID = thisCase.CaseID
						.StorageItemTypeID = GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE").StorageItemTypeID
						.StorageContainerID = purgeStorageContainer.StorageContainerID
						.Location = sHomeLocation
						.Save()
						.ParentCollection = thisCase.StorageItems
						.Save()
					End With
				End If
			End If
			' Every existing item, including one just created, is moved into the purge container
			' at the same location.
			For Each oSI As cStorageItem In thisCase.StorageItems
				With oSI
					.StorageContainerID = purgeStorageContainer.StorageContainerID
					.Location = sHomeLocation
					.Save()
				End With
			Next
			thisCase.StorageItems.Save()

			thisCase.PurgeDate = dtNow
			thisCase.Purge()

			' The copy held in GlobalClass.OpenCases is refreshed so it does not keep showing the
			' storage items from before the purge.
			If GlobalClass.OpenCases.Contains(thisCase.CaseID) Then
				CType(GlobalClass.OpenCases.Item(thisCase.CaseID), cGlobal.OpenCaseInfo).CaseObject.StorageItems.Refresh()
				CType(GlobalClass.OpenCases.Item(thisCase.CaseID), cGlobal.OpenCaseInfo).CaseObject.Refresh()
			End If
		End If
	End Sub
	Private Sub FinalizePurgeCaseOld(ByVal thisCase As cCase)
		Dim dtNow As Date = _DB.GetCurrentDateTime

		'Remove all tblStorageItems
		For Each oSI As cStorageItem In thisCase.StorageItems
			oSI.Delete(False)
		Next

		' Items are deleted on the open copy as well as on the freshly loaded case, so neither
		' object still holds them when the case is purged.
		If GlobalClass.OpenCases.Contains(thisCase.CaseID) Then
			For Each oSI As cStorageItem In CType(GlobalClass.OpenCases.Item(thisCase.CaseID), cGlobal.OpenCaseInfo).CaseObject.StorageItems
				oSI.Delete(False)
			Next
			CType(GlobalClass.OpenCases.Item(thisCase.CaseID), cGlobal.OpenCaseInfo).CaseObject.StorageItems.Save()
		End If

		thisCase.StorageItems.Save()

		thisCase.PurgeDate = dtNow
		thisCase.Purge()
	End Sub

	''' <summary>
	''' Throws ArgumentNullException when the court type has no sequence. Any failure during the
	''' lookup is rethrown as ArgumentException, with the sequence ID as parameter name and the
	''' original as inner exception. Each successful call uses up a number.
	''' </summary>
	Public Function GetNextSequence() As Integer
		Dim oCT As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(CourtTypeID)
		If oCT.PurgeSequenceID = 0 Then
			Throw New ArgumentNullException("Could not get Next Sequence Number for Purge " & Me.ToString & " (ID#" & ID & "): tblCourtType.PurgeSequenceID is 0 for the purge disposition number!")
		Else
			Try
                   Dim lNextSequence As Integer = 0
				lNextSequence = GlobalClass.SequenceNumbers.GetNextSequenceNumber(oCT.PurgeSequenceID)
				Return lNextSequence
			Catch ex As Exception
				Throw New ArgumentException("Could not get Next Sequence Number for Purge " & Me.ToString & " (ID#" & ID & "): " & ex.Message, oCT.PurgeSequenceID.ToString, ex)
			End Try
		End If
	End Function

       ''' <summary>
       ''' Same as GetNextSequence, but the sequence comes from the query selected by QueryID.
       ''' </summary>
       Public Function GetNextSequence_Query() As Integer
           Dim oCT As cQuery = GlobalClass.Queries(QueryID)
           If oCT.PurgeSequenceID = 0 Then
               Throw New ArgumentNullException("Could not get Next Sequence Number for Purge " & Me.ToString & " (ID#" & ID & "): tblQuery.PurgeSequenceID is 0 for the purge disposition number!")
           Else
               Try
                   Dim lNextSequence As Integer = 0
                   lNextSequence = GlobalClass.SequenceNumbers.GetNextSequenceNumber(oCT.PurgeSequenceID)
                   Return lNextSequence
               Catch ex As Exception
                   Throw New ArgumentException("Could not get Next Sequence Number for Purge " & Me.ToString & " (ID#" & ID & "): " & ex.Message, oCT.PurgeSequenceID.ToString, ex)
               End Try
           End If
       End Function

	Public Function AssignPurgeDispositionNumber() As String
           Dim strReturnValue As String = ""

           Dim oCT As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(CourtTypeID)
           ' The sequence is drawn before parsing, so the owner object already carries it. The
           ' text returned by Run becomes the disposition number.
           _purgeSequence = GetNextSequence()
           Using parser As New FENRIZAParser(False, False)
               parser.Text = oCT.PurgeDispositionFormat
               parser.OwnerObject = Me
               Dim bRequirementMet As Boolean = False
               strReturnValue = parser.Run(bRequirementMet, True)
           End Using

           Return strReturnValue
	End Function

       Public Function AssignPurgeDispositionNumber_Query() As String
           Dim strReturnValue As String = ""
           Dim oCT As cQuery = GlobalClass.Queries(QueryID)
           ' Same steps as AssignPurgeDispositionNumber, using the query's sequence and format.
           _purgeSequence = GetNextSequence_Query()
           Using parser As New FENRIZAParser(False, False)
               parser.Text = oCT.PurgeDispositionFormat
               parser.OwnerObject = Me
               Dim bRequirementMet As Boolean = False
               strReturnValue = parser.Run(bRequirementMet, True)
           End Using

           Return strReturnValue
       End Function

	Public Overrides Sub Dispose()
		' Only collections built on this object are released, and cases are cleared before
		' disposal.
		If _FKT_Cases IsNot Nothing Then
			_FKT_Cases.Clear(True)
			_FKT_Cases.Dispose()
		End If
		If _FKT_Evidences IsNot Nothing Then
			_FKT_Evidences.Dispose()
		End If
		MyBase.Dispose()
	End Sub
#Region " POCO Approach "
       Public Function GetAllPOCOCases() As IEnumerable(Of PurgeCase)
           Dim ConnString As String = GlobalClass.Database.GetConnectionStringFull
           ' PurgeID is concatenated into the SQL text. Rows are read with NOLOCK and ordered by
           ' CaseNumber.
           Dim sqlText As String = "SELECT CaseID, CaseNumber, RetentionDate, PurgeDocumentationComplete FROM tblCase WITH(NOLOCK) WHERE PurgeID = " & PurgeID.ToString & " ORDER BY CaseNumber"
           Return GetPOCOCases(sqlText, ConnString)
       End Function

       Public Shared Function GetPOCOCases(queryText As String, connectiostring As String) As IEnumerable(Of PurgeCase)
           Using connection As New SqlClient.SqlConnection(connectiostring)
               connection.Open()
               ' Dapper's Query buffers results by default, so the rows can still be enumerated
               ' after the connection closes.
               Return connection.Query(Of PurgeCase)(queryText, Nothing)
           End Using
       End Function
       Public Function GetAllPOCOEvidences() As IEnumerable(Of PurgeEvidence)
           Dim ConnString As String = GlobalClass.Database.GetConnectionStringFull
           ' Description is prefixed with the EvidenceID, and rows are ordered by CreateDate
           ' rather than by a number.
           Dim sqlText As String = "SELECT EvidenceID, CONVERT(varchar(50),EvidenceID) + ' ' + Description as Description, RetentionDate, PurgeDocumentationComplete FROM tblEvidence WITH(NOLOCK) WHERE PurgeID = " & PurgeID.ToString & " ORDER BY CreateDate"
           Return GetPOCOEvidences(sqlText, ConnString)
       End Function

       Public Shared Function GetPOCOEvidences(queryText As String, connectiostring As String) As IEnumerable(Of PurgeEvidence)
           Using connection As New SqlClient.SqlConnection(connectiostring)
               connection.Open()
               Return connection.Query(Of PurgeEvidence)(queryText, Nothing)
           End Using
       End Function
#End Region
#End Region

End Class
