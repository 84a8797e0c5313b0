Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cAppealParty objects for the tblAppealParty Table.
''' </summary>
<Serializable, _
 Description("Collection of cAppealParty objects for tblAppealParty Table"), _
 FENRIZATableInfo("tblAppealParty", "tblAppealParty", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAppealParty", CollectionClassName:="cAppealPartys", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseAppealPartys
	Inherits FENRIZABaseClassCollection(Of cAppealParty)

	''' <summary>
	''' This holds a cGlobal only when a non-shared one was passed to the constructor. When it is
	''' Nothing, GlobalClass returns GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' A Nothing or shared database leaves _DB_ as the base constructor set it.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init runs after the references are stored.
		Init()
	End Sub

	''' <summary>
	''' This constructor does not call a base constructor that takes a database, so the collection
	''' works against the shared database and globals.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

#End Region

#Region "Properties"

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#End Region

#Region "Load By Index Functions"

	<Description("Load a collection based on the AppealPartyID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAppealPartyID(ByVal pAppealPartyID As Integer) As Integer
		' The SQL is built from this class's column list and table name, and the ID is bound as a
		' parameter.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE AppealPartyID = @AppealPartyID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@AppealPartyID", pAppealPartyID))
		' The function returns what Load returns for this command, and the command is disposed
		' afterwards.
		LoadByAppealPartyID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' This is set only through ParentAppeal; nothing in this class fills it from the loaded rows.
	''' </summary>
	Protected _FKP_Appeal As cAppeal = Nothing

	<Description("Returns the single cAppeal this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentAppeal() As cAppeal
		Get
			Return Me._FKP_Appeal
		End Get
		Set(pValue As cAppeal)
			Me._FKP_Appeal = pValue
		End Set
	End Property

#End Region

#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByAppealPartyID(ByVal pAppealPartyID As Integer) As cAppealParty
		' This searches items already in the collection and does not query the database.
		Return Me.GetItemByFieldValue("AppealPartyID", pAppealPartyID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' On dispose, the parent appeal and the global reference are released after the base
		' dispose has run.
		_FKP_Appeal = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
