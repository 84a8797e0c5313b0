' Represents one row of tblAutoAssignAttorneyGroup as an abstract item class, with each column
' held in a protected backing field behind an overridable property. Each setter follows the same
' steps: it exits on an unchanged value, passes the old and new value to ValueChanged, stores the
' value, and raises that field's change event unless _bSuppressDirty is set. The attributes on the
' class and on each property carry the table mapping: column name, database type, maximum length
' and default expression. GlobalClass and the database pointer use the shared instances unless the
' constructor receives distinct ones. ID reads and writes the primary key field directly.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

'Table: tblAutoAssignAttorneyGroup - (tblAutoAssignAttorneyGroup table has no MS_Description Extended Property)

<FENRIZATableInfo("tblAutoAssignAttorneyGroup", "(tblAutoAssignAttorneyGroup table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Iterative, FENRIZATableInfo.eCollectionOrItem.Single, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoAssignAttorneyGroup", CollectionClassName:="cAutoAssignAttorneyGroups", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblAutoAssignAttorneyGroup table has no MS_Description Extended Property) - " & "Individual Row Class for the tblAutoAssignAttorneyGroup Table")> _
<Serializable()> _
Public MustInherit Class cBaseAutoAssignAttorneyGroup
	Inherits FENRIZABaseClassItem
	
	''' <summary>
	''' Set only when the constructor receives a cGlobal other than GlobalsShared; Nothing here
	''' means the shared global is in effect.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' A distinct global wins. Otherwise the property resolves to GlobalsShared, which
			' includes the state after Dispose has cleared the field.
			if not (_GlobalClass is nothing) then return _GlobalClass
			return GlobalsShared
		End Get
	End Property

	#Region "Constructors"
	''' <summary>
	''' The arguments are stored before Init runs, so Init and anything it triggers already see the
	''' chosen database and global.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		' Passing Nothing or GlobalsShared itself leaves _GlobalClass as Nothing, so GlobalClass
		' keeps following the shared instance.
		if not pGlobal is Nothing andalso not pGlobal is GlobalsShared then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-shared, non-Nothing database; otherwise it is left as it
		' was.
		if not pDB is DataBaseShared andalso not pDB is nothing then _DB_ = pDB

		Init() 
	End Sub

	Public Sub New() 
		Init()
	End Sub

	''' <summary>
	''' MyBase.Init runs first and the flag is set afterwards, so _HasChildTable ends False whatever
	''' the base initialization set.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub
	#End Region
	
	#Region "Parent Collection"
	<Bindable(False), ListBindable(False), Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public overridable ReadOnly Property ParentAutoAssignAttorneyGroups As cAutoAssignAttorneyGroups
		Get
			' If ParentCollection is Nothing, this returns Nothing. If it holds any other type,
			' CType throws InvalidCastException.
			Return CType(ParentCollection, cAutoAssignAttorneyGroups)
		End Get
	End Property

	#End Region

	#Region "Public Overrides Properties"
	''' <summary>
	''' Stays 0 until a key is assigned through the property or through ID.
	''' </summary>
	Protected _AutoAssignAttorneyGroupID As Int32 = 0
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblAutoAssignAtorneyGroup", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoAssignAttorneyGroupID")> _
	<Category("Database Fields")> _
	<Description("Primary key/identity field for tblAutoAssignAtorneyGroup")> _
	Public overridable Property AutoAssignAttorneyGroupID As Int32
		Get
			Return _AutoAssignAttorneyGroupID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the current value returns here, before ValueChanged, so it records no
			' change and raises no event.
			If _AutoAssignAttorneyGroupID = Value Then Exit Property
			' Runs before the field is overwritten, so ValueChanged receives the true previous
			' value.
			ValueChanged("AutoAssignAttorneyGroupID", _AutoAssignAttorneyGroupID, value)
			_AutoAssignAttorneyGroupID = Value
			' _bSuppressDirty silences only the event; ValueChanged above has already been called.
			If Not _bSuppressDirty Then 
				RaiseEvent AutoAssignAttorneyGroupIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""AutoAssignAttorneyGroupID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AutoAssignAttorneyGroupIDChanged As EventHandler

	''' <summary>
	''' Shares the backing field with AutoAssignAttorneyGroupID, but this setter skips ValueChanged
	''' and the change event, so writing through ID leaves no change record.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _AutoAssignAttorneyGroupID
		End Get
		Set
			_AutoAssignAttorneyGroupID = Value
		End Set
	End Property
	#End Region

	#Region "Class Methods"
	''' <summary>
	''' Base disposal runs first; clearing _GlobalClass afterwards makes GlobalClass fall back to
	''' GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
	#End Region

	#Region "Public Variables Properties Events"
	Protected _AutoAssignGroupCode As String = String.Empty
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code used for auto-assign group", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoAssignGroupCode")> _
	<Category("Database Fields")> _
	<Description("Code used for auto-assign group")> _
	Public overridable Property AutoAssignGroupCode As String
		Get
			Return _AutoAssignGroupCode
		End Get
		Set(Value As String)
			' The comparison is against the stored trimmed text. For example, assigning " X" when
			' "X" is stored passes this check, and it fires ValueChanged and the event even though
			' the stored value ends up "X" again.
			If _AutoAssignGroupCode = Value Then Exit Property
			' Length is checked before trimming, so 52 characters of which 3 are spaces are
			' rejected even though 49 would fit. "  abc  " (7 characters) passes and is stored as
			' "abc".
			if Value.Length > 50 then throw new ElvaRo.MaxLengthExceededException(Value, 50, me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
		 	' ValueChanged receives the untrimmed value, while the field keeps the trimmed one, so
		 	' the two can differ.
		 	ValueChanged("AutoAssignGroupCode", _AutoAssignGroupCode, Value)
			_AutoAssignGroupCode = Value.Trim()
			If Not _bSuppressDirty Then RaiseEvent AutoAssignGroupCodeChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""AutoAssignGroupCode"" property changes.")> _
	Public Event AutoAssignGroupCodeChanged As EventHandler

	Protected _AutoAssignGroupDescription As String = String.Empty
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of auto-assign group", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoAssignGroupDescription")> _
	<Category("Database Fields")> _
	<Description("Description of auto-assign group")> _
	Public overridable Property AutoAssignGroupDescription As String
		Get
			Return _AutoAssignGroupDescription
		End Get
		Set(Value As String)
			If _AutoAssignGroupDescription = Value Then Exit Property
			' The same order applies as for AutoAssignGroupCode: the 255 limit is tested on the
			' raw value, before Trim.
			if Value.Length > 255 then throw new ElvaRo.MaxLengthExceededException(Value, 255, me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
		 	' As above, the untrimmed value goes to ValueChanged and the trimmed value is stored.
		 	ValueChanged("AutoAssignGroupDescription", _AutoAssignGroupDescription, Value)
			_AutoAssignGroupDescription = Value.Trim()
			If Not _bSuppressDirty Then RaiseEvent AutoAssignGroupDescriptionChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""AutoAssignGroupDescription"" property changes.")> _
	Public Event AutoAssignGroupDescriptionChanged As EventHandler

	''' <summary>
	''' Holds a plain integer with no lookup or range check; 0 is the unset value.
	''' </summary>
	Protected _AttorneyID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty of attorney belonging to the auto-assign group", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AttorneyID")> _
	<Category("Database Fields")> _
	<Description("PartyID from tblParty of attorney belonging to the auto-assign group")> _
	Public overridable Property AttorneyID As Int32
		Get
			Return _AttorneyID
		End Get
		Set(ByVal Value As Int32)
			If _AttorneyID = Value Then Exit Property
			ValueChanged("AttorneyID", _AttorneyID, value)
			_AttorneyID = Value
			If Not _bSuppressDirty Then 
				RaiseEvent AttorneyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""AttorneyID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AttorneyIDChanged As EventHandler

	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' The DefaultValue expression in the attribute is the column's database default. In memory the
	''' field starts at 0 from its own initializer.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record")> _
	Public overridable Property CreateByUserID As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then 
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Date.MinValue marks an unset date in memory; the getdate() expression in the attribute
	''' belongs to the database column.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public overridable Property CreateDate As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, value)
			_CreateDate = Value
			If Not _bSuppressDirty Then 
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Like CreateByUserID, this starts at 0 in memory regardless of the database default
	''' expression.
	''' </summary>
	Protected _ModifyByUserID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public overridable Property ModifyByUserID As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then 
				RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Like CreateDate, this starts at Date.MinValue until assigned.
	''' </summary>
	Protected _ModifyDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public overridable Property ModifyDate As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then 
				RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	#End Region
End Class
