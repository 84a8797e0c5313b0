' Maps one row of the tblEventType table onto an abstract item class whose properties hold the
' settings of one event type. Every column property follows the same setter pattern. The setter
' compares the new value with the stored one and, for strings, checks the length. It then reports
' the old and new values to the inherited ValueChanged, stores the value (trimmed for strings) and
' raises a per-column change event unless the inherited _bSuppressDirty flag is set. The
' constructors keep a database and a global context only when these differ from the shared
' instances, then run Init. GlobalClass falls back to the shared globals whenever no context of
' its own is held, including after Dispose.
Imports System.ComponentModel
Imports FENRIZA.CourtFunctions
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Interfaces
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.CourtStrings
Imports ElvaRo


''' <summary>
''' The attribute names the table and the concrete single and collection class names. It also marks
''' the class as an admin class with a global pointer, and leaves auditing and modify tracking on,
''' since ExcludeAudit and ExcludeModify are False.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblEventType", "Stores event type information such as Hearings.", FENRIZATableInfo.eClassType.Single, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEventType", CollectionClassName:="cEventTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores event type information such as Hearings. - Individual Row Class for the tblEventType Table")> _
Public MustInherit Class cBaseEventType
    Inherits FENRIZABaseClassItem

#Region "Class Level Declarations"

    ''' <summary>
    ''' Holds a context only when a caller supplied one other than the shared instance. Nothing here
    ''' means "use the shared globals", which GlobalClass resolves afresh on every read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Never returns Nothing while GlobalsShared is set: an item built with the parameterless
    ''' constructor, with the shared context or after Dispose all read the shared globals through
    ''' this property.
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
    
#Region "Constructors"
    
    ''' <summary>
    ''' pDB goes to the base constructor and is also stored in _DB_, but only when it is neither
    ''' Nothing nor the shared database, which mirrors the rule for pGlobal. Init runs last, after
    ''' both fields are settled.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' If pGlobal is Nothing, _GlobalClass stays Nothing, and passing GlobalsShared itself has
        ' the same result. In both cases GlobalClass answers with the shared globals.
        If Not (pGlobal Is Nothing) Then
            If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Both constructors end by calling Init, so an override sees the same setup whichever
        ' constructor ran.
        Init()
    End Sub
    
    ''' <summary>
    ''' Used when no database or context is supplied; _GlobalClass stays Nothing, so GlobalClass
    ''' returns the shared globals.
    ''' </summary>
    Sub New()

        MyBase.New()

        Init()
    End Sub
    
    ''' <summary>
    ''' Runs the inherited setup first and only then sets _HasChildTable, so whatever the base Init
    ''' assigned there is always replaced with False for this type.
    ''' </summary>
    Overrides Sub Init()

        MyBase.Init()

        _HasChildTable = False

    End Sub
    
#End Region
    
#Region "Parent Accessor Properties"
    
    ''' <summary>
    ''' The attributes hide this property from property grids and data binding. It exposes the
    ''' inherited ParentCollection typed as the event type collection class.
    ''' </summary>
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    <ListBindable(False)> _
    <Bindable(False)> _
    Public Overridable ReadOnly Property ParentEventTypes() As cEventTypes
        Get
            Return ParentCollection
        End Get
    End Property
    
#End Region
    
#Region "Handle PrimaryKey Property"
    
    ''' <summary>
    ''' The inherited key property reads and writes _EventTypeID directly. Unlike the EventTypeID
    ''' setter, it skips the equality check, does not call ValueChanged and raises no
    ''' EventTypeIDChanged. Code that depends on change tracking must therefore set EventTypeID
    ''' instead.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EventTypeID
        End Get
        Set(ByVal value As Integer)
            _EventTypeID = value
        End Set
    End Property
    
#End Region
    
#Region "OnChange Overrideable Events"
    
    ''' <summary>
    ''' Each change event in this region is raised only from the setter of the column it names, and
    ''' only when the new value differs from the stored one and _bSuppressDirty is False.
    ''' ValueChanged is still called while events are suppressed.
    ''' </summary>
    <Description("Event fired when the value in the ""EventTypeID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EventTypeIDChanged As EventHandler
    
    <Description("Event fired when the value in the ""EventTypeCode"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EventTypeCodeChanged As EventHandler
    
    <Description("Event fired when the value in the ""EventTypeDescription"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EventTypeDescriptionChanged As EventHandler
    
    <Description("Event fired when the value in the ""EventTypeKey"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EventTypeKeyChanged As EventHandler
    
    <Description("Event fired when the value in the ""DefaultEventCountMax"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DefaultEventCountMaxChanged As EventHandler
    
    <Description("Event fired when the value in the ""Active"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ActiveChanged As EventHandler
    
    <Description("Event fired when the value in the ""HideFromWeb"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event HideFromWebChanged As EventHandler
    
    <Description("Event fired when the value in the ""CourtDocketListKey"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CourtDocketListKeyChanged As EventHandler
    
    <Description("Event fired when the value in the ""CourtDocketReportKey"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CourtDocketReportKeyChanged As EventHandler
    
    <Description("Event fired when the value in the ""CCISEventTypeCode"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CCISEventTypeCodeChanged As EventHandler
    
    <Description("Event fired when the value in the ""EventDateRangeRequirement"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EventDateRangeRequirementChanged As EventHandler
    
    <Description("Event fired when the value in the ""ScheduleBeforeRequirement"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ScheduleBeforeRequirementChanged As EventHandler
    
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    
    <Description("Event fired when the value in the ""CourtID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CourtIDChanged As EventHandler
    
#End Region
    
#Region "DB Column Mapped Properties"
    
    ''' <summary>
    ''' Its DBColumn attribute marks it as a primary key, with first argument False, the same shape
    ''' CourtID carries.
    ''' </summary>
    <Description("Primary key/identity ID field for tblEventType.")> _
    <Category("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblEventType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventTypeID")> _
    Public Overridable Property EventTypeID() As Integer
        Get
            Return _EventTypeID
        End Get
        Set(ByVal Value As Integer)
            ' ValueChanged runs before the assignment, so during that call the field still holds
            ' the old value. The event is raised after the assignment, so handlers read the new
            ' one.
            If (_EventTypeID <> Value) Then
                ValueChanged("EventTypeID", _EventTypeID, Value)
                _EventTypeID = Value
                If (Not _bSuppressDirty) Then RaiseEvent EventTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("User defined code or short description to identify this event type.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined code or short description to identify this event type.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EventTypeCode")> _
    Public Overridable Property EventTypeCode() As String
        Get
            Return _EventTypeCode
        End Get
        Set(ByVal Value As String)
            ' The untrimmed Value is compared with the trimmed stored text. Under Visual Basic
            ' string comparison Nothing equals the empty string, so assigning Nothing to an empty
            ' field does nothing. Assigning " A " while "A" is stored counts as a change:
            ' ValueChanged receives "A" and " A ", and the field ends as "A" again.
            If (_EventTypeCode <> Value) Then
                ' The limit is checked before trimming. A 49-character code padded with two spaces
                ' is 51 characters long, so it throws MaxLengthExceededException even though only
                ' 49 characters would be stored. The exception carries the value, the limit, the
                ' table name and this setter's method name.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EventTypeCode", _EventTypeCode, Value)
                ' Only the stored copy is trimmed; ValueChanged above received the untrimmed
                ' Value.
                _EventTypeCode = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent EventTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Description of the event type.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the event type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EventTypeDescription")> _
    Public Overridable Property EventTypeDescription() As String
        Get
            Return _EventTypeDescription
        End Get
        Set(ByVal Value As String)
            If (_EventTypeDescription <> Value) Then
                ' Applies the same length-before-trim rule, here with the 255-character limit that
                ' matches MaxLength in the DBColumn attribute.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EventTypeDescription", _EventTypeDescription, Value)
                _EventTypeDescription = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent EventTypeDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("System defined key value to identify this event type.  All valid values not yet defined.  arraignment,firstappearance,hearing,pretrial,")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="System defined key value to identify this event type.  All valid values not yet defined.  arraignment,firstappearance,hearing,pretrial,", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EventTypeKey")> _
    Public Overridable Property EventTypeKey() As String
        Get
            Return _EventTypeKey
        End Get
        Set(ByVal Value As String)
            If (_EventTypeKey <> Value) Then
                ' Also checks the 50-character limit on the raw value, as EventTypeCode does. The
                ' attribute's list of keys is descriptive only; this setter accepts any text
                ' within the limit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EventTypeKey", _EventTypeKey, Value)
                _EventTypeKey = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent EventTypeKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The maximum number of events in this type that can occur for a day")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The maximum number of events in this type that can occur for a day", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultEventCountMax")> _
    Public Overridable Property DefaultEventCountMax() As Integer
        Get
            Return _DefaultEventCountMax
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made, so zero and negative counts are stored as given. The field
            ' starts at 0, which matches the column default ((0)).
            If (_DefaultEventCountMax <> Value) Then
                ValueChanged("DefaultEventCountMax", _DefaultEventCountMax, Value)
                _DefaultEventCountMax = Value
                If (Not _bSuppressDirty) Then RaiseEvent DefaultEventCountMaxChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Is Event Type currently Used")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Is Event Type currently Used", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' The backing field starts False while the column default is ((1)). A newly
            ' constructed item therefore reads False until the property is set or the row is
            ' loaded.
            If (_Active <> Value) Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If (Not _bSuppressDirty) Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Determines whether or not to hide event on Benchmark Web")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not to hide event on Benchmark Web", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="HideFromWeb")> _
    Public Overridable Property HideFromWeb() As Boolean
        Get
            Return _HideFromWeb
        End Get
        Set(ByVal Value As Boolean)
            ' A plain Boolean flag with no rule attached in this class; the field starts False,
            ' which matches the column default ((0)).
            If (_HideFromWeb <> Value) Then
                ValueChanged("HideFromWeb", _HideFromWeb, Value)
                _HideFromWeb = Value
                If (Not _bSuppressDirty) Then RaiseEvent HideFromWebChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("QueryKey to use for the Court Docket list.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="QueryKey to use for the Court Docket list.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtDocketListKey")> _
    Public Overridable Property CourtDocketListKey() As String
        Get
            Return _CourtDocketListKey
        End Get
        Set(ByVal Value As String)
            If (_CourtDocketListKey <> Value) Then
                ' Applies the same raw-length check and trim as the other 50-character string
                ' columns.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtDocketListKey", _CourtDocketListKey, Value)
                _CourtDocketListKey = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent CourtDocketListKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("QueryKey to use for the CourtDocket report.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="QueryKey to use for the CourtDocket report.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtDocketReportKey")> _
    Public Overridable Property CourtDocketReportKey() As String
        Get
            Return _CourtDocketReportKey
        End Get
        Set(ByVal Value As String)
            If (_CourtDocketReportKey <> Value) Then
                ' Applies the same raw-length check and trim as CourtDocketListKey.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtDocketReportKey", _CourtDocketReportKey, Value)
                _CourtDocketReportKey = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent CourtDocketReportKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("CCIS ICD 2.0 - Table 110-24:  Standard Court Event Code.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-24:  Standard Court Event Code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISEventTypeCode")> _
    Public Overridable Property CCISEventTypeCode() As String
        Get
            Return _CCISEventTypeCode
        End Get
        Set(ByVal Value As String)
            If (_CCISEventTypeCode <> Value) Then
                ' Also limited to 50 characters before trimming; the stored code is not checked
                ' against any list of valid values.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CCISEventTypeCode", _CCISEventTypeCode, Value)
                _CCISEventTypeCode = Value.Trim
                If (Not _bSuppressDirty) Then RaiseEvent CCISEventTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Require events to be scheduled within a certain date range to comply with Court Rules.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Require events to be scheduled within a certain date range to comply with Court Rules.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventDateRangeRequirement")> _
    Public Overridable Property EventDateRangeRequirement() As Integer
        Get
            Return _EventDateRangeRequirement
        End Get
        Set(ByVal Value As Integer)
            ' The integer is stored without validation. The DBColumn attribute gives no default,
            ' and the field starts at 0.
            If (_EventDateRangeRequirement <> Value) Then
                ValueChanged("EventDateRangeRequirement", _EventDateRangeRequirement, Value)
                _EventDateRangeRequirement = Value
                If (Not _bSuppressDirty) Then RaiseEvent EventDateRangeRequirementChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Require events to be scheduled before or after the specified EventDateRangeRequirement.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Require events to be scheduled before or after the specified EventDateRangeRequirement.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ScheduleBeforeRequirement")> _
    Public Overridable Property ScheduleBeforeRequirement() As Boolean
        Get
            Return _ScheduleBeforeRequirement
        End Get
        Set(ByVal Value As Boolean)
            ' The column description ties this flag to EventDateRangeRequirement, but this class
            ' only stores it and applies no rule that links the two.
            If (_ScheduleBeforeRequirement <> Value) Then
                ValueChanged("ScheduleBeforeRequirement", _ScheduleBeforeRequirement, Value)
                _ScheduleBeforeRequirement = Value
                If (Not _bSuppressDirty) Then RaiseEvent ScheduleBeforeRequirementChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Party ID that created this record.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Holds a party ID with no lookup or check in this class. The field starts at 0, which
            ' matches the column default.
            If (_CreateByUserID <> Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The date/time this record was created.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks, so a value that differs only in milliseconds still
            ' counts as a change and calls ValueChanged. The field starts at DateTime.MinValue
            ' while the column default is getdate(), so an unsaved new item reads MinValue rather
            ' than the current time.
            If (_CreateDate <> Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Party ID that last modified this record.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Holds a party ID with the same pattern as CreateByUserID; nothing here sets it
            ' automatically on edits.
            If (_ModifyByUserID <> Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The last date/time this record was modified.")> _
    <Category("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Uses tick-level comparison and a DateTime.MinValue start, as CreateDate does;
            ' nothing in this class updates it when other columns change.
            If (_ModifyDate <> Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Its DBColumn attribute also marks it as a primary key, while the ID property maps only to
    ''' EventTypeID.
    ''' </summary>
    <Description("ID from tblCourt to which this record is related.")> _
    <Category("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
    Public Overridable Property CourtID() As Integer
        Get
            Return _CourtID
        End Get
        Set(ByVal Value As Integer)
            If (_CourtID <> Value) Then
                ValueChanged("CourtID", _CourtID, Value)
                _CourtID = Value
                If (Not _bSuppressDirty) Then RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The backing fields are Protected, so derived classes can assign them directly. Doing so
    ''' bypasses the length checks, trimming, ValueChanged and the change events, just as ID does.
    ''' </summary>
    Protected _EventTypeID As Integer = 0
    Protected _EventTypeCode As String = String.Empty
    Protected _EventTypeDescription As String = String.Empty
    Protected _EventTypeKey As String = String.Empty
    Protected _DefaultEventCountMax As Integer = 0
    ''' <summary>
    ''' Starts False although the database default for Active is ((1)).
    ''' </summary>
    Protected _Active As Boolean = False
    Protected _HideFromWeb As Boolean = False
    Protected _CourtDocketListKey As String = String.Empty
    Protected _CourtDocketReportKey As String = String.Empty
    Protected _CCISEventTypeCode As String = String.Empty
    Protected _EventDateRangeRequirement As Integer = 0
    Protected _ScheduleBeforeRequirement As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date that has not yet been set or loaded.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _CourtID As Integer = 0

#End Region
    
    ''' <summary>
    ''' Runs the base disposal first and only then drops this item's own context. Afterwards
    ''' GlobalClass returns the shared globals rather than Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)

        ' Releases the reference so the disposed item no longer holds the context object it was
        ' given.
        _GlobalClass = Nothing

    End Sub

End Class
