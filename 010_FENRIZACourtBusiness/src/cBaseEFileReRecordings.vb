' Holds eFile re-recording rows of one table as cEFileReRecording items, together with the
' database and global context used to query them. Callers construct the collection, fill it from
' the database with LoadByEFileReRecordingID through the inherited Load, and then find rows among
' those already loaded with GetByEFileReRecordingID. ParentEfile is only a reference assigned from
' outside, and Dispose releases it and the global override.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports ElvaRo
Imports CourtConstants.Constants


''' -------------------------------------------------------------------------------
''' <summary>Collection of cEFileReRecording objects for tblEFileReRecording Table - (tblEFileReRecording table has no MS_Description Extended Property)</summary>
''' -------------------------------------------------------------------------------
<Serializable(), _
	Description("Collection of cEFileReRecording objects for tblEFileReRecording Table - (tblEFileReRecording table has no MS_Description Extended Property)"), _
	FENRIZATableInfo("tblEFileReRecording", "(tblEFileReRecording table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.DBCollection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFileReRecording", CollectionClassName:="cEFileReRecordings", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False) _
> _
Public MustInherit Class cBaseEFileReRecordings
	Inherits FENRIZABaseClassCollection(Of cEFileReRecording)

	''' <summary>
	''' Stays Nothing unless the constructor received a global object other than the shared one;
	''' GlobalClass reads through it.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_Efile As cEfile = Nothing


	''' -------------------------------------------------------------------------------
	''' <summary>GlobalClass Defaults to Global, but can be overriden by the FENRIZAClass Constructor</summary>
	''' -------------------------------------------------------------------------------
	Public Overloads ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to the shared global when no override was stored. Passing Nothing,
			' passing the shared instance, or using the parameterless constructor therefore all
			' give the same object.
			Return If(_GlobalClass Is Nothing, CourtDataLayer.GlobalsShared, _GlobalClass)

		End Get
	End Property
#Region "Constructors"

	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Keeps the override only when it differs from the shared instance, so in the common case
		' GlobalClass follows the shared value.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' pDB always goes to the base constructor, but it is copied to _DB_ only when it is a
		' separate, non-Nothing database.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If

		Init()
	End Sub

	Public Sub New()

		Init()
	End Sub

#End Region

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Load a collection based on the PK_tblEFileReRecording index on the 
	''' EFileReRecordingID column (PRIMARY KEY)
	''' </summary>
	''' -------------------------------------------------------------------------------
	<IndexInfoItem("PK_tblEFileReRecording", "", True, True, True, "tblEFileReRecording", "EFileReRecordingID"), _
		Description("Load a collection based on the PK_tblEFileReRecording index on the EFileReRecordingID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByEFileReRecordingID(ByVal pEFileReRecordingID As Integer) As Integer

		' The column list and table name come from the base class and are concatenated in; only
		' the key is a parameter. NOLOCK lets SQL Server read without shared locks, so uncommitted
		' rows can be returned.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EFileReRecordingID = @EFileReRecordingID"
		Dim cmdSelect As DbCommand = _DB.GetCommand(strSQL)
		cmdSelect.Parameters.Add(_DB.Param("@EFileReRecordingID", pEFileReRecordingID))

		Dim iNumRecords As Integer = Load(cmdSelect)
		cmdSelect.Dispose()

		Return iNumRecords


	End Function

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Get an object in this collection based on the PK_tblEFileReRecording index on
	''' the EFileReRecordingID column (PRIMARY KEY)
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Get an object in this collection based on the PK_tblEFileReRecording index on the EFileReRecordingID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEFileReRecordingID(ByVal pEFileReRecordingID As Integer) As cEFileReRecording

		' Searches only rows already in memory and issues no query. Returns Nothing when no row
		' matches, or the first match in collection order.
		Return Me.Where(Function(x) x.EFileReRecordingID = pEFileReRecordingID).FirstOrDefault

	End Function


	''' -------------------------------------------------------------------------------
	''' <summary>Returns a Single cEfile Item from tblEfile (Stores Efile information linked to case) 
	''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
	''' -------------------------------------------------------------------------------
	<ForeignKeyTable("tblEFileReRecording", "EFileID", "tblEFileReRecording", "EfileID", ParentLink:=True, CascadeSave:=True), _
		Category("ForeignKeyParent"), _
		Description("Returns a Single cEfile Item from tblEfile (Stores Efile information linked to case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
		Browsable(False), _
		Bindable(False), _
		ListBindable(False)> _
	Public Overridable Property ParentEfile() As cEfile
		Get
			Return _FKP_Efile
		End Get
		Set(ByVal Value As cEfile)
			_FKP_Efile = Value
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first, then the parent and global references are cleared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKP_Efile = Nothing
		_GlobalClass = Nothing
	End Sub


End Class
