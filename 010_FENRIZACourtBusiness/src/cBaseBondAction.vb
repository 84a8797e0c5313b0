' Represents one row of tblBondAction as an abstract, serializable item whose fields mirror the
' table's columns. Every column setter follows the same path. It ignores an unchanged value and
' checks the 50-character limit on text. It then reports the old and new value through
' ValueChanged, stores the value (text trimmed), and raises that column's change event unless
' _bSuppressDirty is set. The constructors keep a caller's cGlobal or database only when it
' differs from the shared CourtDataLayer instances, and GlobalClass falls back to the shared
' global otherwise. Both constructors finish by calling Init, and Dispose clears the kept global
' reference.
Imports System.Reflection

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table-info attribute names cBondAction and cBondActions as the row and collection classes,
''' and ParentBondActions casts its parent collection to that collection type.
''' </summary>
<FENRIZATableInfo("tblBondAction", "Holds data for bond actions that may be performed on a casebond.", FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondAction", CollectionClassName:="cBondActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable()> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Holds data for bond actions that may be performed on a casebond. - Individual Row Class for the tblBondAction Table")> _
Public MustInherit Class cBaseBondAction
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Stays Nothing unless the constructor received a global other than the shared one;
	''' GlobalClass treats Nothing as a signal to use CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both ID and BondActionID, so a change made through either is seen by the other; it is
	''' zero until a key is assigned.
	''' </summary>
	Protected _BondActionID As Integer = 0
	''' <summary>
	''' Text fields start as empty strings, so a new row's getters return empty text rather than
	''' Nothing.
	''' </summary>
	Protected _BondAction As String = String.Empty
	Protected _BondActionDescription As String = String.Empty
	Protected _UndoBondAction As String = String.Empty
	Protected _UndoBondActionDescription As String = String.Empty
	Protected _PromptForActionDate As Boolean = False
	Protected _DateFieldToUpdate As String = String.Empty
	Protected _ActionID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' DateTime.MinValue marks a date not yet set on this object; nothing in this class applies the
	''' getdate() default named in the column attribute.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The shared global is read on every call rather than cached, so an object without its
			' own global follows whatever CourtDataLayer.GlobalsShared holds at that moment. For
			' example, an object built with Nothing or with the shared global keeps _GlobalClass
			' empty, and this property returns the shared instance.
			Return If(_GlobalClass Is Nothing, _
						CourtDataLayer.GlobalsShared, _
						_GlobalClass)
		End Get
	End Property

	''' <summary>
	''' pDB goes to the base constructor as given; the checks below only decide whether this object
	''' keeps its own references apart from the shared ones.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Passing Nothing or the shared global itself leaves _GlobalClass empty, so only a
		' distinct global is held here and later released in Dispose.
		If pGlobal IsNot Nothing AndAlso _
			pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' _DB_ is replaced only for a database that is neither shared nor Nothing; otherwise the
		' field keeps whatever the base constructor left in it.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso _
			pDB IsNot Nothing Then
			' Use the passed in DB then...
			_DB_ = pDB
		End If

		' Init runs last, so it sees the global and database references already settled.
		Init()

	End Sub

	''' <summary>
	''' With no arguments no global of its own is kept, so GlobalClass answers with the shared
	''' global unless a derived class sets _GlobalClass.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' Set after the base Init, so this value replaces whatever the base sets; a bond action
		' row reports no child table.
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentBondActions() As cBondActions
		Get
			' CType yields Nothing when there is no parent collection and throws
			' InvalidCastException when the parent is some other collection type.
			Return CType(ParentCollection, cBondActions)
		End Get
	End Property

	Public Overrides Property ID() As Integer
		Get
			Return _BondActionID
		End Get
		Set(ByVal NewID As Integer)
			' Writes the key field directly, skipping both ValueChanged and BondActionIDChanged;
			' assign through BondActionID when the change must be tracked.
			_BondActionID = NewID
		End Set
	End Property

#Region "Events for field changes"

	''' <summary>
	''' Each event is raised only by its own property setter, after the new value is stored and only
	''' while _bSuppressDirty is False; assigning through ID raises none of them.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""BondActionID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event BondActionIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""BondAction"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event BondActionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""BondActionDescription"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event BondActionDescriptionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""UndoBondAction"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event UndoBondActionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""UndoBondActionDescription"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event UndoBondActionDescriptionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""PromptForActionDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event PromptForActionDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""DateFieldToUpdate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event DateFieldToUpdateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ActionID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ActionIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region

	#Region "       Database Field Properties"

	''' <summary>
	''' Primary key/identity field for tblBondAction.
	''' </summary>
	''' <value>INT</value>
    ''' <returns>INT</returns>
    ''' <remarks>tblBondAction.BondActionID</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblBondAction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondActionID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary key/identity field for tblBondAction.")> _
	Public Overridable Property BondActionID() As Integer
		Get
			Return _BondActionID
		End Get
		Set(ByVal value As Integer)
			' Equal values return at once, so re-assigning the current key neither calls
			' ValueChanged nor raises an event.
			If Not _BondActionID = value Then
				' ValueChanged is called before the field changes, so it receives the old value
				' still stored here along with the new one. It runs even when _bSuppressDirty
				' suppresses the event below.
				Me.ValueChanged("BondActionID", _BondActionID, value)
				_BondActionID = value
				If Not _bSuppressDirty Then RaiseEvent BondActionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Application code for BondAction.
	''' </summary>
	''' <value>VARCHAR(50)</value>
    ''' <returns>VARCHAR(50)</returns>
    ''' <remarks>tblBondAction.BondAction</remarks>
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Application code for BondAction.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondAction")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Application code for BondAction.")> _
	Public Overridable Property BondAction() As String
		Get
			Return _BondAction
		End Get
		Set(ByVal value As String)
			' The raw argument is compared with the trimmed stored text, so trailing blanks count
			' as a change. With "ABC" stored, assigning "ABC " differs, ValueChanged gets "ABC "
			' as the new value, "ABC" is stored again, and BondActionChanged is raised. Assigning
			' Nothing while the stored text is empty compares equal in VB and does nothing.
			If Not _BondAction = value Then
				' The limit is checked before trimming. A 48-character code followed by three
				' spaces (51 characters) is rejected even though it would store as 48 characters.
				' The method name passed comes from reflection on the setter, reported as
				' set_BondAction.
				If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("BondAction", _BondAction, value)
				' Only the stored copy is trimmed, so leading and trailing white space never
				' reaches the field.
				_BondAction = value.Trim()
				If Not _bSuppressDirty Then RaiseEvent BondActionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' User code for Bond Action
	''' </summary>
	''' <value>VARCHAR(50)</value>
    ''' <returns>VARCHAR(50)</returns>
    ''' <remarks>tblBondAction.BondActionDescription</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User code for Bond Action", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondActionDescription")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("User code for Bond Action")> _
	Public Overridable Property BondActionDescription() As String
		Get
			Return _BondActionDescription
		End Get
		Set(ByVal value As String)
			' Uses the same compare, length check and trim order as BondAction, so the
			' 50-character limit applies to the untrimmed argument here as well.
			If Not _BondActionDescription = value Then
				If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("BondActionDescription", _BondActionDescription, value)
				_BondActionDescription = value.Trim()
				If Not _bSuppressDirty Then RaiseEvent BondActionDescriptionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Application code for the undo action of the bondaction
	''' </summary>
	''' <value>VARCHAR(50)</value>
    ''' <returns>VARCHAR(50)</returns>
    ''' <remarks>tblBondAction.UndoBondAction</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Application code for the undo action of the bondaction", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UndoBondAction")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Application code for the undo action of the bondaction")> _
	Public Overridable Property UndoBondAction() As String
		Get
			Return _UndoBondAction
		End Get
		Set(ByVal value As String)
			' The undo code is stored independently of BondAction; nothing here requires the two
			' to differ or both to be filled.
			If Not _UndoBondAction = value Then
				If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("UndoBondAction", _UndoBondAction, value)
				_UndoBondAction = value.Trim()
				If Not _bSuppressDirty Then RaiseEvent UndoBondActionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' User code for Undo Bond Action
	''' </summary>
	''' <value>VARCHAR(50)</value>
    ''' <returns>VARCHAR(50)</returns>
    ''' <remarks>tblBondAction.UndoBondActionDescription</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User code for Undo Bond Action", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UndoBondActionDescription")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("User code for Undo Bond Action")> _
	Public Overridable Property UndoBondActionDescription() As String
		Get
			Return _UndoBondActionDescription
		End Get
		Set(ByVal value As String)
			If Not _UndoBondActionDescription = value Then
				If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("UndoBondActionDescription", _UndoBondActionDescription, value)
				_UndoBondActionDescription = value.Trim()
				If Not _bSuppressDirty Then RaiseEvent UndoBondActionDescriptionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Flag to indicate whether or not the application should prompt for the action date.
	''' </summary>
	''' <value>BIT</value>
    ''' <returns>BIT</returns>
    ''' <remarks>tblBondAction.PromptForActionDate</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the application should prompt for the action date.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptForActionDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Flag to indicate whether or not the application should prompt for the action date.")> _
	Public Overridable Property PromptForActionDate() As Boolean
		Get
			Return _PromptForActionDate
		End Get
		Set(ByVal value As Boolean)
			' A Boolean needs no length check, so the flag is stored exactly as given.
			If Not _PromptForActionDate = value Then
				Me.ValueChanged("PromptForActionDate", _PromptForActionDate, value)
				_PromptForActionDate = value
				If Not _bSuppressDirty Then RaiseEvent PromptForActionDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The name of the date field on the casebond that should be updated when this action is performed.
	''' </summary>
	''' <value>VARCHAR(50)</value>
    ''' <returns>VARCHAR(50)</returns>
    ''' <remarks>tblBondAction.DateFieldToUpdate</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The name of the date field on the casebond that should be updated when this action is performed.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DateFieldToUpdate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The name of the date field on the casebond that should be updated when this action is performed.")> _
	Public Overridable Property DateFieldToUpdate() As String
		Get
			Return _DateFieldToUpdate
		End Get
		Set(ByVal value As String)
			If Not _DateFieldToUpdate = value Then
				' Holds only a field name as text. Nothing here checks that the name matches a
				' date field on a case bond, so the 50-character limit is its only test.
				If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("DateFieldToUpdate", _DateFieldToUpdate, value)
				_DateFieldToUpdate = value.Trim()
				If Not _bSuppressDirty Then RaiseEvent DateFieldToUpdateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The ID from tblAction of the action that should be performed on the casebond to which this bondaction is performed
	''' </summary>
	''' <value>INT</value>
    ''' <returns>INT</returns>
    ''' <remarks>tblBondAction.ActionID</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblAction of the action that should be performed on the casebond to which this bondaction is performed", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The ID from tblAction of the action that should be performed on the casebond to which this bondaction is performed")> _
	Public Overridable Property ActionID() As Integer
		Get
			Return _ActionID
		End Get
		Set(ByVal value As Integer)
			' Any Int32 is accepted, including zero and negative values, and no lookup against
			' tblAction is made here.
			If Not _ActionID = value Then
				Me.ValueChanged("ActionID", _ActionID, value)
				_ActionID = value
				If Not _bSuppressDirty Then RaiseEvent ActionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	''' <value>INT</value>
    ''' <returns>INT</returns>
    ''' <remarks>tblBondAction.CreateByUserID</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			' No range check is made; the field's starting value of 0 matches the ((0)) default
			' named in the column attribute.
			If Not _CreateByUserID = value Then
				Me.ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value>DATETIME</value>
    ''' <returns>DATETIME</returns>
    ''' <remarks>tblBondAction.CreateDate</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime values are compared with <>, which has the same effect as the Not = test in
			' the other setters. The value is stored without a range check, so MinValue can be
			' assigned back.
			If _CreateDate <> value Then
				Me.ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <value>INT</value>
    ''' <returns>INT</returns>
    ''' <remarks>tblBondAction.ModifyByUserID</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If Not _ModifyByUserID = value Then
				Me.ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value>DATETIME</value>
    ''' <returns>DATETIME</returns>
    ''' <remarks>tblBondAction.ModifyDate</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As DateTime)
			' Follows the same rule as CreateDate: a different instant calls ValueChanged and,
			' unless suppressed, raises ModifyDateChanged.
			If _ModifyDate <> value Then
				Me.ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	#End Region

	#Region "       Functions"

	''' <summary>
	''' This routine releases the members of this class.
	''' </summary>
	''' <param name="disposing">True when called from Dispose.</param>
	''' <remarks>Class Members (Required)</remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first, and then the held global is dropped; after that, GlobalClass
		' returns the shared global again.
		Call MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

	#End Region

End Class
