' Defines the abstract row class for one forfeiture realization schedule entry of a bond type,
' pairing each column of tblBondTypeForfeitureRealizationSchedule with a protected field and an
' overridable property. Every column setter follows the same path: ignore a value equal to the
' stored one, report the old and new values to the inherited ValueChanged, store the new value,
' then raise the matching Changed event unless the inherited _bSuppressDirty flag is set. The
' global object comes from the constructor argument when one distinct from the shared global is
' given, and otherwise from CourtDataLayer.GlobalsShared through GlobalClass. Dispose clears the
' private global reference after base cleanup, so GlobalClass returns the shared global from then
' on.
Imports ElvaRo

''' <summary>
''' Holds information about the realization schedule for forfeited bonds.
''' </summary>
<Global.System.Serializable(), _
SharedRemoting.Attributes.FENRIZATableInfo("tblBondTypeForfeitureRealizationSchedule", _
    "Holds information about the realization schedule for forfeited bonds.", _
    SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, _
    SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cBondTypeForfeitureRealizationSchedule", _
    CollectionClassName:="cBondTypeForfeitureRealizationSchedules", _
    IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
    ComponentModel.Category("Foreign Parents"), _
    ComponentModel.Description("Holds information about the realization schedule for forfeited bonds. - Individual Row Class for the tblBondTypeForfeitureRealizationSchedule Table")> _
Public MustInherit Class cBaseBondTypeForfeitureRealizationSchedule
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region " CONSTRUCTORS "
    ''' <summary>
    ''' Builds a row bound to a database and global context; shared or Nothing arguments are not
    ''' stored locally, so the row keeps the defaults and GlobalClass resolves to the shared global.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Init runs before the global and database references below are assigned, so those two
        ' assignments come after whatever Init sets.
        Init()

        ' If a global object is supplied, initialize to the passed-in object; otherwise,
        '  initialize to the global object contained in the CourtDataLayer module
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is overwritten only for a non-Nothing instance that is not DataBaseShared;
        ' otherwise it keeps whatever the base constructor and Init left there.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

    End Sub
    ''' <summary>
    ''' No database or global is supplied here, so _GlobalClass stays Nothing and GlobalClass always
    ''' returns the shared global for rows built this way.
    ''' </summary>
    Sub New()
        Init()
    End Sub
#End Region
#Region " PRIVATE VARIABLES "
    ''' <summary>
    ''' Nothing means "use the shared global"; only the first constructor sets it and Dispose clears
    ''' it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Backing store for both ID and BondTypeForfeitureRealizationScheduleID; 0 until a value is
    ''' loaded or assigned.
    ''' </summary>
    Protected _BondTypeForfeitureRealizationScheduleID As Integer = 0
    Protected _BondTypeID As Integer = 0
    ''' <summary>
    ''' Starts as String.Empty so the Description setter's first comparison runs against an empty
    ''' string rather than Nothing.
    ''' </summary>
    Protected _Description As String = String.Empty
    Protected _Sequence As Integer = 0
    Protected _PeriodDays As Integer = 0
    Protected _PeriodMonths As Integer = 0
    Protected _PeriodYears As Integer = 0
    ''' <summary>
    ''' Decimal keeps the exact scaled value; the column metadata gives it a maximum length of 9.
    ''' </summary>
    Protected _Percentage As Decimal = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue stands for "not yet set" in this object; the getdate() default in the column
    ''' attribute is metadata only and is not applied by this class.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

#End Region
#Region " PROPERTIES "

    Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Resolved on every read rather than cached, so a row with no private global follows
            ' whatever CourtDataLayer.GlobalsShared holds at that moment.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Overrides Sub Init()
        ' Base initialization runs first, then this row type marks itself as having no child
        ' table.
        MyBase.Init()
        _HasChildTable = False
    End Sub

#Region " PARENT CLASS PROPERTIES "

    <ComponentModel.Bindable(False), _
    ComponentModel.ListBindable(False), _
    ComponentModel.Browsable(False), _
    ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentBondTypeForfeitureRealizationSchedules() As cBondTypeForfeitureRealizationSchedules
        Get
            ' DirectCast returns Nothing when there is no parent collection, but throws
            ' InvalidCastException if the parent collection is of any other type.
            Return DirectCast(ParentCollection, cBondTypeForfeitureRealizationSchedules)
        End Get
    End Property
#End Region
#Region " PRIMARY KEY PROPERTY "

    ''' <summary>
    ''' Shares its field with BondTypeForfeitureRealizationScheduleID, so reading either gives the
    ''' same key.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _BondTypeForfeitureRealizationScheduleID
        End Get
        Set(ByVal value As Int32)
            ' Writes the field directly, without ValueChanged or
            ' BondTypeForfeitureRealizationScheduleIDChanged, unlike the
            ' BondTypeForfeitureRealizationScheduleID setter.
            _BondTypeForfeitureRealizationScheduleID = value
        End Set
    End Property

#End Region
#End Region
#Region " FIELD CHANGED EVENTS "
    ''' <summary>
    ''' Each event below is raised only from its column's setter, only when the new value differs
    ''' from the stored one and only while _bSuppressDirty is False.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""BondTypeForfeitureRealizationScheduleID"" property changes.")> _
    Public Event BondTypeForfeitureRealizationScheduleIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""BondTypeID"" property changes.")> _
    Public Event BondTypeIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")> _
    Public Event DescriptionChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
    Public Event SequenceChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PeriodDays"" property changes.")> _
    Public Event PeriodDaysChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PeriodMonths"" property changes.")> _
    Public Event PeriodMonthsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PeriodYears"" property changes.")> _
    Public Event PeriodYearsChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Percentage"" property changes.")> _
    Public Event PercentageChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

#End Region
#Region " DB FIELD PROPERTIES "
    ' ****************************************************************************
    ' collection of properties generated to facilitate column data transfer
    ' ****************************************************************************

    <SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, _
    Description:="Primary key for tblBondTypeForfeitureRealizationSchedule", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="BondTypeForfeitureRealizationScheduleID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Primary key for tblBondTypeForfeitureRealizationSchedule")> _
    Public Overridable Property BondTypeForfeitureRealizationScheduleID() As Integer
        Get
            Return _BondTypeForfeitureRealizationScheduleID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value is a no-op: for example, setting 7 when the key is
            ' already 7 skips ValueChanged and the event entirely.
            If _BondTypeForfeitureRealizationScheduleID <> Value Then
                ' ValueChanged is called before the field is written so it receives the previous
                ' value as the old value; moving it after the assignment would pass the new value
                ' twice.
                ValueChanged("BondTypeForfeitureRealizationScheduleID", _BondTypeForfeitureRealizationScheduleID, Value)
                _BondTypeForfeitureRealizationScheduleID = Value
                ' When _bSuppressDirty is True the value and the ValueChanged call still happen;
                ' only the change event is withheld.
                If Not _bSuppressDirty Then RaiseEvent BondTypeForfeitureRealizationScheduleIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="ID from tblBondType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="BondTypeID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("ID from tblBondType to which this record is related.")> _
    Public Overridable Property BondTypeID() As Integer
        Get
            Return _BondTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Same compare, report, store, notify sequence as the key; no check is made here that
            ' the bond type ID exists.
            If _BondTypeID <> Value Then
                ValueChanged("BondTypeID", _BondTypeID, Value)
                _BondTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent BondTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Description of this schedule record", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="Description"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Description of this schedule record")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' The comparison is against the stored, already trimmed text, so assigning "Abc " over
            ' a stored "Abc" counts as a change and fires ValueChanged and the event even though
            ' the stored value ends up the same.
            If _Description <> Value Then
                ' The 250-character limit applies to the untrimmed input, so 249 characters plus
                ' two trailing spaces (251) throws before anything is stored.
                If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed input as the new value, while the field
                ' below receives the trimmed one.
                ValueChanged("Description", _Description, Value)
                ' Only the stored copy is trimmed; leading and trailing whitespace never reaches
                ' the field.
                _Description = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="sequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="Sequence"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("sequence")> _
    Public Overridable Property Sequence() As Int32
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Int32)
            ' No ordering or uniqueness rule is enforced here; zero, negative and duplicate
            ' sequence numbers are all accepted.
            If _Sequence <> Value Then
                ValueChanged("Sequence", _Sequence, Value)
                _Sequence = Value
                If Not _bSuppressDirty Then RaiseEvent SequenceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="The number of days to add to the startdate.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="PeriodDays"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The number of days to add to the startdate.")> _
    Public Overridable Property PeriodDays() As Int32
        Get
            Return _PeriodDays
        End Get
        Set(ByVal Value As Int32)
            ' Period values are stored as given with no range check, so zero or negative day
            ' counts pass through unchanged; the months and years setters below behave the same
            ' way.
            If _PeriodDays <> Value Then
                ValueChanged("PeriodDays", _PeriodDays, Value)
                _PeriodDays = Value
                If Not _bSuppressDirty Then RaiseEvent PeriodDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="the number of months to add to the startdate.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="PeriodMonths"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("the number of months to add to the startdate.")> _
    Public Overridable Property PeriodMonths() As Int32
        Get
            Return _PeriodMonths
        End Get
        Set(ByVal Value As Int32)
            If _PeriodMonths <> Value Then
                ValueChanged("PeriodMonths", _PeriodMonths, Value)
                _PeriodMonths = Value
                If Not _bSuppressDirty Then RaiseEvent PeriodMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="The number of years to add to the startdate.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="PeriodYears"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The number of years to add to the startdate.")> _
    Public Overridable Property PeriodYears() As Int32
        Get
            Return _PeriodYears
        End Get
        Set(ByVal Value As Int32)
            If _PeriodYears <> Value Then
                ValueChanged("PeriodYears", _PeriodYears, Value)
                _PeriodYears = Value
                If Not _bSuppressDirty Then RaiseEvent PeriodYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
    Description:="The percentage of the bond to realize.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, _
    ColumnName:="Percentage"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The percentage of the bond to realize.")> _
    Public Overridable Property Percentage() As Decimal
        Get
            Return _Percentage
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores trailing zeros, so setting 12.50 when 12.5 is stored counts
            ' as no change and raises nothing; there is no 0 to 100 range check here.
            If _Percentage <> Value Then
                ValueChanged("Percentage", _Percentage, Value)
                _Percentage = Value
                If Not _bSuppressDirty Then RaiseEvent PercentageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="CreateByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit columns go through the same setter pattern, so filling them in also
            ' produces ValueChanged calls and change events.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
    ColumnName:="CreateDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time portion, so two values on the same day that differ
            ' by one tick still count as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="ModifyByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as CreateByUserID; the value is stored as given, with no check that the
            ' user ID exists.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
    ColumnName:="ModifyDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region " METHODS "

    ''' <summary>
    ''' Base disposal runs first, then the private global reference is released; any later read of
    ''' GlobalClass falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region
End Class
