' Defines the abstract, serializable row class for tblSupremeCourtReport, which holds one record's
' column values in protected fields and exposes each of them through an overridable property.
' Every column setter follows the same sequence: leave on an equal value, reject strings longer
' than 50 characters, pass the field name with the old and new values to the inherited
' ValueChanged, store the value, then raise that field's Changed event unless the inherited
' _bSuppressDirty flag is set. The constructors keep a database and a cGlobal only when they
' differ from the shared instances, then call Init. GlobalClass and Dispose share _GlobalClass,
' and GlobalClass falls back to GlobalsShared whenever that field is Nothing.
Imports FENRIZA
Imports Fenriza.SharedRemoting
Imports Fenriza.SharedRemoting.SharedEnums
Imports Fenriza.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.ExceptionHandling

Imports FENRIZA.Court.Business.Interfaces
Imports FENRIZA.Court.Business.Interfaces.Enums


''' <summary>
''' The table-info attribute ties this MustInherit item class to tblSupremeCourtReport and names
''' cSupremeCourtReport and cSupremeCourtReports as its single and collection classes, so instances
''' come only from a derived class.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblSupremeCourtReport", "(tblSupremeCourtReport table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Abstract, FENRIZATableInfo.eCollectionOrItem.Item _
	, ExcludeAudit:=False, ExcludeModify:=False _
	, SingleClassName:="cSupremeCourtReport", CollectionClassName:="cSupremeCourtReports" _
	, IsAdminClass:=False, HasGlobalPointer:=True _
	, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblSupremeCourtReport table has no MS_Description Extended Property) - Individual Row Class for the tblSupremeCourtReport Table")> _
Public MustInherit Class cBaseSupremeCourtReport
	Inherits FENRIZABaseClassItem

#Region " Member Variables "
	''' <summary>
	''' Stays Nothing unless the constructor receives a cGlobal other than GlobalsShared, so Nothing
	''' here means the item follows whatever GlobalsShared currently holds.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both SupremeCourtReportID and the overridden ID property, so the two always read the
	''' same value.
	''' </summary>
	Protected _SupremeCourtReportID As Integer = 0
	Protected _CaseID As Integer = 0
	Protected _CasePartyID As Integer = 0
	Protected _SCRForm As String = String.Empty
	Protected _SCRRow As String = String.Empty
	Protected _SCRColumn As String = String.Empty
	''' <summary>
	''' A Date initialised to Nothing holds Date.MinValue, so an unset SCRDate, CreateDate or
	''' ModifyDate reads as that value rather than as a missing date.
	''' </summary>
	Protected _SCRDate As Date = Nothing
	Protected _SCRDisposition As String = String.Empty
	Protected _Transfer As Boolean = False
	Protected _JudgeID As Integer = 0
	Protected _VisitingJudge As Boolean = False
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing
	Protected _SourceTableName As String = String.Empty
	Protected _SourceTableID As Integer = 0
	Protected _SourceFieldName As String = String.Empty
	Protected _ActionID As Integer = 0
	Protected _Sequence As Integer = 0
#End Region

#Region " Public Properties "

	''' <summary>
	''' Resolves the cGlobal this item uses: the instance stored by the constructor if there is one,
	''' otherwise GlobalsShared, read fresh on each call rather than cached.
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

#Region " Change Events "

	''' <summary>
	''' Each Changed event below is raised only from its own property's setter, after the new value
	''' is stored and only while _bSuppressDirty is False, so a handler reading the property through
	''' sender sees the new value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SupremeCourtReportID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SupremeCourtReportIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CasePartyID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CasePartyIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SCRForm"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SCRFormChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SCRRow"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SCRRowChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SCRColumn"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SCRColumnChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SCRDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SCRDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SCRDisposition"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SCRDispositionChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Transfer"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event TransferChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event JudgeIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""VisitingJudge"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VisitingJudgeChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableName"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableNameChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SourceFieldName"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceFieldNameChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ActionID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ActionIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SequenceChanged As EventHandler

#End Region

#Region " Base Constructors and Init Function "

	''' <summary>
	''' Builds an item bound to a given database and cGlobal, storing either one only when it
	''' differs from the shared instance.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Storing only a non-shared instance keeps _GlobalClass Nothing in the common case, so
		' GlobalClass falls through to GlobalsShared; a Nothing pGlobal has the same effect.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The database is first handed to the base constructor; it is also written to _DB_ here
		' only when it is neither Nothing nor DataBaseShared.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init runs after both references are settled, so it and any override of it run with them
		' already in place.
		Init()
	End Sub

	''' <summary>
	''' Uses the base class's parameterless constructor and leaves _GlobalClass Nothing, so
	''' GlobalClass resolves to GlobalsShared.
	''' </summary>
	Public Sub New()
		Init()
	End Sub
#End Region


#Region " Initialization & Parent Collection "
	''' <summary>
	''' Runs the base initialisation first, then records that this table has no child table; a
	''' derived override that does not call this version skips that assignment.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Returns the inherited ParentCollection under this table's collection type; the binding and
	''' Browsable attributes keep it out of data binding and property grids.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentSupremeCourtReports() As cSupremeCourtReports
		Get
			Return ParentCollection
		End Get
	End Property
#End Region

#Region " Overridden ID Field "
	''' <summary>
	''' Reads and writes the same field as SupremeCourtReportID but assigns it directly, so setting
	''' ID calls no ValueChanged and raises no SupremeCourtReportIDChanged event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _SupremeCourtReportID
		End Get
		Set(ByVal value As Integer)
			_SupremeCourtReportID = value
		End Set
	End Property
#End Region

#Region " DB Field Properties "

	''' <summary>
	''' Primary key column; its DBColumn attribute is the only one here passing False as the first
	''' argument, together with PrimaryKey:=True.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for tblSupremeCourtReport", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SupremeCourtReportID")> _
	<System.ComponentModel.Description("Primary Key for tblSupremeCourtReport")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SupremeCourtReportID() As Integer
		Get
			Return _SupremeCourtReportID
		End Get
		Set(ByVal Value As Integer)
			' An equal value leaves before ValueChanged or the event, so reassigning the current
			' ID does nothing.
			If _SupremeCourtReportID = Value Then Exit Property
			' ValueChanged runs before the assignment, while the field still holds the old value
			' it is handed.
			ValueChanged("SupremeCourtReportID", _SupremeCourtReportID, Value)
			_SupremeCourtReportID = Value
			' With _bSuppressDirty set, the new value and the ValueChanged call still take effect;
			' only the Changed event is skipped.
			If _bSuppressDirty Then Exit Property
			RaiseEvent SupremeCourtReportIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase to link Supreme Court Report records to a case.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
	<System.ComponentModel.Description("CaseID from tblCase to link Supreme Court Report records to a case.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			' A fresh item holds 0, so assigning 0 to a new item exits here and raises no
			' CaseIDChanged.
			If _CaseID = Value Then Exit Property
			ValueChanged("CaseID", _CaseID, Value)
			_CaseID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Not Used", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID")> _
	<System.ComponentModel.Description("Not Used")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CasePartyID() As Integer
		Get
			Return _CasePartyID
		End Get
		Set(ByVal Value As Integer)
			If _CasePartyID = Value Then Exit Property
			ValueChanged("CasePartyID", _CasePartyID, Value)
			_CasePartyID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Supreme Court Form the record will be counted on.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SCRForm")> _
	<System.ComponentModel.Description("Supreme Court Form the record will be counted on.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SCRForm() As String
		Get
			Return _SCRForm
		End Get
		Set(ByVal Value As String)
			' The comparison uses the untrimmed value, so assigning "Civil " while "Civil" is
			' stored counts as a change: ValueChanged sees the padded string and the field ends up
			' "Civil" again. VB compares Nothing equal to an empty string, so assigning Nothing
			' while the field is empty leaves here.
			If _SCRForm = Value Then Exit Property
			' The limit is checked before trimming: 50 characters plus two trailing spaces (52)
			' throws even though the trimmed text would fit, and a Nothing value reaching this
			' line throws NullReferenceException from .Length.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SCRForm", _SCRForm, Value)
			' Only the stored copy is trimmed: assigning "  Civil  " (9 characters, within the
			' limit) makes the getter return "Civil", and a later assignment of "Civil" then exits
			' at the equality check.
			_SCRForm = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SCRFormChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Row the record will be counted in on the Supreme Court Reports", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SCRRow")> _
	<System.ComponentModel.Description("Row the record will be counted in on the Supreme Court Reports")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SCRRow() As String
		Get
			Return _SCRRow
		End Get
		Set(ByVal Value As String)
			' Same rules as SCRForm: equality on the raw value, the length check on the untrimmed
			' value, and trimming only on store.
			If _SCRRow = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SCRRow", _SCRRow, Value)
			_SCRRow = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SCRRowChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Column the record will be counted in on the Supreme Court Reports", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SCRColumn")> _
	<System.ComponentModel.Description("Column the record will be counted in on the Supreme Court Reports")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SCRColumn() As String
		Get
			Return _SCRColumn
		End Get
		Set(ByVal Value As String)
			' Values are compared as text, so " 10" differs from "10" here even though both are
			' stored as "10".
			If _SCRColumn = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SCRColumn", _SCRColumn, Value)
			_SCRColumn = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SCRColumnChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the record will be counted for on the Supreme Court Reports", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SCRDate")> _
	<System.ComponentModel.Description("Date the record will be counted for on the Supreme Court Reports")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SCRDate() As Date
		Get
			Return _SCRDate
		End Get
		Set(ByVal Value As Date)
			' Dates are compared on their full value including the time part, so the same day with
			' a different time counts as a change.
			If _SCRDate = Value Then Exit Property
			ValueChanged("SCRDate", _SCRDate, Value)
			_SCRDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SCRDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Not Used", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SCRDisposition")> _
	<System.ComponentModel.Description("Not Used")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SCRDisposition() As String
		Get
			Return _SCRDisposition
		End Get
		Set(ByVal Value As String)
			' Carries the same 50-character and trimming rules as the other string columns, even
			' though its description marks it as unused.
			If _SCRDisposition = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SCRDisposition", _SCRDisposition, Value)
			_SCRDisposition = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SCRDispositionChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Not Used", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Transfer")> _
	<System.ComponentModel.Description("Not Used")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Transfer() As Boolean
		Get
			Return _Transfer
		End Get
		Set(ByVal Value As Boolean)
			' A Boolean can only flip, so each assignment of the opposite value raises
			' TransferChanged exactly once and a repeat assignment raises nothing.
			If _Transfer = Value Then Exit Property
			ValueChanged("Transfer", _Transfer, Value)
			_Transfer = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent TransferChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Judge the record will be counted for on the Supreme Court Reports", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JudgeID")> _
	<System.ComponentModel.Description("Judge the record will be counted for on the Supreme Court Reports")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property JudgeID() As Integer
		Get
			Return _JudgeID
		End Get
		Set(ByVal Value As Integer)
			' Like the other Int32 columns, 0 is both the starting value and an ordinary value, so
			' nothing here distinguishes an unset judge from JudgeID 0.
			If _JudgeID = Value Then Exit Property
			ValueChanged("JudgeID", _JudgeID, Value)
			_JudgeID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the record is counted in the Visiting Judge column", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="VisitingJudge")> _
	<System.ComponentModel.Description("Indicates if the record is counted in the Visiting Judge column")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property VisitingJudge() As Boolean
		Get
			Return _VisitingJudge
		End Get
		Set(ByVal Value As Boolean)
			' Same pattern as Transfer; a fresh item starts False, so assigning False to it leaves
			' here.
			If _VisitingJudge = Value Then Exit Property
			ValueChanged("VisitingJudge", _VisitingJudge, Value)
			_VisitingJudge = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent VisitingJudgeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' These audit columns are set like any other column; nothing in this class fills
			' CreateByUserID, CreateDate, ModifyByUserID or ModifyDate by itself.
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Assigning Nothing stores Date.MinValue, which equals a fresh item's value and so
			' exits here without an event.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Unlike CreateDate, this column is described as the last modification time, but the
			' setter treats it no differently from any other column.
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Source table that triggered the record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName")> _
	<System.ComponentModel.Description("Source table that triggered the record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SourceTableName() As String
		Get
			Return _SourceTableName
		End Get
		Set(ByVal Value As String)
			' Same trimming and 50-character rules as SCRForm; together with SourceTableID and
			' SourceFieldName it records what triggered the record, according to the column
			' descriptions.
			If _SourceTableName = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SourceTableName", _SourceTableName, Value)
			_SourceTableName = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Source table ID that triggered the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID")> _
	<System.ComponentModel.Description("Source table ID that triggered the record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SourceTableID() As Integer
		Get
			Return _SourceTableID
		End Get
		Set(ByVal Value As Integer)
			' 0 is the starting value, so an item never pointed at a source row reads 0 here.
			If _SourceTableID = Value Then Exit Property
			ValueChanged("SourceTableID", _SourceTableID, Value)
			_SourceTableID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Source field that triggered the record", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceFieldName")> _
	<System.ComponentModel.Description("Source field that triggered the record")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SourceFieldName() As String
		Get
			Return _SourceFieldName
		End Get
		Set(ByVal Value As String)
			If _SourceFieldName = Value Then Exit Property
			' The length check uses the raw value, so a name padded past 50 characters throws
			' instead of being trimmed to fit.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SourceFieldName", _SourceFieldName, Value)
			_SourceFieldName = Value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent SourceFieldNameChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ActionID that created the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID")> _
	<System.ComponentModel.Description("ActionID that created the record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ActionID() As Integer
		Get
			Return _ActionID
		End Get
		Set(ByVal Value As Integer)
			' Stored as a plain Int32 with no lookup or validation in this class.
			If _ActionID = Value Then Exit Property
			ValueChanged("ActionID", _ActionID, Value)
			_ActionID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent ActionIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence of the Supreme Court Report record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
	<System.ComponentModel.Description("Sequence of the Supreme Court Report record.")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Sequence() As Integer
		Get
			Return _Sequence
		End Get
		Set(ByVal Value As Integer)
			' Any Int32 is accepted, including 0 and negatives; this class neither numbers records
			' nor checks uniqueness.
			If _Sequence = Value Then Exit Property
			ValueChanged("Sequence", _Sequence, Value)
			_Sequence = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SequenceChanged(Me, EventArgs.Empty)
		End Set
	End Property


#End Region

#Region " Base Clean Up (Dispose) Routine "
	''' <summary>
	''' Lets the base class dispose first, then drops the private cGlobal reference, after which
	''' GlobalClass returns GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		'Dispose of member variables that are also custom classes here
		_GlobalClass = Nothing


	End Sub
#End Region

End Class
