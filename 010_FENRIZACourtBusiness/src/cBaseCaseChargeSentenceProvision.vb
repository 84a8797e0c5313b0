Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Stores information regarding sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSentenceProvision Table
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseChargeSentenceProvision", _
             "Stores information regarding sentence provisions for a casecharge.", _
             FENRIZATableInfo.eClassType.ItemAndCollection, _
             FENRIZATableInfo.eCollectionOrItem.Item, _
             ExcludeAudit:=False, _
             ExcludeModify:=False, _
             SingleClassName:="cCaseChargeSentenceProvision", _
             CollectionClassName:="cCaseChargeSentenceProvisions", _
             IsAdminClass:=False, _
             HasGlobalPointer:=True, _
             IsSettingsClass:=False)> _
<Category("Foreign Parents"), _
Description("Stores information regarding sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSentenceProvision Table")> _
Public MustInherit Class cBaseCaseChargeSentenceProvision
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Class Variable Declarations"
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Class Global Property
    ''' </summary>
    ''' <returns>cGlobal</returns>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The instance global takes precedence; without one, the shared global is used.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Create a new instance of this Class
    ''' </summary>
    ''' <param name="pDB">cDatabase Object</param>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global is stored only when it differs from the shared one. Otherwise _GlobalClass
        ' stays Nothing, and GlobalClass returns whatever CourtDataLayer.GlobalsShared holds at
        ' the time it is read.
        If (pGlobal IsNot Nothing) AndAlso
            (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The database is stored only when it is neither Nothing nor the shared database.
        ' Otherwise _DB_ keeps whatever value it had after MyBase.New.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs last, after the global and database fields are settled.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        ' With this constructor _GlobalClass stays Nothing, so GlobalClass always resolves to
        ' CourtDataLayer.GlobalsShared.
        Init()
    End Sub

    ''' <summary>
    ''' _HasChildTable is set after MyBase.Init, so this value is the one that holds after any
    ''' assignment made in the base Init.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This row type has no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region "Class Properties"
    ''' <summary>
    ''' Parent Collection Reference
    ''' </summary>
    <Bindable(False),
    ListBindable(False),
    Browsable(False),
    Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentCaseChargeSentenceProvisions() As cCaseChargeSentenceProvisions
        Get
            ' CType gives Nothing when there is no parent collection. It throws
            ' InvalidCastException when the parent collection is of another type.
            Return CType(ParentCollection, cCaseChargeSentenceProvisions)
        End Get
    End Property

    ''' <summary>
    ''' Base Record ID for this object primary or in an admin table
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            ' The ID read and write go straight to the primary key field. They bypass ValueChanged
            ' and CaseChargeSentenceProvisionIDChanged, which the CaseChargeSentenceProvisionID
            ' setter does call.
            Return _CaseChargeSentenceProvisionID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning through ID records no change and raises no event. Use
            ' CaseChargeSentenceProvisionID when the change must be tracked.
            _CaseChargeSentenceProvisionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Event fired when the value in the "CaseChargeSentenceProvisionID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseChargeSentenceProvisionID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseChargeSentenceProvisionIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseChargeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseChargeID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Sequence" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Sequence"" property changes."), _
    Category("Field Change Events")> _
    Public Event SequenceChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SentenceProvision" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceProvision"" property changes."), _
    Category("Field Change Events")> _
    Public Event SentenceProvisionChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Years" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Years"" property changes."), _
    Category("Field Change Events")> _
    Public Event YearsChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Months" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Months"" property changes."), _
    Category("Field Change Events")> _
    Public Event MonthsChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Days" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Days"" property changes."), _
    Category("Field Change Events")> _
    Public Event DaysChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Hours" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Hours"" property changes."), _
    Category("Field Change Events")> _
    Public Event HoursChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseChargeRecommendationID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseChargeRecommendationID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseChargeRecommendationIDChanged As EventHandler
#End Region

#Region "DB Column Property Definitions"

    ''' <summary>
    ''' Primary key for tblCaseChargeSentenceProvision
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseChargeSentenceProvision", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceProvisionID"),
    Category("Database Fields"),
    Description("Primary key for tblCaseChargeSentenceProvision")>
    Public Overridable Property CaseChargeSentenceProvisionID() As Integer
        Get
            Return _CaseChargeSentenceProvisionID
        End Get
        Set(ByVal Value As Integer)
            ' An unchanged value returns before ValueChanged, so assigning the same value neither
            ' records a change nor raises the event. ValueChanged runs while the field still holds
            ' the old value, and the event is raised only after the new value is stored, so
            ' handlers read the new value.
            If _CaseChargeSentenceProvisionID = Value Then Return
            ValueChanged("CaseChargeSentenceProvisionID", _CaseChargeSentenceProvisionID, Value)
            _CaseChargeSentenceProvisionID = Value
            ' _bSuppressDirty gates only the change event. ValueChanged above is called whether or
            ' not it is set.
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeSentenceProvisionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseCharge to which this record is related
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"),
    Category("Database Fields"),
    Description("ID from tblCaseCharge to which this record is related")>
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeID = Value Then Return
            ValueChanged("CaseChargeID", _CaseChargeID, Value)
            _CaseChargeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sequence
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence"),
    Category("Database Fields"),
    Description("Sequence")>
    Public Overridable Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            ' Sequence is not checked for duplicates within the parent collection here.
            If _Sequence = Value Then Return
            ValueChanged("Sequence", _Sequence, Value)
            _Sequence = Value
            If Not _bSuppressDirty Then
                RaiseEvent SequenceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision"),
    Category("Database Fields"),
    Description("The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')")>
    Public Overridable Property SentenceProvision() As String
        Get
            Return _SentenceProvision
        End Get
        Set(ByVal Value As String)
            ' Stored text is always trimmed, but this compares the raw input with it, so " X"
            ' against a stored "X" does not return here: ValueChanged and SentenceProvisionChanged
            ' still run although the stored value stays "X". In Visual Basic, Nothing equals
            ' String.Empty under =, so assigning Nothing while the field is empty returns here
            ' without touching Length.
            If _SentenceProvision = Value Then Return
            If Value Is Nothing Then Value = String.Empty
            'Test Max Length If any
            If Value.Length > 50 Then
                ' The 50-character limit is checked before trimming. For example, 48 characters
                ' plus 3 trailing spaces is 51 and throws, even though the trimmed 48 would fit
                ' the varchar(50) column.
                Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If

            ' The new value recorded here is the untrimmed input, while the field below keeps the
            ' trimmed form. Any consumer of ValueChanged may therefore see a value that differs
            ' from what the property later returns.
            ValueChanged("SentenceProvision", _SentenceProvision, Value)
            ' Surrounding whitespace is dropped, so "  X  " is stored and returned as "X".
            _SentenceProvision = Value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent SentenceProvisionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount of years that the sentence provision lasts.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of years that the sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Years"),
    Category("Database Fields"),
    Description("The amount of years that the sentence provision lasts.")>
    Public Overridable Property Years() As Integer
        Get
            Return _Years
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made, so any Int32 is stored, including zero and negative values.
            ' The same holds for Months, Days and Hours.
            If _Years = Value Then Return
            ValueChanged("Years", _Years, Value)
            _Years = Value
            If Not _bSuppressDirty Then
                RaiseEvent YearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount of months that the sentence provision lasts.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of months that the sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Months"),
    Category("Database Fields"),
    Description("The amount of months that the sentence provision lasts.")>
    Public Overridable Property Months() As Integer
        Get
            Return _Months
        End Get
        Set(ByVal Value As Integer)
            ' Months are kept apart from Years, and no value is carried over; 14 stays 14 months
            ' rather than becoming 1 year and 2 months.
            If _Months = Value Then Return
            ValueChanged("Months", _Months, Value)
            _Months = Value
            If Not _bSuppressDirty Then
                RaiseEvent MonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount of days that the sentence provision lasts.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of days that the sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Days"),
    Category("Database Fields"),
    Description("The amount of days that the sentence provision lasts.")>
    Public Overridable Property Days() As Integer
        Get
            Return _Days
        End Get
        Set(ByVal Value As Integer)
            ' Days are kept as entered; no conversion to or from Months or Hours is made.
            If _Days = Value Then Return
            ValueChanged("Days", _Days, Value)
            _Days = Value
            If Not _bSuppressDirty Then
                RaiseEvent DaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount of hours that the sentence provision lasts.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of hours that the sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Hours"),
    Category("Database Fields"),
    Description("The amount of hours that the sentence provision lasts.")>
    Public Overridable Property Hours() As Integer
        Get
            Return _Hours
        End Get
        Set(ByVal Value As Integer)
            ' Hours are kept as entered; 30 stays 30 hours rather than 1 day and 6 hours.
            If _Hours = Value Then Return
            ValueChanged("Hours", _Hours, Value)
            _Hours = Value
            If Not _bSuppressDirty Then
                RaiseEvent HoursChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
    Category("Database Fields"),
    Description("Party ID that created this record.")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The column default is ((0)), and the field starts at 0 as well.
            If _CreateByUserID = Value Then Return
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
    Category("Database Fields"),
    Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full date and time, so a value differing only in its time
            ' of day counts as a change.
            If _CreateDate = Value Then Return
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
    Category("Database Fields"),
    Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Return
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
    Category("Database Fields"),
    Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Date.MinValue is the in-memory default until a value is assigned.
            If _ModifyDate = Value Then Return
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseChargeRecommendation to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeRecommendation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeRecommendationID"),
    Category("Database Fields"),
    Description("ID from tblCaseChargeRecommendation to which this record is related.")>
    Public Overridable Property CaseChargeRecommendationID() As Integer
        Get
            Return _CaseChargeRecommendationID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeRecommendationID = Value Then Return
            ValueChanged("CaseChargeRecommendationID", _CaseChargeRecommendationID, Value)
            _CaseChargeRecommendationID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeRecommendationIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Primary key for tblCaseChargeSentenceProvision
    ''' </summary>
    Protected _CaseChargeSentenceProvisionID As Integer = 0

    ''' <summary>
    ''' ID from tblCaseCharge to which this record is related
    ''' </summary>
    Protected _CaseChargeID As Integer = 0

    ''' <summary>
    ''' Sequence
    ''' </summary>
    Protected _Sequence As Integer = 0

    ''' <summary>
    ''' The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')
    ''' </summary>
    Protected _SentenceProvision As String = String.Empty

    ''' <summary>
    ''' The amount of years that the sentence provision lasts.
    ''' </summary>
    Protected _Years As Integer = 0

    ''' <summary>
    ''' The amount of months that the sentence provision lasts.
    ''' </summary>
    Protected _Months As Integer = 0

    ''' <summary>
    ''' The amount of days that the sentence provision lasts.
    ''' </summary>
    Protected _Days As Integer = 0

    ''' <summary>
    ''' The amount of hours that the sentence provision lasts.
    ''' </summary>
    Protected _Hours As Integer = 0

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' ID from tblCaseChargeRecommendation to which this record is related.
    ''' </summary>
    Protected _CaseChargeRecommendationID As Integer = 0

#End Region

#Region "Dispose Code - Do not Alter"
    ''' <summary>
    ''' Dispose of this object
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After disposal the reference is cleared, so GlobalClass falls back to
        ' CourtDataLayer.GlobalsShared.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
