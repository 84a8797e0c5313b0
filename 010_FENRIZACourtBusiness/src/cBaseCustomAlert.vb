' Defines an abstract row object for the custom alert table, keeping each column in a protected
' backing field exposed through a property. Each column setter returns early when the value is
' unchanged, passes the old and new values to the inherited ValueChanged, stores the value, then
' raises that column's change event unless _bSuppressDirty is set. The constructors hand the
' database to the base class and keep their own database or global reference only when it differs
' from the shared one, and GlobalClass falls back to GlobalsShared when none was kept. Both
' constructors end by running Init, which marks the row as having no child table. String setters
' store trimmed text, and AlertDescription also rejects input longer than 255 characters before
' any change is recorded.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

'''<summary>(tblCustomAlert table has no MS_Description Extended Property) - Individual Row Class for the tblCustomAlert Table</summary>
<FENRIZATableInfo("tblCustomAlert", "(tblCustomAlert table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.ClassType, FENRIZATableInfo.eCollectionOrItem.Item, CollectionClassName:="cCustomAlerts", ExcludeAudit:=False, ExcludeModify:=False, HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False, SingleClassName:="cCustomAlert")> _
<Serializable()> _
<System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("(tblCustomAlert table has no MS_Description Extended Property) - Individual Row Class for the tblCustomAlert Table")> _
Public MustInherit Class cBaseCustomAlert
	Inherits FENRIZABaseClassItem
	''' <summary>
	''' Set only when the constructor receives a global other than GlobalsShared; while it is
	''' Nothing the GlobalClass getter resolves to the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' For example, an item built with the parameterless constructor never assigns the
			' field, so this branch returns GlobalsShared; the same happens after Dispose clears
			' the field.
			If _GlobalClass Is Nothing Then
				Return GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
	''' <summary>
	''' Builds an item bound to a given database and global context, either of which may be the
	''' shared instance or Nothing.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing GlobalsShared or Nothing leaves the field as Nothing, so the getter keeps
		' reading GlobalsShared rather than a stored copy of the reference.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is written only for a database that is neither DataBaseShared nor Nothing; in those
		' two cases it keeps whatever the base constructor left in it.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init is overridable and runs inside the constructor, so an override in a derived class
		' executes before that derived class's own constructor body.
		Init()
	End Sub
	Public Sub New()
		' No database or global is passed, so GlobalClass resolves to GlobalsShared for this item.
		MyBase.new()
		Init()
	End Sub
	''' <summary>
	''' Resets per-item state; the base Init runs first so that clearing _HasChildTable afterwards
	''' wins over anything the base sets.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub
	<System.ComponentModel.Bindable(False), _
	 System.ComponentModel.ListBindable(False), _
	 System.ComponentModel.Browsable(False), _
	 System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCustomAlerts() As cCustomAlerts
		Get
			' Exposes the inherited ParentCollection under the collection type named in the table
			' attribute.
			Return ParentCollection
		End Get
	End Property
	''' <summary>
	''' Shares the backing field with CustomAlertID, but this setter skips the equality check,
	''' ValueChanged and the CustomAlertIDChanged event, so assigning through ID records no change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CustomAlertID
		End Get
		Set(ByVal Value As Integer)
			_CustomAlertID = Value
		End Set
	End Property
#Region " TableFields As Properties "
	Protected _CustomAlertID As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""CustomAlertID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CustomAlertIDChanged As EventHandler 'Primary key/identity field for tblCustomAlert.
	'''<summary>Primary key/identity field for tblCustomAlert.</summary>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCustomAlert.", _
	DefaultValue:="", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="CustomAlertID")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Primary key/identity field for tblCustomAlert.")> _
	Public Overridable Property CustomAlertID() As Integer
		Get
			Return _CustomAlertID
		End Get
		Set(ByVal Value As Integer)
			' An equal value exits here, so a no-op assignment neither calls ValueChanged nor
			' raises the event.
			If _CustomAlertID = Value Then Exit Property
			' Called while the field still holds the old value, so the old and new values are both
			' passed in.
			ValueChanged("CustomAlertID", _CustomAlertID, Value)
			_CustomAlertID = Value
			' _bSuppressDirty only gates the event; ValueChanged has already been called by this
			' point either way.
			If Not _bSuppressDirty Then RaiseEvent CustomAlertIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _AlertDescription As String = String.Empty
	<System.ComponentModel.Description("Event fired when the value in the ""AlertDescription"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event AlertDescriptionChanged As EventHandler 'Description of the custom alert.
	'''<remarks>Maximum Length for this field is 255</remarks>
	'''<summary>Description of the custom alert.</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the custom alert.", _
	DefaultValue:="", MaxLength:=255, NativeType:="varchar", OBTS:=False, ColumnName:="AlertDescription")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Description of the custom alert.")> _
	Public Overridable Property AlertDescription() As String
		Get
			Return _AlertDescription
		End Get
		Set(ByVal Value As String)
			' The untrimmed input is compared with the trimmed stored text: with "Warn" stored,
			' assigning "Warn " passes this check, calls ValueChanged with "Warn " and stores
			' "Warn" again. VB string equality treats Nothing as equal to an empty string, so
			' Nothing exits here only while the field is empty.
			If _AlertDescription = Value Then Exit Property
			' The limit is checked on the untrimmed input, so 250 characters followed by 6 spaces
			' throws even though the trimmed text would fit. A Nothing value that reaches this
			' line raises a NullReferenceException from Length.
			If Value.Length > 255 Then
				' Thrown before ValueChanged, so a rejected value leaves the field and the change
				' tracking untouched.
				Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			End If
			' ValueChanged receives the untrimmed input while the field keeps the trimmed form, so
			' the two can differ by surrounding whitespace.
			ValueChanged("AlertDescription", _AlertDescription, Value)
			_AlertDescription = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent AlertDescriptionChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _AlertText As String = String.Empty
	<System.ComponentModel.Description("Event fired when the value in the ""AlertText"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event AlertTextChanged As EventHandler 'Custom alert text to display.  This message can contain FENRIZA Flee variables that will be parsed from the Case object.
	'''<summary>Custom alert text to display.  This message can contain FENRIZA Flee variables that will be parsed from the Case object.</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom alert text to display.  This message can contain FENRIZA Flee variables that will be parsed from the Case object.", _
	DefaultValue:="", MaxLength:=-1, NativeType:="varchar", OBTS:=False, ColumnName:="AlertText")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Custom alert text to display.  This message can contain FENRIZA Flee variables that will be parsed from the Case object.")> _
	Public Overridable Property AlertText() As String
		Get
			Return _AlertText
		End Get
		Set(ByVal Value As String)
			' Same early exit as AlertDescription, comparing untrimmed input with trimmed stored
			' text.
			If _AlertText = Value Then Exit Property
			' No length check is made here; the column attribute declares MaxLength -1 for this
			' field.
			ValueChanged("AlertText", _AlertText, Value)
			' Leading and trailing whitespace is removed before storing, so reading back "  Hi "
			' returns "Hi".
			_AlertText = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent AlertTextChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _ToolTipText As String = String.Empty
	<System.ComponentModel.Description("Event fired when the value in the ""ToolTipText"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ToolTipTextChanged As EventHandler 'Tool tip text to display if the user hover's their mouse over the alert text.
	'''<summary>Tool tip text to display if the user hover's their mouse over the alert text.</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Tool tip text to display if the user hover's their mouse over the alert text.", _
	DefaultValue:="", MaxLength:=-1, NativeType:="varchar", OBTS:=False, ColumnName:="ToolTipText")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Tool tip text to display if the user hover's their mouse over the alert text.")> _
	Public Overridable Property ToolTipText() As String
		Get
			Return _ToolTipText
		End Get
		Set(ByVal Value As String)
			' Follows the AlertText pattern: no length limit, untrimmed comparison, trimmed
			' storage.
			If _ToolTipText = Value Then Exit Property
			ValueChanged("ToolTipText", _ToolTipText, Value)
			_ToolTipText = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent ToolTipTextChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _ConditionalCompares As String = String.Empty
	<System.ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ConditionalComparesChanged As EventHandler 'Conditional Compare logic to determine if the custom message should be displayed.  The Conditional Compare logic will be parsed using the Case object.
	'''<summary>Conditional Compare logic to determine if the custom message should be displayed.  The Conditional Compare logic will be parsed using the Case object.</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Conditional Compare logic to determine if the custom message should be displayed.  The Conditional Compare logic will be parsed using the Case object.", _
	DefaultValue:="", MaxLength:=-1, NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Conditional Compare logic to determine if the custom message should be displayed.  The Conditional Compare logic will be parsed using the Case object.")> _
	Public Overridable Property ConditionalCompares() As String
		Get
			Return _ConditionalCompares
		End Get
		Set(ByVal Value As String)
			' Follows the AlertText pattern; this text is stored as given apart from trimming,
			' with no parsing or validation in this setter.
			If _ConditionalCompares = Value Then Exit Property
			ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
			_ConditionalCompares = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _ForeColor As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""ForeColor"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ForeColorChanged As EventHandler 'Font color to use for message.
	'''<summary>Font color to use for message.</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Font color to use for message.", _
	DefaultValue:="", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="ForeColor")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Font color to use for message.")> _
	Public Overridable Property ForeColor() As Integer
		Get
			Return _ForeColor
		End Get
		Set(ByVal Value As Integer)
			' Any Int32 is accepted; no range or format check is made on the color value.
			If _ForeColor = Value Then Exit Property
			ValueChanged("ForeColor", _ForeColor, Value)
			_ForeColor = Value
			If Not _bSuppressDirty Then RaiseEvent ForeColorChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Protected _BackColor As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""BackColor"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event BackColorChanged As EventHandler 'Back color to use for message.
	'''<summary>Back color to use for message.</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Back color to use for message.", _
	DefaultValue:="", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="BackColor")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Back color to use for message.")> _
	Public Overridable Property BackColor() As Integer
		Get
			Return _BackColor
		End Get
		Set(ByVal Value As Integer)
			' Like ForeColor, stored as a plain Int32 with no range check.
			If _BackColor = Value Then Exit Property
			ValueChanged("BackColor", _BackColor, Value)
			_BackColor = Value
			If Not _bSuppressDirty Then RaiseEvent BackColorChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' Starts at 0, the same value as the column default declared in the attribute.
	''' </summary>
	Protected _DisplaySequence As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""DisplaySequence"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event DisplaySequenceChanged As EventHandler 'Order to display the alert in.
	'''<summary>Order to display the alert in.</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order to display the alert in.", _
	DefaultValue:="((0))", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="DisplaySequence")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Order to display the alert in.")> _
	Public Overridable Property DisplaySequence() As Integer
		Get
			Return _DisplaySequence
		End Get
		Set(ByVal Value As Integer)
			' Any Int32 is accepted, including negatives and duplicates of other items' sequences.
			If _DisplaySequence = Value Then Exit Property
			ValueChanged("DisplaySequence", _DisplaySequence, Value)
			_DisplaySequence = Value
			If Not _bSuppressDirty Then RaiseEvent DisplaySequenceChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' Starts at 0, matching the declared column default.
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler 'Party ID that created this record.
	'''<summary>Party ID that created this record.</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
	DefaultValue:="((0))", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' Assigning Nothing to a Date gives Date.MinValue, so a new item reports that value until it
	''' is set or loaded, even though the column default is getdate().
	''' </summary>
	Protected _CreateDate As Date = Nothing
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler 'The date/time this record was created.
	'''<summary>The date/time this record was created.</summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
	DefaultValue:="(getdate())", MaxLength:=8, NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares the full value including time, so a value differing only in
			' time still counts as a change.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' Starts at 0, matching the declared column default.
	''' </summary>
	Protected _ModifyByUserID As Integer = 0
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler 'Party ID that last modified this record.
	'''<summary>Party ID that last modified this record.</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
	DefaultValue:="((0))", MaxLength:=4, NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' Like CreateDate, starts at Date.MinValue in memory although the column default is getdate().
	''' </summary>
	Protected _ModifyDate As Date = Nothing
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler 'The last date/time this record was modified.
	'''<summary>The last date/time this record was modified.</summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", _
	DefaultValue:="(getdate())", MaxLength:=8, NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region
#Region "IDisposable Support"
	''' <summary>
	''' Base disposal runs first, then the private global reference is dropped.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Once cleared, GlobalClass returns GlobalsShared for this item.
		_GlobalClass = Nothing
	End Sub
#End Region
End Class
