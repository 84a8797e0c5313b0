#Region "cBaseQueryActions Collection class"

''' <summary>
''' Collection of cQueryAction objects for tblQueryAction Table - Contains the link between tblQuery and tblAction.
''' </summary>
''' <remarks>
''' DO NOT PUT ANY BUSINESS RULE CODE IN THIS FILE - It will be overwritten
''' next time it is generated and your code will be lost.
''' Place Custom Code and event handlers in the inherited cQueryActions class.
''' </remarks>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblQueryAction", _
	"Contains the link between tblQuery and tblAction.", _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
	ExcludeAudit:=False, ExcludeModify:=False, _
	SingleClassName:="cQueryAction", CollectionClassName:="cQueryActions", _
	HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cQueryAction objects for tblQueryAction Table - Contains the link between tblQuery and tblAction.")> _
Public MustInherit Class cBaseQueryActions
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cQueryAction)

	''' <summary>
	''' Stores a pointer back to the Global Class for Application Wide Functions
	''' </summary>
	''' <remarks>NOTE: No need to serialize this object</remarks>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' This is a link back (if loaded by a parent class) to the cQuery object, if exists. (if Loaded via GetAll, it will be nothing)
	''' </summary>
	Protected _FKP_Query As cQuery = Nothing

	''' <summary>
	''' Returns global constants and application wide procedures
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' When no global was kept by the constructor, the shared
			' CourtDataLayer.GlobalsShared is returned instead. Passing the shared instance
			' therefore behaves the same as passing Nothing.
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
			Return _GlobalClass
		End Get
	End Property

	''' <summary>
	''' This constructor keeps the shared database and globals. Init runs after the implicit
	''' base constructor, so its settings are applied on top of the base state.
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
		' Only a global that is neither Nothing nor the shared one is stored. Otherwise the
		' field stays Nothing and the GlobalClass getter falls back to the shared instance.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		' _DB_ is replaced only by a database that is neither Nothing nor the shared default.
		' In every other case the connection set up by MyBase.New stays in place.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init is called last so that it already sees the database and global chosen above.
		Call Init()
	End Sub
	
#Region "IndexBased Loading Methods"

	''' <summary>
	''' Load a collection based on the PK_tblQueryAction index on the QueryActionID column (PRIMARY KEY)
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblQueryAction", "", True, True, True, "tblQueryAction", "QueryActionID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblQueryAction index on the QueryActionID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQueryActionID(ByVal pQueryActionID As Integer) As Integer
		Dim strSQL As String
		Dim dbCommand As Common.DbCommand
		Dim lngResults As Integer

		' NOLOCK reads uncommitted data, so a row from another open or later rolled-back
		' transaction can be loaded. The ID is sent as a parameter, not pasted into the SQL
		' text.
		strSQL = "SELECT " & GetCSVListofDBFields() & _
				 " FROM " & GetTableName & _
				 " WITH (NOLOCK)" & _
				 " WHERE QueryActionID = @QueryActionID"
		dbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@QueryActionID", pQueryActionID))
		' The count returned is whatever Load reports for this command.
		lngResults = Load(dbCommand)
		dbCommand.Dispose()

		Return lngResults
	End Function

	''' <summary>
	''' Load a collection based on the IX_tblQueryAction_QueryID index on the QueryID column
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblQueryAction_QueryID", "", False, False, False, "tblQueryAction", "QueryID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblQueryAction_QueryID index on the QueryID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQueryID(ByVal pQueryID As Integer) As Integer
		Dim strSQL As String
		Dim dbCommand As Common.DbCommand
		Dim lngResults As Integer

		' Every tblQueryAction row with this QueryID is selected. Nothing here limits the
		' result to one row, unlike the primary key load.
		strSQL = "SELECT " & GetCSVListofDBFields() & _
				 " FROM " & GetTableName & _
				 " WITH (NOLOCK)" & _
				 " WHERE QueryID = @QueryID"
		dbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@QueryID", pQueryID))
		lngResults = Load(dbCommand)
		dbCommand.Dispose()

		Return lngResults
	End Function

#End Region

#Region "IndexBasedGetBy"
	''' <summary>
	''' Get an object in this collection based on the PK_tblQueryAction index on the QueryActionID column (PRIMARY KEY)
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblQueryAction index on the QueryActionID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQueryActionID(ByVal pQueryActionID As Integer) As cQueryAction
		' Only items already held in this collection are searched and nothing is read from the
		' database, so a LoadBy method must have filled the collection first.
		Return GetItemByFieldValue("QueryActionID", pQueryActionID)
	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblQueryAction_QueryID index on the QueryID column
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblQueryAction_QueryID index on the QueryID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQueryID(ByVal pQueryID As Integer) As cQueryAction
		' A single item is returned even when several loaded rows share the same QueryID.
		' Which of them comes back is decided by GetItemByFieldValue.
		Return GetItemByFieldValue("QueryID", pQueryID)
	End Function

#End Region

	''' <summary>
	''' Returns a Single cQuery Item from tblQuery (Stores query information to perform searches, run reports, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <value></value>
	''' <returns>Returns a Class type cQuery Object</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Returns a Single cQuery Item from tblQuery (Stores query information to perform searches, run reports, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblQueryAction", "QueryID", "tblQueryAction", "QueryID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentQuery() As cQuery
		Get
			Return _FKP_Query
		End Get
		Set(ByVal value As cQuery)
			' The value is stored as given. No check is made here that it matches the QueryID
			' of the rows in this collection.
			_FKP_Query = value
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

		' Only the reference is dropped; the parent cQuery itself is not disposed by this
		' collection.
		_FKP_Query = Nothing
		''''''''''''''''''''''''''''''
		'  Custom Developer Logic Needed here, if additional objects contained in this object NEED disposed!
		''''''''''''''''''''''''''''''

		_GlobalClass = Nothing
	End Sub
#End Region

End Class

#End Region

#Region "cBaseQueryAction object class"

''' <summary>
''' Contains the link between tblQuery and tblAction. - Individual Row Class for the tblQueryAction Table
''' </summary>
''' <remarks>
''' DO NOT PUT ANY BUSINESS RULE CODE IN THIS FILE - It will be overwritten
''' next time it is generated and your code will be lost.
''' Place Custom Code and event handlers in the cQueryAction class.
''' </remarks>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblQueryAction", _
	"Contains the link between tblQuery and tblAction.", _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
	ExcludeAudit:=False, ExcludeModify:=False, _
	SingleClassName:="cQueryAction", CollectionClassName:="cQueryActions", _
	IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Contains the link between tblQuery and tblAction. - Individual Row Class for the tblQueryAction Table")> _
Public MustInherit Class cBaseQueryAction
	Inherits SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Stores a pointer back to the Global Class for Application Wide Functions
	''' </summary>
	''' <remarks>NOTE: No need to serialize this object</remarks>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Parents Of This Object"

#Region "Parent Collection object (If Loaded from GetAll only)"
	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	''' <remarks></remarks>
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentQueryActions() As cQueryActions
		Get
			Return ParentCollection
		End Get
	End Property
#End Region

#End Region

	'Add Only those Variables that are NOT A PART of the Database, i.e. Calculated Fields.
	'Any text fields that are to be Searched within a collection's Find/FindCollection need a text variable created here for the find to work in memory.

	''' <summary>
	''' Returns the integer value of the primary key ID field in this class
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overrides Property ID() As Integer
		Get
			' ID and QueryActionID read and write the same field.
			Return _QueryActionID
		End Get
		Set(ByVal value As Integer)
			' Writing through ID bypasses ValueChanged and QueryActionIDChanged. A key set
			' this way is neither tracked as a change nor announced to listeners.
			_QueryActionID = value
		End Set
	End Property

	Public Sub New()
		Call Init()
	End Sub

	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Call Init()
	End Sub

	''' <summary>
	''' Returns global constants and application wide procedures
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
			Return _GlobalClass
		End Get
	End Property

	Public Overrides Sub Init()

		MyBase.Init()
		' This is set after MyBase.Init so that this value overrides whatever the base Init
		' assigned.
		_HasChildTable = False

	End Sub

	''' <summary>
	''' All integer fields start at 0 until a value is loaded or assigned.
	''' </summary>
	Protected _QueryActionID As Integer = 0
	Protected _QueryID As Integer = 0
	Protected _ActionID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' In VB, a Date set to Nothing is Date.MinValue, not a null. An unloaded date is therefore
	''' a real value that compares like any other.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing

	''' <summary>
	''' Event fired when the value in the "QueryActionID" property changes.
	''' </summary>
	''' <remarks>Primary key/identity field for tblQueryAction.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""QueryActionID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event QueryActionIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "QueryID" property changes.
	''' </summary>
	''' <remarks>ID from tblQuery to which this record is attached.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event QueryIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ActionID" property changes.
	''' </summary>
	''' <remarks>ID from tblAction to which this record is attached.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ActionID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ActionIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	''' <remarks>Party ID that created this record.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	''' <remarks>The date/time this record was created.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	''' <remarks>Party ID that last modified this record.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	''' <remarks>The last date/time this record was modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' Primary key/identity field for tblQueryAction.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column QueryActionID</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblQueryAction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryActionID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary key/identity field for tblQueryAction.")> _
	Public Overridable Property QueryActionID() As Integer
		Get
			Return _QueryActionID
		End Get
		Set(ByVal value As Integer)
			' Assigning the value the field already holds does nothing: ValueChanged is not
			' called and no event is raised.
			If _QueryActionID <> value Then
				' ValueChanged is called before the field is overwritten, so it receives both
				' the old and the new value.
				ValueChanged("QueryActionID", _QueryActionID, value)
				_QueryActionID = value
				' When _bSuppressDirty is set, the field still changes and ValueChanged still
				' runs; only the event is withheld.
				If Not _bSuppressDirty Then RaiseEvent QueryActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblQuery to which this record is attached.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column QueryID</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblQuery to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblQuery to which this record is attached.")> _
	Public Overridable Property QueryID() As Integer
		Get
			Return _QueryID
		End Get
		Set(ByVal value As Integer)
			' This follows the same rules as QueryActionID. An equal value is ignored,
			' ValueChanged sees the old and new values, and the event depends on
			' _bSuppressDirty.
			If _QueryID <> value Then
				ValueChanged("QueryID", _QueryID, value)
				_QueryID = value
				If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblAction to which this record is attached.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column ActionID</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblAction to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblAction to which this record is attached.")> _
	Public Overridable Property ActionID() As Integer
		Get
			Return _ActionID
		End Get
		Set(ByVal value As Integer)
			' The same rules apply here: no call and no event are made for an unchanged
			' ActionID.
			If _ActionID <> value Then
				ValueChanged("ActionID", _ActionID, value)
				_ActionID = value
				If Not _bSuppressDirty Then RaiseEvent ActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column CreateByUserID</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			' The same change rules apply. Because the field starts at 0, assigning 0 to a
			' fresh item is not counted as a change.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column CreateDate</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
			' Date comparison includes the time part, so a difference of a single tick still
			' counts as a change.
			If _CreateDate <> value Then
				' Because the field starts at Date.MinValue, the first real date assigned to a
				' new item is always recorded through ValueChanged.
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column ModifyByUserID</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			' The same change rules apply. Assigning 0 to a fresh item is not counted as a
			' change.
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Maps to database column ModifyDate</remarks>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			' The time part is compared as well, so re-saving a timestamp that differs only
			' slightly still counts as a change and raises the event.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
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

		''''''''''''''''''''''''''''''
		'  Custom Developer Logic Needed here, if additional objects contained in this object NEED disposed!
		''''''''''''''''''''''''''''''

		_GlobalClass = Nothing
	End Sub
#End Region

End Class


#End Region

#Region "cQueryActions Collection class"

''' <summary>
''' Contains the link between tblQuery and tblAction. - Collection of cQueryAction objects for tblQueryAction Table
''' </summary>
''' <remarks>
''' DO NOT PUT ANY BUSINESS RULE CODE IN THIS FILE - It will be overwritten
''' next time it is generated and your code will be lost.
''' Place Custom Code and event handlers in the cQueryActions object.
''' </remarks>
<System.ComponentModel.Description("Contains the link between tblQuery and tblAction. - Collection of cQueryAction objects for tblQueryAction Table")> _
Public Class cQueryActions
	Inherits cBaseQueryActions

#Region "New"
	''' <summary>
	''' This is the constructor to use. Both arguments go to the base constructor, which applies
	''' the database and global rules.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' This constructor still runs Init through the implicit base New(), but it always keeps
	''' the shared database and globals.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub
#End Region

#Region "Custom Code - Any code here will NOT be overwritten when regnerating tables."

#End Region

End Class

#End Region

#Region "cQueryAction Object Class"

''' <summary>
''' Contains the link between tblQuery and tblAction. - Individual Row Class for the tblQueryAction Table
''' </summary>
''' <remarks>
''' DO NOT PUT ANY BUSINESS RULE CODE IN THIS FILE - It will be overwritten
''' next time it is generated and your code will be lost.
''' Place Custom Code and event handlers in the cQueryAction object.
''' </remarks>
<System.ComponentModel.Description("Contains the link between tblQuery and tblAction. - Individual Row Class for the tblQueryAction Table")> _
Public Class cQueryAction
	Inherits cBaseQueryAction

#Region "New"
	''' <summary>
	''' Both arguments are handed to cBaseQueryAction, which keeps only a non-shared database
	''' and global.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Init still runs through the implicit base New(), but the shared database and globals are
	''' used.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

#End Region

#Region "Custom Code - Any code here will NOT be overwritten when regnerating tables."

	''' <summary>
	''' The action is looked up in the global Actions list on every read and is never cached on
	''' this item.
	''' </summary>
	Public ReadOnly Property Action() As cAction
		Get
			' Contains is checked before indexing, so an ActionID missing from the global list
			' returns Nothing. A new item whose ActionID is still 0 gets the same result
			' unless 0 is present in the list.
			If Me.GlobalClass.Actions.Contains(Me.ActionID) Then
				Return Me.GlobalClass.Actions(Me.ActionID)
			Else
				Return Nothing
			End If
		End Get
	End Property

#End Region

End Class

#End Region
