Imports System
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete) - Individual Row Class for the tblRolePermission Table
''' </summary>
''' <remarks>Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete)</remarks>
<Serializable(), FENRIZATableInfo("tblRolePermission", "Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete)", FENRIZATableInfo.eClassType.NormalClass, FENRIZATableInfo.eCollectionOrItem.IsSingle, SingleClassName:="cRolePermission", CollectionClassName:="cRolePermissions", HasGlobalPointer:=True, IsAdminClass:=True, ExcludeAudit:=False, ExcludeModify:=False, IsSettingsClass:=False), Category("Foreign Parents"), Description("Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete) - Individual Row Class for the tblRolePermission Table")> _
Public MustInherit Class cBaseRolePermission
	Inherits FENRIZABaseClassItem

#Region " Class Members "
	''' <summary>
	''' Left Nothing when the constructor gets Nothing or GlobalsShared itself, so GlobalClass
	''' falls back to GlobalsShared and only a distinct cGlobal is held here.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _RolePermissionID As Int32 = 0
	Protected _RoleID As Int32 = 0
	Protected _FieldTableName As String = String.Empty
	Protected _FieldName As String = String.Empty
	Protected _FieldValue As String = String.Empty
	Protected _CreateAllowed As Boolean = False
	Protected _ReadAllowed As Boolean = False
	Protected _UpdateAllowed As Boolean = False
	Protected _DeleteAllowed As Boolean = False
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' CreateDate and ModifyDate hold DateTime.MinValue until assigned, so MinValue here means
	''' "not set on this object", not a stored date.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

#Region " Class Property Declarations "
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A per-instance cGlobal takes precedence, and GlobalsShared is the answer
			' whenever none was kept, including after Dispose clears the field.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
#End Region

#Region " Class Method Declarations "
	''' <summary>
	''' Main Constructor with pointer to server supplied.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base constructor runs first with pDB as given, even when it is Nothing or
		' DataBaseShared; the checks below only decide whether _DB_ is overwritten afterwards.
		MyBase.new(pDB)

		If Not pGlobal Is Nothing Then
			' Storing GlobalsShared here would give the same GlobalClass result as leaving the
			' field Nothing, so only a different instance is kept.
			If Not pGlobal Is GlobalsShared Then
				_GlobalClass = pGlobal
			End If
		End If

		' _DB_ is set only for a database that is neither Nothing nor DataBaseShared, so
		' passing the shared database leaves _DB_ as the base constructor left it.
		If Not pDB Is DataBaseShared Then
			If Not pDB Is Nothing Then
				_DB_ = pDB
			End If
		End If

		' Init runs after _GlobalClass and _DB_ are assigned, so Init overrides, including
		' those in derived classes, can already use them.
		Init()
	End Sub

	''' <summary>
	''' Alternate constructor.  DO NOT use unless your sure you don't need to track values in a server environment as this is fro Client Side Objects Only and might cause exceptions when calling Insert/Update/Delete methods.
	''' </summary>
	Public Sub New()
		MyBase.New()
		' Nothing here assigns _GlobalClass, so GlobalClass returns GlobalsShared for objects
		' built this way.
		Init()
	End Sub

	''' <summary>
	''' This method will be called whenever this business object is created. It will initialize the tables default references.
	''' </summary>
	Overrides Sub Init()
		MyBase.Init()
		' Set after MyBase.Init so the base initialisation cannot overwrite it; this row type
		' has no child table.
		_HasChildTable = False
	End Sub

#End Region
#Region " Parent Declarations "
	''' <summary>
	''' This Child's Parent Collection
	''' </summary>
	<Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentRolePermissions() As cRolePermissions
		Get
			Return ParentCollection
		End Get
	End Property

#End Region
#Region " Public Class Method Declarations "
	''' <summary>
	''' Returns PK
	''' </summary>
	Public Overrides Property ID() As Int32
		Get
			Return _RolePermissionID
		End Get
		Set(ByVal Value As Int32)
			' This writes the key field directly, so unlike the RolePermissionID setter it
			' records no change through ValueChanged and raises no RolePermissionIDChanged.
			_RolePermissionID = Value
		End Set
	End Property

#End Region
#Region " Property Changed Event Members "
	<Category("Field Change Events"), Description("Event fired when the value in the RolePermissionID changes.")> Public Event RolePermissionIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the RoleID changes.")> Public Event RoleIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the FieldTableName changes.")> Public Event FieldTableNameChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the FieldName changes.")> Public Event FieldNameChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the FieldValue changes.")> Public Event FieldValueChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the CreateAllowed changes.")> Public Event CreateAllowedChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ReadAllowed changes.")> Public Event ReadAllowedChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the UpdateAllowed changes.")> Public Event UpdateAllowedChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the DeleteAllowed changes.")> Public Event DeleteAllowedChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the CreateByUserID changes.")> Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the CreateDate changes.")> Public Event CreateDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ModifyByUserID changes.")> Public Event ModifyByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ModifyDate changes.")> Public Event ModifyDateChanged As EventHandler
#End Region
#Region " Database Column Data Declarations "
	''' <summary>
	''' Primary key/identity field from tblRolePermission.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks>
	''' <para>Primary key/identity field from tblRolePermission.  This field is required.</para>
	''' <para>Database Column Type = Int</para>
	''' </remarks>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field from tblRolePermission.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="RolePermissionID"), Category("Database Fields"), Description("Primary key/identity field from tblRolePermission.")> Public Overridable Property RolePermissionID() As Int32
		Get
			Return _RolePermissionID
		End Get
		Set(ByVal Value As Int32)
			' Every setter below returns before ValueChanged or any event when the new value
			' equals the current one, so repeating an assignment leaves no change record.
			If _RolePermissionID = Value Then Exit Property		'// No Change
			' ValueChanged is called before the field is assigned, so it receives the old
			' value and the new one; swapping these two lines would pass the new value twice.
			ValueChanged("RolePermissionID", _RolePermissionID, Value)
			_RolePermissionID = Value
			' _bSuppressDirty only silences the event; the ValueChanged call above still runs.
			If Not _bSuppressDirty Then RaiseEvent RolePermissionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' RoleID from tblRole to link case permissions to roles.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks>
	''' <para>RoleID from tblRole to link case permissions to roles.  This field is required.</para>
	''' <para>Database Column Type = Int</para>
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="RoleID from tblRole to link case permissions to roles.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="RoleID"), Category("Database Fields"), Description("RoleID from tblRole to link case permissions to roles.")> Public Overridable Property RoleID() As Int32
		Get
			Return _RoleID
		End Get
		Set(ByVal Value As Int32)
			If _RoleID = Value Then Exit Property		'// No Change
			ValueChanged("RoleID", _RoleID, Value)
			_RoleID = Value
			If Not _bSuppressDirty Then RaiseEvent RoleIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Table name to check permissions for.
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	''' <remarks>
	''' <para>Table name to check permissions for.  This field is required.</para>
	''' <para>Database Column Type = VarChar</para>
	''' </remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Table name to check permissions for.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="FieldTableName"), Category("Database Fields"), Description("Table name to check permissions for.")> Public Overridable Property FieldTableName() As String
		Get
			Return _FieldTableName
		End Get
		Set(ByVal Value As String)
			' The comparison uses the untrimmed incoming text against the stored trimmed text,
			' so " Cases" after "Cases" passes this check, goes through ValueChanged and
			' raises the event although the stored value stays "Cases". VB string equality
			' treats Nothing as empty, so Nothing ends here when the stored text is empty;
			' otherwise Value.Length below throws NullReferenceException.
			If _FieldTableName = Value Then Exit Property		'// No Change
			' The limit is checked before trimming, so 250 characters plus 6 trailing spaces
			' (256) throws even though the trimmed text would fit. Keep 255 in step with
			' MaxLength:=255 in the DBColumn attribute.
			If Not Value.Length > 255 Then
				' The untrimmed value is what ValueChanged receives, while the field keeps the
				' trimmed one.
				ValueChanged("FieldTableName", _FieldTableName, Value)
				_FieldTableName = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
			Else
				' Inside a property setter GetCurrentMethod().Name is "set_FieldTableName", so
				' that is the name carried by the exception. An oversized value leaves the
				' field, the change record and the event untouched.
				Throw New MaxLengthExceededException(Value, 255, GetTableName(), MethodBase.GetCurrentMethod().Name)
			End If
		End Set
	End Property

	''' <summary>
	''' Field name to check permissions for.
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	''' <remarks>
	''' <para>Field name to check permissions for.  This field is required.</para>
	''' <para>Database Column Type = VarChar</para>
	''' </remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to check permissions for.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="FieldName"), Category("Database Fields"), Description("Field name to check permissions for.")> Public Overridable Property FieldName() As String
		Get
			Return _FieldName
		End Get
		Set(ByVal Value As String)
			' Same rules as FieldTableName: untrimmed comparison, Nothing handling, length
			' checked before trimming and the trimmed text stored.
			If _FieldName = Value Then Exit Property		'// No Change
			If Not Value.Length > 255 Then
				ValueChanged("FieldName", _FieldName, Value)
				_FieldName = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
			Else
				' Reports "set_FieldName" as the member name.
				Throw New MaxLengthExceededException(Value, 255, GetTableName(), MethodBase.GetCurrentMethod().Name)
			End If
		End Set
	End Property

	''' <summary>
	''' Field value to check permissions for.
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	''' <remarks>
	''' <para>Field value to check permissions for.  This field is required.</para>
	''' <para>Database Column Type = VarChar</para>
	''' </remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field value to check permissions for.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="FieldValue"), Category("Database Fields"), Description("Field value to check permissions for.")> Public Overridable Property FieldValue() As String
		Get
			Return _FieldValue
		End Get
		Set(ByVal Value As String)
			' Same rules as FieldTableName: untrimmed comparison, Nothing handling, length
			' checked before trimming and the trimmed text stored.
			If _FieldValue = Value Then Exit Property		'// No Change
			If Not Value.Length > 255 Then
				ValueChanged("FieldValue", _FieldValue, Value)
				_FieldValue = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent FieldValueChanged(Me, EventArgs.Empty)
			Else
				' Reports "set_FieldValue" as the member name.
				Throw New MaxLengthExceededException(Value, 255, GetTableName(), MethodBase.GetCurrentMethod().Name)
			End If
		End Set
	End Property

	''' <summary>
	''' Indicates if role has create permissions.  0 = False, 1 = True.
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	''' <remarks>
	''' <para>Indicates if role has create permissions.  0 = False, 1 = True.  This field is required.</para>
	''' <para>Database Column Type = Bit</para>
	''' </remarks>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if role has create permissions.  0 = False, 1 = True.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", ColumnName:="CreateAllowed"), Category("Database Fields"), Description("Indicates if role has create permissions.  0 = False, 1 = True.")> Public Overridable Property CreateAllowed() As Boolean
		Get
			Return _CreateAllowed
		End Get
		Set(ByVal Value As Boolean)
			' The four permission flags are independent; no setter here ties one flag to
			' another, so for example ReadAllowed can be False while UpdateAllowed is True.
			If _CreateAllowed = Value Then Exit Property		'// No Change
			ValueChanged("CreateAllowed", _CreateAllowed, Value)
			_CreateAllowed = Value
			If Not _bSuppressDirty Then RaiseEvent CreateAllowedChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Indicates if role has read permissions.  0 = False, 1 = True.
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	''' <remarks>
	''' <para>Indicates if role has read permissions.  0 = False, 1 = True.  This field is required.</para>
	''' <para>Database Column Type = Bit</para>
	''' </remarks>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if role has read permissions.  0 = False, 1 = True.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", ColumnName:="ReadAllowed"), Category("Database Fields"), Description("Indicates if role has read permissions.  0 = False, 1 = True.")> Public Overridable Property ReadAllowed() As Boolean
		Get
			Return _ReadAllowed
		End Get
		Set(ByVal Value As Boolean)
			If _ReadAllowed = Value Then Exit Property		'// No Change
			ValueChanged("ReadAllowed", _ReadAllowed, Value)
			_ReadAllowed = Value
			If Not _bSuppressDirty Then RaiseEvent ReadAllowedChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Indicates if role has update permissions.  0 = False, 1 = True.
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	''' <remarks>
	''' <para>Indicates if role has update permissions.  0 = False, 1 = True.  This field is required.</para>
	''' <para>Database Column Type = Bit</para>
	''' </remarks>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if role has update permissions.  0 = False, 1 = True.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", ColumnName:="UpdateAllowed"), Category("Database Fields"), Description("Indicates if role has update permissions.  0 = False, 1 = True.")> Public Overridable Property UpdateAllowed() As Boolean
		Get
			Return _UpdateAllowed
		End Get
		Set(ByVal Value As Boolean)
			If _UpdateAllowed = Value Then Exit Property		'// No Change
			ValueChanged("UpdateAllowed", _UpdateAllowed, Value)
			_UpdateAllowed = Value
			If Not _bSuppressDirty Then RaiseEvent UpdateAllowedChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Indicates if role has delete permissions.  0 = False, 1 = True.
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	''' <remarks>
	''' <para>Indicates if role has delete permissions.  0 = False, 1 = True.  This field is required.</para>
	''' <para>Database Column Type = Bit</para>
	''' </remarks>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if role has delete permissions.  0 = False, 1 = True.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", ColumnName:="DeleteAllowed"), Category("Database Fields"), Description("Indicates if role has delete permissions.  0 = False, 1 = True.")> Public Overridable Property DeleteAllowed() As Boolean
		Get
			Return _DeleteAllowed
		End Get
		Set(ByVal Value As Boolean)
			If _DeleteAllowed = Value Then Exit Property		'// No Change
			ValueChanged("DeleteAllowed", _DeleteAllowed, Value)
			_DeleteAllowed = Value
			If Not _bSuppressDirty Then RaiseEvent DeleteAllowedChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' User ID that created this record.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks>
	''' <para>User ID that created this record.  This field is required.</para>
	''' <para>Database Column Type = Int</para>
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID"), Category("Database Fields"), Description("User ID that created this record.")> Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			' Only assignment sets this; nothing in this class fills in the creating user or
			' the audit dates automatically.
			If _CreateByUserID = Value Then Exit Property		'// No Change
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value>DateTime</value>
	''' <returns>DateTime</returns>
	''' <remarks>
	''' <para>The date/time this record was created.  This field is required.</para>
	''' <para>Database Column Type = DateTime</para>
	''' </remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares the full tick value, so a date that differs only in
			' milliseconds still counts as a change.
			If _CreateDate = Value Then Exit Property		'// No Change
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' User ID that last modified this record.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks>
	''' <para>User ID that last modified this record.  This field is required.</para>
	''' <para>Database Column Type = Int</para>
	''' </remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("User ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			' Only assignment sets this, just as with CreateByUserID; no setter in this class
			' updates ModifyByUserID or ModifyDate as a side effect of changing other fields.
			If _ModifyByUserID = Value Then Exit Property		'// No Change
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value>DateTime</value>
	''' <returns>DateTime</returns>
	''' <remarks>
	''' <para>The last date/time this record was modified.  This field is required.</para>
	''' <para>Database Column Type = DateTime</para>
	''' </remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate = Value Then Exit Property		'// No Change
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region
#Region "		Destructor "
	''' <summary>
	''' Destructor
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks>Manually Added to clean up.</remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class disposes first while _GlobalClass is still set; clearing it
		' afterwards makes GlobalClass return GlobalsShared for any later access.
		MyBase.Dispose(disposing)

		_GlobalClass = Nothing
	End Sub

#End Region

End Class		'	End of cBaseRolePermission Class
