' Each instance models one row of tblPersistText, which the attribute describes as storing text
' replacements for the text properties of client controls. The protected fields hold the column
' values and each public property exposes one column. Every setter checks that the value differs,
' enforces the column's maximum length for strings, reports the old and new value through
' ValueChanged, stores it, and raises its matching Changed event unless _bSuppressDirty is set.
' The constructor keeps a private global context and database only when they differ from the
' shared ones, and GlobalClass falls back to GlobalsShared otherwise.
Imports System.ComponentModel

<System.Serializable(),FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblPersistText", "Stores text replacements for the text properties of controls used in BM Client", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPersistText", CollectionClassName:="cPersistTexts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),Category("Foreign Parents"),System.ComponentModel.Description("Stores text replacements for the text properties of controls used in BM Client - Individual Row Class for the tblPersistText Table")>  _
Public MustInherit Class cBasePersistText
Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	
	''' <summary>
	''' Holds a global context only when one other than GlobalsShared was passed in; while it is
	''' Nothing, GlobalClass returns the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Backing field for both PersistTextID and ID; 0 until a value is loaded or assigned.
	''' </summary>
	Protected _PersistTextID As Integer = 0
	Protected _FormName As String = String.Empty
	Protected _ParentName As String = String.Empty
	Protected _ParentContainerName As String = String.Empty
	Protected _ControlName As String = String.Empty
	Protected _ControlType As String = String.Empty
	Protected _ElementName As String = String.Empty
	Protected _TextReplacement As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' DateTime.MinValue is the in-memory default for both date fields, not the database default of
	''' getdate() declared on their column attributes.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	Protected _Hidden As Boolean = False

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared for objects built with the parameterless constructor,
			' given Nothing, or given the shared instance itself.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If

		End Get
	End Property


	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		
		' Passing GlobalsShared explicitly stores nothing, so the object keeps following the
		' shared instance instead of pinning a reference to it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If


		' MyBase.New(pDB) has already run, so this assignment to _DB_ only happens for a non-null
		' database other than DataBaseShared, mirroring the global-context check above.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Runs after the context fields are set, so Init and anything it calls already see the
		' instance-specific global and database.
		Init()
	End Sub

	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to GlobalsShared for objects made
	''' this way.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		' The base Init runs first; setting _HasChildTable afterwards ensures this row class
		' always reports no child table, whatever the base set.
		MyBase.Init()
		_HasChildTable = False
	End Sub


	<Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentPersistTexts() As cPersistTexts
		Get
			' Returns the collection held by the base class, typed as the matching cPersistTexts
			' collection.
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' Reads and writes the same field as PersistTextID, but this setter skips the equality check,
	''' ValueChanged and the PersistTextIDChanged event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _PersistTextID
		End Get
		Set
			_PersistTextID = Value
		End Set
	End Property


	''' <summary>
	''' Each Changed event below is raised only after its field has been updated, and only when the
	''' value differed and _bSuppressDirty is False.
	''' </summary>
	<Description("Event fired when the value in the ""PersistTextID"" property changes."), Category("Field Change Events")> _
	Public Event PersistTextIDChanged As EventHandler

	<Description("Event fired when the value in the ""FormName"" property changes."), Category("Field Change Events")> _
	Public Event FormNameChanged As EventHandler

	<Description("Event fired when the value in the ""ParentName"" property changes."), Category("Field Change Events")> _
	Public Event ParentNameChanged As EventHandler

	<Description("Event fired when the value in the ""ParentContainerName"" property changes."), Category("Field Change Events")> _
	Public Event ParentContainerNameChanged As EventHandler

	<Description("Event fired when the value in the ""ControlName"" property changes."), Category("Field Change Events")> _
	Public Event ControlNameChanged As EventHandler

	<Description("Event fired when the value in the ""ControlType"" property changes."), Category("Field Change Events")> _
	Public Event ControlTypeChanged As EventHandler

	<Description("Event fired when the value in the ""ElementName"" property changes."), Category("Field Change Events")> _
	Public Event ElementNameChanged As EventHandler

	<Description("Event fired when the value in the ""TextReplacement"" property changes."), Category("Field Change Events")> _
	Public Event TextReplacementChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<Description("Event fired when the value in the ""Hidden"" property changes."), Category("Field Change Events")> _
	Public Event HiddenChanged As EventHandler

	''' <summary>
	''' Marked as the primary key column; unlike the other columns, its first DBColumn argument is
	''' False.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, System.Data.DbType.Int32,  PrimaryKey:=True, Description:="Primary Key ID for tblPersistText", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, Columnname:="PersistTextID")> _
	<Category("Database Fields"), Description("Primary Key ID for tblPersistText")> _
	Public Overridable Property PersistTextID() As Integer
		Get
			Return _PersistTextID
		End Get
		Set
			' Identical assignments return early, so ValueChanged is not called and no event
			' fires.
			If _PersistTextID <> value Then
				ValueChanged("PersistTextID", _PersistTextID, value)
				_PersistTextID = value
				' While _bSuppressDirty is True the new value is still stored and passed to
				' ValueChanged; only the event is withheld.
				If Not _bSuppressDirty Then
					RaiseEvent PersistTextIDChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="name of the parent  form", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="FormName")> _
	<Category("Database Fields"), Description("name of the parent  form")> _
	Public Overridable Property FormName() As String
		Get
			Return _FormName
		End Get
		Set
			' VB string comparison treats Nothing as equal to an empty string, so assigning
			' Nothing while the field is empty does nothing.
			If _FormName <> value Then
				' The limit applies to the untrimmed value: 98 characters plus three trailing
				' spaces (101) throws even though the trimmed 98 would fit in the 100-character
				' column.
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged gets the untrimmed value while the field stores the trimmed one;
				' assigning "Main " when the field holds "Main" passes the check above, reports a
				' change and raises FormNameChanged, yet the stored value stays "Main".
				ValueChanged("FormName", _FormName, value)
				_FormName = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent FormNameChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="Name of parent control", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="ParentName")> _
	<Category("Database Fields"), Description("Name of parent control")> _
	Public Overridable Property ParentName() As String
		Get
			Return _ParentName
		End Get
		Set
			' Same pattern as FormName: compare, check the 100-character limit on the raw value,
			' report it, store it trimmed, then raise the event.
			If _ParentName <> value Then
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("ParentName", _ParentName, value)
				_ParentName = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent ParentNameChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="Name of parent container control (eg,...toolstrip, tabcontrol etc)", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="ParentContainerName")> _
	<Category("Database Fields"), Description("Name of parent container control (eg,...toolstrip, tabcontrol etc)")> _
	Public Overridable Property ParentContainerName() As String
		Get
			Return _ParentContainerName
		End Get
		Set
			' Same pattern as FormName, with a 100-character limit.
			If _ParentContainerName <> value Then
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("ParentContainerName", _ParentContainerName, value)
				_ParentContainerName = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent ParentContainerNameChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="name of the control for which the text property will be replaced", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="ControlName")> _
	<Category("Database Fields"), Description("name of the control for which the text property will be replaced")> _
	Public Overridable Property ControlName() As String
		Get
			Return _ControlName
		End Get
		Set
			' Same pattern as FormName, with a 100-character limit.
			If _ControlName <> value Then
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("ControlName", _ControlName, value)
				_ControlName = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent ControlNameChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="Type of control (not important unless it is a tab control)", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="ControlType")> _
	<Category("Database Fields"), Description("Type of control (not important unless it is a tab control)")> _
	Public Overridable Property ControlType() As String
		Get
			Return _ControlType
		End Get
		Set
			' This column allows 250 characters, so a 251-character value throws before anything
			' is recorded.
			If _ControlType <> value Then
				If value.Length > 250 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("ControlType", _ControlType, value)
				_ControlType = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent ControlTypeChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="name of element on parent form", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="ElementName")> _
	<Category("Database Fields"), Description("name of element on parent form")> _
	Public Overridable Property ElementName() As String
		Get
			Return _ElementName
		End Get
		Set
			If _ElementName <> value Then
				' ElementName allows up to 1000 characters, the widest string column on this row.
				If value.Length > 1000 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 1000, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("ElementName", _ElementName, value)
				_ElementName = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent ElementNameChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString,  PrimaryKey:=False, Description:="text to use in place of default text on control", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, Columnname:="TextReplacement")> _
	<Category("Database Fields"), Description("text to use in place of default text on control")> _
	Public Overridable Property TextReplacement() As String
		Get
			Return _TextReplacement
		End Get
		Set
			If _TextReplacement <> value Then
				' Checked against 250 characters before trimming, like the other string columns.
				If value.Length > 250 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("TextReplacement", _TextReplacement, value)
				' Leading and trailing whitespace in the replacement text is removed before
				' storing, so padding cannot be kept in this value.
				_TextReplacement = value.Trim()
				If Not _bSuppressDirty Then
					RaiseEvent TextReplacementChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	''' <summary>
	''' The database default of 0 matches the field's in-memory default, so a new row reads 0
	''' whether or not it has been saved.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32,  PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, Columnname:="CreateByUserID")> _
	<Category("Database Fields"), Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set
			' Integer columns have no length check or trimming; only the equality test guards the
			' change notification.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime,  PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, Columnname:="CreateDate")> _
	<Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set
			' DateTime equality compares ticks only, so two values that differ only in Kind count
			' as equal and raise nothing.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32,  PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, Columnname:="ModifyByUserID")> _
	<Category("Database Fields"), Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set
			' Same compare, report, store and raise sequence as CreateByUserID.
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime,  PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, Columnname:="ModifyDate")> _
	<Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set
			' Same compare, report, store and raise sequence as CreateDate.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean,  PrimaryKey:=False, Description:="Indicates if the control should be hidden.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, Columnname:="Hidden")> _
	<Category("Database Fields"), Description("Indicates if the control should be hidden.")> _
	Public Overridable Property Hidden() As Boolean
		Get
			Return _Hidden
		End Get
		Set
			' Toggling from False to True reports the change and raises HiddenChanged; assigning
			' the current value again does neither.
			If _Hidden <> value Then
				ValueChanged("Hidden", _Hidden, value)
				_Hidden = value
				If Not _bSuppressDirty Then
					RaiseEvent HiddenChanged(Me, EventArgs.Empty)
				End If

			End If

		End Set
	End Property


	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class is disposed first, then the private context reference is dropped, so
		' GlobalClass afterwards returns GlobalsShared.
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
