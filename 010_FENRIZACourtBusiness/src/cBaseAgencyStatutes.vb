Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cAgencyStatute objects for tblAgencyStatute Table - (tblAgencyStatute table has no MS_Description Extended Property)
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblAgencyStatute", "(tblAgencyStatute table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.eCollection, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.eCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAgencyStatute", CollectionClassName:="cAgencyStatutes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cAgencyStatute objects for tblAgencyStatute Table - (tblAgencyStatute table has no MS_Description Extended Property)")>
Public MustInherit Class cBaseAgencyStatutes
	Inherits FENRIZABaseClassCollection(Of cAgencyStatute)

	''' <summary>
	''' Stays Nothing when the caller passes the shared global, so GlobalClass falls back to
	''' CourtDataLayer.GlobalsShared instead of holding its own reference.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Constructor for class
	''' </summary>
	''' <param name="pDB">Database object to be used by this class or derived table classes</param>
	''' <param name="pGlobal">Reference back to the global object to prevent circular references</param>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' A global is kept only when it is not Nothing and differs from the shared one;
		' otherwise the shared global is used.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' Likewise the database goes into _DB_ only when it is not Nothing and is not the
		' shared database.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after both fields are settled, so it sees the final global and database.
		Call Init()
	End Sub

	''' <summary>
	''' Blank New... This should never be called
	''' </summary>
	Public Sub New()
		_GlobalClass = Nothing
		Call Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblAgencyStatute index on the AgencyStatuteID column (PRIMARY KEY)
	''' </summary>
	''' <returns>Integer - value of CollectionClass.Count after the collection is loaded</returns>
	<Description("Load a collection based on the PK_tblAgencyStatute index on the AgencyStatuteID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblAgencyStatute", "", True, True, True, "tblAgencyStatute", "AgencyStatuteID")>
	Public Overridable Function LoadByAgencyStatuteID(pAgencyStatuteID As Integer) As Integer
		' Columns and table name come from the class; only the ID is sent as a parameter.
		' NOLOCK reads can return uncommitted rows.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AgencyStatuteID = @AgencyStatuteID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@AgencyStatuteID", pAgencyStatuteID))

		LoadByAgencyStatuteID = Load(cmd)
		' The command is disposed only after Load has used it.
		cmd.Dispose()
	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblAgencyStatute index on the AgencyStatuteID column (PRIMARY KEY)
	''' </summary>
	''' <returns>Child Object</returns>
	<Description("Get an object in this collection based on the PK_tblAgencyStatute index on the AgencyStatuteID column (PRIMARY KEY)"), Category("IndexBasedGetBy")>
	Public Overridable Function GetByAgencyStatuteID(pAgencyStatuteID As Integer) As cAgencyStatute
		Return GetItemByFieldValue("AgencyStatuteID", pAgencyStatuteID)
	End Function

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' Cleared after the base dispose, so GlobalClass falls back to the shared global.
		_GlobalClass = Nothing
	End Sub

End Class
