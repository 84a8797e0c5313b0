#Region "cBaseApprovalLevels Collection class"

''' <summary>
''' Collection of cApprovalLevel objects for tblApprovalLevel Table - (tblApprovalLevel table has no MS_Description Extended Property)
''' </summary>
''' <remarks>
''' DO NOT PUT ANY BUSINESS RULE CODE IN THIS FILE - It will be overwritten
''' next time it is generated and your code will be lost.
''' Place Custom Code and event handlers in the inherited cApprovalLevels class.
''' </remarks>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblApprovalLevel",
	"(tblApprovalLevel table has no MS_Description Extended Property)",
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Lookup,
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection,
	ExcludeAudit:=False, ExcludeModify:=False,
	SingleClassName:="cApprovalLevel", CollectionClassName:="cApprovalLevels",
	HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cApprovalLevel objects for tblApprovalLevel Table - (tblApprovalLevel table has no MS_Description Extended Property)")>
Public MustInherit Class cBaseApprovalLevels
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cApprovalLevel)

	''' <summary>
	''' Stores a pointer back to the Global Class for Application Wide Functions
	''' </summary>
	''' <remarks>NOTE: No need to serialize this object</remarks>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' This is a link back (if loaded by a parent class) to the cApprovalLevel object, if exists. (if Loaded via GetAll, it will be nothing)
	''' </summary>
	Protected _FKP_ApprovalLevel As cApprovalLevel = Nothing

	''' <summary>
	''' Returns global constants and application wide procedures
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The shared CourtDataLayer.GlobalsShared is returned when the constructor kept no
			' global of its own.
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
			Return _GlobalClass
		End Get
	End Property


	''' <summary>
	''' This constructor keeps the shared database and globals. Init runs after the implicit
	''' base constructor.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub

	''' <summary>
	''' Allows the Collection to connect to a non-default database.
	''' </summary>
	''' <param name="pDB">The Database Class object connection to be attached (Only needed if using a Non-Default Database!)</param>
	''' <param name="pGlobal">This is the link to the global class which stores important info for most classes in this library</param>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a global that is neither Nothing nor the shared instance is stored in the
		' field.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		' The connection is replaced only by a non-default, non-null database; otherwise the
		' one from MyBase.New stays.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init is called last so that it sees the database and global chosen above.
		Call Init()
	End Sub

#Region "IndexBased Loading Methods"

	''' <summary>
	''' Load a collection based on the PK_tblApprovalLevel index on the ApprovalLevelID column (PRIMARY KEY)
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblApprovalLevel", "", True, True, True, "tblApprovalLevel", "ApprovalLevelID")>
	<System.ComponentModel.Description("Load a collection based on the PK_tblApprovalLevel index on the ApprovalLevelID column (PRIMARY KEY)")>
	<System.ComponentModel.Category("IndexBasedLoadBy")>
	Public Overridable Function LoadByApprovalLevelID(ByVal pApprovalLevelID As Integer) As Integer
		Dim strSQL As String
		Dim dbCommand As Common.DbCommand
		Dim lngResults As Integer

		' NOLOCK reads uncommitted data, so rows from transactions that are not yet committed
		' can be loaded.
		strSQL = "SELECT " & GetCSVListofDBFields() &
				 " FROM " & GetTableName &
				 " WITH (NOLOCK)" &
				 " WHERE ApprovalLevelID = @ApprovalLevelID"
		dbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@ApprovalLevelID", pApprovalLevelID))
		lngResults = Load(dbCommand)
		dbCommand.Dispose()

		Return lngResults
	End Function

	''' <summary>
	''' Load a collection based on the UQ_ApprovalLevelKey index on the ApprovalLevelKey column
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("UQ_ApprovalLevelKey", "", False, False, True, "tblApprovalLevel", "ApprovalLevelKey")>
	<System.ComponentModel.Description("Load a collection based on the UQ_ApprovalLevelKey index on the ApprovalLevelKey column")>
	<System.ComponentModel.Category("IndexBasedLoadBy")>
	Public Overridable Function LoadByApprovalLevelKey(ByVal pApprovalLevelKey As String) As Integer
		Dim strSQL As String
		Dim dbCommand As Common.DbCommand
		Dim lngResults As Integer

		' The key is sent as a parameter, so quotes inside it cannot change the SQL. Whether
		' the match is case-sensitive follows the column collation.
		strSQL = "SELECT " & GetCSVListofDBFields() &
				 " FROM " & GetTableName &
				 " WITH (NOLOCK)" &
				 " WHERE ApprovalLevelKey = @ApprovalLevelKey"
		dbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@ApprovalLevelKey", pApprovalLevelKey))
		lngResults = Load(dbCommand)
		dbCommand.Dispose()

		Return lngResults
	End Function

#End Region

#Region "IndexBasedGetBy"
	''' <summary>
	''' Get an object in this collection based on the PK_tblApprovalLevel index on the ApprovalLevelID column (PRIMARY KEY)
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblApprovalLevel index on the ApprovalLevelID column (PRIMARY KEY)")>
	<System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByApprovalLevelID(ByVal pApprovalLevelID As Integer) As cApprovalLevel
		' Only items already loaded into this collection are searched; the database is not
		' queried.
		Return GetItemByFieldValue("ApprovalLevelID", pApprovalLevelID)
	End Function

	''' <summary>
	''' Get an object in this collection based on the UQ_ApprovalLevelKey index on the ApprovalLevelKey column
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the UQ_ApprovalLevelKey index on the ApprovalLevelKey column")>
	<System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByApprovalLevelKey(ByVal pApprovalLevelKey As String) As cApprovalLevel
		' This matches in memory through GetItemByFieldValue, whose comparison rules may
		' differ from the SQL match used by LoadByApprovalLevelKey.
		Return GetItemByFieldValue("ApprovalLevelKey", pApprovalLevelKey)
	End Function

#End Region

	''' <summary>
	''' Returns a Single cApprovalLevel Item from tblApprovalLevel ((tblApprovalLevel table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <value></value>
	''' <returns>Returns a Class type cApprovalLevel Object</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Returns a Single cApprovalLevel Item from tblApprovalLevel ((tblApprovalLevel table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblApprovalLevel", "ApprovalLevelID", "tblApprovalLevel", "ApprovalLevelID", ParentLink:=True, CascadeSave:=True)>
	<System.ComponentModel.Bindable(False)>
	<System.ComponentModel.ListBindable(False)>
	<System.ComponentModel.Browsable(False)>
	<System.ComponentModel.Category("ForeignKeyParent")>
	Public Overridable Property ParentApprovalLevel() As cApprovalLevel
		Get
			Return _FKP_ApprovalLevel
		End Get
		Set(ByVal value As cApprovalLevel)
			' The parent has the same type as the items. It is stored as given, with no check
			' against the loaded rows.
			_FKP_ApprovalLevel = value
		End Set
	End Property

#Region "Dispose"
	''' <summary>
	''' Ensures Dispose is recalled on the extra objects
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		'Just in case its needed, its better to call this now before the other objects are set to nothing.
		MyBase.Dispose(disposing)

		' Only the reference is dropped; the parent cApprovalLevel itself is not disposed
		' here.
		_FKP_ApprovalLevel = Nothing
		''''''''''''''''''''''''''''''
		'  Custom Developer Logic Needed here, if additional objects contained in this object NEED disposed!
		''''''''''''''''''''''''''''''

		_GlobalClass = Nothing
	End Sub
#End Region

End Class

#End Region
