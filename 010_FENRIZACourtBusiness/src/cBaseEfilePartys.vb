' Base collection of efile-party rows that loads items from the table with parameterized SQL and
' then looks them up in memory. The LoadBy methods fill the collection, and the GetBy methods
' search only what is already loaded, so a load must come first. The constructor keeps its own
' database and global objects only when they differ from the shared ones. Otherwise GlobalClass
' falls back to the shared instance, and a parent efile reference can be attached when the
' collection is loaded as a child.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblEfileParty", "Stores Efile Information linked to specific Party record on case", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEfileParty", CollectionClassName:="cEfilePartys", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cEfileParty objects for tblEfileParty Table - Stores Efile Information linked to specific Party record on case")> _
Public MustInherit Class cBaseEfilePartys
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cEfileParty)

	Protected _GlobalClass as cGlobal = Nothing     'Global Class or leave null for database use
	Protected _FKP_Efile as cEfile = Nothing			' FK to tblEfile based on EfileID

	Public ReadOnly Property GlobalClass() as cGlobal       ' Get the global class loaded here or Shared
		Get
			' Nothing here means no private global was supplied, so the shared instance is
			' resolved at read time rather than captured.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property


	Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing the shared globals leaves the field Nothing on purpose, so the property keeps
		' following whatever the shared value is.
		If not pGlobal Is Nothing andalso not pGlobal is CourtDataLayer.GlobalsShared then _GlobalClass = pGlobal
		' The database is kept only when it is non-null and not the shared one.
		If not  pDB Is CourtDataLayer.DataBaseShared andalso Not pDB is Nothing Then _DB_ = pDB

		Init()    'initialize variables
	End Sub
	Public Sub New()
		Init()    'initialize variables
	End Sub
	<IndexInfoItem("IX_tblEfileParty_EFileID", "", False, False, False, "tblEfileParty", "EfileID")> _
	<Description("Load a collection based on the IX_tblEfileParty_EFileID index on the EfileID column"), Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByEfileID(pEfileID As Integer) As Integer
		' The value goes in as a parameter, not concatenated text; NOLOCK lets the read see
		' uncommitted rows without waiting on locks.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EfileID = @EfileID"
		Dim DBCmd As DbCommand
		DBCmd = _DB.GetCommand(SQL)
		DBCmd.Parameters.Add(_DB.Param("@EfileID", pEfileID))
		' Load's integer result is passed straight back to the caller.
		Dim iTmp As Integer = Load(DBCmd)   ' Load based on this dbcommand (i.e. Sql statement)
		' The command is disposed only after Load has finished with it.
		DBCmd.Dispose()
		Return iTmp

	End Function

	<IndexInfoItem("PK_tblEfileParty", "", True, True, True, "tblEfileParty", "EfilePartyID")> _
	<Description("Load a collection based on the PK_tblEfileParty index on the EfilePartyID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByEfilePartyID(pEfilePartyID As Integer) As Integer
		' EfilePartyID is the primary key, so at most one row can match.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EfilePartyID = @EfilePartyID"
		Dim DBCmd As DbCommand
		DBCmd = _DB.GetCommand(SQL)
		DBCmd.Parameters.Add(_DB.Param("@EfilePartyID", pEfilePartyID))
		Dim iTmp As Integer = Load(DBCmd)   ' Load based on this dbcommand (i.e. Sql statement)
		DBCmd.Dispose()
		Return iTmp

	End Function

	<Description("Get an object in this collection based on the IX_tblEfileParty_EFileID index on the EfileID column"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEfileID(pEfileID As Integer) As cEfileParty
		' Several loaded items can share an EfileID; only the first in enumeration order is
		' returned, or Nothing when none match or nothing was loaded.
		Return (From x In Me Where x.EfileID = pEfileID).FirstOrDefault()
	End Function

	<Description("Get an object in this collection based on the PK_tblEfileParty index on the EfilePartyID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEfilePartyID(pEfilePartyID As Integer) As cEfileParty
		Return (From x In Me Where x.EfilePartyID = pEfilePartyID).FirstOrDefault()
	End Function


	<Description("Returns a Single cEfile Item from tblEfile (Stores Efile information linked to case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblEfileParty", "EfileID", "tblEfileParty", "EfileID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentEfile() As cEfile
		Get
			' Stays Nothing unless whoever loaded this collection as a child set it.
			Return _FKP_Efile
		End Get
		Set(value As cEfile)
			_FKP_Efile = value
		End Set
	End Property


	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' The base is disposed first, then references are dropped so this collection no longer
		' holds the parent or globals.
		_FKP_Efile = nothing
		_GlobalClass = nothing
	End Sub


End Class
