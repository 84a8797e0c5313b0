' Base collection of cEFileParcel items loaded from tblEFileParcel, with attributes that describe
' the table and its primary-key index. The constructors keep a database or global object only when
' it differs from the shared default, and GlobalClass falls back to the shared global otherwise.
' LoadByEFileParcelID reads rows from the database, while GetByEFileParcelID searches only what is
' already loaded. ParentEfile holds the cEfile this collection was loaded under, and Dispose
' clears it.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
<Serializable> _
<FENRIZATableInfo("tblEFileParcel", "(tblEFileParcel table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFileParcel", CollectionClassName:="cEFileParcels", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cEFileParcel objects for tblEFileParcel Table - (tblEFileParcel table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseEFileParcels : Inherits FENRIZABaseClassCollection(Of cEFileParcel)
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Returns the shared global whenever no separate instance was passed in.
			If _GlobalClass Is Nothing = False Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	Protected _FKP_Efile As cEfile = Nothing
	Sub New(ByVal pDB As FENRIZADatabase, ByVal pGlobal As cGlobal)
		MyBase.new(pDB)
		If pGlobal Is Nothing = False Then
			' The shared global is never stored in the field, so a Nothing field means the shared
			' one is used.
			If pGlobal Is GlobalsShared = False Then
				_GlobalClass = pGlobal
			End If
		End If
		' Same rule for the database: only a connection that is neither Nothing nor the shared one
		' is kept in _DB_.
		If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then
			_DB_ = pDB
		End If
		' Runs after the global and database fields are set, so Init can rely on them.
		Init()
	End Sub
	Sub New()
		MyBase.new()
		Init()
	End Sub
	<IndexInfoItem("PK_tblEFileParcel", "", True, True, True, "tblEFileParcel", "EFileParcelID")> _
   <Description("Load a collection based on the PK_tblEFileParcel index on the EFileParcelID column (PRIMARY KEY)")> _
   <Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByEFileParcelID(ByVal pEFileParcelID As Integer) As Integer
		' The column list and table name come from the class, and the key is passed as a
		' parameter; NOLOCK reads without shared locks, so uncommitted rows can appear.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EFileParcelID = @EFileParcelID"
		Dim CMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		CMD.Parameters.Add(_DB.Param("@EFileParcelID", pEFileParcelID))
		' Whatever count or code Load returns is handed back unchanged once the command is
		' disposed.
		Dim lngReturn As Integer = Load(CMD)
		CMD.Dispose()
		Return lngReturn
	End Function
	<Description("Get an object in this collection based on the PK_tblEFileParcel index on the EFileParcelID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEFileParcelID(ByVal pEFileParcelID As Integer) As cEFileParcel
		' Searches only items already in memory; it gives Nothing when none match and the first
		' match when several share the ID.
		Dim obj As cEFileParcel = (From x As cEFileParcel In Me Where x.EFileParcelID = pEFileParcelID).FirstOrDefault
		Return obj
	End Function
	'	Display Foreign Key Table Items Based on Parent Index
	<Description("Returns a Single cEfile Item from tblEfile (Stores Efile information linked to case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("tblEFileParcel", "EFileID", "tblEFileParcel", "EfileID", ParentLink:=True, CascadeSave:=True)> _
  <Bindable(False)> _
  <ListBindable(False)> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
	Public Overridable Property ParentEfile() As cEfile
		Get
			' Nothing unless the caller set it while loading this collection as a child of a
			' cEfile.
			Return _FKP_Efile
		End Get
		Set(ByVal value As cEfile)
			_FKP_Efile = value
		End Set
	End Property
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class is disposed first, and the parent and global references are cleared
		' afterward.
		MyBase.Dispose(disposing)
		_FKP_Efile = Nothing
		_GlobalClass = Nothing
	End Sub
End Class
