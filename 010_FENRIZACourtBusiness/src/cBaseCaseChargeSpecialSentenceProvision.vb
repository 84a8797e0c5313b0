' Holds one row of tblCaseChargeSpecialSentenceProvision in memory as protected fields and exposes
' each column through an overridable property. Every setter follows the same path: it leaves early
' when the value is unchanged, passes the old and new value to the inherited ValueChanged, stores
' the new value, and then raises that column's change event unless _bSuppressDirty is set. The
' DBColumn attribute on each property carries the column's type, key flag, length and database
' default. An instance uses the shared global and database objects unless the two-argument
' constructor supplies different ones, and Dispose drops the private global reference.
Imports System.Reflection
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table attribute names both the single-row class and the collection class; the collection
''' name matches the return type of ParentCaseChargeSpecialSentenceProvisions below.
''' </summary>
<Serializable>
<FENRIZATableInfo("tblCaseChargeSpecialSentenceProvision",  _
"Stores information regarding special sentence provisions for a casecharge.", _
FENRIZATableInfo.eClassType.CollectionAndItem, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCaseChargeSpecialSentenceProvision", _
CollectionClassName:="cCaseChargeSpecialSentenceProvisions", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False)>
<System.ComponentModel.CategoryAttribute("Foreign Parents")>
<System.ComponentModel.Description("Stores information regarding special sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSpecialSentenceProvision Table")>
Public MustInherit Class cBaseCaseChargeSpecialSentenceProvision
	Inherits FENRIZABaseClassItem

#Region "Class Level Variables"

	''' <summary>
	''' Set only by the two-argument constructor, and only to an object that is not GlobalsShared,
	''' so Nothing here means the shared global is in use.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field for both ID and CaseChargeSpecialSentenceProvisionID, so the two properties
	''' always read the same value.
	''' </summary>
	Protected _CaseChargeSpecialSentenceProvisionID As Integer = 0
	Protected _CaseChargeID As Integer = 0
	Protected _Sequence As Integer = 0
	''' <summary>
	''' Starts empty rather than Nothing, and the setter never stores Nothing, so code reading this
	''' field can call string members on it directly.
	''' </summary>
	Protected _SpecialSentenceProvision As String = String.Empty
	Protected _Years As Integer = 0
	Protected _Months As Integer = 0
	Protected _Days As Integer = 0
	Protected _Hours As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Date.MinValue is the in-memory value until something assigns it; the column default in the
	''' attribute applies only on the database side.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	Protected _CaseChargeRecommendationID As Integer = 0

#End Region
#Region "Class Property Changed Event"
	''' <summary>
	''' Each of these events is raised only by its matching setter, only when the value actually
	''' differs, and only after the field holds the new value, so a handler that reads the property
	''' sees the updated value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseChargeSpecialSentenceProvisionID"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event CaseChargeSpecialSentenceProvisionIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event CaseChargeIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event SequenceChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event SpecialSentenceProvisionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Years"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event YearsChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Months"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event MonthsChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Days"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event DaysChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Hours"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event HoursChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CaseChargeRecommendationID"" property changes.")> _
	<System.ComponentModel.CategoryAttribute("Field Change Events")> _
	Public Event CaseChargeRecommendationIDChanged As EventHandler

#End Region
#Region "Global Class"

	''' <summary>
	''' Falls back to GlobalsShared whenever no separate global was given, so callers always get a
	''' global object without checking for Nothing themselves.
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
#Region "Init Class"

	''' <summary>
	''' Me.New runs first, so Init has already completed before the optional overrides are applied.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		Me.New()

		' Passing Nothing or GlobalsShared itself leaves _GlobalClass as Nothing, which keeps
		' GlobalClass pointing at the shared instance.
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		' The inherited _DB_ is replaced only by a database other than DataBaseShared; Nothing or
		' the shared database leaves the inherited setting as it is.
		If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
	End Sub

	''' <summary>
	''' Both constructors pass through here, so Init runs exactly once per instance.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' The base initialisation runs first, and the child-table flag is set afterwards so that it
	''' marks this row type as having no child table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

#End Region
#Region "Control Properties"

	''' <summary>
	''' Hidden from data binding and property browsers; it returns the inherited ParentCollection
	''' typed as the collection class named in the table attribute.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.DescriptionAttribute("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseChargeSpecialSentenceProvisions() As cCaseChargeSpecialSentenceProvisions
		Get
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' Reads and writes the primary-key field directly, so setting ID bypasses ValueChanged and
	''' never raises CaseChargeSpecialSentenceProvisionIDChanged, unlike the column property below.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseChargeSpecialSentenceProvisionID
		End Get
		Set(ByVal Value As Integer)
			_CaseChargeSpecialSentenceProvisionID = Value
		End Set
	End Property
#End Region
#Region "Table Related"

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseChargeSpecialSentenceProvision", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSpecialSentenceProvisionID"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Primary key for tblCaseChargeSpecialSentenceProvision")> _
	Public Overridable Property CaseChargeSpecialSentenceProvisionID() As Integer
		Get
			Return _CaseChargeSpecialSentenceProvisionID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the same value does nothing at all, so neither ValueChanged nor the event
			' fires.
			If _CaseChargeSpecialSentenceProvisionID = Value Then Exit Property
			' ValueChanged must run before the assignment on the next line, because afterwards the
			' old value would already be overwritten.
			ValueChanged("CaseChargeSpecialSentenceProvisionID", _CaseChargeSpecialSentenceProvisionID, Value)
			_CaseChargeSpecialSentenceProvisionID = Value
			' Suppression only silences the event; ValueChanged above has already been called with
			' the old and new values.
			If Not _bSuppressDirty Then
				RaiseEvent CaseChargeSpecialSentenceProvisionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Holds the ID of the tblCaseCharge row this provision belongs to; it is 0 until it is
	''' assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("ID from tblCaseCharge to which this record is related")> _
	Public Overridable Property CaseChargeID() As Integer
		Get
			Return _CaseChargeID
		End Get
		Set(ByVal Value As Integer)
			If _CaseChargeID = Value Then Exit Property
			ValueChanged("CaseChargeID", _CaseChargeID, Value)
			_CaseChargeID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The setter stores any integer without range or uniqueness checks.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Sequence")> _
	Public Overridable Property Sequence() As Integer
		Get
			Return _Sequence
		End Get
		Set(ByVal Value As Integer)
			If _Sequence = Value Then Exit Property
			ValueChanged("Sequence", _Sequence, Value)
			_Sequence = Value
			If Not _bSuppressDirty Then
				RaiseEvent SequenceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Unlike the numeric columns, this setter also normalises and limits the value before storing
	''' it.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The special sentence provision this record represents (tblLookup.LookupGroup = 'SpecialSentenceProvision')", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The special sentence provision this record represents (tblLookup.LookupGroup = 'SpecialSentenceProvision')")> _
	Public Overridable Property SpecialSentenceProvision() As String
		Get
			Return _SpecialSentenceProvision
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing and an empty string as equal, so assigning Nothing
			' while the field is empty exits here.
			If _SpecialSentenceProvision = Value Then Exit Property
			' Nothing has to be replaced before the Length check on the next line, or that check
			' would fail on a null reference.
			If Value Is Nothing Then Value = String.Empty
			' The limit is checked before trimming: a 51-character value that would trim to 50
			' still throws. Inside a setter, GetCurrentMethod.Name yields the setter's name,
			' set_SpecialSentenceProvision.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			' ValueChanged receives the untrimmed value while the field stores the trimmed one.
			' For example, assigning "  X" over a stored "X" is not equal, so it reaches here,
			' reports a change and raises the event, even though the stored value stays "X".
			ValueChanged("SpecialSentenceProvision", _SpecialSentenceProvision, Value)
			_SpecialSentenceProvision = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent SpecialSentenceProvisionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Years, Months, Days and Hours are stored independently, with no range check or carrying
	''' between them: Months = 14 stays 14 and does not become one year and two months, and negative
	''' values are accepted.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of years that the special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Years"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The amount of years that the special sentence provision lasts.")> _
	Public Overridable Property Years() As Integer
		Get
			Return _Years
		End Get
		Set(ByVal Value As Integer)
			If _Years = Value Then Exit Property
			ValueChanged("Years", _Years, Value)
			_Years = Value
			If Not _bSuppressDirty Then
				RaiseEvent YearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of months that the special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Months"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The amount of months that the special sentence provision lasts.")> _
	Public Overridable Property Months() As Integer
		Get
			Return _Months
		End Get
		Set(ByVal Value As Integer)
			If _Months = Value Then Exit Property
			ValueChanged("Months", _Months, Value)
			_Months = Value
			If Not _bSuppressDirty Then
				RaiseEvent MonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of days that the special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Days"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The amount of days that the special sentence provision lasts.")> _
	Public Overridable Property Days() As Integer
		Get
			Return _Days
		End Get
		Set(ByVal Value As Integer)
			If _Days = Value Then Exit Property
			ValueChanged("Days", _Days, Value)
			_Days = Value
			If Not _bSuppressDirty Then
				RaiseEvent DaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of hours that the special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Hours"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The amount of hours that the special sentence provision lasts.")> _
	Public Overridable Property Hours() As Integer
		Get
			Return _Hours
		End Get
		Set(ByVal Value As Integer)
			If _Hours = Value Then Exit Property
			ValueChanged("Hours", _Hours, Value)
			_Hours = Value
			If Not _bSuppressDirty Then
				RaiseEvent HoursChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The ((0)) default applies on the database side; the in-memory field also starts at 0.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' The getdate() default is applied by the database, not by this class.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares full ticks, so a value that differs only by a fraction of a
			' second still counts as a change.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Holds the ID of a related tblCaseChargeRecommendation row and is independent of
	''' CaseChargeID; 0 means no value has been assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeRecommendation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeRecommendationID"), System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("ID from tblCaseChargeRecommendation to which this record is related.")> _
	Public Overridable Property CaseChargeRecommendationID() As Integer
		Get
			Return _CaseChargeRecommendationID
		End Get
		Set(ByVal Value As Integer)
			If _CaseChargeRecommendationID = Value Then Exit Property
			ValueChanged("CaseChargeRecommendationID", _CaseChargeRecommendationID, Value)
			_CaseChargeRecommendationID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CaseChargeRecommendationIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region
	''' <summary>
	''' The base class disposes first, and then the private global reference is cleared, after which
	''' GlobalClass returns GlobalsShared. The shared global is never stored in this field, so it is
	''' not affected.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' remove the reference to the global
		_GlobalClass = Nothing
	End Sub
End Class
