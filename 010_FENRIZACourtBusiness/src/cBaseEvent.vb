Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Reflection
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Exceptions
Imports ElvaRo

''' --------------------------------------------------------------------------------
''' <summary>   
''' 		Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc. - Individual Row Class for the tblEvent Table
''' </summary>
''' --------------------------------------------------------------------------------
<FENRIZATableInfo("tblEvent", "Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, _
HasGlobalPointer:=True, SingleClassName:="cEvent", CollectionClassName:="cEvents", IsAdminClass:=False, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False)> _
<Serializable(), System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc. - Individual Row Class for the tblEvent Table")> _
Public MustInherit Class cBaseEvent
    Inherits FENRIZABaseClassItem

#Region " Class Level Vairable Declarations "

''' <summary>
''' This field stays Nothing unless the constructor received a global class other than the
''' shared one. Read it through GlobalClass.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing					'''	Global Class Pointer For This Table Class.

''' <summary>
''' For value types, "= Nothing" gives the type's default: 0 for Integer, DateTime.MinValue
''' for DateTime and False for Boolean. A fresh record therefore has ID 0 and unset dates of
''' DateTime.MinValue.
''' </summary>
Protected _EventID As Integer = Nothing												'''	Private Class Variable for Property: EventID
Protected _StartDateTime As DateTime = Nothing										'''	Private Class Variable for Property: StartDateTime
Protected _EndDateTime As DateTime = Nothing										'''	Private Class Variable for Property: EndDateTime
Protected _EventTypeID As Integer = Nothing											'''	Private Class Variable for Property: EventTypeID
Protected _EventCountMax As Integer = Nothing										'''	Private Class Variable for Property: EventCountMax
Protected _EventCountScheduled As Integer = Nothing									'''	Private Class Variable for Property: EventCountScheduled
Protected _DefendantCountScheduled As Integer = Nothing								'''	Private Class Variable for Property: DefendantCountScheduled
Protected _JudgeID As Integer = Nothing												'''	Private Class Variable for Property: JudgeID
''' <summary>
''' This starts as String.Empty, not Nothing, so the length check in the setter can read it
''' without a null test.
''' </summary>
Protected _CourtRoomCode As String = String.Empty								    '''	Private Class Variable for Property: CourtRoomCode
Protected _PrimaryClerkID As Integer = Nothing										'''	Private Class Variable for Property: PrimaryClerkID
Protected _SecondaryClerkID As Integer = Nothing									'''	Private Class Variable for Property: SecondaryClerkID
Protected _SAOAttorneyPartyID As Integer = Nothing									'''	Private Class Variable for Property: SAOAttorneyPartyID
Protected _PublicDefenderPartyID As Integer = Nothing								'''	Private Class Variable for Property: PublicDefenderPartyID
''' <summary>
''' The in-memory default is False. This differs from the column default of 1 recorded on
''' the Active property.
''' </summary>
Protected _Active As Boolean = Nothing												'''	Private Class Variable for Property: Active
Protected _CreateByUserID As Integer = Nothing										'''	Private Class Variable for Property: CreateByUserID
''' <summary>
''' In memory this starts as DateTime.MinValue. The getdate() default on the column exists
''' only in the database.
''' </summary>
Protected _CreateDate As DateTime = Nothing											'''	Private Class Variable for Property: CreateDate
Protected _ModifyByUserID As Integer = Nothing										'''	Private Class Variable for Property: ModifyByUserID
Protected _ModifyDate As DateTime = Nothing											'''	Private Class Variable for Property: ModifyDate
Protected _Arraignment As Boolean = Nothing											'''	Private Class Variable for Property: Arraignment
Protected _Closed As Boolean = Nothing												'''	Private Class Variable for Property: Closed
Protected _DirectBooking As Boolean = Nothing										'''	Private Class Variable for Property: DirectBooking
Protected _TimedBlock As Boolean = Nothing											'''	Private Class Variable for Property: TimedBlock
Protected _DisallowAttorneySchedule As Boolean = Nothing							'''	Private Class Variable for Property: DisallowAttorneySchedule
Protected _SupportingJudicialOfficerID As Integer = Nothing							'''	Private Class Variable for Property: SupportingJudicialOfficerID

#End Region

#Region " Custom Class Properties "

Public ReadOnly Property GlobalClass As cGlobal
Get
' This returns the instance-specific global class when the constructor stored one.
' Otherwise it returns the shared one, so callers never have to test _GlobalClass
' for Nothing themselves.
If Not _GlobalClass Is Nothing Then Return _GlobalClass
Return CourtDataLayer.GlobalsShared
End Get
End Property

#End Region

#Region " New, Init, Parent "

''' --------------------------------------------------------------------------------
''' <summary>
    ''' 	Create a New Instance of the cEvent class, must pass parent DB instance and parent Global classs instance (if exists, else pass nothing)
''' </summary>
''' <param name="pDB">Parent DataBase Instance (Every Class must have a database connection</param>
''' <param name="pGlobal">Parent Global Class (set to nothing if does not exist, but not recommended)</param>
''' --------------------------------------------------------------------------------
Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
' The base constructor receives pDB unchanged, including Nothing or the shared
' database.
MyBase.New(pDB)

' A per-instance global class is kept only when one is given and it is not the shared
' instance. A Nothing _GlobalClass therefore means "use CourtDataLayer.GlobalsShared",
' which the GlobalClass property falls back to.
If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
' The same rule applies to the database: _DB_ is assigned here only for a non-shared,
' non-Nothing connection that differs from the shared one.
If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
Init()

End Sub

''' --------------------------------------------------------------------------------
''' <summary>
    ''' 	Create a New instance of the cEvent class.
''' </summary>
''' --------------------------------------------------------------------------------
Public Sub New()
' The parameterless constructor does not touch _GlobalClass, so GlobalClass resolves
' to the shared instance.
Init()
End Sub

''' --------------------------------------------------------------------------------
''' <summary>   
    ''' Init/Reset the values in this class
''' </summary>
''' NOTES:
''' --------------------------------------------------------------------------------
Public Overrides Sub Init()
MyBase.Init()

' Marks the record as having a child table (tblCaseEvent, exposed through CaseEvents).
' Init runs from both constructors, so the flag is set however the object is created.
_HasChildTable = True

End Sub

''' --------------------------------------------------------------------------------
''' <summary>
''' 	Returns the Type Collection for which this class is a member of (if exists), else nothing.
''' </summary>
''' --------------------------------------------------------------------------------
<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), _
System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentEvents() As cEvents
Get
' This returns whatever collection holds this item, or Nothing when the event is
' not part of a cEvents collection.
Return ParentCollection
End Get
End Property

#End Region

#Region " Generated Custom Property Methods "

''' <summary>
''' The ID override reads and writes _EventID directly and skips the EventID setter.
''' Assigning through ID records no change, raises no EventIDChanged and leaves any cached
''' CaseEvents in place. Assign through EventID when those side effects are needed.
''' </summary>
Public Overrides Property [ID]() As Integer
Get
Return _EventID
End Get
Set(ByVal Value As Integer)
_EventID = Value
End Set
End Property

#End Region

#Region " Generated Field Change Events "

''' <summary>
''' Each field event fires only after its stored value has actually changed. It does not
''' fire while _bSuppressDirty is True, and it carries EventArgs.Empty, so handlers must
''' read the property to get the new value.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""EventID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EventIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""StartDateTime"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event StartDateTimeChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""EndDateTime"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EndDateTimeChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""EventTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EventTypeIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""EventCountMax"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EventCountMaxChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""EventCountScheduled"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EventCountScheduledChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""DefendantCountScheduled"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event DefendantCountScheduledChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event JudgeIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CourtRoomCode"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtRoomCodeChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""PrimaryClerkID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event PrimaryClerkIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""SecondaryClerkID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SecondaryClerkIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""SAOAttorneyPartyID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SAOAttorneyPartyIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""PublicDefenderPartyID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event PublicDefenderPartyIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ActiveChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""Arraignment"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ArraignmentChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""Closed"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ClosedChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""DirectBooking"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event DirectBookingChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""TimedBlock"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TimedBlockChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""DisallowAttorneySchedule"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event DisallowAttorneyScheduleChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""SupportingJudicialOfficerID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SupportingJudicialOfficerIDChanged As EventHandler

#End Region

#Region " Generated Public Properties "

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: EventID
''' </summary>
''' NOTES: 
''' <value>Primary Key ID for the Event Table</value>
''' --------------------------------------------------------------------------------
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for the Event Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key ID for the Event Table")> Public Overridable Property EventID() As Integer
Get
Return _EventID
End Get
Set(ByVal Value As Integer)
If _EventID = Value Then Exit Property
' The cached CaseEvents collection was loaded for the old EventID, so it is
' dropped before the change is recorded. The next read of CaseEvents then queries
' again for the new EventID.
_FKT_CaseEvents = Nothing
' Every setter follows this order: exit if the value is unchanged, report old and
' new values to ValueChanged, store the value, then raise the change event.
' Handlers therefore always read the new value.
ValueChanged("EventID", _EventID, Value)
_EventID = value
' The change event is skipped while _bSuppressDirty is True, but ValueChanged
' above has still run. The change is recorded even when no event is raised.
If _bSuppressDirty = False Then RaiseEvent EventIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: StartDateTime
''' </summary>
''' NOTES: 
''' <value>Scheduled Starting time for the event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Scheduled Starting time for the event.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDateTime"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Scheduled Starting time for the event.")> Public Overridable Property StartDateTime() As DateTime
Get
Return _StartDateTime
End Get
Set(ByVal Value As DateTime)
' DateTime equality compares ticks, so a value differing only by milliseconds
' counts as a change and raises StartDateTimeChanged.
If _StartDateTime = Value Then Exit Property
ValueChanged("StartDateTime", _StartDateTime, Value)
_StartDateTime = value
If _bSuppressDirty = False Then RaiseEvent StartDateTimeChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: EndDateTime
''' </summary>
''' NOTES: 
''' <value>Scheduled Stopping time of the event</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Scheduled Stopping time of the event", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDateTime"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Scheduled Stopping time of the event")> Public Overridable Property EndDateTime() As DateTime
Get
Return _EndDateTime
End Get
Set(ByVal Value As DateTime)
' No ordering with StartDateTime is enforced here, so an EndDateTime earlier than
' StartDateTime is stored as given.
If _EndDateTime = Value Then Exit Property
ValueChanged("EndDateTime", _EndDateTime, Value)
_EndDateTime = value
If _bSuppressDirty = False Then RaiseEvent EndDateTimeChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: EventTypeID
''' </summary>
''' NOTES: 
''' <value>Type of Event, linked to EventType Table (tblEventType)</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Type of Event, linked to EventType Table (tblEventType)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EventTypeID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of Event, linked to EventType Table (tblEventType)")> Public Overridable Property EventTypeID() As Integer
Get
Return _EventTypeID
End Get
Set(ByVal Value As Integer)
If _EventTypeID = Value Then Exit Property
ValueChanged("EventTypeID", _EventTypeID, Value)
_EventTypeID = value
If _bSuppressDirty = False Then RaiseEvent EventTypeIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: EventCountMax
''' </summary>
''' NOTES: 
''' <value>Maximum number of allowed events </value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Maximum number of allowed events ", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EventCountMax"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Maximum number of allowed events ")> Public Overridable Property EventCountMax() As Integer
Get
Return _EventCountMax
End Get
Set(ByVal Value As Integer)
' Any Integer is accepted, including 0 and negative values. The setter does not
' compare the value with EventCountScheduled.
If _EventCountMax = Value Then Exit Property
ValueChanged("EventCountMax", _EventCountMax, Value)
_EventCountMax = value
If _bSuppressDirty = False Then RaiseEvent EventCountMaxChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: EventCountScheduled
''' </summary>
''' NOTES: 
''' <value>Count of case events scheduled to this event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Count of case events scheduled to this event.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EventCountScheduled"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Count of case events scheduled to this event.")> Public Overridable Property EventCountScheduled() As Integer
Get
Return _EventCountScheduled
End Get
Set(ByVal Value As Integer)
' This is a stored count. Setting it does not recount CaseEvents, and loading
' CaseEvents does not update it.
If _EventCountScheduled = Value Then Exit Property
ValueChanged("EventCountScheduled", _EventCountScheduled, Value)
_EventCountScheduled = value
If _bSuppressDirty = False Then RaiseEvent EventCountScheduledChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: DefendantCountScheduled
''' </summary>
''' NOTES: 
''' <value>Count of unique defendant PartyID's scheduled to this event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Count of unique defendant PartyID's scheduled to this event.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefendantCountScheduled"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Count of unique defendant PartyID's scheduled to this event.")> Public Overridable Property DefendantCountScheduled() As Integer
Get
Return _DefendantCountScheduled
End Get
Set(ByVal Value As Integer)
' This is also a stored count and is not derived from CaseEvents here.
If _DefendantCountScheduled = Value Then Exit Property
ValueChanged("DefendantCountScheduled", _DefendantCountScheduled, Value)
_DefendantCountScheduled = value
If _bSuppressDirty = False Then RaiseEvent DefendantCountScheduledChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: JudgeID
''' </summary>
''' NOTES: 
''' <value>Party ID in tblParty of the Judge Associated with this Event</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID in tblParty of the Judge Associated with this Event", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="JudgeID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID in tblParty of the Judge Associated with this Event")> Public Overridable Property JudgeID() As Integer
Get
Return _JudgeID
End Get
Set(ByVal Value As Integer)
If _JudgeID = Value Then Exit Property
ValueChanged("JudgeID", _JudgeID, Value)
_JudgeID = value
If _bSuppressDirty = False Then RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: CourtRoomCode
''' </summary>
''' NOTES: 
''' <value>Code for the Courtroom this event was assigned to (see tblLookup->CourtRoom)</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for the Courtroom this event was assigned to (see tblLookup->CourtRoom)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtRoomCode"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Code for the Courtroom this event was assigned to (see tblLookup->CourtRoom)")> Public Overridable Property CourtRoomCode() As String
Get
Return _CourtRoomCode
End Get
Set(ByVal Value As String)
' VB string equality treats Nothing and "" as equal. Assigning Nothing while the
' stored code is empty is therefore a no-op.
If _CourtRoomCode = Value Then Exit Property
If Value Is Nothing Then Value = String.Empty
' The limit of 50 matches the varchar(50) column. A longer value throws
' MaxLengthExceededException, which carries the value, the limit, the table name
' and the current method name, and nothing is changed.
If Value.Length > 50 Then
	Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
End If
' ValueChanged is called before the field is assigned so it receives the old and
' new values. The new value it receives is the untrimmed one.
ValueChanged("CourtRoomCode", _CourtRoomCode, Value)
' The stored value is trimmed, so the getter can return less than was assigned.
' For example, "R1 " is stored and returned as "R1".
_CourtRoomCode = Value.Trim
If _bSuppressDirty = False Then RaiseEvent CourtRoomCodeChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: PrimaryClerkID
''' </summary>
''' NOTES: 
''' <value>Primary Clerk Assigned to this Event</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Primary Clerk Assigned to this Event", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PrimaryClerkID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Clerk Assigned to this Event")> Public Overridable Property PrimaryClerkID() As Integer
Get
Return _PrimaryClerkID
End Get
Set(ByVal Value As Integer)
If _PrimaryClerkID = Value Then Exit Property
ValueChanged("PrimaryClerkID", _PrimaryClerkID, Value)
_PrimaryClerkID = value
If _bSuppressDirty = False Then RaiseEvent PrimaryClerkIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: SecondaryClerkID
''' </summary>
''' NOTES: 
''' <value>Secondary Clerk Assigned to this Event</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Secondary Clerk Assigned to this Event", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SecondaryClerkID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Secondary Clerk Assigned to this Event")> Public Overridable Property SecondaryClerkID() As Integer
Get
Return _SecondaryClerkID
End Get
Set(ByVal Value As Integer)
If _SecondaryClerkID = Value Then Exit Property
ValueChanged("SecondaryClerkID", _SecondaryClerkID, Value)
_SecondaryClerkID = value
If _bSuppressDirty = False Then RaiseEvent SecondaryClerkIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: SAOAttorneyPartyID
''' </summary>
''' NOTES: 
''' <value>ID from tblParty of the SAO attorney assigned to this event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the SAO attorney assigned to this event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SAOAttorneyPartyID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblParty of the SAO attorney assigned to this event.")> Public Overridable Property SAOAttorneyPartyID() As Integer
Get
Return _SAOAttorneyPartyID
End Get
Set(ByVal Value As Integer)
If _SAOAttorneyPartyID = Value Then Exit Property
ValueChanged("SAOAttorneyPartyID", _SAOAttorneyPartyID, Value)
_SAOAttorneyPartyID = value
If _bSuppressDirty = False Then RaiseEvent SAOAttorneyPartyIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: PublicDefenderPartyID
''' </summary>
''' NOTES: 
''' <value>ID from tblParty of the attorney assigned as the public defender for this event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the attorney assigned as the public defender for this event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PublicDefenderPartyID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblParty of the attorney assigned as the public defender for this event.")> Public Overridable Property PublicDefenderPartyID() As Integer
Get
Return _PublicDefenderPartyID
End Get
Set(ByVal Value As Integer)
If _PublicDefenderPartyID = Value Then Exit Property
ValueChanged("PublicDefenderPartyID", _PublicDefenderPartyID, Value)
_PublicDefenderPartyID = value
If _bSuppressDirty = False Then RaiseEvent PublicDefenderPartyIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: Active
''' </summary>
''' NOTES: 
''' <value>Flag indicating whether or not caseevents can be scheduled to this event.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not caseevents can be scheduled to this event.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag indicating whether or not caseevents can be scheduled to this event.")> Public Overridable Property Active() As Boolean
Get
Return _Active
End Get
Set(ByVal Value As Boolean)
If _Active = Value Then Exit Property
ValueChanged("Active", _Active, Value)
_Active = value
If _bSuppressDirty = False Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: CreateByUserID
''' </summary>
''' NOTES: 
''' <value>Party ID that created this record</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record")> Public Overridable Property CreateByUserID() As Integer
Get
Return _CreateByUserID
End Get
Set(ByVal Value As Integer)
If _CreateByUserID = Value Then Exit Property
ValueChanged("CreateByUserID", _CreateByUserID, Value)
_CreateByUserID = value
If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: CreateDate
''' </summary>
''' NOTES: 
''' <value>The date/time this record was created.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
Get
Return _CreateDate
End Get
Set(ByVal Value As DateTime)
If _CreateDate = Value Then Exit Property
ValueChanged("CreateDate", _CreateDate, Value)
_CreateDate = value
If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: ModifyByUserID
''' </summary>
''' NOTES: 
''' <value>Party ID that last modified this record.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
Get
Return _ModifyByUserID
End Get
Set(ByVal Value As Integer)
If _ModifyByUserID = Value Then Exit Property
ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
_ModifyByUserID = value
If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: ModifyDate
''' </summary>
''' NOTES: 
''' <value>The last date/time this record was modified.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
Get
Return _ModifyDate
End Get
Set(ByVal Value As DateTime)
If _ModifyDate = Value Then Exit Property
ValueChanged("ModifyDate", _ModifyDate, Value)
_ModifyDate = value
If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: Arraignment
''' </summary>
''' NOTES: 
''' <value>Indicates an arrignment</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates an arrignment", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Arraignment"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates an arrignment")> Public Overridable Property Arraignment() As Boolean
Get
Return _Arraignment
End Get
Set(ByVal Value As Boolean)
If _Arraignment = Value Then Exit Property
ValueChanged("Arraignment", _Arraignment, Value)
_Arraignment = value
If _bSuppressDirty = False Then RaiseEvent ArraignmentChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: Closed
''' </summary>
''' NOTES: 
''' <value>Determines whether a user is allowed to add cases to the target event entry.</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether a user is allowed to add cases to the target event entry.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Closed"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines whether a user is allowed to add cases to the target event entry.")> Public Overridable Property Closed() As Boolean
Get
Return _Closed
End Get
Set(ByVal Value As Boolean)
If _Closed = Value Then Exit Property
ValueChanged("Closed", _Closed, Value)
_Closed = value
If _bSuppressDirty = False Then RaiseEvent ClosedChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: DirectBooking
''' </summary>
''' NOTES: 
''' <value>If this event allows for direct booking</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If this event allows for direct booking", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DirectBooking"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("If this event allows for direct booking")> Public Overridable Property DirectBooking() As Boolean
Get
Return _DirectBooking
End Get
Set(ByVal Value As Boolean)
If _DirectBooking = Value Then Exit Property
ValueChanged("DirectBooking", _DirectBooking, Value)
_DirectBooking = value
If _bSuppressDirty = False Then RaiseEvent DirectBookingChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: TimedBlock
''' </summary>
''' NOTES: 
''' <value>Timed block</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Timed block", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="TimedBlock"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Timed block")> Public Overridable Property TimedBlock() As Boolean
Get
Return _TimedBlock
End Get
Set(ByVal Value As Boolean)
If _TimedBlock = Value Then Exit Property
ValueChanged("TimedBlock", _TimedBlock, Value)
_TimedBlock = value
If _bSuppressDirty = False Then RaiseEvent TimedBlockChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: DisallowAttorneySchedule
''' </summary>
''' NOTES: 
''' <value>When this setting is ON, the Attorneys will not be allowed to direct book to the event OR request to be scheduled on that event. </value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="When this setting is ON, the Attorneys will not be allowed to direct book to the event OR request to be scheduled on that event. ", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DisallowAttorneySchedule"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("When this setting is ON, the Attorneys will not be allowed to direct book to the event OR request to be scheduled on that event. ")> Public Overridable Property DisallowAttorneySchedule() As Boolean
Get
Return _DisallowAttorneySchedule
End Get
Set(ByVal Value As Boolean)
If _DisallowAttorneySchedule = Value Then Exit Property
ValueChanged("DisallowAttorneySchedule", _DisallowAttorneySchedule, Value)
_DisallowAttorneySchedule = value
If _bSuppressDirty = False Then RaiseEvent DisallowAttorneyScheduleChanged(Me, EventArgs.Empty)
End Set
End Property

''' --------------------------------------------------------------------------------
''' <summary>
''' Property for the Database Field: SupportingJudicialOfficerID
''' </summary>
''' NOTES: 
''' <value>Party ID in tblParty of the Supporting Judicial Officer Associated with this Event</value>
''' --------------------------------------------------------------------------------
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID in tblParty of the Supporting Judicial Officer Associated with this Event", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SupportingJudicialOfficerID"), _
System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID in tblParty of the Supporting Judicial Officer Associated with this Event")> Public Overridable Property SupportingJudicialOfficerID() As Integer
Get
Return _SupportingJudicialOfficerID
End Get
Set(ByVal Value As Integer)
If _SupportingJudicialOfficerID = Value Then Exit Property
ValueChanged("SupportingJudicialOfficerID", _SupportingJudicialOfficerID, Value)
_SupportingJudicialOfficerID = value
If _bSuppressDirty = False Then RaiseEvent SupportingJudicialOfficerIDChanged(Me, EventArgs.Empty)
End Set
End Property

#End Region

#Region " Generated Get Child Methods "

''' <summary>
''' This field is the lazy cache behind CaseEvents. Nothing means "not loaded yet", and both
''' the EventID setter and Dispose reset it.
''' </summary>
Protected _FKT_CaseEvents As cCaseEvents = Nothing
''' --------------------------------------------------------------------------------
''' <summary>
''' 	Returns a Collection of rows from dbo.tblCaseEvent based on values of EventID
''' </summary>
''' NOTES: 
''' <value>Returns a Collection of rows from dbo.tblCaseEvent based on values of EventID</value>
''' --------------------------------------------------------------------------------
<ForeignKeyTable("tblCaseEvent", "EventID", "tblEvent", "EventID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblEvent (Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc.) based on values of EventID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
Public Overridable ReadOnly Property CaseEvents() As cCaseEvents
Get
' The collection is built once and cached in _FKT_CaseEvents. Later reads return
' the same instance until EventID changes or Dispose clears the field. The cache
' is not refreshed when rows are added to tblCaseEvent by other code.
If _FKT_CaseEvents Is Nothing Then
	' The collection gets the _GlobalClass field, not the GlobalClass property.
	' When this record uses the shared global class, the field is Nothing and that
	' Nothing is passed on.
	_FKT_CaseEvents = New cCaseEvents(_DB_, _GlobalClass)
	' An unsaved event has an ID of 0 or less, so no query is run. The caller then
	' gets an empty collection that is still linked to this event, and new case
	' events can be added to it before the first save.
	If Me.ID > 0 Then
		' The column list and table name come from the child collection itself,
		' and only EventID is passed as a parameter. WITH (NOLOCK) reads without
		' taking shared locks, so the result can include rows from transactions
		' that have not committed yet.
		Dim strSQL As String = "SELECT " & _FKT_CaseEvents.GetCSVListofDBFields() & " FROM " & _FKT_CaseEvents.GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID"
		Dim dbCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		' Me.EventID is the same field that ID returns, so the value checked above
		' is the value used in the query.
		dbCMD.Parameters.Add(_DB.Param("@EventID", Me.EventID))
		Try
			_FKT_CaseEvents.Load(dbCMD)
		Catch
			_FKT_CaseEvents = Nothing
			Throw
		Finally
			dbCMD.Dispose()
		End Try
	End If
	' Both back-references are set even when nothing was loaded, so the empty
	' collection for a new event still points at its parent.
	_FKT_CaseEvents.ParentItem = Me
	_FKT_CaseEvents.ParentEvent = Me
	' This runs after the parent links are set, so InitChildClass always receives
	' a collection that is already tied to this event.
	Me.InitChildClass(_FKT_CaseEvents)
End If
Return _FKT_CaseEvents
End Get
End Property

#End Region

#Region " IDisposeable Support "

''' --------------------------------------------------------------------------------
''' <summary>
''' 	Override to release any class variables which are FENRIZABaseClass Types.
''' </summary>
''' <param name="disposing">
    ''' 	Set to True if we are forcing a Dispose and thus disposing the base class objects.
''' </param>
''' --------------------------------------------------------------------------------
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
' The base class is disposed first, and then the local references are dropped. The
' cached case-event collection is released here but not disposed.
MyBase.Dispose(disposing)
_FKT_CaseEvents = Nothing
' After Dispose the GlobalClass property falls back to the shared global class,
' because this field is Nothing again.
_GlobalClass = Nothing
End Sub

#End Region

End Class
