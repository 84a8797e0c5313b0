Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Row class for tblCaseDocket: one docket entry of a case. The table class cBaseCaseDocket holds
''' the columns; this class adds the docket's images (tblDocument rows whose SourceTableName is
''' tblCaseDocket), its docket icon, its place in the docket sequence and its scan batch state.
''' </summary>
<Description("Links dockets to cases and stores other docket information. - Individual Row Class for the tblCaseDocket Table")> _
Partial Public Class cCaseDocket
	Inherits cBaseCaseDocket
	Implements IImageClass, IImageParent

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

#Region " State kept only in memory "

	''' <summary>Position of a new docket among those added in one pass; 0 when not set.</summary>
	Public Property InsertOrder As Integer = 0

	''' <summary>Set while the documents of this docket are being stamped one by one.</summary>
	Public Property ProcessSingleSave As Boolean = False

	''' <summary>True while Save_MultiDocket saves this docket for a multi-case process.</summary>
	Public Property SavingMultiCase As Boolean = False

	''' <summary>Set when an auto-docket rule created or updated this docket in this session.</summary>
	Public Property GeneratedFromAutodocketRecently As Boolean = False

#End Region

#Region " Docket icon "

	''' <summary>
	''' Sets DocketIcon from the docket's images. The e-record and payment icons are kept. With
	''' images an auto docket shows AutoDocketWithImage and any other docket Images; without images
	''' an auto docket shows AutoDocket and any other docket None.
	''' </summary>
	Public Sub SetDocketIcon()
		Select Case DocketIcon
			Case eDocketIcon.eRecordSubmitted, eDocketIcon.eRecorded, eDocketIcon.PendingFinalDocument, eDocketIcon.SHOWMONEY
				Return
		End Select
		Dim isAutoDocket As Boolean = AutoDocketFieldID > 0 OrElse DocketIcon = eDocketIcon.AutoDocket OrElse DocketIcon = eDocketIcon.AutoDocketWithImage
		If Me.Documents(0).Count > 0 Then
			DocketIcon = If(isAutoDocket, eDocketIcon.AutoDocketWithImage, eDocketIcon.Images)
		Else
			DocketIcon = If(isAutoDocket, eDocketIcon.AutoDocket, eDocketIcon.None)
		End If
	End Sub

	''' <summary>
	''' SetDocketIcon, then writes the icon of a saved docket straight to tblCaseDocket.
	''' </summary>
	Public Sub UpdateDocketIcon()
		SetDocketIcon()
		If Me.ID > 0 Then
			Dim cmd As DbCommand = _DB.GetCommand("UPDATE tblCaseDocket SET DocketIcon = @DocketIcon WHERE CaseDocketID = @CaseDocketID")
			cmd.Parameters.Add(_DB.Param("@DocketIcon", DocketIcon))
			cmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
			_DB.ExecuteNonQuery(cmd)
			cmd.Dispose()
		End If
	End Sub

#End Region

#Region " Case, docket code and display "

	Private _ParentCase As cCase = Nothing

	''' <summary>
	''' The case of the collection this docket was loaded in; otherwise the case of CaseID, loaded
	''' once. Nothing when CaseID is 0.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property ParentCase() As cCase
		Get
			If ParentCaseDockets IsNot Nothing AndAlso ParentCaseDockets.ParentCase IsNot Nothing Then
				Return ParentCaseDockets.ParentCase
			End If
			If _ParentCase Is Nothing AndAlso CaseID > 0 Then
				_ParentCase = New cCase(_DB_, _GlobalClass)
				_ParentCase.Load(CaseID)
			End If
			Return _ParentCase
		End Get
	End Property

	''' <summary>The case that owns the docket's images.</summary>
	<Browsable(False)> _
	Public ReadOnly Property ImageParent() As FENRIZABaseClassItem Implements IImageParent.ImageParent
		Get
			Return ParentCase
		End Get
	End Property

	''' <summary>The cached docket code of DocketCodeID; Nothing when the code is unknown.</summary>
	<Browsable(False)> _
	Public ReadOnly Property DocketCodeObject() As cDocketCode
		Get
			If DocketCodeID > 0 AndAlso GlobalClass.DocketCodes.Contains(DocketCodeID) Then
				Return GlobalClass.DocketCodes(DocketCodeID)
			End If
			Return Nothing
		End Get
	End Property

	''' <summary>The code text of DocketCodeObject; empty when the code is unknown.</summary>
	Public ReadOnly Property DocketCode() As String
		Get
			Dim dc As cDocketCode = DocketCodeObject
			If dc Is Nothing Then Return String.Empty
			Return dc.DocketCode
		End Get
	End Property

	''' <summary>HideFromWeb read and written as eHideCode.</summary>
	Public Property HideCode() As eHideCode
		Get
			Return CType(HideFromWeb, eHideCode)
		End Get
		Set(ByVal value As eHideCode)
			HideFromWeb = CInt(value)
		End Set
	End Property

	''' <summary>The case event this docket was made for; 0 when its source is not tblCaseEvent.</summary>
	Public ReadOnly Property CaseEventID() As Integer
		Get
			If String.Compare(SourceTableName, "tblCaseEvent", True) = 0 Then Return SourceTableID
			Return 0
		End Get
	End Property

	''' <summary>The date the docket was filed, which the documents use for their file stamps.</summary>
	Public ReadOnly Property FileDate() As Date
		Get
			Return DocketDate
		End Get
	End Property

	''' <summary>True when a web user may see the docket's image: it has images, is not sealed, and
	''' HideCode is Normal or AlwaysShowDocketandImage.</summary>
	Public ReadOnly Property WebCanSeeImage() As Boolean
		Get
			If IsSealed OrElse DocumentCount <= 0 Then Return False
			Return HideCode = eHideCode.Normal OrElse HideCode = eHideCode.AlwaysShowDocketandImage
		End Get
	End Property

	''' <summary>The reference number without trailing zeros; empty when none is assigned.</summary>
	Public ReadOnly Property FormatReferenceNumber() As String
		Get
			If ReferenceNumber <= 0 Then Return String.Empty
			Return ReferenceNumber.ToString("0.####")
		End Get
	End Property

#End Region

#Region " Sequence and dates "

	''' <summary>
	''' Moves the docket one place up the case's docket order: the docket holding the previous
	''' sequence number (if loaded in the same collection) takes this docket's number.
	''' </summary>
	Public Sub DecreaseSequence()
		If DocketSequenceNumber <= 1 Then Return
		Dim previousNumber As Integer = DocketSequenceNumber - 1
		If ParentCaseDockets IsNot Nothing Then
			For Each other As cCaseDocket In ParentCaseDockets
				If other IsNot Me AndAlso other.DocketSequenceNumber = previousNumber Then
					other.DocketSequenceNumber = DocketSequenceNumber
					Exit For
				End If
			Next
		End If
		DocketSequenceNumber = previousNumber
	End Sub

	''' <summary>
	''' Gives a saved docket another create date and creating user, in memory and in tblCaseDocket.
	''' </summary>
	Public Sub SetCreateDateAndID(ByVal pCreateDate As Date, ByVal pCreateByUserID As Integer)
		CreateDate = pCreateDate
		CreateByUserID = pCreateByUserID
		If Me.ID > 0 Then
			Dim cmd As DbCommand = _DB.GetCommand("UPDATE tblCaseDocket SET CreateDate = @CreateDate, CreateByUserID = @CreateByUserID WHERE CaseDocketID = @CaseDocketID")
			cmd.Parameters.Add(_DB.Param("@CreateDate", pCreateDate))
			cmd.Parameters.Add(_DB.Param("@CreateByUserID", pCreateByUserID))
			cmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
			_DB.ExecuteNonQuery(cmd)
			cmd.Dispose()
		End If
	End Sub

#End Region

#Region " Scan batches "

	''' <summary>Records that the docket was verified complete in the given queue type.</summary>
	Public Sub SetBatchMode(ByVal pQueueType As cScanBatchQueueType)
		BatchMode = pQueueType.Sequence
	End Sub

	''' <summary>True once the docket was verified in the given queue type or a later one; a bad
	''' image (BatchMode -1) never is.</summary>
	Public Function IsDoneWithQueue(ByVal pQueueType As cScanBatchQueueType) As Boolean
		Return BatchMode >= 0 AndAlso BatchMode >= pQueueType.Sequence
	End Function

	''' <summary>True when the docket is done with the queue type and holds at least the expected
	''' number of images.</summary>
	Public Function IsReadyToFinalize(ByVal pQueueType As cScanBatchQueueType) As Boolean
		If Not IsDoneWithQueue(pQueueType) Then Return False
		If ExpectedImageCount > 0 AndAlso Me.Documents(0).Count < ExpectedImageCount Then Return False
		Return True
	End Function

	''' <summary>
	''' Takes the docket out of its scan batch: the image count and icon are refreshed from the
	''' images and the lock is released. The images stay where the court's image directory
	''' structure (MTSCV or another) put them when they were scanned.
	''' </summary>
	Public Sub FinalizeBatch(ByVal pIsMTSCVCourt As Boolean)
		DocumentCount = Me.Documents(0).Count
		SetDocketIcon()
		BatchMode = 0
		LockedByPartyID = 0
	End Sub

#End Region

#Region " Documents "

	''' <summary>
	''' Puts the warrant-recall stamps on every image of the docket and saves each image.
	''' </summary>
	Public Sub StampDocumentsForWarrantRecall(ByVal pDiagonalText As String, ByVal pBottomRightText As String)
		For Each doc As cDocument In Me.Documents(0).ToList
			doc.ApplyWarrantRecallStamps(pDiagonalText, pBottomRightText)
			doc.Save()
		Next
	End Sub

	''' <summary>
	''' Deletes the view-on-request rows of the docket and resets VORStatus: 3 (VOR required, not
	''' requested) when the docket code requires VOR, else 0 (not requested). The docket is saved.
	''' </summary>
	Public Sub ClearAllVORRequests()
		For Each request As cViewOnRequest In ViewOnRequests.ToList
			request.Delete(True)
		Next
		Dim dc As cDocketCode = DocketCodeObject
		VORStatus = If(dc IsNot Nothing AndAlso dc.VORRequired, 3, 0)
		Save()
	End Sub

	''' <summary>
	''' Saves the docket as the multi-case save of a process that spans several cases.
	''' </summary>
	Public Sub Save_MultiDocket()
		SavingMultiCase = True
		Try
			Save()
		Finally
			SavingMultiCase = False
		End Try
	End Sub

	''' <summary>
	''' Records the docket's document through the named stored procedure (parameter @CaseDocketID).
	''' Returns an empty string, or the error message when the procedure fails.
	''' </summary>
	Public Function RecordDocumentUsingAlternateStoredProcedure(ByVal pStoredProcedureName As String) As String
		Try
			_DB.ExecuteNonQueryProcedure(pStoredProcedureName, "@CaseDocketID", CaseDocketID)
			Return String.Empty
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function

	''' <summary>True once the documents of the docket were loaded.</summary>
	Public ReadOnly Property DocumentsInitialized() As Boolean
		Get
			Return _documents IsNot Nothing
		End Get
	End Property

	''' <summary>The documents filed under this docket.</summary>
	<Browsable(False)> _
	Public ReadOnly Property ChildDocuments() As cDocuments
		Get
			Return Me.Documents(0)
		End Get
	End Property

#End Region

#Region " ImageClass Region "

	Public ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
		Get
			Return Me.GetTableName
		End Get
	End Property

	Public ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
		Get
			Return Me.ID
		End Get
	End Property

	Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

	Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave

	Private Property IImageClass_DocumentCount As Integer Implements IImageClass.DocumentCount
		Get
			Return DocumentCount
		End Get
		Set(ByVal value As Integer)
			DocumentCount = value
		End Set
	End Property

	Private WithEvents _documents As cDocuments = Nothing

	''' <summary>
	''' The tblDocument rows of this docket, loaded on first read.
	''' </summary>
	<Browsable(False)> _
	Public Overloads ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
		Get
			If Me._documents Is Nothing Then
				Me._documents = New cDocuments(Me._DB_, Me._GlobalClass)
				If Me.ID > 0 Then
					Me._documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
				End If
				Me._documents.ParentItem = Me
				Me.InitChildClass(Me._documents)
			End If
			Return Me._documents
		End Get
	End Property

	Public ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
		Get
			If Me.Documents(0).Count > 0 Then
				Select Case Me.Documents(0)(0).DocumentExtension.ToLower
					Case "tif"
						Return eImageType.TIF
					Case "pdf"
						Return eImageType.PDF
					Case "doc", "docf"
						Return eImageType.DOC
					Case Else
						If Me.Documents(0)(0).DocumentExtension.ToLower.StartsWith("media") Then Return eImageType.MEDIA
				End Select
			End If
			Return eImageType.None
		End Get
	End Property

	Private Function IImageClass_Load(ByVal piID As Integer) As Integer Implements IImageClass.Load
		Return Me.Load(piID)
	End Function

	Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
		If Me._documents IsNot Nothing Then
			Me._documents.Dispose()
			Me._documents = Nothing
		End If
	End Sub

#End Region

End Class
