' Typed collection base for tblCourtTypeProcessActionTypeStatus rows. It can load rows from the
' database by primary key and look up an already-loaded row by that key. Loading builds a
' parameterized SELECT over the table's column list and passes the command to the base Load;
' lookups search only items already held. An optional parent cCourtTypeProcessActionType reference
' records which parent the collection belongs to. Globals and database follow a shared-instance
' fallback: per-instance values are kept only when they differ from the CourtDataLayer shared
' ones.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting.Attributes

'''<summary>
'''Collection of cCourtTypeProcessActionTypeStatus objects for tblCourtTypeProcessActionTypeStatus Table - (tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property)
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblCourtTypeProcessActionTypeStatus", _
"(tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.BusinessDataObjectClass, _
FENRIZATableInfo.eCollectionOrItem.ItemCollection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCourtTypeProcessActionTypeStatus", _
CollectionClassName:="cCourtTypeProcessActionTypeStatuss", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False), _
Description("Collection of cCourtTypeProcessActionTypeStatus objects for tblCourtTypeProcessActionTypeStatus Table - (tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCourtTypeProcessActionTypeStatuss
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCourtTypeProcessActionTypeStatus)

	''' <summary>
	''' Per-instance global override; when it is Nothing, GlobalClass uses
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Parent row this collection belongs to. It stays Nothing unless assigned through
	''' ParentCourtTypeProcessActionType.
	''' </summary>
	Protected _FKP_CourtTypeProcessActionType As cCourtTypeProcessActionType = Nothing

	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing _
			Then Return _GlobalClass _
			Else Return CourtDataLayer.GlobalsShared
		End Get
	End Property


	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a non-null global object that differs from the shared one is stored; the same rule
		' applies to pDB below.
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Me.Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub

	<IndexInfoItem("PK_tblCourtTypeProcessActionTypeStatus", "", True, True, True, "tblCourtTypeProcessActionTypeStatus", "CourtTypeProcessActionTypeStatusID")> _
	<Description("Load a collection based on the PK_tblCourtTypeProcessActionTypeStatus index on the CourtTypeProcessActionTypeStatusID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByCourtTypeProcessActionTypeStatusID(ByVal pCourtTypeProcessActionTypeStatusID As Integer) As Integer
		' WITH (NOLOCK) lets SQL Server read without taking shared locks, so the result can
		' include uncommitted rows. The key is bound as a parameter rather than concatenated into
		' the text.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeProcessActionTypeStatusID = @CourtTypeProcessActionTypeStatusID"
		Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		Dim intRV As Integer
		Try
			dbCmd.Parameters.Add(_DB.Param("@CourtTypeProcessActionTypeStatusID", pCourtTypeProcessActionTypeStatusID))
			intRV = Me.Load(dbCmd)
		Finally
			' Disposes the command even when Load throws.
			dbCmd.Dispose()
		End Try
		' Returns Load's result unchanged.
		Return intRV
	End Function

	<Description("Get an object in this collection based on the PK_tblCourtTypeProcessActionTypeStatus index on the CourtTypeProcessActionTypeStatusID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByCourtTypeProcessActionTypeStatusID(ByVal pCourtTypeProcessActionTypeStatusID As Integer) As cCourtTypeProcessActionTypeStatus
		' Searches only items already in the collection and runs no query, so a LoadBy method must
		' fill the collection first.
		Return Me.GetItemByFieldValue("CourtTypeProcessActionTypeStatusID", pCourtTypeProcessActionTypeStatusID)
	End Function

	<Description("Returns a Single cCourtTypeProcessActionType Item from tblCourtTypeProcessActionType (Table containg information that relates tblCourtType to tblProcessActionType) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<Category("ForeignKeyParent"), Browsable(False), Bindable(False), ListBindable(False)> _
	<ForeignKeyTable("tblCourtTypeProcessActionTypeStatus", "CourtTypeProcessActionTypeID", "tblCourtTypeProcessActionTypeStatus", "CourtTypeProcessActionTypeID", ParentLink:=True, CascadeSave:=True)> _
	Public Overridable Property ParentCourtTypeProcessActionType As cCourtTypeProcessActionType
		Get
			Return _FKP_CourtTypeProcessActionType
		End Get
		Set(ByVal Value As cCourtTypeProcessActionType)
			' Stored as given, with no check of the parent's key against the loaded rows.
			_FKP_CourtTypeProcessActionType = Value
		End Set
	End Property

#Region "Disposable Support"
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' Both references are cleared after base disposal, so the collection no longer holds the
		' parent or its own globals.
		_FKP_CourtTypeProcessActionType = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
