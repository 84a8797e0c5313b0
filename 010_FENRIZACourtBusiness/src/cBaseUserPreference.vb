' Defines the base row object for one user-preference record, with one backing field and one
' overridable property per column of tblUserPreference, described by attributes. Every column
' setter follows the same path: it returns early when the value is unchanged, checks the length of
' bounded strings, reports the old and new values to ValueChanged, stores the value, and then
' raises that column's own changed event unless _bSuppressDirty is set. The constructors choose
' the database and the global context, falling back to the shared ones, and both end by calling
' Init. Dispose releases the global reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection.MethodBase

''' <summary>
''' The table attribute names tblUserPreference and the single and collection class names, and marks
''' the item as excluded from auditing but not from modify tracking.
''' </summary>
<Serializable()> _
<Description("Court System Wide per User Preferences (Mostly Screen Positions, Most Recently Opened Cases, etc) - Individual Row Class for the tblUserPreference Table")> _
<FENRIZATableInfo("tblUserPreference", _
   "Court System Wide per User Preferences (Mostly Screen Positions, Most Recently Opened Cases, etc)", _
   FENRIZATableInfo.eClassType.eItem, _
   FENRIZATableInfo.eCollectionOrItem.eNotCollection, _
   ExcludeAudit:=True, _
   ExcludeModify:=False, _
   SingleClassName:="cUserPreference", _
   CollectionClassName:="cUserPreferences", _
   IsAdminClass:=False, _
   HasGlobalPointer:=True, _
   IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents")> _
Public MustInherit Class cBaseUserPreference
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Stays Nothing unless the constructor receives a global object other than GlobalsShared, so
	''' only a distinct context is ever held here.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	'pk, int, not null
	Protected _UserPreferenceID As Integer = 0
	'int, null
	Protected _UserID As Integer = 0
	'varchar(512), null
	Protected _ElementName As String = String.Empty
	'varchar(50), null
	Protected _ElementType As String = String.Empty
	'varchar(-1), null
	Protected _ElementData As String = String.Empty
	'int, null
	Protected _CreateByUserID As Integer = 0
	'datetime, null
	Protected _CreateDate As DateTime = DateTime.MinValue
	'int, null
	Protected _ModifyByUserID As Integer = 0
	'datetime, null
	Protected _ModifyDate As DateTime = DateTime.MinValue

	''' <summary>
	''' Returns the instance's own context when one was stored, otherwise GlobalsShared, so code
	''' using GlobalClass gets the same result whether or not a context was passed in.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' The base constructor receives pDB first. After that, the local fields are set only for
	''' values that differ from the shared ones; for example, New(db, GlobalsShared) leaves
	''' _GlobalClass as Nothing.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' -- Attempt to set the global setting
		If Not pGlobal Is Nothing AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal

		'set the database
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			' This assignment is skipped when pDB is Nothing or is DataBaseShared.
			Me._DB_ = pDB
		End If
		'do init stuff here
		Init()
	End Sub

	''' <summary>
	''' No database or global is given here, so GlobalClass resolves to GlobalsShared.
	''' </summary>
	Public Sub New()
		Init()
	End Sub


	''' <summary>
	''' Base initialisation runs first, and only then is the child-table flag cleared, so the base
	''' cannot overwrite that setting.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' -- UserPreference contains no child collections
		_HasChildTable = False
	End Sub

	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentUserPreferences() As cUserPreferences
		Get
			' Returns the base ParentCollection, exposed as the cUserPreferences collection type.
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' The overridden key reads and writes _UserPreferenceID directly, so setting ID, unlike
	''' setting UserPreferenceID, calls no ValueChanged and raises no event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _UserPreferenceID
		End Get
		Set(ByVal Value As Integer)
			_UserPreferenceID = Value
		End Set
	End Property

	'pk, int, not null
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblUserPreference - Autonumber ID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UserPreferenceID")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Primary Key ID for tblUserPreference - Autonumber ID")> _
	Public Overridable Property UserPreferenceID() As Integer
		Get
			Return _UserPreferenceID
		End Get
		Set(ByVal Value As Integer)
			' Returning early on an equal value means that re-assigning the same key records no
			' change and raises no event.
			If _UserPreferenceID = Value Then Exit Property
			' ValueChanged is passed the old value before the field is overwritten, so it receives
			' both the previous and the new key.
			ValueChanged("UserPreferenceID", _UserPreferenceID, Value)
			_UserPreferenceID = Value
			' Only the event is suppressed by _bSuppressDirty; ValueChanged above has already run
			' either way.
			If _bSuppressDirty = False Then RaiseEvent UserPreferenceIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""UserPreferenceID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UserPreferenceIDChanged As EventHandler
	'int, null
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Party ID to link this collection to", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="UserID")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID to link this collection to")> _
	Public Overridable Property UserID() As Integer
		Get
			Return _UserID
		End Get
		Set(ByVal Value As Integer)
			If _UserID = Value Then Exit Property
			ValueChanged("UserID", _UserID, Value)
			_UserID = Value
			If _bSuppressDirty = False Then RaiseEvent UserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""UserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event UserIDChanged As EventHandler
	'varchar(512), null
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Element Name of the item Stored", MaxLength:=512, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ElementName")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Element Name of the item Stored")> _
	Public Overridable Property ElementName() As String
		Get
			Return _ElementName
		End Get
		Set(ByVal Value As String)
			If _ElementName = Value Then Exit Property
			' The 512 limit is checked before trimming. A 513-character value with a trailing
			' space therefore throws, even though the trimmed text would have fit.
			If Value.Length > 512 Then Throw New ElvaRo.MaxLengthExceededException(Value, 512, GetTableName, GetCurrentMethod.Name)
			ValueChanged("ElementName", _ElementName, Value)
			' The value is trimmed for storage, but ValueChanged received the untrimmed text.
			' Assigning " a " stores "a"; assigning " a " again compares it with "a", finds them
			' different, and reports the change a second time.
			_ElementName = Value.Trim
			If _bSuppressDirty = False Then RaiseEvent ElementNameChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""ElementName"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ElementNameChanged As EventHandler
	'varchar(50), null
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Data Type Name of the Element", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ElementType")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Data Type Name of the Element")> _
	Public Overridable Property ElementType() As String
		Get
			Return _ElementType
		End Get
		Set(ByVal Value As String)
			If _ElementType = Value Then Exit Property
			' The same check-then-trim order as ElementName applies here, with the column limit of
			' 50.
			If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, GetCurrentMethod.Name)
			ValueChanged("ElementType", _ElementType, Value)
			_ElementType = Value.Trim
			If _bSuppressDirty = False Then RaiseEvent ElementTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""ElementType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ElementTypeChanged As EventHandler
	'varchar(-1), null
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Data for the Element", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ElementData")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Data for the Element")> _
	Public Overridable Property ElementData() As String
		Get
			Return _ElementData
		End Get
		Set(ByVal Value As String)
			' No length check is made, in line with MaxLength -1 for an unbounded varchar column.
			' Only trimming is applied.
			If _ElementData = Value Then Exit Property
			ValueChanged("ElementData", _ElementData, Value)
			_ElementData = Value.Trim
			If _bSuppressDirty = False Then RaiseEvent ElementDataChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""ElementData"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ElementDataChanged As EventHandler
	'int, null
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' The audit user IDs are plain integers that start at 0, which is also the column
			' default; assigning 0 to a new object therefore exits early without recording a
			' change.
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	'datetime, null
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' The field starts at DateTime.MinValue, so the first real date assigned always
			' differs from it and is recorded through ValueChanged.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	'int, null
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	'datetime, null
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' Dates are compared exactly, so a value that differs only in ticks still counts as a
			' change and raises ModifyDateChanged.
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


	''' <summary>
	''' Base disposal runs first, and only then is the global reference cleared; afterwards
	''' GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
