' Holds the narrative text, violation flags, image paths, GPS text and second-officer columns of a
' citation import record as overridable properties, each tagged with a DBColumn attribute giving
' its column name, type and length. Every text setter follows one sequence: return early when the
' new value equals the stored one, turn Nothing into an empty string, throw
' MaxLengthExceededException when a limited column would be exceeded, call ValueChanged with the
' old and new values, store the trimmed value, and raise that property's Changed event unless
' _bSuppressDirty is True. Boolean setters use the same sequence without the Nothing, length and
' trim steps. Because every check runs before ValueChanged and the assignment, a rejected value
' leaves the object unchanged.
Imports System.Data.OleDb
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem



#Region "Property MiscField"
    ''' <summary>
    ''' Like every String backing field here, _Misc has no initializer and holds Nothing until the
    ''' setter or a loader assigns it, so the getter can return Nothing rather than an empty string.
    ''' </summary>
    Private _Misc As String
    ''' <summary>
    ''' The Category and Description attributes come from System.ComponentModel and group this
    ''' property under "Database Fields" with its caption in a PropertyGrid; they play no part in
    ''' the setter's checks.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Misc", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Misc")> _
    <Category("Database Fields"), Description("Misc")>
    Public Overridable Property Misc() As String
        Get
            Return _Misc
        End Get
        Set(ByVal Value As String)
            ' The Visual Basic = operator treats Nothing and "" as equal, so assigning "" or
            ' Nothing while _Misc is still Nothing exits here and the field stays Nothing. The
            ' comparison uses the untrimmed input: with "ABC" stored, assigning "ABC  " is not
            ' equal, so ValueChanged runs and MiscChanged fires even though the stored text
            ' remains "ABC".
            If _Misc = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' The limit is checked on the untrimmed input, so surrounding spaces count. A
            ' 95-character code followed by 10 spaces has length 105 and throws, even though
            ' the trimmed 95 characters would fit. Keep this number in step with MaxLength in
            ' the DBColumn attribute above. Inside a setter GetCurrentMethod reports the
            ' accessor name, "set_Misc", not "Misc". A Nothing value that differs from the
            ' stored one is measured here as an empty string.
            If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' ValueChanged runs before the assignment, so _Misc still holds the old value when it
            ' is passed in. It receives the untrimmed input rather than what gets stored, and it
            ' is called whether or not _bSuppressDirty is set.
            ValueChanged("Misc", _Misc, Value)
            ' Trim removes only leading and trailing whitespace, so "  A B  " is stored as "A B".
            ' A read straight after a write can therefore differ from the assigned text.
            _Misc = Value.Trim
            ' Only this event depends on _bSuppressDirty; when the flag is True the value is still
            ' stored and ValueChanged has already run.
            If _bSuppressDirty = False Then RaiseEvent MiscChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property CaseFactsField"
    Private _CaseFacts As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case Facts", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseFacts")> _
    <Category("Database Fields"), Description("Case Facts")>
    Public Overridable Property CaseFacts() As String
        Get
            Return _CaseFacts
        End Get
        Set(ByVal Value As String)
            If _CaseFacts = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' MaxLength -1 marks an unlimited column, so this setter has no length check. A
            ' differing Nothing gets past the comparison as an empty string, is passed to
            ' ValueChanged as such, and clears the text.
            ValueChanged("CaseFacts", _CaseFacts, Value)
            ' String.Trim treats line breaks as whitespace, so a trailing newline after the facts
            ' is dropped while blank lines inside the text are kept.
            _CaseFacts = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CaseFactsChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property OfficerNotesField"
    Private _OfficerNotes As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Officer Notes", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerNotes")> _
    <Category("Database Fields"), Description("Officer Notes")>
    Public Overridable Property OfficerNotes() As String
        Get
            Return _OfficerNotes
        End Get
        Set(ByVal Value As String)
            ' Same early exit as the other text setters: an equal value, or Nothing against an
            ' empty or unset field, leaves the notes and notifications untouched.
            If _OfficerNotes = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ValueChanged("OfficerNotes", _OfficerNotes, Value)
            ' An all-whitespace input such as three spaces is passed to ValueChanged as three
            ' spaces but stored as an empty string.
            _OfficerNotes = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent OfficerNotesChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property AddCitDetailsField"
    Private _AddCitDetails As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Add Citation Details", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddCitDetails")> _
    <Category("Database Fields"), Description("Add Citation Details")>
    Public Overridable Property AddCitDetails() As String
        Get
            Return _AddCitDetails
        End Get
        Set(ByVal Value As String)
            ' With "X" stored, assigning Nothing fails the comparison, becomes "", and clears the
            ' field; with "" stored, Nothing compares equal and the setter exits.
            If _AddCitDetails = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ValueChanged("AddCitDetails", _AddCitDetails, Value)
            _AddCitDetails = Value.Trim
            ' The event carries only the sender and EventArgs.Empty, with no old or new value, so
            ' a handler has to read AddCitDetails again; the field is assigned before the event,
            ' so that read sees the new text.
            If _bSuppressDirty = False Then RaiseEvent AddCitDetailsChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property CitationField"
    Private _Citation As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Citation", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Citation")> _
    <Category("Database Fields"), Description("Citation")>
    Public Overridable Property Citation() As String
        Get
            Return _Citation
        End Get
        Set(ByVal Value As String)
            If _Citation = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' The limit is checked before ValueChanged and the assignment, so a 501-character
            ' citation throws and leaves the stored citation as it was, while exactly 500
            ' characters is accepted. GetTableName is evaluated only when the exception is built.
            If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Citation", _Citation, Value)
            _Citation = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CitationChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property CitDetailsField"
    Private _CitDetails As String
    ''' <summary>
    ''' The property is Overridable, so a derived class that overrides it without calling MyBase
    ''' replaces the Nothing handling, trimming and change notification shown here.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Citation Details", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitDetails")> _
    <Category("Database Fields"), Description("Citation Details")>
    Public Overridable Property CitDetails() As String
        Get
            Return _CitDetails
        End Get
        Set(ByVal Value As String)
            If _CitDetails = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Unlimited like CaseFacts, so any length reaches ValueChanged and is stored after
            ' trimming.
            ValueChanged("CitDetails", _CitDetails, Value)
            _CitDetails = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CitDetailsChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property GPSLatitudeField"
    ''' <summary>
    ''' Latitude is kept as text: the setter does no numeric parsing or range check, so any string
    ''' of up to 500 characters, numeric or not, is accepted.
    ''' </summary>
    Private _GPSLatitude As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GPS Latitude", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GPSLatitude")> _
    <Category("Database Fields"), Description("GPS Latitude")>
    Public Overridable Property GPSLatitude() As String
        Get
            Return _GPSLatitude
        End Get
        Set(ByVal Value As String)
            If _GPSLatitude = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' The 500 limit counts the untrimmed text, the same rule as for the other limited
            ' columns.
            If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("GPSLatitude", _GPSLatitude, Value)
            _GPSLatitude = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent GPSLatitudeChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property GPSLongitudeField"
    Private _GPSLongitude As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GPS Longitude", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GPSLongitude")> _
    <Category("Database Fields"), Description("GPS Longitude")>
    Public Overridable Property GPSLongitude() As String
        Get
            Return _GPSLongitude
        End Get
        Set(ByVal Value As String)
            If _GPSLongitude = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Same 500-character text rule as GPSLatitude, and the two are set independently;
            ' nothing here requires both or neither to be filled. An input such as " -12.5 " is
            ' stored as "-12.5".
            If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("GPSLongitude", _GPSLongitude, Value)
            _GPSLongitude = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent GPSLongitudeChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property MotorcycleField"
    ''' <summary>
    ''' Boolean fields start as False, in line with the column default of 0 given in the attribute.
    ''' </summary>
    Private _Motorcycle As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the citation was issued to a motorist operating a motorcycle (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Motorcycle")> _
    <Category("Database Fields"), Description("Indicates if the citation was issued to a motorist operating a motorcycle (TCATS 6.0 New Field)")>
    Public Overridable Property Motorcycle() As Boolean
        Get
            Return _Motorcycle
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean setters have no Nothing, length or trim step; assigning the current value
            ' returns here without calling ValueChanged or raising MotorcycleChanged.
            If _Motorcycle = value Then Exit Property
            ValueChanged("Motorcycle", _Motorcycle, Value)
            _Motorcycle = Value
            If _bSuppressDirty = False Then RaiseEvent MotorcycleChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property SixteenPassengerVehicleField"
    Private _SixteenPassengerVehicle As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the citation was issued to a motorist operating a 16 passenger vehicle (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SixteenPassengerVehicle")> _
    <Category("Database Fields"), Description("Indicates if the citation was issued to a motorist operating a 16 passenger vehicle (TCATS 6.0 New Field)")>
    Public Overridable Property SixteenPassengerVehicle() As Boolean
        Get
            Return _SixteenPassengerVehicle
        End Get
        Set(ByVal Value As Boolean)
            If _SixteenPassengerVehicle = value Then Exit Property
            ValueChanged("SixteenPassengerVehicle", _SixteenPassengerVehicle, Value)
            _SixteenPassengerVehicle = Value
            ' Nothing collapses a round trip: setting True and then False from False makes two
            ' ValueChanged calls and raises two events, though the value ends where it began.
            If _bSuppressDirty = False Then RaiseEvent SixteenPassengerVehicleChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property OfficerReExamField"
    Private _OfficerReExam As Boolean
    ''' <summary>
    ''' MaxLength 1 in the attribute is not checked by the setter; a Boolean cannot exceed it
    ''' anyway.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the officer indicated ""Re-Exam"" on the citation (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OfficerReExam")> _
    <Category("Database Fields"), Description("Indicates if the officer indicated ""Re-Exam"" on the citation (TCATS 6.0 New Field)")>
    Public Overridable Property OfficerReExam() As Boolean
        Get
            Return _OfficerReExam
        End Get
        Set(ByVal Value As Boolean)
            If _OfficerReExam = value Then Exit Property
            ValueChanged("OfficerReExam", _OfficerReExam, Value)
            _OfficerReExam = Value
            If _bSuppressDirty = False Then RaiseEvent OfficerReExamChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property DUIPassengerUnder18Field"
    Private _DUIPassengerUnder18 As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if ""Driving Under the Influence"" was checked on the citation with a passenger under 18 (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUIPassengerUnder18")> _
    <Category("Database Fields"), Description("Indicates if ""Driving Under the Influence"" was checked on the citation with a passenger under 18 (TCATS 6.0 New Field)")>
    Public Overridable Property DUIPassengerUnder18() As Boolean
        Get
            Return _DUIPassengerUnder18
        End Get
        Set(ByVal Value As Boolean)
            If _DUIPassengerUnder18 = value Then Exit Property
            ValueChanged("DUIPassengerUnder18", _DUIPassengerUnder18, Value)
            _DUIPassengerUnder18 = Value
            ' The field is assigned before the event is raised, so handlers reading
            ' DUIPassengerUnder18 see the new value.
            If _bSuppressDirty = False Then RaiseEvent DUIPassengerUnder18Changed(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property SpeedMeasuringDeviceField"
    ''' <summary>
    ''' The field starts as Nothing; the DefaultValue text in the attribute is not applied by
    ''' anything in this property.
    ''' </summary>
    Private _SpeedMeasuringDevice As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Speed measuring device (TCATS 6.0 New Field).", MaxLength:=100, DefaultValue:="((0))", NativeType:="varchar", OBTS:=False, ColumnName:="SpeedMeasuringDevice")> _
    <Category("Database Fields"), Description("Speed measuring device (TCATS 6.0 New Field).")>
    Public Overridable Property SpeedMeasuringDevice() As String
        Get
            Return _SpeedMeasuringDevice
        End Get
        Set(ByVal Value As String)
            If _SpeedMeasuringDevice = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Limit of 100 on the untrimmed input: a 101-character value throws before anything
            ' changes.
            If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("SpeedMeasuringDevice", _SpeedMeasuringDevice, Value)
            _SpeedMeasuringDevice = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent SpeedMeasuringDeviceChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property DLSeizedField"
    ''' <summary>
    ''' Starts False and follows the same Boolean setter sequence as Motorcycle.
    ''' </summary>
    Private _DLSeized As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if DL was seized at time of violation (TCATS 6.0 New Field).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DLSeized")> _
    <Category("Database Fields"), Description("Indicates if DL was seized at time of violation (TCATS 6.0 New Field).")>
    Public Overridable Property DLSeized() As Boolean
        Get
            Return _DLSeized
        End Get
        Set(ByVal Value As Boolean)
            If _DLSeized = value Then Exit Property
            ValueChanged("DLSeized", _DLSeized, Value)
            _DLSeized = Value
            If _bSuppressDirty = False Then RaiseEvent DLSeizedChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property OfficerDeliveryVerificationField"
    Private _OfficerDeliveryVerification As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates Officer confirmed the citation was delivered to the violator (TCATS 6.0 New Field).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OfficerDeliveryVerification")> _
    <Category("Database Fields"), Description("Indicates Officer confirmed the citation was delivered to the violator (TCATS 6.0 New Field).")>
    Public Overridable Property OfficerDeliveryVerification() As Boolean
        Get
            Return _OfficerDeliveryVerification
        End Get
        Set(ByVal Value As Boolean)
            If _OfficerDeliveryVerification = value Then Exit Property
            ' ValueChanged receives the Boolean old and new values, for example False then True,
            ' before the field changes.
            ValueChanged("OfficerDeliveryVerification", _OfficerDeliveryVerification, Value)
            _OfficerDeliveryVerification = Value
            If _bSuppressDirty = False Then RaiseEvent OfficerDeliveryVerificationChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property CitationTifImageFilePathField"
    Private _CitationTifImageFilePath As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Fully qualified image path to a tif citation image.", MaxLength:=1500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationTifImageFilePath")> _
    <Category("Database Fields"), Description("Fully qualified image path to a tif citation image.")>
    Public Overridable Property CitationTifImageFilePath() As String
        Get
            Return _CitationTifImageFilePath
        End Get
        Set(ByVal Value As String)
            If _CitationTifImageFilePath = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Only the length is checked: the setter does not test whether the path is rooted or
            ' whether a file exists there, so any text of up to 1500 characters is stored after
            ' trimming surrounding spaces.
            If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("CitationTifImageFilePath", _CitationTifImageFilePath, Value)
            _CitationTifImageFilePath = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CitationTifImageFilePathChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property MultipleChargesField"
    Private _MultipleCharges As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="charge codes (from citations) concatonated with ~|~.  If populated, the citation service will process this record as a multiple charge citation.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MultipleCharges")> _
    <Category("Database Fields"), Description("charge codes (from citations) concatonated with ~|~.  If populated, the citation service will process this record as a multiple charge citation.")>
    Public Overridable Property MultipleCharges() As String
        Get
            Return _MultipleCharges
        End Get
        Set(ByVal Value As String)
            If _MultipleCharges = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ValueChanged("MultipleCharges", _MultipleCharges, Value)
            ' Trim affects only the ends of the whole string; spaces around the ~|~ separators
            ' stay, so " A ~|~ B " is stored as "A ~|~ B". The setter neither splits nor checks
            ' the separator.
            _MultipleCharges = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent MultipleChargesChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property ArrestingCaseNumberField"
    Private _ArrestingCaseNumber As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the agency's casenumber", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingCaseNumber")> _
    <Category("Database Fields"), Description("the agency's casenumber")>
    Public Overridable Property ArrestingCaseNumber() As String
        Get
            Return _ArrestingCaseNumber
        End Get
        Set(ByVal Value As String)
            If _ArrestingCaseNumber = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' A 50-character case number with one leading space has length 51 and throws, although
            ' the trimmed number would fit.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ArrestingCaseNumber", _ArrestingCaseNumber, Value)
            _ArrestingCaseNumber = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ArrestingCaseNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property ConstructionZoneField"
    Private _ConstructionZone As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the violation occurred in a construction zone.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ConstructionZone")> _
    <Category("Database Fields"), Description("Indicates if the violation occurred in a construction zone.")>
    Public Overridable Property ConstructionZone() As Boolean
        Get
            Return _ConstructionZone
        End Get
        Set(ByVal Value As Boolean)
            If _ConstructionZone = value Then Exit Property
            ValueChanged("ConstructionZone", _ConstructionZone, Value)
            _ConstructionZone = Value
            If _bSuppressDirty = False Then RaiseEvent ConstructionZoneChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property SchoolZoneField"
    Private _SchoolZone As Boolean
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the violation occurred in a school zone.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SchoolZone")> _
    <Category("Database Fields"), Description("Indicates if the violation occurred in a school zone.")>
    Public Overridable Property SchoolZone() As Boolean
        Get
            Return _SchoolZone
        End Get
        Set(ByVal Value As Boolean)
            ' ConstructionZone and SchoolZone are separate flags with no cross-check, so both may
            ' be True at once.
            If _SchoolZone = value Then Exit Property
            ValueChanged("SchoolZone", _SchoolZone, Value)
            _SchoolZone = Value
            If _bSuppressDirty = False Then RaiseEvent SchoolZoneChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property CitationOtherImageFilePathField"
    Private _CitationOtherImageFilePath As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Fully qualified path to a supplementary image file for the citation.", MaxLength:=1500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationOtherImageFilePath")> _
    <Category("Database Fields"), Description("Fully qualified path to a supplementary image file for the citation.")>
    Public Overridable Property CitationOtherImageFilePath() As String
        Get
            Return _CitationOtherImageFilePath
        End Get
        Set(ByVal Value As String)
            If _CitationOtherImageFilePath = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Same 1500 limit as CitationTifImageFilePath; the two paths are validated
            ' independently and may be equal.
            If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("CitationOtherImageFilePath", _CitationOtherImageFilePath, Value)
            _CitationOtherImageFilePath = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent CitationOtherImageFilePathChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property VehicleModelField"
    Private _VehicleModel As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Model of the vehicle.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleModel")> _
    <Category("Database Fields"), Description("Model of the vehicle.")>
    Public Overridable Property VehicleModel() As String
        Get
            Return _VehicleModel
        End Get
        Set(ByVal Value As String)
            If _VehicleModel = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Limit of 50 characters, checked before trimming like the other limited columns.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("VehicleModel", _VehicleModel, Value)
            _VehicleModel = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent VehicleModelChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property ComplaintNumberField"
    Private _ComplaintNumber As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The ComplaintNumber for the associated charge", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplaintNumber")> _
    <Category("Database Fields"), Description("The ComplaintNumber for the associated charge")>
    Public Overridable Property ComplaintNumber() As String
        Get
            Return _ComplaintNumber
        End Get
        Set(ByVal Value As String)
            If _ComplaintNumber = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Limit of 100 characters on the untrimmed input; an empty string passes and clears
            ' the number.
            If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ComplaintNumber", _ComplaintNumber, Value)
            _ComplaintNumber = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent ComplaintNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property Trooper2RankField"
    Private _Trooper2Rank As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Trooper 2's Rank", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Trooper2Rank")> _
    <Category("Database Fields"), Description("Trooper 2's Rank")>
    Public Overridable Property Trooper2Rank() As String
        Get
            Return _Trooper2Rank
        End Get
        Set(ByVal Value As String)
            If _Trooper2Rank = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Limit of 255 characters; the rank is free text with no check against any list of
            ' values.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Trooper2Rank", _Trooper2Rank, Value)
            _Trooper2Rank = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent Trooper2RankChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property Officer2FirstNameField"
    Private _Officer2FirstName As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="First name of officer 2.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2FirstName")> _
    <Category("Database Fields"), Description("First name of officer 2.")>
    Public Overridable Property Officer2FirstName() As String
        Get
            Return _Officer2FirstName
        End Get
        Set(ByVal Value As String)
            If _Officer2FirstName = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Each name part is limited to 255 on its own, so first, middle and last names
            ' together can exceed 255 characters.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Officer2FirstName", _Officer2FirstName, Value)
            _Officer2FirstName = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent Officer2FirstNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property Officer2MiddleNameField"
    Private _Officer2MiddleName As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Middle name of officer 2.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2MiddleName")> _
    <Category("Database Fields"), Description("Middle name of officer 2.")>
    Public Overridable Property Officer2MiddleName() As String
        Get
            Return _Officer2MiddleName
        End Get
        Set(ByVal Value As String)
            If _Officer2MiddleName = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' An empty middle name is allowed: Nothing or "" becomes an empty string, unless the
            ' field already compares equal and the setter exits early.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Officer2MiddleName", _Officer2MiddleName, Value)
            _Officer2MiddleName = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent Officer2MiddleNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property Officer2LastNameField"
    Private _Officer2LastName As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Last name of officer 2.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2LastName")> _
    <Category("Database Fields"), Description("Last name of officer 2.")>
    Public Overridable Property Officer2LastName() As String
        Get
            Return _Officer2LastName
        End Get
        Set(ByVal Value As String)
            If _Officer2LastName = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' Same 255-character rule as the first and middle names; the three parts are not
            ' combined or checked together here.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Officer2LastName", _Officer2LastName, Value)
            _Officer2LastName = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent Officer2LastNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Property Officer2BadgeNumberField"
    Private _Officer2BadgeNumber As String
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Badge number of officer 2.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2BadgeNumber")> _
    <Category("Database Fields"), Description("Badge number of officer 2.")>
    Public Overridable Property Officer2BadgeNumber() As String
        Get
            Return _Officer2BadgeNumber
        End Get
        Set(ByVal Value As String)
            If _Officer2BadgeNumber = value Then Exit Property
            If Value Is Nothing Then Value = String.Empty
            ' The badge number stays text with no numeric conversion, so leading zeros such as
            ' "007" are kept; only the surrounding whitespace is trimmed away.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Officer2BadgeNumber", _Officer2BadgeNumber, Value)
            _Officer2BadgeNumber = Value.Trim
            ' As with every property here, the event fires only when _bSuppressDirty is False,
            ' after the trimmed value is stored.
            If _bSuppressDirty = False Then RaiseEvent Officer2BadgeNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

End Class
