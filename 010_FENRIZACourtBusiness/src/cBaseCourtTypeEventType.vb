' Defines the abstract row object for the court-type/event-type joiner table. It holds one row's
' columns in protected fields and exposes each through an overridable property tagged with its
' database column metadata. Every column setter follows the same path: compare with the stored
' value, pass the old and new values to the inherited ValueChanged, store the new value, then
' raise that column's change event unless _bSuppressDirty is set. The two text columns also turn
' Nothing into an empty string, reject input longer than 50 characters and store the trimmed text.
' A per-instance cGlobal can be given at construction; otherwise GlobalsShared is used, and
' Dispose drops the per-instance one.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' The table attribute names cCourtTypeEventType as the row class and cCourtTypeEventTypes as the
''' collection class, which is the type ParentCourtTypeEventTypes casts its parent to.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblCourtTypeEventType", "Joiner table between tblCourtType and tblEventType.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeEventType", CollectionClassName:="cCourtTypeEventTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("Joiner table between tblCourtType and tblEventType. - Individual Row Class for the tblCourtTypeEventType Table")> _
Public MustInherit Class cBaseCourtTypeEventType
  Inherits FENRIZABaseClassItem

#Region "Declarations"
  ''' <summary>
  ''' Per-instance cGlobal; it stays Nothing when the constructor got Nothing or the shared
  ''' instance, and GlobalClass then falls back to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Primary key value, read and written by both the ID and CourtTypeEventTypeID properties; 0
  ''' until assigned.
  ''' </summary>
  Protected _CourtTypeEventTypeID As Integer = 0
  Protected _CourtTypeID As Integer = 0
  Protected _EventTypeID As Integer = 0
  ''' <summary>
  ''' Raw AutoSchedule code; the setter stores any Short, so the 0/1/2 meanings in the column
  ''' description are not range-checked here.
  ''' </summary>
  Protected _AutoSchedule As Short = 0
  Protected _DaysOffset As Integer = 0
  ''' <summary>
  ''' Text fields start empty, and their setters turn Nothing into an empty string, so assignments
  ''' through the properties never leave Nothing here.
  ''' </summary>
  Protected _CaseClosedCourtResult As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' DateTime.MinValue marks a date not yet assigned; assigning MinValue to a new instance is not a
  ''' change and raises nothing.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
  ''' <summary>
  ''' Like AutoSchedule, this code is stored as given; per the column description any value above 0
  ''' means an event is required, and only 2 adds the scheduling prompt.
  ''' </summary>
  Protected _CaseEventRequired As Short = 0
  Protected _CourtDocketListKey As String = String.Empty
#End Region
#Region "Delegates"
#End Region
#Region "Events"
#End Region
#Region "Constructors/Finalizers Region"
  ''' <summary>
  ''' MyBase.New receives pDB first; the checks below keep pGlobal and pDB as per-instance values
  ''' only when they differ from the shared instances, and Init runs after those assignments.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing GlobalsShared itself leaves _GlobalClass Nothing, so GlobalClass reads GlobalsShared
    ' on each call rather than holding its own reference.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    Init()
  End Sub
  ''' <summary>
  ''' The parameterless form relies on the base class's parameterless constructor and leaves
  ''' _GlobalClass Nothing, so GlobalClass reports GlobalsShared.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region
#Region "Overrides Region"
  ''' <summary>
  ''' The base Init runs first, then this row type is marked as having no child table, replacing
  ''' whatever value the base set.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub
#End Region
#Region "Properties"
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Returns the per-instance cGlobal when one was kept, otherwise the shared one; after
      ' Dispose clears the field this always yields GlobalsShared.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property
  ''' <summary>
  ''' Parent Type Collection, if Available
  ''' </summary>
  ''' <remarks></remarks>
  <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCourtTypeEventTypes() As cCourtTypeEventTypes
    Get
      ' CType gives Nothing when there is no parent collection and throws InvalidCastException if
      ' the parent is some other collection type.
      Return CType(ParentCollection, cCourtTypeEventTypes)
    End Get
  End Property
  ''' <summary>
  ''' ID reads and writes the same field as CourtTypeEventTypeID, but its setter skips ValueChanged
  ''' and the change event, so assigning through ID is not reported as a change.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _CourtTypeEventTypeID
    End Get
    Set(ByVal value As Integer)
      _CourtTypeEventTypeID = value
    End Set
  End Property

#End Region
#Region "Events"
  ''' <summary>
  ''' Each change event is raised by its property setter only after the field holds the new value
  ''' and only when _bSuppressDirty is False; assigning an equal value raises nothing.
  ''' </summary>
  <Description("Event fired when the value in the ""CourtTypeEventTypeID"" property changes."), Category("Field Change Events")> _
  Public Event CourtTypeEventTypeIDChanged As EventHandler
  <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
  Public Event CourtTypeIDChanged As EventHandler
  <Description("Event fired when the value in the ""EventTypeID"" property changes."), Category("Field Change Events")> _
  Public Event EventTypeIDChanged As EventHandler
  <Description("Event fired when the value in the ""AutoSchedule"" property changes."), Category("Field Change Events")> _
  Public Event AutoScheduleChanged As EventHandler
  <Description("Event fired when the value in the ""DaysOffset"" property changes."), Category("Field Change Events")> _
  Public Event DaysOffsetChanged As EventHandler
  <Description("Event fired when the value in the ""CaseClosedCourtResult"" property changes."), Category("Field Change Events")> _
  Public Event CaseClosedCourtResultChanged As EventHandler
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler
  <Description("Event fired when the value in the ""CaseEventRequired"" property changes."), Category("Field Change Events")> _
  Public Event CaseEventRequiredChanged As EventHandler
  <Description("Event fired when the value in the ""CourtDocketListKey"" property changes."), Category("Field Change Events")> _
  Public Event CourtDocketListKeyChanged As EventHandler
#End Region
#Region "Class Properties"
#Region "BaseCourtTypeEventType Generated Properties"
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblCourtTypeEventType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeEventTypeID"), _
   Category("Database Fields"), _
   Description("Primary key/identity ID field for tblCourtTypeEventType.")> _
  Public Overridable Property CourtTypeEventTypeID() As Integer
    Get
      Return _CourtTypeEventTypeID
    End Get
    Set(ByVal value As Integer)
      ' The equality guard makes ValueChanged see the old value before it is overwritten: changing
      ' 0 to 7 reports 0 and 7, while setting 7 again does nothing at all.
      If _CourtTypeEventTypeID <> value Then
        ValueChanged("CourtTypeEventTypeID", _CourtTypeEventTypeID, value)
        _CourtTypeEventTypeID = value
        ' _bSuppressDirty only silences the event; ValueChanged has already run, so whatever it
        ' records still happens.
        If Not _bSuppressDirty Then
          RaiseEvent CourtTypeEventTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
   Category("Database Fields"), _
   Description("CourtTypeID from tblCourtType.")> _
  Public Overridable Property CourtTypeID() As Integer
    Get
      Return _CourtTypeID
    End Get
    Set(ByVal value As Integer)
      If _CourtTypeID <> value Then
        ValueChanged("CourtTypeID", _CourtTypeID, value)
        _CourtTypeID = value
        If Not _bSuppressDirty Then
          RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="EventTypeID from tblEventType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventTypeID"), _
   Category("Database Fields"), _
   Description("EventTypeID from tblEventType.")> _
  Public Overridable Property EventTypeID() As Integer
    Get
      Return _EventTypeID
    End Get
    Set(ByVal value As Integer)
      If _EventTypeID <> value Then
        ValueChanged("EventTypeID", _EventTypeID, value)
        _EventTypeID = value
        If Not _bSuppressDirty Then
          RaiseEvent EventTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates if this event type should be auto-scheduled when the case is created.  0 = No, 1 = Yes, any judge, 2 = Yes, only with judge on the case", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="AutoSchedule"), _
   Category("Database Fields"), _
   Description("Indicates if this event type should be auto-scheduled when the case is created.  0 = No, 1 = Yes, any judge, 2 = Yes, only with judge on the case")> _
  Public Overridable Property AutoSchedule() As Short
    Get
      Return _AutoSchedule
    End Get
    Set(ByVal value As Short)
      ' No range check is applied, so a value such as 5 is stored and reported in the same way as
      ' 0, 1 or 2.
      If _AutoSchedule <> value Then
        ValueChanged("AutoSchedule", _AutoSchedule, value)
        _AutoSchedule = value
        If Not _bSuppressDirty Then
          RaiseEvent AutoScheduleChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of days from todays date to start looking for court event to schedule.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DaysOffset"), _
   Category("Database Fields"), _
   Description("Number of days from todays date to start looking for court event to schedule.")> _
  Public Overridable Property DaysOffset() As Integer
    Get
      Return _DaysOffset
    End Get
    Set(ByVal value As Integer)
      ' Any Integer is accepted, including 0 and negative offsets; no bounds are applied here.
      If _DaysOffset <> value Then
        ValueChanged("DaysOffset", _DaysOffset, value)
        _DaysOffset = value
        If Not _bSuppressDirty Then
          RaiseEvent DaysOffsetChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Specifies the CourtResult to set on a CaseEvent when disposing a case for all future case events – events after the case closed/disposed date.  This is event type specific because some events will not be disposed." & vbCrLf, MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseClosedCourtResult"), _
   Category("Database Fields"), _
   Description("Specifies the CourtResult to set on a CaseEvent when disposing a case for all future case events – events after the case closed/disposed date.  This is event type specific because some events will not be disposed." & vbCrLf)> _
  Public Overridable Property CaseClosedCourtResult() As String
    Get
      Return _CaseClosedCourtResult
    End Get
    Set(ByVal value As String)
      ' Nothing is turned into an empty string first, so clearing the column stores empty text and
      ' the comparison below never sees Nothing.
      If value Is Nothing Then value = String.Empty
      ' The comparison uses the untrimmed input while the stored value is trimmed: with "ABC"
      ' stored, setting "ABC " counts as a change, ValueChanged receives "ABC " as the new value,
      ' and "ABC" is stored again.
      If _CaseClosedCourtResult <> value Then
        ' The 50-character limit matches the column's MaxLength and is checked before trimming, so
        ' 48 characters plus three trailing spaces (51) throws even though the trimmed text would
        ' fit; nothing has changed yet when it throws.
        If value.Length > 50 Then
          ' GetCurrentMethod.Name inside a property setter yields the accessor name,
          ' set_CaseClosedCourtResult, which is passed along with the table name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("CaseClosedCourtResult", _CaseClosedCourtResult, value)
        ' Trimming removes leading and trailing white space, so the stored text can be shorter
        ' than what ValueChanged was given.
        _CaseClosedCourtResult = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CaseClosedCourtResultChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal value As Integer)
      ' The audit columns are plain settable properties; nothing in this class fills them in
      ' automatically, so a caller or the base class has to assign them.
      If _CreateByUserID <> value Then
        ValueChanged("CreateByUserID", _CreateByUserID, value)
        _CreateByUserID = value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
   Category("Database Fields"), _
   Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal value As DateTime)
      ' DateTime inequality compares ticks only, so a value differing just in DateTimeKind is not
      ' treated as a change and raises no event.
      If _CreateDate <> value Then
        ValueChanged("CreateDate", _CreateDate, value)
        _CreateDate = value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal value As Integer)
      If _ModifyByUserID <> value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value)
        _ModifyByUserID = value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
   Category("Database Fields"), _
   Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal value As DateTime)
      If _ModifyDate <> value Then
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="A value > 0 indicates that a case event is required for this statute.  0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="CaseEventRequired"), _
   Category("Database Fields"), _
   Description("A value > 0 indicates that a case event is required for this statute.  0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation")> _
  Public Overridable Property CaseEventRequired() As Short
    Get
      Return _CaseEventRequired
    End Get
    Set(ByVal value As Short)
      If _CaseEventRequired <> value Then
        ValueChanged("CaseEventRequired", _CaseEventRequired, value)
        _CaseEventRequired = value
        If Not _bSuppressDirty Then
          RaiseEvent CaseEventRequiredChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key to drive the case list of the CourtTypeEventType.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtDocketListKey"), _
   Category("Database Fields"), _
   Description("Key to drive the case list of the CourtTypeEventType.")> _
  Public Overridable Property CourtDocketListKey() As String
    Get
      Return _CourtDocketListKey
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      ' Same rules as CaseClosedCourtResult: the check uses the untrimmed input, lengths over 50
      ' throw before any state changes, and the trimmed text is what gets stored.
      If _CourtDocketListKey <> value Then
        If value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("CourtDocketListKey", _CourtDocketListKey, value)
        _CourtDocketListKey = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CourtDocketListKeyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region
#End Region
#Region "Methods Region"
#End Region
#Region "Public virtual functions"
#End Region
#Region "Private functions"
#End Region
#Region "Events Handling"
  ''' <summary>
  ''' Base disposal runs first, then the per-instance cGlobal is dropped so GlobalClass falls back
  ''' to GlobalsShared; this override does not touch _DB_.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
#End Region

End Class
