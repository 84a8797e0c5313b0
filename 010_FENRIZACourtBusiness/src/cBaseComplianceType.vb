' Holds one compliance type row in memory and exposes each column as a property that reports edits
' to FENRIZABaseClassItem. Each field starts at its type's default and is filled through its
' setter. Before storing, the setter passes the old and new value to ValueChanged, so change
' tracking lives in the base class. The per-field Changed events serve outside listeners and can
' be silenced through _bSuppressDirty. The constructor keeps the cGlobal and database references
' only when they differ from the shared instances, and Dispose clears the local global reference
' after the base has disposed.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports System.Data.OleDb
Imports ElvaRo
Imports System.Data.SqlClient

''' <summary>
''' Base for the cComplianceType row class named in FENRIZATableInfo; one instance holds one
''' tblComplianceType row. Every database field setter follows the same order: compare with the
''' current value, record through ValueChanged, store, then raise its Changed event unless
''' _bSuppressDirty is set. Setting a property to its current value does nothing at all.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblComplianceType",
            "Contains information for compliances in the benchmark system.",
             FENRIZATableInfo.eClassType.FENRIZATable,
             FENRIZATableInfo.eCollectionOrItem.IndividualItem,
             ExcludeAudit:=False,
             ExcludeModify:=False,
             SingleClassName:="cComplianceType",
             CollectionClassName:="cComplianceTypes",
             IsAdminClass:=True,
             HasGlobalPointer:=True,
             IsSettingsClass:=False)>
<Category("Foreign Parents"),
Description("Contains information for compliances in the benchmark system. - Individual Row Class for the tblComplianceType Table")>
Public MustInherit Class cBaseComplianceType
	Inherits FENRIZABaseClassItem
	''' <summary>
	''' Stays Nothing while the instance uses the shared globals. Only the parameterised constructor
	''' and Dispose write it.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
        Get
			' A cGlobal supplied to the constructor wins, so an instance built for a separate
			' context keeps using that context's globals.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			' Fallback for instances built without a distinct cGlobal, for those built with the
			' parameterless constructor, and for those whose Dispose has cleared _GlobalClass.
			Return GlobalsShared
		End Get
	End Property
	''' <summary>
	''' Backing fields for the columns. A newly constructed instance holds these defaults (0, empty
	''' string, False, DateTime.MinValue) until setters or loading code fill them, so reading a
	''' property first returns them.
	''' </summary>
	Protected _ComplianceTypeID As Int32 = 0
	Protected _ComplianceTypeCode As String = String.Empty
	Protected _ComplianceTypeDescription As String = String.Empty
	Protected _BaseDate As String = String.Empty
	Protected _EndOfMonth As Boolean = False
	Protected _DueDateModifier_Years As Int32 = 0
	Protected _DueDateModifier_Months As Int32 = 0
	Protected _DueDateModifier_Days As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' DateTime.MinValue is the in-memory starting value. The column's database default of
	''' getdate() is not applied by this class.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	Protected _ShowRequired As Boolean = False
	Protected _CompleteWhenPartialPaymentFeeAdded As Boolean = False
	Protected _CourtTypeID As Int32 = 0
	Protected _CourtID As Int32 = 0

	''' <summary>
	''' Hands pDB to the base constructor and then decides whether this instance keeps its own
	''' references or leans on the shared ones.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
		' Stores the global only when it is a distinct instance. Passing Nothing or GlobalsShared
		' itself leaves _GlobalClass as Nothing, and GlobalClass then resolves to GlobalsShared.
		If (Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal

		' Same rule for the database: _DB_ is assigned only when pDB is neither Nothing nor
		' DataBaseShared. The base constructor has already received pDB in every case.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both references are decided, so an override can rely on them. Init is
        ' overridable, so a derived override executes while this constructor is still running,
        ' before the derived class's own field initializers.
        Init()

    End Sub
	''' <summary>
	''' Relies on the base parameterless constructor. Neither _GlobalClass nor _DB_ is set here, so
	''' GlobalClass returns GlobalsShared for such instances.
	''' </summary>
	Public Sub New()
		Init()

    End Sub
    ''' <summary>
    ''' Called from both constructors, so any setup placed here runs exactly once per construction
    ''' path.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
		' Set after MyBase.Init so that whatever the base initialisation does, this value is what
		' remains. It marks this row class as having no child table.
		MyBase._HasChildTable = False

    End Sub

	<Bindable(False), ListBindable(False), Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentComplianceTypes() As cComplianceTypes
		Get
			' Returns the base class's ParentCollection as cComplianceTypes. The attributes above
			' keep the property out of data binding and property browsers.
			Return ParentCollection
		End Get
	End Property
    ''' <summary>
    ''' This setter writes _ComplianceTypeID directly, with no ValueChanged call and no
    ''' ComplianceTypeIDChanged event. Setting ID to 7 and then ComplianceTypeID to 7 records
    ''' nothing, because the second setter finds the value unchanged.
    ''' </summary>
    Public Overrides Property ID As Integer
		Get
			Return _ComplianceTypeID
		End Get
		Set(ByVal value As Integer)
			' Because it bypasses the change path, a key written here does not show up in whatever
			' ValueChanged tracks.
			_ComplianceTypeID = value
		End Set
	End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ComplianceTypeID"" property changes.")>
    Public Event ComplianceTypeIDChanged As EventHandler
    ''' <summary>
    ''' Primary Key
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ComplianceTypeID")>
    <Category("Database Fields")>
    <Description("Primary Key")>
    Public Overridable Property ComplianceTypeID() As Int32
        Get
            Return _ComplianceTypeID
        End Get
        Set(ByVal value As Int32)
            ' This comparison guards every step below it, so an unchanged value skips change
            ' recording and the event alike.
            If _ComplianceTypeID <> value Then
                ' Receives the old value before it is overwritten. Moving this call below the
                ' assignment would pass the new value twice.
                ValueChanged("ComplianceTypeID", _ComplianceTypeID, value)
                _ComplianceTypeID = value
                ' _bSuppressDirty only silences the event. ValueChanged above has already run, so
                ' the change is recorded even while events are suppressed.
                If Not _bSuppressDirty Then RaiseEvent ComplianceTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ComplianceTypeCode"" property changes.")>
    Public Event ComplianceTypeCodeChanged As EventHandler
    ''' <summary>
    ''' Code
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplianceTypeCode")>
    <Category("Database Fields")>
    <Description("Code")>
    Public Overridable Property ComplianceTypeCode() As String
        Get
            Return _ComplianceTypeCode
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing as equal to an empty string, so assigning
            ' Nothing to a field that is still empty is a no-op.
            If _ComplianceTypeCode <> value Then
                ' The limit of 50 matches the varchar(50) column. It is tested on the untrimmed
                ' input and before ValueChanged, so an over-long value throws and leaves both the
                ' field and the change record as they were. A 52-character value with two leading
                ' spaces throws even though its trimmed form would fit.
                If value.Length > 50 Then
                    ' The exception carries the rejected value, the limit, the table name and the
                    ' name of the running setter method, so the caller can report which column
                    ' refused the input.
                    Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("ComplianceTypeCode", _ComplianceTypeCode, value)
                ' The stored text is trimmed, while ValueChanged above got the value as passed.
                ' Setting " ABC" stores "ABC". Setting " ABC" again compares it with "ABC", finds
                ' a difference, and runs ValueChanged and the event a second time.
                _ComplianceTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ComplianceTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ComplianceTypeDescription"" property changes.")>
    Public Event ComplianceTypeDescriptionChanged As EventHandler
    ''' <summary>
    ''' Description
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplianceTypeDescription")>
    <Category("Database Fields")>
    <Description("Description")>
    Public Overridable Property ComplianceTypeDescription() As String
        Get
            Return _ComplianceTypeDescription
        End Get
        Set(ByVal value As String)
            ' There is no length check here, and DBColumn gives MaxLength as -1 for this column.
            ' Trimming and the repeated-padding behaviour work as in ComplianceTypeCode.
            If _ComplianceTypeDescription <> value Then
                ValueChanged("ComplianceTypeDescription", _ComplianceTypeDescription, value)
                _ComplianceTypeDescription = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ComplianceTypeDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""BaseDate"" property changes.")>
    Public Event BaseDateChanged As EventHandler
    ''' <summary>
    ''' FENRIZAFlee expression. Base Date that should be used when applying due date modifiers.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee expression. Base Date that should be used when applying due date modifiers.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BaseDate")>
    <Category("Database Fields")>
    <Description("FENRIZAFlee expression. Base Date that should be used when applying due date modifiers.")>
    Public Overridable Property BaseDate() As String
        Get
            Return _BaseDate
        End Get
        Set(ByVal value As String)
            ' The same untrimmed comparison applies, so padded input can count as a change even
            ' when the trimmed text is already stored.
            If _BaseDate <> value Then
                ' The limit of 250 matches the varchar(250) column and is checked on the untrimmed
                ' input, before anything is recorded, as in ComplianceTypeCode.
                If value.Length > 250 Then
                    Throw New MaxLengthExceededException(value, 250, GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("BaseDate", _BaseDate, value)
                ' Kept only as trimmed text. Nothing in this class parses or evaluates the
                ' expression, so an invalid expression is accepted here.
                _BaseDate = value.Trim
                If Not _bSuppressDirty Then RaiseEvent BaseDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""EndOfMonth"" property changes.")>
    Public Event EndOfMonthChanged As EventHandler
    ''' <summary>
    ''' Flag to indicate that the basedate should be moved to the end of the month (before due date modifiers are added).
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the basedate should be moved to the end of the month (before due date modifiers are added).", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="EndOfMonth")>
    <Category("Database Fields")>
    <Description("Flag to indicate that the basedate should be moved to the end of the month (before due date modifiers are added).")>
    Public Overridable Property EndOfMonth() As Boolean
        Get
            Return _EndOfMonth
        End Get
        Set(ByVal value As Boolean)
            ' Only stores the flag. No date arithmetic happens in this class, so flipping it
            ' changes no other property.
            If _EndOfMonth <> value Then
                ValueChanged("EndOfMonth", _EndOfMonth, value)
                _EndOfMonth = value
                If Not _bSuppressDirty Then RaiseEvent EndOfMonthChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""DueDateModifier_Years"" property changes.")>
    Public Event DueDateModifier_YearsChanged As EventHandler
    ''' <summary>
    ''' The number of years to add.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of years to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Years")>
    <Category("Database Fields")>
    <Description("The number of years to add.")>
    Public Overridable Property DueDateModifier_Years() As Int32
        Get
            Return _DueDateModifier_Years
        End Get
        Set(ByVal value As Int32)
            ' Any Int32 is accepted, including zero and negatives, with no range enforced here.
            ' The month and day modifiers below behave the same way.
            If _DueDateModifier_Years <> value Then
                ValueChanged("DueDateModifier_Years", _DueDateModifier_Years, value)
                _DueDateModifier_Years = value
                If Not _bSuppressDirty Then RaiseEvent DueDateModifier_YearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""DueDateModifier_Months"" property changes.")>
    Public Event DueDateModifier_MonthsChanged As EventHandler
    ''' <summary>
    ''' The number of months to add.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of months to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Months")>
    <Category("Database Fields")>
    <Description("The number of months to add.")>
    Public Overridable Property DueDateModifier_Months() As Int32
        Get
            Return _DueDateModifier_Months
        End Get
        Set(ByVal value As Int32)
            ' Kept independently of the years and days values. Changing one modifier never adjusts
            ' the others.
            If _DueDateModifier_Months <> value Then
                ValueChanged("DueDateModifier_Months", _DueDateModifier_Months, value)
                _DueDateModifier_Months = value
                If Not _bSuppressDirty Then RaiseEvent DueDateModifier_MonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""DueDateModifier_Days"" property changes.")>
    Public Event DueDateModifier_DaysChanged As EventHandler
    ''' <summary>
    ''' The number of days to add.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of days to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Days")>
    <Category("Database Fields")>
    <Description("The number of days to add.")>
    Public Overridable Property DueDateModifier_Days() As Int32
        Get
            Return _DueDateModifier_Days
        End Get
        Set(ByVal value As Int32)
            ' Same pattern as the other modifiers, so a value of 0 stored here is
            ' indistinguishable from a value that was never set.
            If _DueDateModifier_Days <> value Then
                ValueChanged("DueDateModifier_Days", _DueDateModifier_Days, value)
                _DueDateModifier_Days = value
                If Not _bSuppressDirty Then RaiseEvent DueDateModifier_DaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    <Category("Database Fields")>
    <Description("Party ID that created this record")>
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' Audit fields use the ordinary setter pattern. Nothing in this class fills them
            ' automatically, so they stay 0 until the caller or loading code sets them.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CreateDate"" property changes.")>
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    <Category("Database Fields")>
    <Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime comparison is exact to the tick, so a value that differs only by
            ' milliseconds counts as a change and raises CreateDateChanged.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    <Category("Database Fields")>
    <Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            ' Setting the same user again after an edit records nothing, because the comparison
            ' sees no difference.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")>
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    <Category("Database Fields")>
    <Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            ' Same exact-tick comparison as CreateDate. Stamping the current time on every save
            ' therefore always registers as a change unless the identical DateTime is reused.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ShowRequired"" property changes.")>
    Public Event ShowRequiredChanged As EventHandler
    ''' <summary>
    ''' Flag to indicate whether or not to show the required fields on the compliance control.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to show the required fields on the compliance control.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowRequired")>
    <Category("Database Fields")>
    <Description("Flag to indicate whether or not to show the required fields on the compliance control.")>
    Public Overridable Property ShowRequired() As Boolean
        Get
            Return _ShowRequired
        End Get
        Set(ByVal value As Boolean)
            ' A plain flag setter. The event fires only on a real transition between True and
            ' False.
            If _ShowRequired <> value Then
                ValueChanged("ShowRequired", _ShowRequired, value)
                _ShowRequired = value
                If Not _bSuppressDirty Then RaiseEvent ShowRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CompleteWhenPartialPaymentFeeAdded"" property changes.")>
    Public Event CompleteWhenPartialPaymentFeeAddedChanged As EventHandler
    ''' <summary>
    ''' Flag to indicate to complete this compliance when a partialpaymentfee is added (this will prevent the requiredby date from changing).
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate to complete this compliance when a partialpaymentfee is added (this will prevent the requiredby date from changing).", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CompleteWhenPartialPaymentFeeAdded")>
    <Category("Database Fields")>
    <Description("Flag to indicate to complete this compliance when a partialpaymentfee is added (this will prevent the requiredby date from changing).")>
    Public Overridable Property CompleteWhenPartialPaymentFeeAdded() As Boolean
        Get
            Return _CompleteWhenPartialPaymentFeeAdded
        End Get
        Set(ByVal value As Boolean)
            ' Only stores the flag. Completing the compliance or holding its date steady is left
            ' to code outside this class.
            If _CompleteWhenPartialPaymentFeeAdded <> value Then
                ValueChanged("CompleteWhenPartialPaymentFeeAdded", _CompleteWhenPartialPaymentFeeAdded, value)
                _CompleteWhenPartialPaymentFeeAdded = value
                If Not _bSuppressDirty Then RaiseEvent CompleteWhenPartialPaymentFeeAddedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CourtTypeID"" property changes.")>
    Public Event CourtTypeIDChanged As EventHandler
    ''' <summary>
    ''' ID from tblCourtType to which this record is related.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourtType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")>
    <Category("Database Fields")>
    <Description("ID from tblCourtType to which this record is related.")>
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal value As Int32)
            ' Holds only the identifier. This class does not check that the value matches an
            ' existing tblCourtType row, and 0 is the unset default.
            If _CourtTypeID <> value Then
                ValueChanged("CourtTypeID", _CourtTypeID, value)
                _CourtTypeID = value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CourtID"" property changes.")>
    Public Event CourtIDChanged As EventHandler
    ''' <summary>
    ''' ID from tblCourt to which this record is related.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")>
    <Category("Database Fields")>
    <Description("ID from tblCourt to which this record is related.")>
    Public Overridable Property CourtID() As Int32
        Get
            Return _CourtID
        End Get
        Set(ByVal value As Int32)
            ' Stores the identifier with the same compare, record, store and notify order as the
            ' other fields. No lookup against tblCourt happens here.
            If _CourtID <> value Then
                ValueChanged("CourtID", _CourtID, value)
                _CourtID = value
                If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overrides the base disposal so the cGlobal reference held by this instance is released as
    ''' well.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first, while _GlobalClass is still set, so base cleanup that reads
		' GlobalClass sees the same instance as before.
		MyBase.Dispose(disposing)
		' Clearing the field drops the reference to a supplied cGlobal. Any later read of
		' GlobalClass on this object resolves to GlobalsShared.
		_GlobalClass = Nothing
	End Sub

End Class
