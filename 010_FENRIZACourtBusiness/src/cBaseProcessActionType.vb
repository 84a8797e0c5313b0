' Represents one row of tblProcessActionType and serves as an abstract base for the concrete row
' class. Each database column has a protected backing field and a matching overridable property.
' Every setter follows the same path: it returns early on an equal value, rejects strings that are
' too long, passes the old and new values to ValueChanged, stores the value, and raises that
' column's change event unless _bSuppressDirty is set. The constructors can receive a database
' object and a cGlobal, and they always call Init last. Dispose releases the kept cGlobal, so
' GlobalClass then falls back to GlobalsShared.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection
Imports ElvaRo

''' <summary>
''' The attribute block maps the class to tblProcessActionType and names the single and collection
''' classes that are used for this table.
''' </summary>
<Serializable()>  _
<Category("Foreign Parents")> _
<FENRIZATableInfo("tblProcessActionType", "Stores types of Process Actions and information about them.", FENRIZATableInfo.eClassType.Row, FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cProcessActionType", CollectionClassName:="cProcessActionTypes", IsAdminClass:=True, _
   HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Description("Stores types of Process Actions and information about them. - Individual Row Class for the tblProcessActionType Table")> _
Public MustInherit Class cBaseProcessActionType
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Set only by the two-argument constructor, and only when a non-null instance other than
	''' GlobalsShared is passed; cleared again in Dispose.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Internal (Protected) Data Variables"

	''' <summary>
	''' ID reads and writes this same field, so the two properties always hold the same key value.
	''' </summary>
	Protected _ProcessActionTypeID As Integer = 0
	Protected _ProcessActionTypeKey As String = String.Empty
	Protected _ProcessActionTypeCode As String = String.Empty
	Protected _ProcessActionTypeDescription As String = String.Empty
	''' <summary>
	''' A value of 0 matches the column default ((0)) and is what a new object holds until a next
	''' type is assigned.
	''' </summary>
	Protected _NextProcessActionTypeID As Integer = 0
	Protected _ActiveProcess As Boolean = False
	Protected _FinalizeStatus As String = String.Empty
	Protected _PrintOnFinalize As Boolean = False
	Protected _RequireCaseEvent As Boolean = False
	''' <summary>
	''' A new object starts with False here even though the column default is ((1)), so the
	''' in-memory value differs from what the database would default to until it is set.
	''' </summary>
	Protected _RequireCaseCharge As Boolean = False
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Assigning Nothing to a DateTime gives DateTime.MinValue, so an unset CreateDate or
	''' ModifyDate reads as that minimum date rather than as an empty value.
	''' </summary>
	Protected _CreateDate As DateTime = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = Nothing
	Protected _EnableMultiCase As Boolean = False
	Protected _ExcludeFromBCCS As Boolean = False

#End Region

#Region "Custom Properties - Public"

	''' <summary>
	''' Callers get the instance-specific cGlobal when one was kept, otherwise the shared one, so
	''' the result is never left unresolved by this property alone.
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

#End Region

#Region "Constructors/Destructors"

	''' <summary>
	''' Constructor
	''' </summary>
	''' <param name="pDB">The FENRIZADataBase to use to perform Database functions.</param>
	''' <param name="pGlobal">The cGlobal object to try and use rather than create a new one if possible.</param>
	''' <remarks>A reference to pGlobal will be kept.  pDB will not.</remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base constructor runs before either reference is assigned, so anything the base sets
		' up is in place first.
		MyBase.New()

		' if the global passed in is the same instance that we are trying to create, dont use it
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
			' Keeping the shared instance here would add nothing, because GlobalClass already
			' returns GlobalsShared when this field is Nothing.
			_GlobalClass = pGlobal
		End If

		' set the database
		If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
			' The passed database is stored in _DB_ only when it is non-null and differs from
			' DataBaseShared; otherwise _DB_ keeps whatever value it had after the base
			' constructor.
			_DB_ = pDB
		End If

		' call init function after any manual initializations needed above
		Init()
	End Sub

	''' <summary>
	''' No global or database override is recorded here, so GlobalClass resolves to GlobalsShared
	''' and _DB_ keeps its base value.
	''' </summary>
	Public Sub New()
		' call init function after any manual initializations needed above
		Init()
	End Sub

#End Region

	''' <summary>
	''' Both constructors call this method after their own assignments, so overrides can rely on
	''' _GlobalClass and _DB_ already being set.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' This is set after MyBase.Init so that any value the base assigns is replaced, marking
		' this row type as having no child table.
		_HasChildTable = False
	End Sub

#Region "Custom Methods - Public"

	<Browsable(False), _
	 ListBindable(False), _
	 Bindable(False), _
	 Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentProcessActionTypes() As cProcessActionTypes
		Get
			' DirectCast returns Nothing when ParentCollection is Nothing, and throws
			' InvalidCastException when the parent is a collection of any other type.
			Return DirectCast(ParentCollection, cProcessActionTypes)
		End Get
	End Property

#End Region

	''' <summary>
	''' Unlike ProcessActionTypeID, this setter writes the field directly, with no equality check,
	''' no ValueChanged call and no ProcessActionTypeIDChanged event; assigning through ID therefore
	''' leaves change tracking unaware of the new key.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _ProcessActionTypeID
		End Get
		Set(ByVal Value As Integer)
			_ProcessActionTypeID = Value
		End Set
	End Property

#Region "Field Value Change Events"

	''' <summary>
	''' Each event below is raised by its property setter only after the new value has been stored,
	''' so handlers that read the property see the new value; none is raised when _bSuppressDirty is
	''' True or when the value did not change.
	''' </summary>
	<Description("Event fired when the value in the ""ProcessActionTypeID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ProcessActionTypeIDChanged As EventHandler

	<Description("Event fired when the value in the ""ProcessActionTypeKey"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ProcessActionTypeKeyChanged As EventHandler

	<Description("Event fired when the value in the ""ProcessActionTypeCode"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ProcessActionTypeCodeChanged As EventHandler

	<Description("Event fired when the value in the ""ProcessActionTypeDescription"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ProcessActionTypeDescriptionChanged As EventHandler

	<Description("Event fired when the value in the ""NextProcessActionTypeID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event NextProcessActionTypeIDChanged As EventHandler

	<Description("Event fired when the value in the ""ActiveProcess"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ActiveProcessChanged As EventHandler

	<Description("Event fired when the value in the ""FinalizeStatus"" property changes."), _
	 Category("Field Change Events")> _
	Public Event FinalizeStatusChanged As EventHandler

	<Description("Event fired when the value in the ""PrintOnFinalize"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PrintOnFinalizeChanged As EventHandler

	<Description("Event fired when the value in the ""RequireCaseEvent"" property changes."), _
	 Category("Field Change Events")> _
	Public Event RequireCaseEventChanged As EventHandler

	<Description("Event fired when the value in the ""RequireCaseCharge"" property changes."), _
	 Category("Field Change Events")> _
	Public Event RequireCaseChargeChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<Description("Event fired when the value in the ""EnableMultiCase"" property changes."), _
	 Category("Field Change Events")> _
	Public Event EnableMultiCaseChanged As EventHandler

	<Description("Event fired when the value in the ""ExcludeFromBCCS"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ExcludeFromBCCSChanged As EventHandler


#End Region

#Region "Field Properties (Public) for Database Fields"

	''' <summary>Primary Key ID field for the table tblProcessActionType</summary>
	<Description("Primary Key ID field for the table tblProcessActionType"), _
	 Category("Database Fields"), _
	 DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID field for the table tblProcessActionType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ProcessActionTypeID")> _
	Public Overridable Property ProcessActionTypeID() As Integer
		Get
			Return _ProcessActionTypeID
		End Get
		Set(ByVal Value As Integer)
			' Returning early on an equal value keeps ValueChanged from recording a change and
			' stops the event from firing; for example, setting 5 when the field already holds 5
			' does nothing.
			If _ProcessActionTypeID = Value Then
				Return
			End If

			' ValueChanged is called before the assignment, so it still receives the previous
			' field value as the old value alongside the new one.
			ValueChanged("ProcessActionTypeID", _ProcessActionTypeID, Value)
			_ProcessActionTypeID = Value
			' When _bSuppressDirty is True, the value is still stored and ValueChanged still runs;
			' only the change event is skipped.
			If Not _bSuppressDirty Then
				RaiseEvent ProcessActionTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>String Key used in the Court program to identify this record.</summary>
	<Description("String Key used in the Court program to identify this record."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="String Key used in the Court program to identify this record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProcessActionTypeKey")> _
	Public Overridable Property ProcessActionTypeKey() As String
		Get
			Return _ProcessActionTypeKey
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' while the field is empty returns here; with a non-empty field, Value.Length on the
			' next check throws NullReferenceException instead.
			If _ProcessActionTypeKey = Value Then
				Return
			End If

			' The limit of 50 is checked on the untrimmed input, so a 52-character value made of
			' 48 characters plus two padding spaces is rejected even though it would store only 48
			' characters.
			If Value.Length > 50 Then
				Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("ProcessActionTypeKey", _ProcessActionTypeKey, Value)
			' Trimming happens after ValueChanged, which therefore sees the untrimmed text;
			' setting "ABC " over a stored "ABC" is not equal, so the change is reported and the
			' event fires while the stored text stays "ABC".
			_ProcessActionTypeKey = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent ProcessActionTypeKeyChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Display Code used by the counties to identify this record.</summary>
	<Description("Display Code used by the counties to identify this record."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Display Code used by the counties to identify this record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProcessActionTypeCode")> _
	Public Overridable Property ProcessActionTypeCode() As String
		Get
			Return _ProcessActionTypeCode
		End Get
		Set(ByVal Value As String)
			If _ProcessActionTypeCode = Value Then
				Return
			End If

			' The same untrimmed 50-character limit applies as for the key, and the exception is
			' thrown before any state changes, so a rejected code leaves the field and change
			' tracking untouched.
			If Value.Length > 50 Then
				Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("ProcessActionTypeCode", _ProcessActionTypeCode, Value)
			' The stored code is the trimmed text, so later equality checks in this setter compare
			' against the trimmed form rather than the value the caller passed.
			_ProcessActionTypeCode = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent ProcessActionTypeCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Description of the ProcessActionType.</summary>
	<Description("Description of the ProcessActionType"), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the ProcessActionType", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProcessActionTypeDescription")> _
	Public Overridable Property ProcessActionTypeDescription() As String
		Get
			Return _ProcessActionTypeDescription
		End Get
		Set(ByVal Value As String)
			If _ProcessActionTypeDescription = Value Then
				Return
			End If

			' This column allows 500 characters instead of 50; as with the other strings, the
			' length check runs before trimming and before ValueChanged, so a rejected value
			' leaves no recorded change.
			If Value.Length > 500 Then
				Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("ProcessActionTypeDescription", _ProcessActionTypeDescription, Value)
			' Leading and trailing spaces are removed here, so the stored description can be
			' shorter than the length that was validated.
			_ProcessActionTypeDescription = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent ProcessActionTypeDescriptionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>The next ProcessActionType that needs to be executed.</summary>
	<Description("The next ProcessActionType that needs to be executed."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The next ProcessActionType that needs to be executed.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="NextProcessActionTypeID")> _
	Public Overridable Property NextProcessActionTypeID() As Integer
		Get
			Return _NextProcessActionTypeID
		End Get
		Set(ByVal Value As Integer)
			' Integer fields have no range check, so any Int32, including 0 or a negative number,
			' is accepted and stored as given.
			If _NextProcessActionTypeID = Value Then
				Return
			End If

			' The old and new IDs are reported before the field is overwritten, which matches the
			' order used by every other setter in this class.
			ValueChanged("NextProcessActionTypeID", _NextProcessActionTypeID, Value)
			_NextProcessActionTypeID = Value
			If Not _bSuppressDirty Then
				RaiseEvent NextProcessActionTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>True or False indicating whether this record should illicit an active process warning in the court program.</summary>
	<Description("True or False indicating whether this record should illicit an active process warning in the court program."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="True or False indicating whether this record should illicit an active process warning in the court program.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ActiveProcess")> _
	Public Overridable Property ActiveProcess() As Boolean
		Get
			Return _ActiveProcess
		End Get
		Set(ByVal Value As Boolean)
			' Boolean setters do no validation; the only ways out are the early return on an equal
			' value or a recorded change.
			If _ActiveProcess = Value Then
				Return
			End If

			ValueChanged("ActiveProcess", _ActiveProcess, Value)
			_ActiveProcess = Value
			If Not _bSuppressDirty Then
				RaiseEvent ActiveProcessChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>The tblLookup (lookupgroup = 'executestatus') code to which the execute status of the process action will be changed upon finalization of the document.</summary>
	<Description("The tblLookup (lookupgroup = 'executestatus') code to which the execute status of the process action will be changed upon finalization of the document."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The tblLookup (lookupgroup = 'executestatus') code to which the execute status of the process action will be changed upon finalization of the document.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalizeStatus")> _
	Public Overridable Property FinalizeStatus() As String
		Get
			Return _FinalizeStatus
		End Get
		Set(ByVal Value As String)
			If _FinalizeStatus = Value Then
				Return
			End If

			' Same untrimmed 50-character rule as the other 50-length string columns; the value is
			' stored trimmed after ValueChanged has seen the raw input.
			If Value.Length > 50 Then
				Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			End If

			ValueChanged("FinalizeStatus", _FinalizeStatus, Value)
			_FinalizeStatus = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent FinalizeStatusChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Flag to indicate whether or not the document should print upon finalize.</summary>
	<Description("Flag to indicate whether or not the document should print upon finalize."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the document should print upon finalize.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PrintOnFinalize")> _
	Public Overridable Property PrintOnFinalize() As Boolean
		Get
			Return _PrintOnFinalize
		End Get
		Set(ByVal Value As Boolean)
			' This setter returns without effect when the flag already holds the requested value,
			' so toggling the same value twice raises no event.
			If _PrintOnFinalize = Value Then
				Return
			End If

			ValueChanged("PrintOnFinalize", _PrintOnFinalize, Value)
			_PrintOnFinalize = Value
			If Not _bSuppressDirty Then
				RaiseEvent PrintOnFinalizeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>flag which indicates whether or not  a caseevent needs to be referenced.</summary>
	<Description("flag which indicates whether or not  a caseevent needs to be referenced."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag which indicates whether or not  a caseevent needs to be referenced.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireCaseEvent")> _
	Public Overridable Property RequireCaseEvent() As Boolean
		Get
			Return _RequireCaseEvent
		End Get
		Set(ByVal Value As Boolean)
			' Only a real change from True to False or back reaches ValueChanged and the
			' RequireCaseEventChanged event.
			If _RequireCaseEvent = Value Then
				Return
			End If

			ValueChanged("RequireCaseEvent", _RequireCaseEvent, Value)
			_RequireCaseEvent = Value
			If Not _bSuppressDirty Then
				RaiseEvent RequireCaseEventChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>flag which indicates whether or not  a case charge needs to be referenced.</summary>
	<Description("flag which indicates whether or not  a case charge needs to be referenced."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag which indicates whether or not  a case charge needs to be referenced.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="RequireCaseCharge")> _
	Public Overridable Property RequireCaseCharge() As Boolean
		Get
			Return _RequireCaseCharge
		End Get
		Set(ByVal Value As Boolean)
			' Because a new object starts at False, the first assignment of True counts as a
			' change and is reported, even though it equals the column default.
			If _RequireCaseCharge = Value Then
				Return
			End If

			ValueChanged("RequireCaseCharge", _RequireCaseCharge, Value)
			_RequireCaseCharge = Value
			If Not _bSuppressDirty Then
				RaiseEvent RequireCaseChargeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Party ID that created this record.</summary>
	<Description("Party ID that created this record"), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Accepts any Int32 without checking it, and 0 matches the column default ((0)).
			If _CreateByUserID = Value Then
				Return
			End If

			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>The date/time this record was created.</summary>
	<Description("The date/time this record was created."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares exact ticks, so a value that differs only in milliseconds
			' from the stored one still counts as a change.
			If _CreateDate = Value Then 
				Return
			End If
	
			' The first assignment to a new object reports DateTime.MinValue as the old value,
			' because the field started as Nothing.
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then		
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)			
			End If
		End Set
	End Property


	''' <summary>Party ID that last modified this record.</summary>
	<Description("Party ID that last modified this record."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' Same pattern as CreateByUserID: no range check, early return on an equal value, and
			' a recorded change otherwise.
			If _ModifyByUserID = Value Then
				Return
			End If

			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>The last date/time this record was modified.</summary>
	<Description("The last date/time this record was modified"), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' As with CreateDate, any tick-level difference passes this check, and a new object
			' reports DateTime.MinValue as the previous value.
			If _ModifyDate = Value Then 
				Return
			End If
	
			' Change tracking receives the prior modify date before the field is overwritten on
			' the next line.
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then		
				RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)			
			End If
		End Set
	End Property


	''' <summary>Set whether the ProcessActionType allows multi-case relationships</summary>
	<Description("Set whether the ProcessActionType allows multi-case relationships."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Set whether the ProcessActionType allows multi-case relationships.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="EnableMultiCase")> _
	Public Overridable Property EnableMultiCase() As Boolean
		Get
			Return _EnableMultiCase
		End Get
		Set(ByVal Value As Boolean)
			' A new object holds False, which matches the column default ((0)), so setting False
			' on it returns here without raising an event.
			If _EnableMultiCase = Value Then
				Return
			End If

			ValueChanged("EnableMultiCase", _EnableMultiCase, Value)
			_EnableMultiCase = Value
			If Not _bSuppressDirty Then
				RaiseEvent EnableMultiCaseChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Indicates if a case with an outstanding process action of this type should be excluded from the Benchmark Credit Card Service.</summary>
	<Description("Indicates if a case with an outstanding process action of this type should be excluded from the Benchmark Credit Card Service."), _
	 Category("Database Fields"), _
	 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a case with an outstanding process action of this type should be excluded from the Benchmark Credit Card Service.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromBCCS")> _
	Public Overridable Property ExcludeFromBCCS() As Boolean
		Get
			Return _ExcludeFromBCCS
		End Get
		Set(ByVal Value As Boolean)
			' As with the other flags, only an actual change in the Boolean reaches ValueChanged
			' and the ExcludeFromBCCSChanged event.
			If _ExcludeFromBCCS = Value Then
				Return
			End If

			' The old value is passed before assignment, keeping the same report-then-store order
			' as every other setter.
			ValueChanged("ExcludeFromBCCS", _ExcludeFromBCCS, Value)
			_ExcludeFromBCCS = Value
			If Not _bSuppressDirty Then
				RaiseEvent ExcludeFromBCCSChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#End Region

#Region "Clean up (Destruction) Code"

	''' <summary>
	''' Base cleanup runs first, and only then is the kept cGlobal reference dropped.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' After this line, GlobalClass returns GlobalsShared instead of the instance passed to the
		' constructor.
		_GlobalClass = Nothing

	End Sub

#End Region

End Class
