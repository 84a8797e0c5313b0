' Holds one row of tblCaseEvent in memory, one field per column, and reports edits to the data
' layer it inherits from. Every column setter follows the same sequence: return early when the
' value is unchanged, check strings against the column's MaxLength, pass the old and new values to
' ValueChanged, store the value (trimmed for strings), then raise the matching ...Changed event
' unless _bSuppressDirty is set. The constructor keeps its own database and global object only
' when they differ from the shared CourtDataLayer ones, and GlobalClass falls back to the shared
' global otherwise. CaseEventCaseParties loads the tblCaseEventCaseParty child rows on first
' access and caches them until Dispose drops the reference.
Imports FENRIZA.SharedRemoting

''' <summary>
''' The table metadata binds this abstract row type to tblCaseEvent, names cCaseEvent and
''' cCaseEvents as the concrete item and collection types, and leaves ExcludeAudit and ExcludeModify
''' off. Because the class is MustInherit, only a derived type can be created.
''' </summary>
<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseEvent", "Links events to cases and stores other case event information such as hearings.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEvent", CollectionClassName:="cCaseEvents", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Links events to cases and stores other case event information such as hearings. - Individual Row Class for the tblCaseEvent Table")> _
Public MustInherit Class cBaseCaseEvent
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' _GlobalClass stays Nothing whenever the instance uses the shared global object. It holds a
    ''' reference only when the constructor was given a different, non-null global, and Dispose
    ''' clears it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the global object for this row. It returns the instance-specific one when the
    ''' constructor stored it, otherwise CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            ' The shared global is read on each call rather than copied into the field, so a row
            ' built with Nothing or with the shared object follows whatever GlobalsShared returns
            ' at the time of the call.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#Region " Constructor(s)/Init "
    ''' <summary>
    ''' Stores pGlobal and pDB on the instance only when they are non-null and not the shared
    ''' CourtDataLayer objects. Passing Nothing or the shared object leaves the instance fields
    ''' untouched, so lookups keep resolving through the shared values.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB as given, including Nothing or the shared database.
        ' The check further down only decides whether _DB_ is also assigned here.
        MyBase.New(pDB)
        ' IsNot compares references, so a distinct global object is stored even if it holds the
        ' same settings as the shared one.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The operands are in the opposite order from the global check, but the rule is the same:
        ' pDB must be non-null and not the shared database for _DB_ to be set.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after both assignments. An Init override in a derived class therefore already
        ' sees the instance-specific global and database.
        Me.Init()
    End Sub

    ' for the use of .NET Selects
    Public Sub New()
        MyBase.New()
        ' Rows built through this constructor keep _GlobalClass as Nothing, so GlobalClass
        ' resolves to CourtDataLayer.GlobalsShared for them.
        Me.Init()
    End Sub

    ' this must be overridden to initialize any relationship or extended table information
    Public Overrides Sub Init()
        ' Base initialization runs first and the child-table flag is set afterward. The flag
        ' therefore reads True when Init returns, whatever the base step assigns to it.
        MyBase.Init()
        ' Marks this row as having a child table, matching the CaseEventCaseParties collection
        ' declared further down.
        _HasChildTable = True
    End Sub
#End Region ' Constructor(s)/Init

#Region " Parents "
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseEvents() As cCaseEvents
        Get
            ' CType on a reference type throws InvalidCastException when ParentCollection holds
            ' some other collection type. It returns Nothing when the row has no parent
            ' collection.
            Return CType(MyBase.ParentCollection, cCaseEvents)
        End Get
    End Property
#End Region ' Parents

#Region " Column Names and Properties "
#Region " Change Notifiers "

    ''' <summary>
    ''' ID reads and writes _CaseEventID directly. Assigning ID therefore skips ValueChanged and
    ''' never raises CaseEventIDChanged, while assigning CaseEventID does both. CaseEventCaseParties
    ''' tests ID &gt; 0 to decide whether to query.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseEventID
        End Get
        Set(ByVal Value As Integer)
            Me._CaseEventID = Value
        End Set
    End Property

#Region "  CaseEventID "
    ''' <summary>
    ''' _CaseEventID starts at 0, and CaseEventCaseParties treats any ID of 0 or below as a row with
    ''' no stored children, so it skips the query.
    ''' </summary>
    Protected _CaseEventID As Integer = 0
    ''' <summary>
    ''' Each ...Changed event in this region is raised only by the matching property setter. It
    ''' fires after the backing field has been updated and only while _bSuppressDirty is False, so a
    ''' handler reading the property sees the new value.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseEventID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseEventIDChanged As System.EventHandler
#End Region ' CaseEventID 

#Region "  CaseID "
    ''' <summary>
    ''' _CaseID, _EventID and _CaseEventTypeID start at 0 in memory, the same value as the ((0))
    ''' default declared on their columns.
    ''' </summary>
    Protected _CaseID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As System.EventHandler
#End Region ' CaseID 

#Region "  EventID "
    Protected _EventID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""EventID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event EventIDChanged As System.EventHandler
#End Region ' EventID 

#Region "  CaseEventTypeID "
    Protected _CaseEventTypeID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""CaseEventTypeID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseEventTypeIDChanged As System.EventHandler
#End Region ' CaseEventTypeID 

#Region "  CaseStartDateTime "
    ''' <summary>
    ''' Date fields initialize to Nothing, which for DateTime means DateTime.MinValue, not a null.
    ''' An unset date therefore compares equal to DateTime.MinValue, and assigning DateTime.MinValue
    ''' to a fresh row counts as no change.
    ''' </summary>
    Protected _CaseStartDateTime As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""CaseStartDateTime"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseStartDateTimeChanged As System.EventHandler
#End Region ' CaseStartDateTime 

#Region "  ActualStartDateTime "
    ''' <summary>
    ''' ActualStartDateTime also starts at DateTime.MinValue, so a row with no recorded call time
    ''' cannot be told apart from one explicitly given that value.
    ''' </summary>
    Protected _ActualStartDateTime As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""ActualStartDateTime"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ActualStartDateTimeChanged As System.EventHandler
#End Region ' ActualStartDateTime 

#Region "  Present "
    ''' <summary>
    ''' Boolean flags start False. Present's column default ((0)) agrees with this, while
    ''' DefAttyPresent and PltfAttyPresent declare no column default, so False here is the only
    ''' default this class shows for them.
    ''' </summary>
    Protected _Present As Boolean = False
    <System.ComponentModel.Description("Event fired when the value in the ""Present"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event PresentChanged As System.EventHandler
#End Region ' Present 

#Region "  DefAttyPresent "
    Protected _DefAttyPresent As Boolean = False
    <System.ComponentModel.Description("Event fired when the value in the ""DefAttyPresent"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event DefAttyPresentChanged As System.EventHandler
#End Region ' DefAttyPresent 

#Region "  PltfAttyPresent "
    Protected _PltfAttyPresent As Boolean = False
    <System.ComponentModel.Description("Event fired when the value in the ""PltfAttyPresent"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event PltfAttyPresentChanged As System.EventHandler
#End Region ' PltfAttyPresent 

#Region "  CourtResult "
    ''' <summary>
    ''' String fields start as String.Empty. Every string setter in this class also turns Nothing
    ''' into String.Empty before storing, so these fields never receive Nothing through the
    ''' properties.
    ''' </summary>
    Protected _CourtResult As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""CourtResult"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtResultChanged As System.EventHandler
#End Region ' CourtResult 

#Region "  CourtResultDate "
    ''' <summary>
    ''' The CourtResult setter does not touch this field, so keeping CourtResultDate in step with
    ''' CourtResult is left to whoever assigns them.
    ''' </summary>
    Protected _CourtResultDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""CourtResultDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtResultDateChanged As System.EventHandler
#End Region ' CourtResultDate 

#Region "  Remark "
    ''' <summary>
    ''' Remark, CourtAppearanceLookupCodes and CourtAppearancePartyIDs map to varchar columns with
    ''' MaxLength -1, and their setters carry no length check.
    ''' </summary>
    Protected _Remark As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""Remark"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event RemarkChanged As System.EventHandler
#End Region ' Remark 

#Region "  CreateByUserID "
    Protected _CreateByUserID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As System.EventHandler
#End Region ' CreateByUserID 

#Region "  CreateDate "
    ''' <summary>
    ''' CreateDate and ModifyDate declare getdate() as the column default, but the in-memory fields
    ''' still start at DateTime.MinValue. Nothing in this class stamps them with the current time.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As System.EventHandler
#End Region ' CreateDate 

#Region "  ModifyByUserID "
    ''' <summary>
    ''' Like CreateByUserID, this holds an integer ID with no range check. It starts at 0, matching
    ''' its column default.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As System.EventHandler
#End Region ' ModifyByUserID 

#Region "  ModifyDate "
    Protected _ModifyDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As System.EventHandler
#End Region ' ModifyDate 

#Region "  ContinuedToCaseEventID "
    ''' <summary>
    ''' Holds an integer case event ID with no range or existence check. It starts at 0 in memory,
    ''' and its column declares no default.
    ''' </summary>
    Protected _ContinuedToCaseEventID As Integer = 0
    <System.ComponentModel.Description("Event fired when the value in the ""ContinuedToCaseEventID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ContinuedToCaseEventIDChanged As System.EventHandler
#End Region ' ContinuedToCaseEventID 

#Region "  CourtAppearanceLookupCodes "
    ''' <summary>
    ''' Stored as one string. The setter only trims it and never parses or checks the list of codes
    ''' it may hold.
    ''' </summary>
    Protected _CourtAppearanceLookupCodes As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""CourtAppearanceLookupCodes"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtAppearanceLookupCodesChanged As System.EventHandler
#End Region ' CourtAppearanceLookupCodes 

#Region "  CourtAppearancePartyIDs "
    ''' <summary>
    ''' Same handling as the lookup codes: a single trimmed string of unlimited length, with no
    ''' parsing of the party IDs inside it.
    ''' </summary>
    Protected _CourtAppearancePartyIDs As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""CourtAppearancePartyIDs"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtAppearancePartyIDsChanged As System.EventHandler
#End Region ' CourtAppearancePartyIDs 

#Region "  JACSMotionDescription "
    ''' <summary>
    ''' Backs a 100-character varchar column. The property carries Obsolete because the column has
    ''' no description, so any use of the property is flagged with an Obsolete warning, while the
    ''' field itself is not.
    ''' </summary>
    Protected _JACSMotionDescription As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""JACSMotionDescription"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event JACSMotionDescriptionChanged As System.EventHandler
#End Region ' JACSMotionDescription 

#Region "  CancelReason "
    ''' <summary>
    ''' CancelReason shares the 100-character limit of JACSMotionDescription and the same
    ''' check-then-trim setter.
    ''' </summary>
    Protected _CancelReason As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""CancelReason"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CancelReasonChanged As System.EventHandler
#End Region ' CancelReason 

#Region "  DefendantPresentDate "
    ''' <summary>
    ''' The three check-in timestamps are independent of the Present, DefAttyPresent and
    ''' PltfAttyPresent flags, and no setter here updates one from the other. A flag can be True
    ''' while its date still holds DateTime.MinValue.
    ''' </summary>
    Protected _DefendantPresentDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""DefendantPresentDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event DefendantPresentDateChanged As System.EventHandler
#End Region ' DefendantPresentDate 

#Region "  DefAttyPresentDate "
    Protected _DefAttyPresentDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""DefAttyPresentDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event DefAttyPresentDateChanged As System.EventHandler
#End Region ' DefAttyPresentDate 

#Region "  PltfAttyPresentDate "
    Protected _PltfAttyPresentDate As DateTime = Nothing
    <System.ComponentModel.Description("Event fired when the value in the ""PltfAttyPresentDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event PltfAttyPresentDateChanged As System.EventHandler
#End Region ' PltfAttyPresentDate 

#Region "  Routing "
    ''' <summary>
    ''' Routing, AppearanceReason and AppearanceDuration all map to 50-character varchar columns and
    ''' use the same length-checked setter as CourtResult.
    ''' </summary>
    Protected _Routing As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""Routing"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event RoutingChanged As System.EventHandler
#End Region ' Routing 

#Region "  AppearanceReason "
    Protected _AppearanceReason As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""AppearanceReason"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event AppearanceReasonChanged As System.EventHandler
#End Region ' AppearanceReason 

#Region "  AppearanceDuration "
    Protected _AppearanceDuration As String = String.Empty
    <System.ComponentModel.Description("Event fired when the value in the ""AppearanceDuration"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event AppearanceDurationChanged As System.EventHandler
#End Region ' AppearanceDuration 

#End Region ' Change Notifiers 

#Region "  CaseEventID "
    ''' <summary>
    ''' Primary key/identity field for tblCaseEvent.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CaseEventID</b>:
    ''' <para>Primary key/identity field for tblCaseEvent.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseEvent.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary key/identity field for tblCaseEvent.")> _
    Overridable Property CaseEventID() As Integer
        Get
            Return _CaseEventID
        End Get
        Set(ByVal Value As Integer)

            ' Plain integer comparison. Assigning the current value returns without calling
            ' ValueChanged or raising the event.
            If _CaseEventID <> Value Then
                ' ValueChanged receives the old value before the field is overwritten. Moving this
                ' call below the assignment would pass the new value as both arguments.
                ValueChanged("CaseEventID", _CaseEventID, Value)
                _CaseEventID = Value
                ' The field and ValueChanged are updated even while _bSuppressDirty is True; only
                ' this notification is skipped.
                If Not _bSuppressDirty Then RaiseEvent CaseEventIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CaseEventID 
#Region "  CaseID "
    ''' <summary>
    ''' CaseID from tblCase to link events to cases.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CaseID</b>:
    ''' <para>CaseID from tblCase to link events to cases.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase to link events to cases.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True)> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseID from tblCase to link events to cases.")> _
    Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)

            If _CaseID <> Value Then
                If Value < 0 Then
                End If
                ' For example, changing CaseID from 12 to 15 calls ValueChanged("CaseID", 12, 15),
                ' stores 15, and then raises CaseIDChanged if notifications are not suppressed.
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CaseID 
#Region "  EventID "
    ''' <summary>
    ''' Link to tblEvent
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>EventID</b>:
    ''' <para>Link to tblEvent</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblEvent", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EventID", Unsigned:=True)> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Link to tblEvent")> _
    Overridable Property EventID() As Integer
        Get
            Return _EventID
        End Get
        Set(ByVal Value As Integer)

            If _EventID <> Value Then
                If Value < 0 Then
                End If
                ' The name string passed to ValueChanged is spelled out and matches the ColumnName
                ' given in the property's DBColumn attribute.
                ValueChanged("EventID", _EventID, Value)
                _EventID = Value
                If Not _bSuppressDirty Then RaiseEvent EventIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' EventID 
#Region "  CaseEventTypeID "
    ''' <summary>
    ''' The event type that this case will be seen as.  It may be different than the event type descirbed in the event.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CaseEventTypeID</b>:
    ''' <para>The event type that this case will be seen as.  It may be different than the event type descirbed in the event.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The event type that this case will be seen as.  It may be different than the event type descirbed in the event.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseEventTypeID", Unsigned:=True)> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The event type that this case will be seen as.  It may be different than the event type descirbed in the event.")> _
    Overridable Property CaseEventTypeID() As Integer
        Get
            Return _CaseEventTypeID
        End Get
        Set(ByVal Value As Integer)

            If _CaseEventTypeID <> Value Then
                If Value < 0 Then
                End If
                ' This value is stored per case event and is not read from or checked against the
                ' type of the linked EventID.
                ValueChanged("CaseEventTypeID", _CaseEventTypeID, Value)
                _CaseEventTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseEventTypeIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CaseEventTypeID 
#Region "  CaseStartDateTime "
    ''' <summary>
    ''' StartDateTime of the event for this CaseEvent record.  Should default to StartDateTime of main Event.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CaseStartDateTime</b>:
    ''' <para>StartDateTime of the event for this CaseEvent record.  Should default to StartDateTime of main Event.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="StartDateTime of the event for this CaseEvent record.  Should default to StartDateTime of main Event.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CaseStartDateTime")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("StartDateTime of the event for this CaseEvent record.  Should default to StartDateTime of main Event.")> _
    Overridable Property CaseStartDateTime() As DateTime
        Get
            Return _CaseStartDateTime
        End Get
        Set(ByVal Value As DateTime)

            ' DateTime.Compare looks only at ticks. Two values with equal ticks but different
            ' Kind, such as Local and Utc, count as equal, and the assignment is ignored.
            If DateTime.Compare(_CaseStartDateTime, Value) <> 0 Then
                ValueChanged("CaseStartDateTime", _CaseStartDateTime, Value)
                _CaseStartDateTime = Value
                If Not _bSuppressDirty Then RaiseEvent CaseStartDateTimeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CaseStartDateTime 
#Region "  ActualStartDateTime "
    ''' <summary>
    ''' The actual time the case was called before the judge.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>ActualStartDateTime</b>:
    ''' <para>The actual time the case was called before the judge.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The actual time the case was called before the judge.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActualStartDateTime")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The actual time the case was called before the judge.")> _
    Overridable Property ActualStartDateTime() As DateTime
        Get
            Return _ActualStartDateTime
        End Get
        Set(ByVal Value As DateTime)

            ' Assigning DateTime.MinValue to a row that already holds it returns here without any
            ' notification, the same as any other unchanged date.
            If DateTime.Compare(_ActualStartDateTime, Value) <> 0 Then
                ValueChanged("ActualStartDateTime", _ActualStartDateTime, Value)
                _ActualStartDateTime = Value
                If Not _bSuppressDirty Then RaiseEvent ActualStartDateTimeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' ActualStartDateTime 
#Region "  Present "
    ''' <summary>
    ''' Indicates if the defendant appeared at this event or not.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>Present</b>:
    ''' <para>Indicates if the defendant appeared at this event or not.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the defendant appeared at this event or not.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Present")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if the defendant appeared at this event or not.")> _
    Overridable Property Present() As Boolean
        Get
            Return _Present
        End Get
        Set(ByVal Value As Boolean)

            ' With a Boolean comparison, flipping False to True calls ValueChanged("Present",
            ' False, True) and raises PresentChanged. Setting True again does nothing.
            If _Present <> Value Then
                ValueChanged("Present", _Present, Value)
                _Present = Value
                If Not _bSuppressDirty Then RaiseEvent PresentChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' Present 
#Region "  DefAttyPresent "
    ''' <summary>
    ''' Flag to indicate whether or not the defendant attorney was present at the event.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>DefAttyPresent</b>:
    ''' <para>Flag to indicate whether or not the defendant attorney was present at the event.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the defendant attorney was present at the event.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefAttyPresent")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the defendant attorney was present at the event.")> _
    Overridable Property DefAttyPresent() As Boolean
        Get
            Return _DefAttyPresent
        End Get
        Set(ByVal Value As Boolean)

            ' Same pattern as Present. The flag is stored without touching DefAttyPresentDate.
            If _DefAttyPresent <> Value Then
                ValueChanged("DefAttyPresent", _DefAttyPresent, Value)
                _DefAttyPresent = Value
                If Not _bSuppressDirty Then RaiseEvent DefAttyPresentChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' DefAttyPresent 
#Region "  PltfAttyPresent "
    ''' <summary>
    ''' flag to indicate whether or not the plaintiff attorney was presnt at the event.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>PltfAttyPresent</b>:
    ''' <para>flag to indicate whether or not the plaintiff attorney was presnt at the event.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag to indicate whether or not the plaintiff attorney was presnt at the event.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PltfAttyPresent")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("flag to indicate whether or not the plaintiff attorney was presnt at the event.")> _
    Overridable Property PltfAttyPresent() As Boolean
        Get
            Return _PltfAttyPresent
        End Get
        Set(ByVal Value As Boolean)

            ' Same pattern as Present. The flag is stored without touching PltfAttyPresentDate.
            If _PltfAttyPresent <> Value Then
                ValueChanged("PltfAttyPresent", _PltfAttyPresent, Value)
                _PltfAttyPresent = Value
                If Not _bSuppressDirty Then RaiseEvent PltfAttyPresentChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' PltfAttyPresent 
#Region "  CourtResult "
    ''' <summary>
    ''' The result of the event for this case.  These codes will be located in tblLookup, LookupGroup = CourtResults.  We will store the actual code and not the LookupID.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CourtResult</b>:
    ''' <para>The result of the event for this case.  These codes will be located in tblLookup, LookupGroup = CourtResults.  We will store the actual code and not the LookupID.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The result of the event for this case.  These codes will be located in tblLookup, LookupGroup = CourtResults.  Per Dana we will store the actual code and not the LookupID.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtResult")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The result of the event for this case.  These codes will be located in tblLookup, LookupGroup = CourtResults.  Per Dana we will store the actual code and not the LookupID.")> _
    Overridable Property CourtResult() As String
        Get
            Return _CourtResult
        End Get
        Set(ByVal Value As String)

            ' VB string <> treats Nothing and String.Empty as equal, so assigning Nothing to an
            ' empty CourtResult returns here without notification. The comparison sets the
            ' untrimmed input against the trimmed stored value.
            If _CourtResult <> Value Then
                ' Nothing is replaced before the length check so that Value.Length cannot be read
                ' on a null reference.
                If Value = Nothing Then Value = String.Empty
                ' The limit is tested on the untrimmed input. A 48-character code followed by
                ' three spaces is 51 characters long and throws, even though its trimmed form
                ' would fit the 50-character column.
                If Value.Length > 50 Then
                    ' The exception is thrown before ValueChanged runs and before the field is
                    ' touched, so a rejected value leaves the row as it was. GetCurrentMethod.Name
                    ' inside a setter yields the accessor's own method name.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged gets the untrimmed input while the field keeps the trimmed form.
                ' Assigning "ABC " over "ABC" passes the comparison above, calls ValueChanged with
                ' both strings, and leaves the stored value as "ABC".
                ValueChanged("CourtResult", _CourtResult, Value)
                ' Trim removes leading and trailing white space, so the stored text can be shorter
                ' than the length that was checked.
                _CourtResult = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CourtResultChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CourtResult 
#Region "  CourtResultDate "
    ''' <summary>
    ''' The last date the court result was set or changed.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CourtResultDate</b>:
    ''' <para>The last date the court result was set or changed.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date the court result was set or changed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtResultDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date the court result was set or changed.")> _
    Overridable Property CourtResultDate() As DateTime
        Get
            Return _CourtResultDate
        End Get
        Set(ByVal Value As DateTime)

            ' A date change is detected by ticks, as in CaseStartDateTime, so an assignment that
            ' differs only in Kind is ignored.
            If DateTime.Compare(_CourtResultDate, Value) <> 0 Then
                ValueChanged("CourtResultDate", _CourtResultDate, Value)
                _CourtResultDate = Value
                If Not _bSuppressDirty Then RaiseEvent CourtResultDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CourtResultDate 
#Region "  Remark "
    ''' <summary>
    ''' Remarks for the Case Event.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>Remark</b>:
    ''' <para>Remarks for the Case Event.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Remarks for the Case Event.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Remark")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Remarks for the Case Event.")> _
    Overridable Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal Value As String)

            ' Unlike the length-checked setters, this one calls ValueChanged before Nothing
            ' becomes String.Empty. Going from "abc" to Nothing passes Nothing as the new value,
            ' while the field ends up String.Empty.
            If _Remark <> Value Then
                ValueChanged("Remark", _Remark, Value)
                If Value = Nothing Then Value = String.Empty
                ' No length limit applies here because the column is varchar with MaxLength -1.
                _Remark = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent RemarkChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' Remark 
#Region "  CreateByUserID "
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CreateByUserID</b>:
    ''' <para>Party ID that created this record.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)

            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                ' An integer ID stored as given. No range check applies, and 0 is the starting
                ' value.
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CreateByUserID 
#Region "  CreateDate "
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CreateDate</b>:
    ''' <para>The date/time this record was created.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)

            If DateTime.Compare(_CreateDate, Value) <> 0 Then
                ValueChanged("CreateDate", _CreateDate, Value)
                ' The creation time is stored exactly as assigned; this setter does not take the
                ' current time itself.
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CreateDate 
#Region "  ModifyByUserID "
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>ModifyByUserID</b>:
    ''' <para>Party ID that last modified this record.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)

            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' ModifyByUserID 
#Region "  ModifyDate "
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>ModifyDate</b>:
    ''' <para>The last date/time this record was modified.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)

            ' Like CreateDate, ModifyDate changes only when a caller assigns it, and no other
            ' setter in this class updates it.
            If DateTime.Compare(_ModifyDate, Value) <> 0 Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' ModifyDate 
#Region "  ContinuedToCaseEventID "
    ''' <summary>
    ''' Continued to event id.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>ContinuedToCaseEventID</b>:
    ''' <para>Continued to event id.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Continued to event id.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ContinuedToCaseEventID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Continued to event id.")> _
    Overridable Property ContinuedToCaseEventID() As Integer
        Get
            Return _ContinuedToCaseEventID
        End Get
        Set(ByVal Value As Integer)

            ' Any integer is accepted, including 0 and negatives. The setter only compares,
            ' notifies and stores.
            If _ContinuedToCaseEventID <> Value Then
                ValueChanged("ContinuedToCaseEventID", _ContinuedToCaseEventID, Value)
                _ContinuedToCaseEventID = Value
                If Not _bSuppressDirty Then RaiseEvent ContinuedToCaseEventIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' ContinuedToCaseEventID 
#Region "  CourtAppearanceLookupCodes "
    ''' <summary>
    ''' Court Appearance Lookup codes, from tblLookups. Used for internal ICP.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CourtAppearanceLookupCodes</b>:
    ''' <para>Court Appearance Lookup codes, from tblLookups. Used for internal ICP.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Court Appearance Lookup codes, from tblLookups. Used for internal ICP.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtAppearanceLookupCodes")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Court Appearance Lookup codes, from tblLookups. Used for internal ICP.")> _
    Overridable Property CourtAppearanceLookupCodes() As String
        Get
            Return _CourtAppearanceLookupCodes
        End Get
        Set(ByVal Value As String)

            ' Same ordering as Remark: ValueChanged runs first, then Nothing is normalized and the
            ' value trimmed.
            If _CourtAppearanceLookupCodes <> Value Then
                ValueChanged("CourtAppearanceLookupCodes", _CourtAppearanceLookupCodes, Value)
                If Value = Nothing Then Value = String.Empty
                ' The list is trimmed as one string, so separators and spacing inside it are
                ' stored as given.
                _CourtAppearanceLookupCodes = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CourtAppearanceLookupCodesChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CourtAppearanceLookupCodes 
#Region "  CourtAppearancePartyIDs "
    ''' <summary>
    ''' Court Appearance Party IDs. Used for internal ICP.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CourtAppearancePartyIDs</b>:
    ''' <para>Court Appearance Party IDs. Used for internal ICP.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Court Appearance Party IDs. Used for internal ICP.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtAppearancePartyIDs")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Court Appearance Party IDs. Used for internal ICP.")> _
    Overridable Property CourtAppearancePartyIDs() As String
        Get
            Return _CourtAppearancePartyIDs
        End Get
        Set(ByVal Value As String)

            If _CourtAppearancePartyIDs <> Value Then
                ValueChanged("CourtAppearancePartyIDs", _CourtAppearancePartyIDs, Value)
                ' Nothing is normalized only after ValueChanged, so the notification can carry
                ' Nothing while the field stores String.Empty.
                If Value = Nothing Then Value = String.Empty
                _CourtAppearancePartyIDs = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CourtAppearancePartyIDsChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CourtAppearancePartyIDs 
#Region "  JACSMotionDescription "
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>JACSMotionDescription</b>:
    ''' <para></para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JACSMotionDescription")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Overridable Property JACSMotionDescription() As String
        Get
            Return _JACSMotionDescription
        End Get
        Set(ByVal Value As String)

            ' The 100-character limit from the column's MaxLength is checked on the untrimmed
            ' input, as in CourtResult.
            If _JACSMotionDescription <> Value Then
                If Value = Nothing Then Value = String.Empty
                If Value.Length > 100 Then
                    ' Throwing here leaves _JACSMotionDescription and the change tracking
                    ' untouched.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("JACSMotionDescription", _JACSMotionDescription, Value)
                _JACSMotionDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent JACSMotionDescriptionChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' JACSMotionDescription 
#Region "  CancelReason "
    ''' <summary>
    ''' Cancel Reason
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>CancelReason</b>:
    ''' <para>Cancel Reason</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Cancel Reason", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CancelReason")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Cancel Reason")> _
    Overridable Property CancelReason() As String
        Get
            Return _CancelReason
        End Get
        Set(ByVal Value As String)

            If _CancelReason <> Value Then
                If Value = Nothing Then Value = String.Empty
                ' A reason of 100 characters plus a trailing space is 101 long and throws, even
                ' though the stored trimmed form would fit.
                If Value.Length > 100 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CancelReason", _CancelReason, Value)
                _CancelReason = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CancelReasonChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' CancelReason 
#Region "  DefendantPresentDate "
    ''' <summary>
    ''' Date and time the defendant checked in for this courtdate.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>DefendantPresentDate</b>:
    ''' <para>Date and time the defendant checked in for this courtdate.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the defendant checked in for this courtdate.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DefendantPresentDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date and time the defendant checked in for this courtdate.")> _
    Overridable Property DefendantPresentDate() As DateTime
        Get
            Return _DefendantPresentDate
        End Get
        Set(ByVal Value As DateTime)

            ' Check-in times compare by ticks. Recording the same instant twice produces a single
            ' notification.
            If DateTime.Compare(_DefendantPresentDate, Value) <> 0 Then
                ValueChanged("DefendantPresentDate", _DefendantPresentDate, Value)
                _DefendantPresentDate = Value
                If Not _bSuppressDirty Then RaiseEvent DefendantPresentDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' DefendantPresentDate 
#Region "  DefAttyPresentDate "
    ''' <summary>
    ''' Date and time the defendant's attorney checked in for this courtdate.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>DefAttyPresentDate</b>:
    ''' <para>Date and time the defendant's attorney checked in for this courtdate.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the defendant's attorney checked in for this courtdate.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DefAttyPresentDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date and time the defendant's attorney checked in for this courtdate.")> _
    Overridable Property DefAttyPresentDate() As DateTime
        Get
            Return _DefAttyPresentDate
        End Get
        Set(ByVal Value As DateTime)

            If DateTime.Compare(_DefAttyPresentDate, Value) <> 0 Then
                ValueChanged("DefAttyPresentDate", _DefAttyPresentDate, Value)
                _DefAttyPresentDate = Value
                If Not _bSuppressDirty Then RaiseEvent DefAttyPresentDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' DefAttyPresentDate 
#Region "  PltfAttyPresentDate "
    ''' <summary>
    ''' Date and time the plaintiff's attorney checked in for this courtdate.
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>PltfAttyPresentDate</b>:
    ''' <para>Date and time the plaintiff's attorney checked in for this courtdate.</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the plaintiff's attorney checked in for this courtdate.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PltfAttyPresentDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date and time the plaintiff's attorney checked in for this courtdate.")> _
    Overridable Property PltfAttyPresentDate() As DateTime
        Get
            Return _PltfAttyPresentDate
        End Get
        Set(ByVal Value As DateTime)

            If DateTime.Compare(_PltfAttyPresentDate, Value) <> 0 Then
                ValueChanged("PltfAttyPresentDate", _PltfAttyPresentDate, Value)
                _PltfAttyPresentDate = Value
                If Not _bSuppressDirty Then RaiseEvent PltfAttyPresentDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' PltfAttyPresentDate 
#Region "  Routing "
    ''' <summary>
    ''' code from record in tblLookup where LookupGroup = 'CaseEventRouting'  
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>Routing</b>:
    ''' <para>code from record in tblLookup where LookupGroup = 'CaseEventRouting'  </para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="code from record in tblLookup where LookupGroup = 'CaseEventRouting'  ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Routing")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("code from record in tblLookup where LookupGroup = 'CaseEventRouting'  ")> _
    Overridable Property Routing() As String
        Get
            Return _Routing
        End Get
        Set(ByVal Value As String)

            If _Routing <> Value Then
                If Value = Nothing Then Value = String.Empty
                ' Length is checked before trimming. A 50-character code is accepted, and a
                ' 51-character one throws even if its last character is a space.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Routing", _Routing, Value)
                _Routing = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent RoutingChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' Routing 
#Region "  AppearanceReason "
    ''' <summary>
    ''' Code from tblLookup where LookupGroup = 'AppearanceReason'
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>AppearanceReason</b>:
    ''' <para>Code from tblLookup where LookupGroup = 'AppearanceReason'</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup where LookupGroup = 'AppearanceReason'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppearanceReason")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Code from tblLookup where LookupGroup = 'AppearanceReason'")> _
    Overridable Property AppearanceReason() As String
        Get
            Return _AppearanceReason
        End Get
        Set(ByVal Value As String)

            If _AppearanceReason <> Value Then
                If Value = Nothing Then Value = String.Empty
                ' Same 50-character rule as Routing, applied to the raw input before trimming.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("AppearanceReason", _AppearanceReason, Value)
                _AppearanceReason = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppearanceReasonChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' AppearanceReason 
#Region "  AppearanceDuration "
    ''' <summary>
    ''' Appearance Duration set by Attorneys for the event
    ''' </summary>
    ''' <remarks>
    ''' Field definition for <b>AppearanceDuration</b>:
    ''' <para>Appearance Duration set by Attorneys for the event</para>
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Appearance Duration set by Attorneys for the event", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppearanceDuration")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Appearance Duration set by Attorneys for the event")> _
    Overridable Property AppearanceDuration() As String
        Get
            Return _AppearanceDuration
        End Get
        Set(ByVal Value As String)

            If _AppearanceDuration <> Value Then
                If Value = Nothing Then Value = String.Empty
                ' Duration is kept as free text up to 50 characters; nothing here parses it as a
                ' number or a TimeSpan.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("AppearanceDuration", _AppearanceDuration, Value)
                _AppearanceDuration = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppearanceDurationChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#End Region ' AppearanceDuration 
#End Region ' Column Names and Properties
#Region " Constraint Columns "
#End Region ' Constraint Columns

#Region " Foreign Key Parent Properties "
#Region " Foreign Key Child Properties "

    ''' <summary>
    ''' The ForeignKeyTable attribute links tblCaseEventCaseParty.CaseEventID to this table's
    ''' CaseEventID and sets CascadeSave to True for the collection below.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseEventCaseParty", "CaseEventID", "tblCaseEvent", "CaseEventID", CascadeSave:=True)> _
    <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseEvent (Links events to cases and stores other case event information such as hearings.) based on values of CaseEventID ")> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEventCaseParties() As cCaseEventCaseParties
        Get
            ' The first read builds and caches the collection. Later reads return the cached
            ' instance without querying again, even if CaseEventID has changed since.
            If _FKT_CaseEventCaseParties Is Nothing Then
                ' The collection is built from _DB_ and _GlobalClass, either of which may be
                ' Nothing when this row relies on the shared objects.
                _FKT_CaseEventCaseParties = New cCaseEventCaseParties(_DB_, _GlobalClass)
                ' A row whose ID is 0 or less gets an empty collection with no query. A new row
                ' read at ID 0 caches an empty collection, and this getter keeps returning it
                ' after the row later receives ID 57.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection, and only the
                    ' CaseEventID value is passed as a parameter. WITH (NOLOCK) tells SQL Server
                    ' to read the table without taking shared locks.
                    Dim cmd As System.Data.Common.DbCommand = _
                    Me._DB.GetCommand("SELECT " & _FKT_CaseEventCaseParties.GetCSVListofDBFields & " FROM " & _FKT_CaseEventCaseParties.GetTableName & " WITH (NOLOCK) WHERE CaseEventID = @CaseEventID")
                    ' The parameter value comes from CaseEventID, which reads the same field that
                    ' ID tested above.
                    cmd.Parameters.Add(Me._DB.Param("@CaseEventID", CaseEventID))
                    Try
                        ' Load receives the prepared command and fills the collection that was
                        ' just created.
                        _FKT_CaseEventCaseParties.Load(cmd)
                    Catch
                        ' On any failure the cache field is cleared before rethrowing, so the next
                        ' read retries the query instead of returning a partly loaded collection.
                        ' A bare Throw keeps the original stack trace.
                        _FKT_CaseEventCaseParties = Nothing
                        Throw
                    Finally
                        ' The command is disposed on success and failure alike. The collection
                        ' itself is not disposed here.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links and InitChildClass run for both the queried and the empty
                ' collection, before the first return. A caller never receives a collection whose
                ' parent is unset.
                _FKT_CaseEventCaseParties.ParentItem = Me
                _FKT_CaseEventCaseParties.ParentCaseEvent = Me
                InitChildClass(_FKT_CaseEventCaseParties)
            End If
            Return _FKT_CaseEventCaseParties
        End Get
    End Property
    ''' <summary>
    ''' Cache for CaseEventCaseParties. Nothing means it has not been loaded yet, or was cleared by
    ''' a failed load or by Dispose.
    ''' </summary>
    Protected _FKT_CaseEventCaseParties As cCaseEventCaseParties = Nothing
#End Region ' Foreign Key Child Properties
#End Region ' Foreign Key Parent Properties
#Region " DisposeCode "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, and the local references are dropped only afterward.
        MyBase.Dispose(disposing)
        ' This drops the reference to the child collection without disposing it. A later read of
        ' CaseEventCaseParties would build and load a new one.
        _FKT_CaseEventCaseParties = Nothing
        ' After this, GlobalClass falls back to CourtDataLayer.GlobalsShared for any code that
        ' still reads it.
        _GlobalClass = Nothing
    End Sub
#End Region ' DisposeCode 
End Class
