' Maps the tblRoleRight table, which links rights to security roles, onto a collection base class
' (cBaseRoleRights, holding cRoleRight items) and an item base class (cBaseRoleRight, one row).
' The collection loads rows through parameterized SELECTs and hands each command to the base Load,
' then finds items already in memory by key. Each item keeps one protected field per column; its
' setters report changes through ValueChanged and raise a per-field event. Both classes store a
' cGlobal and database only when these differ from the shared defaults, and fall back to
' GlobalsShared otherwise.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The FENRIZATableInfo and Description attributes carry table metadata that the collection's own
''' code does not read.
''' </summary>
<Serializable(), FENRIZATableInfo("tblRoleRight", _
 "Links allowed rights to security roles and stores type of security permissions allowed.", _
  FENRIZATableInfo.eClassType.Table, _
  FENRIZATableInfo.eCollectionOrItem.Collection, _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cRoleRight", _
  CollectionClassName:="cRoleRights", _
  HasGlobalPointer:=True, _
  IsAdminClass:=True, _
  IsSettingsClass:=False)> _
 <Description("Collection of cRoleRight objects for tblRoleRight Table - Links allowed rights to security roles and stores type of security permissions allowed.")> _
 Public MustInherit Class cBaseRoleRights
	Inherits FENRIZABaseClassCollection(Of cRoleRight)
	''' <summary>
	''' Shadows hides the base member of the same name, so base-class code keeps using its own field
	''' while this class's code reads this one.
	''' </summary>
	Protected Shadows _GlobalClass As cGlobal

	''' <summary>
	''' Holds the parent role assigned through ParentRole. It stays Nothing unless it is set, and
	''' Dispose clears it.
	''' </summary>
	Protected _FKP_Role As cRole

	Public Shadows ReadOnly Property GlobalClass() As cGlobal
		Get
			' An empty field means the shared global instance is used, so callers never receive
			' Nothing from this property unless GlobalsShared is itself Nothing.
			If _GlobalClass Is Nothing Then Return GlobalsShared
			Return _GlobalClass
		End Get
	End Property

	''' <summary>
	''' Passing Nothing or the shared instances leaves the local fields unset, so later reads fall
	''' back to the shared objects.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Empty branches make both Nothing and GlobalsShared fall through without storing
		' anything. Only a distinct cGlobal is kept in _GlobalClass.
		If pGlobal Is Nothing Then
		ElseIf pGlobal Is GlobalsShared Then
		Else : _GlobalClass = pGlobal
		End If
		' The database follows the same rule: _DB_ is set only for a connection that is neither
		' DataBaseShared nor Nothing.
		If pDB Is DataBaseShared Then
		ElseIf pDB Is Nothing Then
		Else : _DB_ = pDB
		End If
		' Init runs last, after the global and database references are settled.
		Call Init()
	End Sub

	''' <summary>
	''' The parameterless path skips both assignments, so GlobalClass resolves to GlobalsShared.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub

	'Id would be the PK parameter, or should be one the leading columns
	<IndexInfoItem("PK_tblRoleRight", "", True, True, True, "tblRoleRight", "RoleRightID")> _
	 <Description("Load a collection based on the PK_tblRoleRight index on the RoleRightID column (PRIMARY KEY)")> _
	 Public Overridable Function LoadByRoleRightID(ByRef pRoleRightID As Integer) As Integer
		' The column list and table name come from the base class, and the key is bound as
		' @RoleRightID rather than concatenated into the SQL text.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WHERE RoleRightID = @RoleRightID"
		' The command is created on _DB, the connection the base class exposes, which can differ
		' from the _DB_ set in the constructor.
		Dim mDBcmd As DbCommand = _DB.GetCommand(strSQL)
		mDBcmd.Parameters.Add(_DB.Param("@RoleRightID", pRoleRightID))
		' The base Load runs the command, fills this collection and supplies the integer returned
		' here.
		LoadByRoleRightID = Me.Load(mDBcmd)
		' Disposed only after Load returns, because Load still needs the command while it runs.
		mDBcmd.Dispose()
	End Function

	<IndexInfoItem("IX_tblRoleRight_RoleID_RightID", "", False, False, False, "tblRoleRight", "RoleID,RightID")> _
	 <Description("Load a collection based on the IX_tblRoleRight_RoleID_RightID index on the RoleID,RightID columns")> _
	 Public Overridable Function LoadByRoleIDRightID(ByRef pRoleID As Integer, ByRef pRightID As Integer) As Integer
		' Both columns must match, so this selects the rows for one role/right pair.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WHERE RoleID = @RoleID AND RightID = @RightID"
		Dim mDBcmd As DbCommand = _DB.GetCommand(strSQL)
		mDBcmd.Parameters.Add(_DB.Param("@RoleID", pRoleID))
		mDBcmd.Parameters.Add(_DB.Param("@RightID", pRightID))
		LoadByRoleIDRightID = Me.Load(mDBcmd)
		mDBcmd.Dispose()
	End Function

	<IndexInfoItem("IX_tblRoleRight_RoleID", "", False, False, False, "tblRoleRight", "RoleID")> _
	 <Description("Load a collection based on the IX_tblRoleRight_RoleID index on the RoleID column")> _
	 Public Overridable Function LoadByRoleID(ByRef pRoleID As Integer) As Integer
		' Filters on RoleID alone, so this can load every right linked to one role.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WHERE RoleID = @RoleID"
		Dim mDBcmd As DbCommand = _DB.GetCommand(strSQL)
		mDBcmd.Parameters.Add(_DB.Param("@RoleID", pRoleID))
		LoadByRoleID = Me.Load(mDBcmd)
		mDBcmd.Dispose()
	End Function

	'IdOnlyReturnItem would be the PK parameter, or should be one the leading columns
	''' <summary>Get an object in this collection based on the PK_tblRoleRight index on the RoleRightID column (PRIMARY KEY)</summary>
	<Description("Get an object in this collection based on the PK_tblRoleRight index on the RoleRightID column (PRIMARY KEY)")> _
	Public Overridable Function GetByRoleRightID(ByRef pRoleRightID As Integer) As cRoleRight
		' Searches only the items already in the collection and runs no query. Rows must be loaded
		' first.
		Return GetItemByFieldValue("RoleRightID", pRoleRightID)
	End Function

	<Description("Get an object in this collection based on the IX_tblRoleRight_RoleID_RightID index on the RoleID,RightID columns")> _
	Public Overridable Function GetByRoleIDRightID(ByRef pRoleID As Integer, ByRef pRightID As Integer) As cRoleRight
		' With more than 25 items, the loop compares the typed properties directly instead of
		' using the base class's generic field-name lookup. For example, with 30 items and the
		' arguments 3 and 7, it returns the first item whose RoleID is 3 and whose RightID is 7.
		If Me.Count > 25 Then
			' The cast lets For Each enumerate the underlying Collection(Of cRoleRight) items.
			For Each cChild As cRoleRight In (CType(Me, System.Collections.ObjectModel.Collection(Of cRoleRight)))
				If cChild.RoleID = pRoleID AndAlso cChild.RightID = pRightID Then Return cChild
			Next
		Else : Return MyBase.GetItemByFieldsValues(New String() {"RoleID", "RightID"}, New Object() {pRoleID, pRightID})
		End If
		' Reached only from the loop branch, when no loaded item matches the pair.
		Return Nothing
	End Function

	<Description("Get an object in this collection based on the IX_tblRoleRight_RoleID index on the RoleID column")> _
	Public Overridable Function GetByRoleID(ByRef pRoleID As Integer) As cRoleRight
		' Returns a single cRoleRight from memory, as GetItemByFieldValue selects it, even though
		' LoadByRoleID can bring in several rows with the same RoleID.
		Return GetItemByFieldValue("RoleID", pRoleID)
	End Function

	'NOTE: Navigation Functions
	'ParentBy
	<Description("Returns a Single cRole Item from tblRole (Stores information for the security roles defined for the application.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblRoleRight", "RoleID", "tblRoleRight", "RoleID", ParentLink:=True, _
	  CascadeSave:=False)> _
	 <System.ComponentModel.Bindable(False)> <System.ComponentModel.ListBindable(False)> <Browsable(False)> _
	 Public Overridable Property ParentRole() As cRole
		Get
			' This is a plain stored reference. Nothing here loads the role, so it is Nothing
			' unless a caller assigned it.
			Return _FKP_Role
		End Get
		Set(ByVal Value As cRole)
			_FKP_Role = Value
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first, and then this class's references are released so the role and
	''' global objects are no longer held.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		'clean up when disposing here
		_FKP_Role = Nothing
		_GlobalClass = Nothing
	End Sub
End Class

''' <summary>
''' Metadata for the single-row class of the same table. Its code does not read these attributes.
''' </summary>
<Serializable(), FENRIZATableInfo("tblRoleRight", "Links allowed rights to security roles and stores type of security permissions allowed.", _
  FENRIZATableInfo.eClassType.Table, _
  FENRIZATableInfo.eCollectionOrItem.Individual, _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cRoleRight", _
  CollectionClassName:="cRoleRights", _
  IsAdminClass:=True, _
  HasGlobalPointer:=True, _
  IsSettingsClass:=False)> _
 <Category("Foreign Parents"), Description("Links allowed rights to security roles and stores type of security permissions allowed. - Individual Row Class for the tblRoleRight Table")> _
 Public MustInherit Class cBaseRoleRight
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Shadows the base field in the same way as the collection class. GlobalClass reads it with a
	''' fallback to the shared instance.
	''' </summary>
	Protected Shadows _GlobalClass As cGlobal

	''' <summary>
	''' Each column has its own change event, raised by its setter after the new value is stored.
	''' </summary>
	<Description("Event fired when the value in the RoleRightID changes."), Category("Field Change Events")> _
	Public Event RoleRightIDChanged As EventHandler
	<Description("Event fired when the value in the RoleID changes."), Category("Field Change Events")> _
	Public Event RoleIDChanged As EventHandler
	<Description("Event fired when the value in the RightID changes."), Category("Field Change Events")> _
	Public Event RightIDChanged As EventHandler
	<Description("Event fired when the value in the RightPermission changes."), Category("Field Change Events")> _
	Public Event RightPermissionChanged As EventHandler
	<Description("Event fired when the value in the CreateByUserID changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the CreateDate changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ModifyByUserID changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ModifyDate changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
	'local member variables
	Protected _RoleRightID As Integer = 0
	''' <summary>
	''' The key fields default to 0 until a row is loaded or a value is set.
	''' </summary>
	Protected _RoleID As Integer = 0
	Protected _RightID As Integer = 0
	''' <summary>
	''' Short matches the smallint column. The setter accepts any Short value without checking it
	''' against the lookup codes.
	''' </summary>
	Protected _RightPermission As Short = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' In memory, both dates start at MinValue. The database defaults named in the attributes apply
	''' only on the database side.
	''' </summary>
	Protected _CreateDate As Date = System.DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = System.DateTime.MinValue

	'Autogenerated -- Object Properties
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' An unset field falls back to the shared global instance, the same as in the
			' collection class.
			If _GlobalClass Is Nothing Then Return GlobalsShared()
			Return _GlobalClass
		End Get
	End Property

	''' <summary>
	''' The constructor keeps only a cGlobal or database that differs from the shared one, and then
	''' calls Init.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal Is Nothing Then
		ElseIf pGlobal Is GlobalsShared Then
		Else : _GlobalClass = pGlobal
		End If
		If pDB Is DataBaseShared Then
		ElseIf pDB Is Nothing Then
		Else : _DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		' Explicitly calls the base parameterless constructor before Init, unlike the collection's
		' parameterless constructor.
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		' Base initialization runs first, so the flag assignment that follows takes precedence
		' over any value the base sets.
		MyBase.Init()
		' Marks this row class as having no child table.
		_HasChildTable = False
	End Sub

	<System.ComponentModel.Bindable(False)> <System.ComponentModel.ListBindable(False)> <Browsable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentRoleRights() As cRoleRights
		Get
			' CType returns Nothing when there is no parent collection, and throws if the parent
			' collection is not a cRoleRights.
			Return CType(Me.ParentCollection, cRoleRights)
		End Get
	End Property

	''' <summary>
	''' ID reads and writes _RoleRightID directly. A write through ID skips ValueChanged and
	''' RoleRightIDChanged, unlike a write through RoleRightID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _RoleRightID
		End Get
		Set(ByVal Value As Integer)
			_RoleRightID = Value
		End Set
	End Property

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblRoleRight.", MaxLength:=4, _
	  DefaultValue:="", NativeType:="int", ColumnName:="RoleRightID")> _
	 <Category("Database Fields"), Description("Primary key/identity field for tblRoleRight.")> _
	 Public Overridable Property RoleRightID() As Integer
		Get
			Return _RoleRightID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value again exits at once, so there is no ValueChanged call
			' and no event.
			If _RoleRightID = Value Then Exit Property
			' Called before the assignment, so it receives both the old value and the new one.
			Call ValueChanged("RoleRightID", _RoleRightID, Value)
			_RoleRightID = Value
			' The field is always updated, but the event is raised only when _bSuppressDirty is
			' False.
			If Not _bSuppressDirty Then RaiseEvent RoleRightIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="RoleID from tblRole linking roles with rights.", MaxLength:=4, _
	  DefaultValue:="", NativeType:="int", ColumnName:="RoleID")> _
	 <Category("Database Fields"), Description("RoleID from tblRole linking roles with rights.")> _
	 Public Overridable Property RoleID() As Integer
		Get
			Return _RoleID
		End Get
		Set(ByVal Value As Integer)
			If _RoleID = Value Then Exit Property
			Call ValueChanged("RoleID", _RoleID, Value)
			_RoleID = Value
			If Not _bSuppressDirty Then RaiseEvent RoleIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="RightID from tblRight linking roles with rights.", MaxLength:=4, _
	  DefaultValue:="", NativeType:="int", ColumnName:="RightID")> _
	 <Category("Database Fields"), Description("RightID from tblRight linking roles with rights.")> _
	 Public Overridable Property RightID() As Integer
		Get
			Return _RightID
		End Get
		Set(ByVal Value As Integer)
			If _RightID = Value Then Exit Property
			Call ValueChanged("RightID", _RightID, Value)
			_RightID = Value
			If Not _bSuppressDirty Then RaiseEvent RightIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates if permission is granted or denied for the role/right combination.  Valid values: " & _
	   " 0 ? Deny, 1 ? Grant", MaxLength:=2, _
	  DefaultValue:="", NativeType:="smallint", ColumnName:="RightPermission", LookupGroup:="AccessLevel", LookupTable:="tblLookup", LookupValueField:="Code", _
	  LookupDisplayField:="Description")> <Category("Database Fields"), Description("Indicates if permission is granted or denied for the role/right combination.  Valid values: " & _
	   " 0 ? Deny, 1 ? Grant")> _
	 Public Overridable Property RightPermission() As Short
		Get
			Return _RightPermission
		End Get
		Set(ByVal Value As Short)
			' Every setter below follows the same order: exit on an equal value, call ValueChanged
			' with the old and new values, store the value, then raise the event unless changes
			' are suppressed.
			If _RightPermission = Value Then Exit Property
			Call ValueChanged("RightPermission", _RightPermission, Value)
			_RightPermission = Value
			If Not _bSuppressDirty Then RaiseEvent RightPermissionChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, _
	  DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID")> <Category("Database Fields"), Description("User ID that created this record.")> _
	 Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			Call ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, _
	  DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate")> <Category("Database Fields"), Description("The date/time this record was created.")> _
	 Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares the full date and time, so a change in time alone still
			' counts as a change.
			If _CreateDate = Value Then Exit Property
			Call ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, _
	  DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID")> <Category("Database Fields"), Description("User ID that last modified this record.")> _
	 Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			Call ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, _
	  DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate")> <Category("Database Fields"), Description("The last date/time this record was modified.")> _
	 Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			Call ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' After base disposal, only the global reference is released. The column values stay in the
	''' fields.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		'clean up when disposing here
		_GlobalClass = Nothing
	End Sub
End Class
