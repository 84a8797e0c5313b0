' Links each case-evidence row to its evidence record and to its attached documents, and has the
' collection optionally create a backing evidence record for each new row. cCaseEvidence loads its
' cEvidence on first read and forwards two of its property changes under an "Evidence." prefix. It
' saves that record before its own row and drops the cached copy whenever EvidenceID changes.
' Documents load on first access by this row's ID and table name, and ReloadDocuments discards
' them so the next access reloads. Case event and presenter lookups go through the parent case's
' collections and return Nothing when any link or key is missing.
Imports FENRIZA.SharedRemoting

Imports System.ComponentModel
Imports CourtConstants
Imports CourtFunctions
Imports ElvaRo
Imports FENRIZA.eRecord


<Description("Relates evidence to cases. - Collection of cCaseEvidence objects for tblCaseEvidence Table")> _
Public Class cCaseEvidences
	Inherits cBaseCaseEvidences
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
	End Sub

	''' <summary>
	''' When the AutoAddEvidenceInfo setting is on, each new row immediately gets a saved evidence
	''' record, so the row itself is saved during creation.
	''' </summary>
	Public Overrides Function CreateNew() As cCaseEvidence
		Dim ce As cCaseEvidence = MyBase.CreateNew()
		If GlobalClass.Settings.AutoAddEvidenceInfo Then
			ce.CreateNewEvidenceRecord()
		End If
		Return ce
	End Function
End Class
<Description("Relates evidence to cases. - Individual Row Class for the tblCaseEvidence Table")> _
Public Class cCaseEvidence
	Inherits cBaseCaseEvidence
	Implements IImageClass

	''' <summary>
	''' Filled by the Evidence property and cleared by the EvidenceID setter, so a cached record
	''' never outlives a changed link.
	''' </summary>
	Private _evidence As cEvidence = Nothing
	Private _documents As cDocuments = Nothing

	Public Event EvidenceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
	Public ReadOnly Property ExhibitText() As String
		Get
			' Exhibit and ExhibitID are joined with no separator, e.g. "A" and 3 give "A3".
			Return String.Format("{0}{1}", Exhibit, ExhibitID)
		End Get
	End Property
	Public ReadOnly Property Evidence() As cEvidence
		Get
			' Loads only when linked; if EvidenceID is still 0 after loading, no row was found, so
			' the object is disposed, Nothing is returned and the next read tries again.
			If _evidence Is Nothing AndAlso Me.EvidenceID > 0 Then
				_evidence = New cEvidence(_DB_, GlobalClass)
				_evidence.Load(EvidenceID)
				If _evidence.EvidenceID = 0 Then
					_evidence.Dispose()
					_evidence = Nothing
				Else
					_evidence.ParentCollection = Me.ParentCollection
					' The handler added here is removed in Dispose.
					AddHandler _evidence.PropertyChanged, AddressOf HandleEvidencePropertyChanged
				End If
			End If
			Return _evidence
		End Get
	End Property
	''' <summary>
	''' Only EvidenceType and Description are re-raised, renamed so that "Description" becomes
	''' "Evidence.Description", letting bindings on this row refresh evidence columns.
	''' </summary>
	Private Sub HandleEvidencePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
		Select Case e.PropertyName
			Case "EvidenceType", "Description"
				MyBase.RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs(String.Format("Evidence.{0}", e.PropertyName)))
			Case Else
		End Select
	End Sub

	''' <summary>
	''' Returns Nothing unless CaseEventID is positive, the parent collection and case exist, and
	''' the case's events contain that key.
	''' </summary>
	Public Function GetCaseEvent() As cCaseEvent
		If CaseEventID > 0 AndAlso ParentCaseEvidences IsNot Nothing AndAlso ParentCaseEvidences.ParentCase IsNot Nothing Then
			If ParentCaseEvidences.ParentCase.CaseEvents.Contains(CaseEventID) Then
				Return ParentCaseEvidences.ParentCase.CaseEvents(CaseEventID)
			End If
		End If
		Return Nothing
	End Function

	''' <summary>
	''' Same lookup pattern as GetCaseEvent, keyed by SubmitByCasePartyID against the case's
	''' parties.
	''' </summary>
	Public Function GetPresenter() As cCaseParty
		If SubmitByCasePartyID > 0 AndAlso ParentCaseEvidences IsNot Nothing AndAlso ParentCaseEvidences.ParentCase IsNot Nothing Then
			If ParentCaseEvidences.ParentCase.CaseParties.Contains(SubmitByCasePartyID) Then
				Return ParentCaseEvidences.ParentCase.CaseParties(SubmitByCasePartyID)
			End If
		End If
		Return Nothing
	End Function

	''' <summary>
	''' The evidence record is saved first so its EvidenceID exists before being assigned. The
	''' assignment goes through the override and may raise EvidenceChanged, and then this row is
	''' saved with the new link.
	''' </summary>
	Public Sub CreateNewEvidenceRecord()
		Dim e As New cEvidence(_DB_, GlobalClass)
		With e
			.Description = Me.Description
			.Comment = Me.Comment
			.Save()
		End With
		EvidenceID = e.EvidenceID
		Save()
	End Sub
	''' <summary>
	''' Uses the APPEALEVIDENCE docket template, parsed with this row as owner, when that code
	''' exists, and falls back to "EVIDENCE- " plus the description if parsing throws. Without the
	''' code, SubmitFor is prefixed when non-empty, e.g. "Plaintiff EVIDENCE- Knife".
	''' </summary>
	Public Function GetAppealEntryText() As String
		Dim eText As String = String.Empty
		If Not GlobalClass.DocketCodes.GetByDocketCode("APPEALEVIDENCE") Is Nothing Then
			Dim exception As Boolean = False

			Using parse As New FENRIZAParser(False, False)
				parse.OwnerObject = Me
				parse.Text = GlobalClass.DocketCodes.GetByDocketCode("APPEALEVIDENCE").DocketText
				Try
					eText = parse.Run(exception, True)
				Catch
					eText = String.Format("EVIDENCE- {0}", Me.Description)
				End Try
			End Using

		Else
			If SubmitFor.Length > 0 Then
				eText = String.Format("{0} EVIDENCE- {1}", SubmitFor, Me.Description)
			Else
				eText = String.Format("EVIDENCE- {0}", Me.Description)
			End If
		End If
		Return eText
	End Function

	''' <summary>
	''' Unhooks before disposing so the evidence record no longer references this row.
	''' </summary>
	Public Overrides Sub Dispose()
		If _evidence IsNot Nothing Then
			RemoveHandler _evidence.PropertyChanged, AddressOf HandleEvidencePropertyChanged
			_evidence.Dispose()
		End If
		MyBase.Dispose()
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Returns the sum of both save results; the evidence is saved first and only if it has already
	''' been loaded.
	''' </summary>
	Public Overrides Function Save() As Integer
		Dim res As Integer = 0

		If Not _evidence Is Nothing Then res += _evidence.Save()
		res += MyBase.Save()

		Return res
	End Function

	''' <summary>
	''' Setting the same value does nothing. A different value discards the cached evidence so the
	''' next read loads the new record, and EvidenceChanged is raised unless SuppressDirty is set.
	''' </summary>
	Public Overrides Property EvidenceID() As Integer
		Get
			Return MyBase.EvidenceID
		End Get
		Set(ByVal value As Integer)
			If value <> MyBase.EvidenceID Then
				If _evidence IsNot Nothing Then
					_evidence.Dispose()
					_evidence = Nothing
				End If
				MyBase.EvidenceID = value
				If Not SuppressDirty Then
					RaiseEvent EvidenceChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	REM interface stuff
	Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave
	Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

	Public ReadOnly Property ClassGetTableName() As String Implements IImageClass.ClassGetTableName
		Get
			Return Me.GetTableName
		End Get
	End Property
	Public ReadOnly Property ClassID() As Integer Implements IImageClass.ClassID
		Get
			Return ID
		End Get
	End Property
	Public Property DocumentCount() As Integer Implements IImageClass.DocumentCount
		Get
			' Counts only documents in the Clean state, loading the collection first if needed.
			Return Me.Documents.Count(eDirtyChildState.Clean)
		End Get
		Set(ByVal value As Integer)
		End Set
	End Property
	''' <summary>
	''' piDocumentSequence matters only on the first load; later calls return the cached collection.
	''' A row with ID 0 gets an empty collection.
	''' </summary>
	Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
		Get
			If _documents Is Nothing Then
				_documents = New cDocuments(_DB_, _GlobalClass)
				If ID > 0 Then
					_documents.LoadBySourceTableIDSourceTableName(ID, Me.GetTableName, piDocumentSequence)
				End If
				_documents.ParentItem = Me
				Me.InitChildClass(_documents)
				If Me.DocumentCount <> -1 Then
					Me.DocumentCount = _documents.Count
				End If
			End If
			Return _documents
		End Get
	End Property
	Public ReadOnly Property ImageType() As eImageType Implements IImageClass.ImageType
		Get
			Return eImageType.None
		End Get
	End Property

	Public Overrides Function Load(pID As Integer) As Integer Implements IImageClass.Load
		Return MyBase.Load(pID)
	End Function

	''' <summary>
	''' Only discards the collection; the next Documents access reloads it from the database.
	''' </summary>
	Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
		If _documents IsNot Nothing Then
			_documents.Dispose()
		End If
		_documents = Nothing
	End Sub

	''' <summary>
	''' Viewable when no evidence is linked or its security level is 0; otherwise the user needs the
	''' right named by the level, e.g. level 2 checks "evidencesecurity_2".
	''' </summary>
	Public Function CurrentUserCanView() As Boolean
		If Evidence Is Nothing Then Return True
		If Evidence.EvidenceSecurity = 0 Then Return True

		Return GlobalClass.Database.CurrentUser.Rights.CanAccess("evidencesecurity_" & Evidence.EvidenceSecurity.ToString())
	End Function
End Class
<Description("Stores info about evidence that has been presented in court. - Collection of cEvidence objects for tblEvidence Table")> _
Public Class cEvidences
	Inherits cBaseEvidences
       ''' <summary>
       ''' Only passes the database and global objects to the base collection.
       ''' </summary>
       Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB, pGlobal)
       End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
	End Sub
End Class
