' Defines an abstract collection of cRenreTia items for the tblRenreTia table. An instance can
' carry its own global object and database, and falls back to the shared ones otherwise. Rows are
' loaded from the database by primary key, and loaded items are then found in memory by ID.
#Region " Imports "
Imports System.Data.Common
#End Region

<System.ComponentModel.Description("Collection of cRenreTia objects for tblRenreTia Table - Export Information for RenreTia files")> _
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo( _
	"tblRenreTia", _
	"Export Information for RenreTia files", _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Base, _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
	ExcludeAudit:=False, _
	ExcludeModify:=False, _
	SingleClassName:="cRenreTia", _
	CollectionClassName:="cRenreTias", _
	HasGlobalPointer:=True, _
	IsAdminClass:=False, _
	IsSettingsClass:=False)> _
Public MustInherit Class cBaseRenreTias : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cRenreTia)
	' No Public or Protected Global Fields Should Be Added To This Class

	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As Business.cGlobal
		Get
			' The shared global is returned whenever no separate instance was stored.
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
			Return _GlobalClass
		End Get
	End Property

	Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As Business.cGlobal)
		MyBase.New(pDB)

		' Only a non-null global that differs from the shared one is kept, so the getter's
		' fallback covers both other cases.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' The same rule applies to the database: only a distinct, non-null one is stored.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If

		Call Init()
	End Sub

	Public Sub New()
		MyBase.New

		Call Init()
	End Sub

	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblRenreTia index on the RenreTiaID column (PRIMARY KEY)")> _
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem( _
		"PK_tblRenreTia", _
		"", _
		True, _
		True, _
		True, _
		"tblRenreTia", _
		"RenreTiaID")> _
	Public Overridable Function LoadByRenreTiaID(pRenreTiaID As Int32) As Int32
		' The ID is passed as a parameter rather than concatenated, and NOLOCK reads without
		' taking shared locks.
		Dim cmd As DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RenreTiaID = @RenreTiaID")
		cmd.Parameters.Add(_DB.Param("@RenreTiaID", pRenreTiaID))
		LoadByRenreTiaID = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Category("IndexBasedGetBy")> _
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblRenreTia index on the RenreTiaID column (PRIMARY KEY)")> _
	Public Overridable Function GetByRenreTiaID(pRenreTiaID As Int32) As cRenreTia
		' Searches only items already loaded, giving Nothing when none matches; for example, if
		' LoadByRenreTiaID(5) found no row, GetByRenreTiaID(5) returns Nothing.
		GetByRenreTiaID = Me.Where(Function(x) x.RenreTiaID = pRenreTiaID).FirstOrDefault
	End Function


	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' Clearing the field after base disposal makes GlobalClass fall back to the shared global.
		_GlobalClass = Nothing
	End Sub
End Class
