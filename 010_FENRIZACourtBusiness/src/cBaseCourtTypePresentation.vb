' Holds one row of the tblCourtTypePresentation settings table in memory: a keyed record tied to a
' court type, and optionally a case type, made of on/off display flags, format strings and audit
' columns. Each column has a protected field and a property. Its setter exits early when the value
' is unchanged. Otherwise it calls ValueChanged with the old and new values, stores the value, and
' raises a matching Changed event unless _bSuppressDirty is set. String setters also reject input
' wider than the column and store it trimmed. Construction takes an optional database and global
' object, falling back to the shared ones, then runs Init, and Dispose drops the stored global
' reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports ElvaRo


''' <summary>
''' The class is MustInherit, so only a derived class can be created. The table-info attribute
''' records the table name and the item and collection class names as plain data. Because the class
''' is Serializable, every protected field below travels with a serialized instance.
''' </summary>
<Serializable()> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Used for Various Court Type Related Specific Settings on Display and Presentation of data - Individual Row Class for the tblCourtTypePresentation Table")> _
<FENRIZATableInfo("tblCourtTypePresentation", "Used for Various Court Type Related Specific Settings on Display and Presentation of data", _
			  FENRIZATableInfo.eClassType.StandardBusinessClass, FENRIZATableInfo.eCollectionOrItem.Item, _
			  ExcludeAudit:=False, ExcludeModify:=False, _
			  SingleClassName:="cCourtTypePresentation", CollectionClassName:="cCourtTypePresentations", _
			  IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseCourtTypePresentation
    Inherits FENRIZABaseClassItem

#Region " Class Level Variables"
    ''' <summary>
    ''' Per-instance global object. It stays Nothing when the caller passes Nothing or passes
    ''' GlobalsShared itself, and GlobalClass then falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing store shared by ID and CourtTypePresentationID, so both properties always read the
    ''' same key. Only the CourtTypePresentationID setter tracks the change and raises an event.
    ''' </summary>
    Protected _CourtTypePresentationID As Int32 = 0
    Protected _CourtTypeID As Int32 = 0
    ''' <summary>
    ''' Starts at 0, the value the CaseTypeID column description treats as covering every case type
    ''' of the court type.
    ''' </summary>
    Protected _CaseTypeID As Int32 = 0
    ''' <summary>
    ''' Every Boolean flag starts False in memory, even where its DBColumn attribute lists a default
    ''' of 1. Nothing in this class applies those attribute defaults, so an instance that is never
    ''' assigned or loaded reports False for all of them.
    ''' </summary>
    Protected _General As Boolean = False
    ''' <summary>
    ''' String columns start as String.Empty, not Nothing. Visual Basic treats Nothing as equal to
    ''' an empty string, so assigning Nothing to a still-empty field leaves its setter at the first
    ''' line without error.
    ''' </summary>
    Protected _General_HeaderFormat As String = String.Empty
    Protected _General_Parties As Boolean = False
    Protected _General_PartiesFormat As String = String.Empty
    Protected _General_Events As Boolean = False
    Protected _General_Compliances As Boolean = False
    Protected _General_Charges As Boolean = False
    Protected _General_Dockets As Boolean = False
    Protected _General_ActiveProcess As Boolean = False
    Protected _General_Registry As Boolean = False
    Protected _General_Garnishment As Boolean = False
    Protected _Parties As Boolean = False
    Protected _PartiesHistory As Boolean = False
    Protected _Charges As Boolean = False
    Protected _Dockets As Boolean = False
    Protected _Fees As Boolean = False
    Protected _Bonds As Boolean = False
    Protected _Registry As Boolean = False
    Protected _Garnishment As Boolean = False
    Protected _Tasks As Boolean = False
    Protected _Divorce As Boolean = False
    Protected _Foreclosure As Boolean = False
    Protected _Claimants As Boolean = False
    Protected _Probate As Boolean = False
    Protected _Petitions As Boolean = False
    Protected _Evidence As Boolean = False
    Protected _Motions As Boolean = False
    Protected _Marriage As Boolean = False
    Protected _ActiveProcessFormat As String = String.Empty
    Protected _SentencingFormat As String = String.Empty
    Protected _ChargeDetailsFormat As String = String.Empty
    ''' <summary>
    ''' Declared as Integer while its property uses Int32; they are the same type, so no conversion
    ''' happens between field and property.
    ''' </summary>
    Protected _SentencingPresentationID As Integer = 0
    Protected _Menu_ReSendToTCATS As Boolean = False
    Protected _NewCase_CaseTypeDetailFormat As String = String.Empty
    Protected _NewCase_ShowCaseFees As Boolean = False
    Protected _NewCase_ShowCaseCharges As Boolean = False
    Protected _NewCase_ShowEvents As Boolean = False
    Protected _NewCase_ShowProcessActions As Boolean = False
    Protected _NewCase_ShowAttorneys As Boolean = False
    Protected _CivilDisposition As Boolean = False
    Protected _CaseNotes As Boolean = False
    Protected _PartyImages As Boolean = False
    Protected _ComplexCase As Boolean = False
    ''' <summary>
    ''' Audit columns are ordinary fields here: 0 and Date.MinValue until something assigns or loads
    ''' them, with no automatic stamping in this class.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Date.MinValue
    Protected _LowerTribunal As Boolean = False
    Protected _NewCase_LowerTribunal As Boolean = False
    Protected _CaseAdditionalFields As Boolean = False
    Protected _CourtAppearanceOnChargeGrid As Boolean = False
    Protected _ProsecutorRecommendation As Boolean = False
    Protected _NewCase_ShowOBTS As Boolean = False
    Protected _NewCase_ShowStatusDate As Boolean = False
    Protected _General_Events_AppearanceReason As Boolean = False
    Protected _CaseExports As Boolean = False
    Protected _EFileParcel As Boolean = False
    Protected _ForeclosureParcel As Boolean = False
    Protected _ForeclosureRedemption As Boolean = False
    Protected _ForeclosureCure As Boolean = False
    Protected _NewCase_ShowForeclosure As Boolean = False
    Protected _Emails As Boolean = False
    Protected _Notifications As Boolean = False
    Protected _Programs As Boolean = False
    Protected _SupremeCourtReport As Boolean = False
    Protected _UniformCaseReporting As Boolean = False
    ''' <summary>
    ''' Last column field. Any new column needs its own field, Changed event and DBColumn property
    ''' following the same pattern.
    ''' </summary>
    Protected _ForceCloseCaseOnCivilDispositionTab As Boolean = False

#End Region

#Region " Class Property Declarations"

    ''' <summary>
    ''' Resolves the global object this instance works with. A value passed to the constructor wins;
    ''' otherwise the shared global is returned, so callers never get Nothing here unless
    ''' GlobalsShared itself is Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Reached both when no global was passed and after Dispose has cleared
                ' _GlobalClass, so a disposed instance still answers with the shared global.
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors / Init"
    ''' <summary>
    ''' Constructor for callers that hold a specific database and global object. It stores them only
    ''' when they differ from the shared ones, then runs Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New()

        ' Skipping the shared instance keeps _GlobalClass Nothing in that case. GlobalClass still
        ' returns the same object by falling back to GlobalsShared, so the result is identical
        ' without the instance keeping its own reference to it.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' The inherited _DB_ field is assigned only for a non-shared, non-Nothing database.
        ' Passing Nothing or DataBaseShared leaves _DB_ as the base constructor set it.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

        ' Init runs after _GlobalClass and _DB_ are assigned, so Init, and any override of it in a
        ' derived class, can already see them.
        Init()

    End Sub
    ''' <summary>
    ''' Parameterless constructor, used where no database or global object is given. Nothing is
    ''' stored, so GlobalClass returns GlobalsShared, and Init runs as in the other constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()
    End Sub

    ''' <summary>
    ''' Runs the base Init first and then sets _HasChildTable. Reversing the order would let the
    ''' base Init overwrite the False set here, if it assigns that field.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Records that rows of this table carry no child table for the base class to handle.
        _HasChildTable = False
    End Sub


#End Region

#Region " Parent Collection Objects"

    ''' <summary>
    ''' Typed view of the collection this item belongs to. It is hidden from designers and data
    ''' binding by the attributes so that bound grids do not list it as a column.
    ''' </summary>
    <Browsable(False), _
     ListBindable(False), _
     Bindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTypePresentations() As cCourtTypePresentations
        Get
            ' DirectCast yields Nothing when ParentCollection is Nothing, and throws
            ' InvalidCastException if the parent is some other collection type rather than
            ' cCourtTypePresentations.
            Return DirectCast(Me.ParentCollection, cCourtTypePresentations)
        End Get
    End Property

#End Region

#Region " Class Property Declarations "

#Region " Overridden Unique Object Key Property "

    ''' <summary>
    ''' Overrides the base key property by reading and writing _CourtTypePresentationID directly.
    ''' Unlike the CourtTypePresentationID setter, it skips the equality check, ValueChanged and the
    ''' Changed event, so a key set through ID is not reported to listeners.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _CourtTypePresentationID
        End Get
        Set(ByVal Value As Int32)
            ' No range or uniqueness check: 0, negative or duplicate keys are stored as given.
            _CourtTypePresentationID = Value
        End Set
    End Property

#End Region

#Region " Field Change Events "

    ''' <summary>
    ''' Each event in this region is raised only from its matching property setter. It fires after
    ''' the new value is stored, only when the value actually changed, and only while
    ''' _bSuppressDirty is False. Handlers receive this object as sender and EventArgs.Empty, so
    ''' they must read the property to learn the new value.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtTypePresentationID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypePresentationIDChanged As EventHandler

    <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler

    <Description("Event fired when the value in the ""CaseTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CaseTypeIDChanged As EventHandler

    <Description("Event fired when the value in the ""General"" property changes."), Category("Field Change Events")> _
    Public Event GeneralChanged As EventHandler

    <Description("Event fired when the value in the ""General_HeaderFormat"" property changes."), Category("Field Change Events")> _
    Public Event General_HeaderFormatChanged As EventHandler

    <Description("Event fired when the value in the ""General_Parties"" property changes."), Category("Field Change Events")> _
    Public Event General_PartiesChanged As EventHandler

    <Description("Event fired when the value in the ""General_PartiesFormat"" property changes."), Category("Field Change Events")> _
    Public Event General_PartiesFormatChanged As EventHandler

    <Description("Event fired when the value in the ""General_Events"" property changes."), Category("Field Change Events")> _
    Public Event General_EventsChanged As EventHandler

    <Description("Event fired when the value in the ""General_Compliances"" property changes."), Category("Field Change Events")> _
    Public Event General_CompliancesChanged As EventHandler

    <Description("Event fired when the value in the ""General_Charges"" property changes."), Category("Field Change Events")> _
    Public Event General_ChargesChanged As EventHandler

    <Description("Event fired when the value in the ""General_Dockets"" property changes."), Category("Field Change Events")> _
    Public Event General_DocketsChanged As EventHandler

    <Description("Event fired when the value in the ""General_ActiveProcess"" property changes."), Category("Field Change Events")> _
    Public Event General_ActiveProcessChanged As EventHandler

    <Description("Event fired when the value in the ""General_Registry"" property changes."), Category("Field Change Events")> _
    Public Event General_RegistryChanged As EventHandler

    <Description("Event fired when the value in the ""General_Garnishment"" property changes."), Category("Field Change Events")> _
    Public Event General_GarnishmentChanged As EventHandler

    ''' <summary>
    ''' Events are raised synchronously by RaiseEvent inside the setter, so a handler that throws
    ''' stops the setter after the field has already changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Parties"" property changes."), Category("Field Change Events")> _
    Public Event PartiesChanged As EventHandler

    <Description("Event fired when the value in the ""PartiesHistory"" property changes."), Category("Field Change Events")> _
    Public Event PartiesHistoryChanged As EventHandler

    <Description("Event fired when the value in the ""Charges"" property changes."), Category("Field Change Events")> _
    Public Event ChargesChanged As EventHandler

    <Description("Event fired when the value in the ""Dockets"" property changes."), Category("Field Change Events")> _
    Public Event DocketsChanged As EventHandler

    <Description("Event fired when the value in the ""Fees"" property changes."), Category("Field Change Events")> _
    Public Event FeesChanged As EventHandler

    <Description("Event fired when the value in the ""Bonds"" property changes."), Category("Field Change Events")> _
    Public Event BondsChanged As EventHandler

    <Description("Event fired when the value in the ""Registry"" property changes."), Category("Field Change Events")> _
    Public Event RegistryChanged As EventHandler

    <Description("Event fired when the value in the ""Garnishment"" property changes."), Category("Field Change Events")> _
    Public Event GarnishmentChanged As EventHandler

    <Description("Event fired when the value in the ""Tasks"" property changes."), Category("Field Change Events")> _
    Public Event TasksChanged As EventHandler

    <Description("Event fired when the value in the ""Divorce"" property changes."), Category("Field Change Events")> _
    Public Event DivorceChanged As EventHandler

    <Description("Event fired when the value in the ""Foreclosure"" property changes."), Category("Field Change Events")> _
    Public Event ForeclosureChanged As EventHandler

    <Description("Event fired when the value in the ""Claimants"" property changes."), Category("Field Change Events")> _
    Public Event ClaimantsChanged As EventHandler

    <Description("Event fired when the value in the ""Probate"" property changes."), Category("Field Change Events")> _
    Public Event ProbateChanged As EventHandler

    <Description("Event fired when the value in the ""Petitions"" property changes."), Category("Field Change Events")> _
    Public Event PetitionsChanged As EventHandler

    <Description("Event fired when the value in the ""Evidence"" property changes."), Category("Field Change Events")> _
    Public Event EvidenceChanged As EventHandler

    <Description("Event fired when the value in the ""Motions"" property changes."), Category("Field Change Events")> _
    Public Event MotionsChanged As EventHandler

    <Description("Event fired when the value in the ""Marriage"" property changes."), Category("Field Change Events")> _
    Public Event MarriageChanged As EventHandler

    ''' <summary>
    ''' Events for string columns fire even when trimming leaves the stored text as it was, because
    ''' the setter compares the untrimmed input with the stored value.
    ''' </summary>
    <Description("Event fired when the value in the ""ActiveProcessFormat"" property changes."), Category("Field Change Events")> _
    Public Event ActiveProcessFormatChanged As EventHandler

    <Description("Event fired when the value in the ""SentencingFormat"" property changes."), Category("Field Change Events")> _
    Public Event SentencingFormatChanged As EventHandler

    <Description("Event fired when the value in the ""ChargeDetailsFormat"" property changes."), Category("Field Change Events")> _
    Public Event ChargeDetailsFormatChanged As EventHandler

    <Description("Event fired when the value in the ""SentencingPresentationID"" property changes."), Category("Field Change Events")> _
    Public Event SentencingPresentationIDChanged As EventHandler

    <Description("Event fired when the value in the ""Menu_ReSendToTCATS"" property changes."), Category("Field Change Events")> _
    Public Event Menu_ReSendToTCATSChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_CaseTypeDetailFormat"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_CaseTypeDetailFormatChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowCaseFees"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowCaseFeesChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowCaseCharges"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowCaseChargesChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowEvents"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowEventsChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowProcessActions"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowProcessActionsChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowAttorneys"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowAttorneysChanged As EventHandler

    <Description("Event fired when the value in the ""CivilDisposition"" property changes."), Category("Field Change Events")> _
    Public Event CivilDispositionChanged As EventHandler

    <Description("Event fired when the value in the ""CaseNotes"" property changes."), Category("Field Change Events")> _
    Public Event CaseNotesChanged As EventHandler

    <Description("Event fired when the value in the ""PartyImages"" property changes."), Category("Field Change Events")> _
    Public Event PartyImagesChanged As EventHandler

    <Description("Event fired when the value in the ""ComplexCase"" property changes."), Category("Field Change Events")> _
    Public Event ComplexCaseChanged As EventHandler

    ''' <summary>
    ''' Audit columns raise events like any other column, so listeners are also notified when the
    ''' creation and modification fields are assigned or loaded with _bSuppressDirty False.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <Description("Event fired when the value in the ""LowerTribunal"" property changes."), Category("Field Change Events")> _
    Public Event LowerTribunalChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_LowerTribunal"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_LowerTribunalChanged As EventHandler

    <Description("Event fired when the value in the ""CaseAdditionalFields"" property changes."), Category("Field Change Events")> _
    Public Event CaseAdditionalFieldsChanged As EventHandler

    <Description("Event fired when the value in the ""CourtAppearanceOnChargeGrid"" property changes."), Category("Field Change Events")> _
    Public Event CourtAppearanceOnChargeGridChanged As EventHandler

    <Description("Event fired when the value in the ""ProsecutorRecommendation"" property changes."), Category("Field Change Events")> _
    Public Event ProsecutorRecommendationChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowOBTS"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowOBTSChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowStatusDate"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowStatusDateChanged As EventHandler

    <Description("Event fired when the value in the ""General_Events_AppearanceReason"" property changes."), Category("Field Change Events")> _
    Public Event General_Events_AppearanceReasonChanged As EventHandler

    ''' <summary>
    ''' With no handlers attached, RaiseEvent does nothing, so setters behave the same whether or
    ''' not anything listens.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseExports"" property changes."), Category("Field Change Events")> _
    Public Event CaseExportsChanged As EventHandler

    <Description("Event fired when the value in the ""EFileParcel"" property changes."), Category("Field Change Events")> _
    Public Event EFileParcelChanged As EventHandler

    <Description("Event fired when the value in the ""ForeclosureParcel"" property changes."), Category("Field Change Events")> _
    Public Event ForeclosureParcelChanged As EventHandler

    <Description("Event fired when the value in the ""ForeclosureRedemption"" property changes."), Category("Field Change Events")> _
    Public Event ForeclosureRedemptionChanged As EventHandler

    <Description("Event fired when the value in the ""ForeclosureCure"" property changes."), Category("Field Change Events")> _
    Public Event ForeclosureCureChanged As EventHandler

    <Description("Event fired when the value in the ""NewCase_ShowForeclosure"" property changes."), Category("Field Change Events")> _
    Public Event NewCase_ShowForeclosureChanged As EventHandler

    <Description("Event fired when the value in the ""Emails"" property changes."), Category("Field Change Events")> _
    Public Event EmailsChanged As EventHandler

    <Description("Event fired when the value in the ""Notifications"" property changes."), Category("Field Change Events")> _
    Public Event NotificationsChanged As EventHandler

    <Description("Event fired when the value in the ""Programs"" property changes."), Category("Field Change Events")> _
    Public Event ProgramsChanged As EventHandler

    <Description("Event fired when the value in the ""SupremeCourtReport"" property changes."), Category("Field Change Events")> _
    Public Event SupremeCourtReportChanged As EventHandler

    <Description("Event fired when the value in the ""UniformCaseReporting"" property changes."), Category("Field Change Events")> _
    Public Event UniformCaseReportingChanged As EventHandler

    ''' <summary>
    ''' Last event; it is raised only by the ForceCloseCaseOnCivilDispositionTab setter.
    ''' </summary>
    <Description("Event fired when the value in the ""ForceCloseCaseOnCivilDispositionTab"" property changes."), Category("Field Change Events")> _
    Public Event ForceCloseCaseOnCivilDispositionTabChanged As EventHandler

#End Region

#Region "Column Overridden Properties"

    ''' <summary>
    ''' Change-tracked route to the primary key. Unlike ID, which writes the same field silently,
    ''' this setter reports the old and new key through ValueChanged and raises
    ''' CourtTypePresentationIDChanged. Both read _CourtTypePresentationID, so a key stored through
    ''' ID is seen here at once.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
      Description:="Primary Key id For Court Type Presentation table", MaxLength:=4, DefaultValue:="", _
      NativeType:="int", OBTS:=False, ColumnName:="CourtTypePresentationID")> _
    <Category("Database Fields")> _
    <Description("Primary Key id For Court Type Presentation table")> _
    Public Overridable Property CourtTypePresentationID() As Int32
        Get
            Return _CourtTypePresentationID
        End Get
        Set(ByVal Value As Int32)
            ' The early exit means a repeated assignment, such as setting 5 when the key is
            ' already 5, reaches neither ValueChanged nor the event.
            If _CourtTypePresentationID = Value Then Exit Property
            ' ValueChanged is called while the field still holds the old key, so it gets both
            ' values, for example 0 and 42 when a new record is given key 42.
            ValueChanged("CourtTypePresentationID", _CourtTypePresentationID, Value)
            _CourtTypePresentationID = Value
            ' When _bSuppressDirty is True, ValueChanged has already run and the new value is
            ' already stored; only the Changed event is skipped.
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CourtTypePresentationIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link to the court type. The setter stores any Int32 without checking it against the court
    ''' type table. Setting 3 when the field holds 3 exits at once; any other value goes through
    ''' ValueChanged, the store and CourtTypeIDChanged.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="Link to the Court Type ID (from tblCourtType) that this Presentation information relates to", MaxLength:=4, DefaultValue:="", _
      NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    <Category("Database Fields")> _
    <Description("Link to the Court Type ID (from tblCourtType) that this Presentation information relates to")> _
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Int32)
            If _CourtTypeID = Value Then Exit Property

            ' Runs before the assignment so ValueChanged sees the previous court type ID alongside
            ' the new one.
            ValueChanged("CourtTypeID", _CourtTypeID, Value)
            _CourtTypeID = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' A record never given a CaseTypeID keeps 0, the value its description reserves for all case
    ''' types. Trace: changing 0 to 12 passes 0 and 12 to ValueChanged, stores 12, and raises
    ''' CaseTypeIDChanged unless events are suppressed.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="ID from tblCaseType to which this record is related.  0 if applies to all casetypes within a courttype, ID from tblCaseType if record needs to be specific to a casetype.. ", MaxLength:=4, DefaultValue:="", _
      NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID")> _
    <Category("Database Fields")> _
    <Description("ID from tblCaseType to which this record is related.  0 if applies to all casetypes within a courttype, ID from tblCaseType if record needs to be specific to a casetype.. ")> _
    Public Overridable Property CaseTypeID() As Int32
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal Value As Int32)
            If _CaseTypeID = Value Then Exit Property

            ' The blank line after the early exit changes nothing; the step order matches the
            ' other setters.
            ValueChanged("CaseTypeID", _CaseTypeID, Value)
            _CaseTypeID = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' First of the visibility flags. Like the rest, it starts False in memory although its
    ''' attribute lists 1. Trace: False to True calls ValueChanged("General", False, True), stores
    ''' True and raises GeneralChanged; assigning True again leaves at the first line.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab General Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab General Visible")> _
    Public Overridable Property General() As Boolean
        Get
            Return _General
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean equality is exact, so only a real flip passes this line; each flip produces
            ' exactly one ValueChanged call.
            If _General = Value Then Exit Property
            ValueChanged("General", _General, Value)
            _General = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent GeneralChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' String setters add two steps to the common pattern: a width check against the column's 255
    ''' characters and a Trim before storing. Both the equality test and the width check see the
    ''' untrimmed input, so a value of 250 letters plus 10 trailing spaces, 260 characters in all,
    ''' is rejected even though its trimmed form would fit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="DEFAULT or CIVIL", MaxLength:=255, DefaultValue:="('DEFAULT')", _
      NativeType:="varchar", OBTS:=False, ColumnName:="General_HeaderFormat")> _
    <Category("Database Fields")> _
    <Description("DEFAULT or CIVIL")> _
    Public Overridable Property General_HeaderFormat() As String
        Get
            Return _General_HeaderFormat
        End Get
        Set(ByVal Value As String)
            ' Under Visual Basic string comparison, Nothing equals the empty start value, so
            ' assigning Nothing to an unset field exits here. If the field already holds text,
            ' Nothing passes this test and the Length call below throws NullReferenceException.
            If _General_HeaderFormat = Value Then Exit Property
            ' The exception is thrown before ValueChanged and before the assignment, so a rejected
            ' value leaves the field unchanged and raises no event. GetCurrentMethod supplies the
            ' running setter accessor's name and GetTableName the table name.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("General_HeaderFormat", _General_HeaderFormat, Value)
            ' Only trimmed text is stored, while ValueChanged above received the untrimmed input.
            ' For example, with the field at "DEFAULT" and the input " DEFAULT ", the equality
            ' test fails, ValueChanged runs and the event fires, yet the stored text is still
            ' "DEFAULT".
            _General_HeaderFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_HeaderFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Boolean setters need no width or null check, because a Boolean cannot be Nothing and always
    ''' fits its bit column. Only the equality exit, ValueChanged, the store and the event remain.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Parties on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Parties")> _
    <Category("Database Fields")> _
    <Description("Show Parties on General Screen")> _
    Public Overridable Property General_Parties() As Boolean
        Get
            Return _General_Parties
        End Get
        Set(ByVal Value As Boolean)
            If _General_Parties = Value Then Exit Property
            ValueChanged("General_Parties", _General_Parties, Value)
            _General_Parties = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_PartiesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The width limit here is 50, not 255. A 51-character input raises MaxLengthExceededException
    ''' carrying 50, while exactly 50 characters pass. As with the header format, surrounding spaces
    ''' count toward the limit, and the stored text is trimmed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="If the parties are shown , what is the format DEFAULT or CIVIL", MaxLength:=50, DefaultValue:="('DEFAULT')", _
      NativeType:="varchar", OBTS:=False, ColumnName:="General_PartiesFormat")> _
    <Category("Database Fields")> _
    <Description("If the parties are shown , what is the format DEFAULT or CIVIL")> _
    Public Overridable Property General_PartiesFormat() As String
        Get
            Return _General_PartiesFormat
        End Get
        Set(ByVal Value As String)
            If _General_PartiesFormat = Value Then Exit Property
            ' The limit passed to the exception matches the MaxLength of 50 in the attribute
            ' above; changing one without the other would let the setter and the column
            ' description disagree.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("General_PartiesFormat", _General_PartiesFormat, Value)
            _General_PartiesFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_PartiesFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class ties the general-screen flags to General, so General_Events can be
    ''' True while General is False. Any such dependency has to be applied by the code that reads
    ''' these flags.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Shoe Case Events on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Events")> _
    <Category("Database Fields")> _
    <Description("Shoe Case Events on General Screen")> _
    Public Overridable Property General_Events() As Boolean
        Get
            Return _General_Events
        End Get
        Set(ByVal Value As Boolean)
            If _General_Events = Value Then Exit Property
            ValueChanged("General_Events", _General_Events, Value)
            _General_Events = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_EventsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False in memory while its attribute lists 1, so an instance that is never loaded or
    ''' assigned reports False, not the listed default.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Compliances on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Compliances")> _
    <Category("Database Fields")> _
    <Description("Show Compliances on General Screen")> _
    Public Overridable Property General_Compliances() As Boolean
        Get
            Return _General_Compliances
        End Get
        Set(ByVal Value As Boolean)
            If _General_Compliances = Value Then Exit Property
            ValueChanged("General_Compliances", _General_Compliances, Value)
            _General_Compliances = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_CompliancesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Independent of the Charges flag further down, which has its own field, event and column.
    ''' Changing one raises no event for the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Charges on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Charges")> _
    <Category("Database Fields")> _
    <Description("Show Charges on General Screen")> _
    Public Overridable Property General_Charges() As Boolean
        Get
            Return _General_Charges
        End Get
        Set(ByVal Value As Boolean)
            If _General_Charges = Value Then Exit Property
            ValueChanged("General_Charges", _General_Charges, Value)
            _General_Charges = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_ChargesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Handlers of General_DocketsChanged run after the field already holds the new value, so a
    ''' handler that reads General_Dockets sees the updated state.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Dockets on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Dockets")> _
    <Category("Database Fields")> _
    <Description("Show Dockets on General Screen")> _
    Public Overridable Property General_Dockets() As Boolean
        Get
            Return _General_Dockets
        End Get
        Set(ByVal Value As Boolean)
            If _General_Dockets = Value Then Exit Property
            ValueChanged("General_Dockets", _General_Dockets, Value)
            _General_Dockets = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_DocketsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Separate from ActiveProcessFormat, a string column further down. This flag and that format
    ''' are stored and tracked independently, and neither setter touches the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Active Process on General Screen", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_ActiveProcess")> _
    <Category("Database Fields")> _
    <Description("Show Active Process on General Screen")> _
    Public Overridable Property General_ActiveProcess() As Boolean
        Get
            Return _General_ActiveProcess
        End Get
        Set(ByVal Value As Boolean)
            If _General_ActiveProcess = Value Then Exit Property
            ValueChanged("General_ActiveProcess", _General_ActiveProcess, Value)
            _General_ActiveProcess = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_ActiveProcessChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute lists an empty default text for this column, unlike the 1 or 0 on most flags.
    ''' The in-memory start value is False either way.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Registry on General Screen", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Registry")> _
    <Category("Database Fields")> _
    <Description("Show Registry on General Screen")> _
    Public Overridable Property General_Registry() As Boolean
        Get
            Return _General_Registry
        End Get
        Set(ByVal Value As Boolean)
            If _General_Registry = Value Then Exit Property
            ValueChanged("General_Registry", _General_Registry, Value)
            _General_Registry = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_RegistryChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Follows the Boolean pattern exactly. As with General_Registry, the attribute gives no
    ''' default text, and the field starts False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Garnishment on General Screen", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Garnishment")> _
    <Category("Database Fields")> _
    <Description("Show Garnishment on General Screen")> _
    Public Overridable Property General_Garnishment() As Boolean
        Get
            Return _General_Garnishment
        End Get
        Set(ByVal Value As Boolean)
            If _General_Garnishment = Value Then Exit Property
            ValueChanged("General_Garnishment", _General_Garnishment, Value)
            _General_Garnishment = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_GarnishmentChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Step order matters to listeners: ValueChanged sees the old and new values, then the field
    ''' changes, then the event fires. Assigning before ValueChanged would hand it the new value
    ''' twice.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Parties Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Parties")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Parties Visible")> _
    Public Overridable Property Parties() As Boolean
        Get
            Return _Parties
        End Get
        Set(ByVal Value As Boolean)
            If _Parties = Value Then Exit Property
            ValueChanged("Parties", _Parties, Value)
            _Parties = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent PartiesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' No code ties this to Parties, so PartiesHistory can be True while Parties is False. The
    ''' attribute lists no default text, and the field starts False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Controls displaying the Parties History tab.", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="PartiesHistory")> _
    <Category("Database Fields")> _
    <Description("Controls displaying the Parties History tab.")> _
    Public Overridable Property PartiesHistory() As Boolean
        Get
            Return _PartiesHistory
        End Get
        Set(ByVal Value As Boolean)
            If _PartiesHistory = Value Then Exit Property
            ValueChanged("PartiesHistory", _PartiesHistory, Value)
            _PartiesHistory = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent PartiesHistoryChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Because of the early exit, toggling True, False, True from an initial True produces two
    ''' ValueChanged calls and two ChargesChanged events, one per real change.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Charges Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Charges")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Charges Visible")> _
    Public Overridable Property Charges() As Boolean
        Get
            Return _Charges
        End Get
        Set(ByVal Value As Boolean)
            If _Charges = Value Then Exit Property
            ValueChanged("Charges", _Charges, Value)
            _Charges = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ChargesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' With _bSuppressDirty True, a change from False to True still reaches ValueChanged and the
    ''' field, but DocketsChanged is not raised, so listeners that rely only on that event miss the
    ''' change.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Dockets Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Dockets")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Dockets Visible")> _
    Public Overridable Property Dockets() As Boolean
        Get
            Return _Dockets
        End Get
        Set(ByVal Value As Boolean)
            If _Dockets = Value Then Exit Property
            ValueChanged("Dockets", _Dockets, Value)
            _Dockets = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent DocketsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Separate from NewCase_ShowCaseFees, which has its own field and event; setting one leaves
    ''' the other as it was.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Fees Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Fees")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Fees Visible")> _
    Public Overridable Property Fees() As Boolean
        Get
            Return _Fees
        End Get
        Set(ByVal Value As Boolean)
            If _Fees = Value Then Exit Property
            ValueChanged("Fees", _Fees, Value)
            _Fees = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent FeesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False, although the attribute lists 1. The setter follows the common Boolean pattern
    ''' with no other side effects.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Bonds Visible", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Bonds")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Bonds Visible")> _
    Public Overridable Property Bonds() As Boolean
        Get
            Return _Bonds
        End Get
        Set(ByVal Value As Boolean)
            If _Bonds = Value Then Exit Property
            ValueChanged("Bonds", _Bonds, Value)
            _Bonds = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent BondsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default here is 0, matching the False start in memory, unlike the flags whose
    ''' attribute lists 1.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Registry Visible", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Registry")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Registry Visible")> _
    Public Overridable Property Registry() As Boolean
        Get
            Return _Registry
        End Get
        Set(ByVal Value As Boolean)
            If _Registry = Value Then Exit Property
            ValueChanged("Registry", _Registry, Value)
            _Registry = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent RegistryChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute lists no default text. The field starts False and changes only through this
    ''' setter or direct writes to the protected field.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Case Information Tab Garnishment Visible", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Garnishment")> _
    <Category("Database Fields")> _
    <Description("Case Information Tab Garnishment Visible")> _
    Public Overridable Property Garnishment() As Boolean
        Get
            Return _Garnishment
        End Get
        Set(ByVal Value As Boolean)
            ' A derived class writing _Garnishment directly bypasses this check, ValueChanged and
            ' the event; only assignments through the property are tracked.
            If _Garnishment = Value Then Exit Property
            ValueChanged("Garnishment", _Garnishment, Value)
            _Garnishment = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent GarnishmentChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value. A change raises TasksChanged
    ''' unless suppressed.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Case Tasks Tab on Case Information Screen", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Tasks")> _
    <Category("Database Fields")> _
    <Description("Show Case Tasks Tab on Case Information Screen")> _
    Public Overridable Property Tasks() As Boolean
        Get
            Return _Tasks
        End Get
        Set(ByVal Value As Boolean)
            If _Tasks = Value Then Exit Property
            ValueChanged("Tasks", _Tasks, Value)
            _Tasks = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent TasksChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Independent of Marriage and of the disposition flags; no setter here changes any other
    ''' column.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Divorce Tab on Case Information Screen", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Divorce")> _
    <Category("Database Fields")> _
    <Description("Show Divorce Tab on Case Information Screen")> _
    Public Overridable Property Divorce() As Boolean
        Get
            Return _Divorce
        End Get
        Set(ByVal Value As Boolean)
            If _Divorce = Value Then Exit Property
            ValueChanged("Divorce", _Divorce, Value)
            _Divorce = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent DivorceChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' One of several foreclosure flags, alongside ForeclosureParcel, ForeclosureRedemption,
    ''' ForeclosureCure and NewCase_ShowForeclosure. The class keeps each as an independent column
    ''' and never sets one from another.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Foreclosure Fields on Case Disposition Tab", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Foreclosure")> _
    <Category("Database Fields")> _
    <Description("Show Foreclosure Fields on Case Disposition Tab")> _
    Public Overridable Property Foreclosure() As Boolean
        Get
            Return _Foreclosure
        End Get
        Set(ByVal Value As Boolean)
            If _Foreclosure = Value Then Exit Property
            ValueChanged("Foreclosure", _Foreclosure, Value)
            _Foreclosure = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ForeclosureChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute lists no default text. The field starts False, and the common Boolean pattern
    ''' applies.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Claimant Fields on Disposition Tab", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Claimants")> _
    <Category("Database Fields")> _
    <Description("Show Claimant Fields on Disposition Tab")> _
    Public Overridable Property Claimants() As Boolean
        Get
            Return _Claimants
        End Get
        Set(ByVal Value As Boolean)
            If _Claimants = Value Then Exit Property
            ValueChanged("Claimants", _Claimants, Value)
            _Claimants = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ClaimantsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The setter does not look at the case type, so the flag can be set for any court or case type
    ''' this record links to.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show probate fields on disposition tab (Driving/Voting privileges revoked/restored)", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Probate")> _
    <Category("Database Fields")> _
    <Description("Show probate fields on disposition tab (Driving/Voting privileges revoked/restored)")> _
    Public Overridable Property Probate() As Boolean
        Get
            Return _Probate
        End Get
        Set(ByVal Value As Boolean)
            If _Probate = Value Then Exit Property
            ValueChanged("Probate", _Probate, Value)
            _Probate = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ProbateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False with no attribute default text. Each real change raises PetitionsChanged once.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Case Petitions Tab", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Petitions")> _
    <Category("Database Fields")> _
    <Description("Show Case Petitions Tab")> _
    Public Overridable Property Petitions() As Boolean
        Get
            Return _Petitions
        End Get
        Set(ByVal Value As Boolean)
            If _Petitions = Value Then Exit Property
            ValueChanged("Petitions", _Petitions, Value)
            _Petitions = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent PetitionsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False in memory although the attribute lists 1, so a fresh instance reports the
    ''' evidence flag as off until it is set or loaded.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not the evidence tab should be visible.", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Evidence")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the evidence tab should be visible.")> _
    Public Overridable Property Evidence() As Boolean
        Get
            Return _Evidence
        End Get
        Set(ByVal Value As Boolean)
            If _Evidence = Value Then Exit Property
            ValueChanged("Evidence", _Evidence, Value)
            _Evidence = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent EvidenceChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean pattern. The attribute gives no default text.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not the motions tab should be visible.", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Motions")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the motions tab should be visible.")> _
    Public Overridable Property Motions() As Boolean
        Get
            Return _Motions
        End Get
        Set(ByVal Value As Boolean)
            If _Motions = Value Then Exit Property
            ValueChanged("Motions", _Motions, Value)
            _Motions = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent MotionsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not the marriage tab should be visible.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Marriage")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the marriage tab should be visible.")> _
    Public Overridable Property Marriage() As Boolean
        Get
            Return _Marriage
        End Get
        Set(ByVal Value As Boolean)
            If _Marriage = Value Then Exit Property
            ValueChanged("Marriage", _Marriage, Value)
            _Marriage = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent MarriageChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' String column with an empty attribute default. Because Trim runs before storing, an input of
    ''' only spaces, such as three spaces, passes the equality test against an empty field, calls
    ''' ValueChanged, raises the event, and is stored as empty text.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="Format for the Active Process Screen.", MaxLength:=255, DefaultValue:="", _
      NativeType:="varchar", OBTS:=False, ColumnName:="ActiveProcessFormat")> _
    <Category("Database Fields")> _
    <Description("Format for the Active Process Screen.")> _
    Public Overridable Property ActiveProcessFormat() As String
        Get
            Return _ActiveProcessFormat
        End Get
        Set(ByVal Value As String)
            If _ActiveProcessFormat = Value Then Exit Property
            ' Rejected lengths are counted before trimming, as in every string setter here.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("ActiveProcessFormat", _ActiveProcessFormat, Value)
            _ActiveProcessFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ActiveProcessFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Free text limited to 255 characters. The setter does not check it against the names listed
    ''' in the description, so any text within the width, in any letter case, is stored after
    ''' trimming.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="Sentencing format for the charges screen.  Criminal, Juvenile, Traffic, Muni", MaxLength:=255, DefaultValue:="('Criminal')", _
      NativeType:="varchar", OBTS:=False, ColumnName:="SentencingFormat")> _
    <Category("Database Fields")> _
    <Description("Sentencing format for the charges screen.  Criminal, Juvenile, Traffic, Muni")> _
    Public Overridable Property SentencingFormat() As String
        Get
            Return _SentencingFormat
        End Get
        Set(ByVal Value As String)
            ' The comparison uses Visual Basic's default string equality, so "Criminal" and
            ' "CRIMINAL" count as different values here and trigger ValueChanged and the event.
            If _SentencingFormat = Value Then Exit Property
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("SentencingFormat", _SentencingFormat, Value)
            _SentencingFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent SentencingFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Same 255-character width and trim rules as the other format strings. The attribute lists no
    ''' default text, and the field starts empty.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="Charge Details format for the charges screen. Muni can override this now.", MaxLength:=255, DefaultValue:="", _
      NativeType:="varchar", OBTS:=False, ColumnName:="ChargeDetailsFormat")> _
    <Category("Database Fields")> _
    <Description("Charge Details format for the charges screen. Muni can override this now.")> _
    Public Overridable Property ChargeDetailsFormat() As String
        Get
            Return _ChargeDetailsFormat
        End Get
        Set(ByVal Value As String)
            If _ChargeDetailsFormat = Value Then Exit Property
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("ChargeDetailsFormat", _ChargeDetailsFormat, Value)
            _ChargeDetailsFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ChargeDetailsFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link by ID with no lookup. It starts at 0, and the setter accepts any Int32, including
    ''' negatives.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="ID from tblSentencingPresentation of the record from said table to use in displaying sentencing to the user for this court type presentation.", MaxLength:=4, DefaultValue:="", _
      NativeType:="int", OBTS:=False, ColumnName:="SentencingPresentationID")> _
    <Category("Database Fields")> _
    <Description("ID from tblSentencingPresentation of the record from said table to use in displaying sentencing to the user for this court type presentation.")> _
    Public Overridable Property SentencingPresentationID() As Int32
        Get
            Return _SentencingPresentationID
        End Get
        Set(ByVal Value As Int32)
            ' Exiting on an equal ID avoids reporting a change when the same sentencing
            ' presentation is assigned again.
            If _SentencingPresentationID = Value Then Exit Property

            ValueChanged("SentencingPresentationID", _SentencingPresentationID, Value)
            _SentencingPresentationID = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent SentencingPresentationIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Menu flag that starts False in memory although its attribute lists 1. The setter follows the
    ''' common Boolean pattern.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show ReSend to TCATS menu option", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Menu_ReSendToTCATS")> _
    <Category("Database Fields")> _
    <Description("Show ReSend to TCATS menu option")> _
    Public Overridable Property Menu_ReSendToTCATS() As Boolean
        Get
            Return _Menu_ReSendToTCATS
        End Get
        Set(ByVal Value As Boolean)
            If _Menu_ReSendToTCATS = Value Then Exit Property
            ValueChanged("Menu_ReSendToTCATS", _Menu_ReSendToTCATS, Value)
            _Menu_ReSendToTCATS = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent Menu_ReSendToTCATSChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Width limit of 50, as for General_PartiesFormat. The setter does not restrict the text to
    ''' the names in the description, so any text within the width is stored trimmed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="Format to show on the new case wizard. CRIMINAL or CIVIL", MaxLength:=50, DefaultValue:="('CRIMINAL')", _
      NativeType:="varchar", OBTS:=False, ColumnName:="NewCase_CaseTypeDetailFormat")> _
    <Category("Database Fields")> _
    <Description("Format to show on the new case wizard. CRIMINAL or CIVIL")> _
    Public Overridable Property NewCase_CaseTypeDetailFormat() As String
        Get
            Return _NewCase_CaseTypeDetailFormat
        End Get
        Set(ByVal Value As String)
            If _NewCase_CaseTypeDetailFormat = Value Then Exit Property
            ' Exactly 50 characters pass and 51 throw, counting any leading or trailing spaces.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("NewCase_CaseTypeDetailFormat", _NewCase_CaseTypeDetailFormat, Value)
            _NewCase_CaseTypeDetailFormat = Value.Trim
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_CaseTypeDetailFormatChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False although the attribute lists 1. It is separate from the Fees flag, and changing
    ''' one raises no event for the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the fees screen on case creation", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowCaseFees")> _
    <Category("Database Fields")> _
    <Description("Show the fees screen on case creation")> _
    Public Overridable Property NewCase_ShowCaseFees() As Boolean
        Get
            Return _NewCase_ShowCaseFees
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowCaseFees = Value Then Exit Property
            ValueChanged("NewCase_ShowCaseFees", _NewCase_ShowCaseFees, Value)
            _NewCase_ShowCaseFees = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowCaseFeesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False although the attribute lists 1. It is independent of both Charges and
    ''' General_Charges.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the charges screen on case creation", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowCaseCharges")> _
    <Category("Database Fields")> _
    <Description("Show the charges screen on case creation")> _
    Public Overridable Property NewCase_ShowCaseCharges() As Boolean
        Get
            Return _NewCase_ShowCaseCharges
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowCaseCharges = Value Then Exit Property
            ValueChanged("NewCase_ShowCaseCharges", _NewCase_ShowCaseCharges, Value)
            _NewCase_ShowCaseCharges = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowCaseChargesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the events screen on case creation", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowEvents")> _
    <Category("Database Fields")> _
    <Description("Show the events screen on case creation")> _
    Public Overridable Property NewCase_ShowEvents() As Boolean
        Get
            Return _NewCase_ShowEvents
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowEvents = Value Then Exit Property
            ValueChanged("NewCase_ShowEvents", _NewCase_ShowEvents, Value)
            _NewCase_ShowEvents = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowEventsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean pattern. The attribute default of 0 matches the start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the process action screen on case creation", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowProcessActions")> _
    <Category("Database Fields")> _
    <Description("Show the process action screen on case creation")> _
    Public Overridable Property NewCase_ShowProcessActions() As Boolean
        Get
            Return _NewCase_ShowProcessActions
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowProcessActions = Value Then Exit Property
            ValueChanged("NewCase_ShowProcessActions", _NewCase_ShowProcessActions, Value)
            _NewCase_ShowProcessActions = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowProcessActionsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False, as its attribute default of 0 also records.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the Attorneys on case creation", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowAttorneys")> _
    <Category("Database Fields")> _
    <Description("Show the Attorneys on case creation")> _
    Public Overridable Property NewCase_ShowAttorneys() As Boolean
        Get
            Return _NewCase_ShowAttorneys
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowAttorneys = Value Then Exit Property
            ValueChanged("NewCase_ShowAttorneys", _NewCase_ShowAttorneys, Value)
            _NewCase_ShowAttorneys = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowAttorneysChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Independent of ForceCloseCaseOnCivilDispositionTab; setting this flag False leaves that flag
    ''' as it was.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Civil Disposition Tab on Case Information Screen", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="CivilDisposition")> _
    <Category("Database Fields")> _
    <Description("Show Civil Disposition Tab on Case Information Screen")> _
    Public Overridable Property CivilDisposition() As Boolean
        Get
            Return _CivilDisposition
        End Get
        Set(ByVal Value As Boolean)
            If _CivilDisposition = Value Then Exit Property
            ValueChanged("CivilDisposition", _CivilDisposition, Value)
            _CivilDisposition = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CivilDispositionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start. Each real change raises CaseNotesChanged
    ''' once unless suppressed.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Case Notes Tab on Case Information Screen", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="CaseNotes")> _
    <Category("Database Fields")> _
    <Description("Show Case Notes Tab on Case Information Screen")> _
    Public Overridable Property CaseNotes() As Boolean
        Get
            Return _CaseNotes
        End Get
        Set(ByVal Value As Boolean)
            If _CaseNotes = Value Then Exit Property
            ValueChanged("CaseNotes", _CaseNotes, Value)
            _CaseNotes = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CaseNotesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no default text. The field starts False and is independent of the
    ''' Parties flag.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Setting to show party images within the case details parties tab", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="PartyImages")> _
    <Category("Database Fields")> _
    <Description("Setting to show party images within the case details parties tab")> _
    Public Overridable Property PartyImages() As Boolean
        Get
            Return _PartyImages
        End Get
        Set(ByVal Value As Boolean)
            If _PartyImages = Value Then Exit Property
            ValueChanged("PartyImages", _PartyImages, Value)
            _PartyImages = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent PartyImagesChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not the complex case date field should be displayed.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ComplexCase")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the complex case date field should be displayed.")> _
    Public Overridable Property ComplexCase() As Boolean
        Get
            Return _ComplexCase
        End Get
        Set(ByVal Value As Boolean)
            If _ComplexCase = Value Then Exit Property
            ValueChanged("ComplexCase", _ComplexCase, Value)
            _ComplexCase = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ComplexCaseChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Audit column set like any other property. Nothing in this class fills it, so it stays 0
    ''' until assigned or loaded, and any Int32 is accepted.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", _
      NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Setting the same user ID again exits here, so re-stamping an unchanged creator
            ' produces no ValueChanged call or event.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts at Date.MinValue. The DateTime equality test compares ticks and ignores Kind, so
    ''' assigning the same instant with a different Kind exits at the first line.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
      Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", _
      NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Like CreateByUserID, it is filled only by assignment or loading, never by this class, and
    ''' starts at 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", _
      NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' A second assignment of the identical time exits at the first step, so only a different
    ''' timestamp reaches ValueChanged and raises ModifyDateChanged.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
      Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", _
      NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Equality is exact to the tick, so two times that differ by a fraction of a
            ' millisecond still count as a change.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start. It is independent of
    ''' NewCase_LowerTribunal.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Indicates if the Lower Tribunal Case Number should be shown in the header of the General tab.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="LowerTribunal")> _
    <Category("Database Fields")> _
    <Description("Indicates if the Lower Tribunal Case Number should be shown in the header of the General tab.")> _
    Public Overridable Property LowerTribunal() As Boolean
        Get
            Return _LowerTribunal
        End Get
        Set(ByVal Value As Boolean)
            If _LowerTribunal = Value Then Exit Property
            ValueChanged("LowerTribunal", _LowerTribunal, Value)
            _LowerTribunal = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent LowerTribunalChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Separate from LowerTribunal; each has its own field and event, and setting one leaves the
    ''' other unchanged.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Indicates if the Lower Tribunal Case Number should be shown when creating a new case.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_LowerTribunal")> _
    <Category("Database Fields")> _
    <Description("Indicates if the Lower Tribunal Case Number should be shown when creating a new case.")> _
    Public Overridable Property NewCase_LowerTribunal() As Boolean
        Get
            Return _NewCase_LowerTribunal
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_LowerTribunal = Value Then Exit Property
            ValueChanged("NewCase_LowerTribunal", _NewCase_LowerTribunal, Value)
            _NewCase_LowerTribunal = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_LowerTribunalChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Indicates if case additional fields should be available for a court type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="CaseAdditionalFields")> _
    <Category("Database Fields")> _
    <Description("Indicates if case additional fields should be available for a court type.")> _
    Public Overridable Property CaseAdditionalFields() As Boolean
        Get
            Return _CaseAdditionalFields
        End Get
        Set(ByVal Value As Boolean)
            If _CaseAdditionalFields = Value Then Exit Property
            ValueChanged("CaseAdditionalFields", _CaseAdditionalFields, Value)
            _CaseAdditionalFields = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CaseAdditionalFieldsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False. The setter stores the flag only; it does not alter any charge data.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Indicates if the Court Appearance column should show on the charges tab.  If True, then the column will show and indicate if a charge requires a mandatory court appearance.  If False, then the column will not be displayed on the charges screen.  This will primarily be used for civil traffic infraction cases.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="CourtAppearanceOnChargeGrid")> _
    <Category("Database Fields")> _
    <Description("Indicates if the Court Appearance column should show on the charges tab.  If True, then the column will show and indicate if a charge requires a mandatory court appearance.  If False, then the column will not be displayed on the charges screen.  This will primarily be used for civil traffic infraction cases.")> _
    Public Overridable Property CourtAppearanceOnChargeGrid() As Boolean
        Get
            Return _CourtAppearanceOnChargeGrid
        End Get
        Set(ByVal Value As Boolean)
            If _CourtAppearanceOnChargeGrid = Value Then Exit Property
            ValueChanged("CourtAppearanceOnChargeGrid", _CourtAppearanceOnChargeGrid, Value)
            _CourtAppearanceOnChargeGrid = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CourtAppearanceOnChargeGridChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not to show the prosecutor recommendations tab in the charge details. ", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ProsecutorRecommendation")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not to show the prosecutor recommendations tab in the charge details. ")> _
    Public Overridable Property ProsecutorRecommendation() As Boolean
        Get
            Return _ProsecutorRecommendation
        End Get
        Set(ByVal Value As Boolean)
            If _ProsecutorRecommendation = Value Then Exit Property
            ValueChanged("ProsecutorRecommendation", _ProsecutorRecommendation, Value)
            _ProsecutorRecommendation = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ProsecutorRecommendationChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False in memory although the attribute lists 1. The attribute's OBTS argument is
    ''' False here, as on every column, and does not depend on the value this flag holds.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="flag to indicate whether or not the OBTS field should be displayed in the charge grid in frmnewcase.", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowOBTS")> _
    <Category("Database Fields")> _
    <Description("flag to indicate whether or not the OBTS field should be displayed in the charge grid in frmnewcase.")> _
    Public Overridable Property NewCase_ShowOBTS() As Boolean
        Get
            Return _NewCase_ShowOBTS
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowOBTS = Value Then Exit Property
            ValueChanged("NewCase_ShowOBTS", _NewCase_ShowOBTS, Value)
            _NewCase_ShowOBTS = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowOBTSChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Starts False in memory although the attribute lists 1. It follows the same pattern as
    ''' NewCase_ShowOBTS.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="flag to indicate whether or not the Status Date field should be displayed in the charge grid in frmnewcase.", MaxLength:=1, DefaultValue:="((1))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowStatusDate")> _
    <Category("Database Fields")> _
    <Description("flag to indicate whether or not the Status Date field should be displayed in the charge grid in frmnewcase.")> _
    Public Overridable Property NewCase_ShowStatusDate() As Boolean
        Get
            Return _NewCase_ShowStatusDate
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowStatusDate = Value Then Exit Property
            ValueChanged("NewCase_ShowStatusDate", _NewCase_ShowStatusDate, Value)
            _NewCase_ShowStatusDate = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowStatusDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no default text. This flag is independent of General_Events, so it can
    ''' be True while that flag is False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not to display the AppearanceReason Column in the general screen caseevents grid.", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="General_Events_AppearanceReason")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not to display the AppearanceReason Column in the general screen caseevents grid.")> _
    Public Overridable Property General_Events_AppearanceReason() As Boolean
        Get
            Return _General_Events_AppearanceReason
        End Get
        Set(ByVal Value As Boolean)
            If _General_Events_AppearanceReason = Value Then Exit Property
            ValueChanged("General_Events_AppearanceReason", _General_Events_AppearanceReason, Value)
            _General_Events_AppearanceReason = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent General_Events_AppearanceReasonChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show Case Exports Tab on Case Information Screen", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="CaseExports")> _
    <Category("Database Fields")> _
    <Description("Show Case Exports Tab on Case Information Screen")> _
    Public Overridable Property CaseExports() As Boolean
        Get
            Return _CaseExports
        End Get
        Set(ByVal Value As Boolean)
            If _CaseExports = Value Then Exit Property
            ValueChanged("CaseExports", _CaseExports, Value)
            _CaseExports = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent CaseExportsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The Obsolete attribute causes a build-time warning wherever other code uses this property.
    ''' At run time the getter and setter behave like every other flag.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="EFileParcel")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property EFileParcel() As Boolean
        Get
            Return _EFileParcel
        End Get
        Set(ByVal Value As Boolean)
            If _EFileParcel = Value Then Exit Property
            ValueChanged("EFileParcel", _EFileParcel, Value)
            _EFileParcel = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent EFileParcelChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' First of the three foreclosure tab flags. Each has its own field and event, and no setter
    ''' changes another.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Foreclosure Parcel tab for the related Court Type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ForeclosureParcel")> _
    <Category("Database Fields")> _
    <Description("Enable the Foreclosure Parcel tab for the related Court Type.")> _
    Public Overridable Property ForeclosureParcel() As Boolean
        Get
            Return _ForeclosureParcel
        End Get
        Set(ByVal Value As Boolean)
            If _ForeclosureParcel = Value Then Exit Property
            ValueChanged("ForeclosureParcel", _ForeclosureParcel, Value)
            _ForeclosureParcel = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ForeclosureParcelChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start. This flag is independent of
    ''' ForeclosureParcel.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Foreclosure Redemption tab for the related Court Type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ForeclosureRedemption")> _
    <Category("Database Fields")> _
    <Description("Enable the Foreclosure Redemption tab for the related Court Type.")> _
    Public Overridable Property ForeclosureRedemption() As Boolean
        Get
            Return _ForeclosureRedemption
        End Get
        Set(ByVal Value As Boolean)
            If _ForeclosureRedemption = Value Then Exit Property
            ValueChanged("ForeclosureRedemption", _ForeclosureRedemption, Value)
            _ForeclosureRedemption = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ForeclosureRedemptionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Foreclosure Cure tab for the related Court Type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ForeclosureCure")> _
    <Category("Database Fields")> _
    <Description("Enable the Foreclosure Cure tab for the related Court Type.")> _
    Public Overridable Property ForeclosureCure() As Boolean
        Get
            Return _ForeclosureCure
        End Get
        Set(ByVal Value As Boolean)
            If _ForeclosureCure = Value Then Exit Property
            ValueChanged("ForeclosureCure", _ForeclosureCure, Value)
            _ForeclosureCure = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ForeclosureCureChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The new-case counterpart of Foreclosure; the two are separate columns with separate events.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Show the foreclosure screen during new case initiation.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="NewCase_ShowForeclosure")> _
    <Category("Database Fields")> _
    <Description("Show the foreclosure screen during new case initiation.")> _
    Public Overridable Property NewCase_ShowForeclosure() As Boolean
        Get
            Return _NewCase_ShowForeclosure
        End Get
        Set(ByVal Value As Boolean)
            If _NewCase_ShowForeclosure = Value Then Exit Property
            ValueChanged("NewCase_ShowForeclosure", _NewCase_ShowForeclosure, Value)
            _NewCase_ShowForeclosure = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NewCase_ShowForeclosureChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Emails tab for the related Court Type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Emails")> _
    <Category("Database Fields")> _
    <Description("Enable the Emails tab for the related Court Type.")> _
    Public Overridable Property Emails() As Boolean
        Get
            Return _Emails
        End Get
        Set(ByVal Value As Boolean)
            If _Emails = Value Then Exit Property
            ValueChanged("Emails", _Emails, Value)
            _Emails = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent EmailsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute default of 0 matches the False start value. This flag is independent of
    ''' Emails.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Notifications tab for the related Court Type.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="Notifications")> _
    <Category("Database Fields")> _
    <Description("Enable the Notifications tab for the related Court Type.")> _
    Public Overridable Property Notifications() As Boolean
        Get
            Return _Notifications
        End Get
        Set(ByVal Value As Boolean)
            If _Notifications = Value Then Exit Property
            ValueChanged("Notifications", _Notifications, Value)
            _Notifications = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent NotificationsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no default text. The field starts False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Programs tab for the related Court Type.", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="Programs")> _
    <Category("Database Fields")> _
    <Description("Enable the Programs tab for the related Court Type.")> _
    Public Overridable Property Programs() As Boolean
        Get
            Return _Programs
        End Get
        Set(ByVal Value As Boolean)
            If _Programs = Value Then Exit Property
            ValueChanged("Programs", _Programs, Value)
            _Programs = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ProgramsChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no default text. The field starts False, and the common Boolean pattern
    ''' applies.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Supreme Court Report tab for the related Court Type.", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="SupremeCourtReport")> _
    <Category("Database Fields")> _
    <Description("Enable the Supreme Court Report tab for the related Court Type.")> _
    Public Overridable Property SupremeCourtReport() As Boolean
        Get
            Return _SupremeCourtReport
        End Get
        Set(ByVal Value As Boolean)
            If _SupremeCourtReport = Value Then Exit Property
            ValueChanged("SupremeCourtReport", _SupremeCourtReport, Value)
            _SupremeCourtReport = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent SupremeCourtReportChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no default text. Each real change raises UniformCaseReportingChanged
    ''' once unless suppressed.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Enable the Uniform Case Reporting Tab for the related Court Type", MaxLength:=1, DefaultValue:="", _
      NativeType:="bit", OBTS:=False, ColumnName:="UniformCaseReporting")> _
    <Category("Database Fields")> _
    <Description("Enable the Uniform Case Reporting Tab for the related Court Type")> _
    Public Overridable Property UniformCaseReporting() As Boolean
        Get
            Return _UniformCaseReporting
        End Get
        Set(ByVal Value As Boolean)
            If _UniformCaseReporting = Value Then Exit Property
            ValueChanged("UniformCaseReporting", _UniformCaseReporting, Value)
            _UniformCaseReporting = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent UniformCaseReportingChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag; no case is closed here. Any closing happens in code that
    ''' reads this value, and it can be True while CivilDisposition is False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="Flag to indicate whether or not the case should be closed on the civil dispostion tab.", MaxLength:=1, DefaultValue:="((0))", _
      NativeType:="bit", OBTS:=False, ColumnName:="ForceCloseCaseOnCivilDispositionTab")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not the case should be closed on the civil dispostion tab.")> _
    Public Overridable Property ForceCloseCaseOnCivilDispositionTab() As Boolean
        Get
            Return _ForceCloseCaseOnCivilDispositionTab
        End Get
        Set(ByVal Value As Boolean)
            If _ForceCloseCaseOnCivilDispositionTab = Value Then Exit Property
            ValueChanged("ForceCloseCaseOnCivilDispositionTab", _ForceCloseCaseOnCivilDispositionTab, Value)
            _ForceCloseCaseOnCivilDispositionTab = Value
            If _bSuppressDirty = True Then Exit Property
            RaiseEvent ForceCloseCaseOnCivilDispositionTabChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#End Region

#Region " System.ComponentModel.IComponent IDisposable "

    ''' <summary>
    ''' Cleanup runs the base Dispose first and then drops the per-instance global reference. After
    ''' disposal, GlobalClass falls back to GlobalsShared instead of returning the disposed object's
    ''' own global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)
        ' Cleared whatever the disposing argument is, so even a call with disposing False releases
        ' the reference.
        _GlobalClass = Nothing

    End Sub

#End Region

End Class
