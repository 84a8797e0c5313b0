' Holds one row of the tblRenreTia table as an abstract item that concrete row classes inherit.
' Each column has a protected backing field and an overridable property. On a real change, the
' property's setter first passes the column name with the old and new values to ValueChanged, then
' stores the value, then raises that column's Changed event unless _bSuppressDirty is set. String
' setters turn Nothing into an empty string, enforce the column's maximum length and store a
' trimmed copy. The globals and database references fall back to the shared CourtDataLayer
' instances when the constructor gets none or gets the shared ones, and both constructors finish
' by calling Init.
Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Fields for the tblRenreTia Table
''' Export Information for RenreTia files - Actual fields must be in Individual Class files that Inherit from this class
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblRenreTia", "Export Information for RenreTia files", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRenreTia", CollectionClassName:="cRenreTias", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Export Information for RenreTia files - Individual Row Class for the tblRenreTia Table")> _
Public MustInherit Class cBaseRenreTia
    Inherits FENRIZABaseClassItem
    ''' <summary>
    ''' Stays Nothing when the item uses the shared globals, so the getter below reads
    ''' CourtDataLayer.GlobalsShared at each call rather than a reference captured at construction.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-item globals object set by the constructor, or by a derived class through this
            ' protected field, takes precedence over the shared one.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            End If
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' pDB is handed to the base constructor first, so the base sees it before any of the checks
    ''' below run.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a globals object distinct from the shared one is stored. Passing Nothing or
        ' CourtDataLayer.GlobalsShared itself leaves _GlobalClass empty, and GlobalClass then
        ' resolves to the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is overwritten only for a database other than the shared one. A Nothing or shared
        ' pDB leaves whatever value the base constructor established.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init is overridable and runs from this constructor, so an override in a derived class
        ' executes before that class's own field initializers have run.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, _GlobalClass stays Nothing unless a derived class assigns it, so
    ''' GlobalClass returns the shared globals.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' This is set after MyBase.Init so that this value replaces whatever the base sets. A
        ' renretia row has no child table.
        _HasChildTable = False
    End Sub

    ''' <summary>Access to the parent collection that contains this item</summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentRenreTias() As cRenreTias
        Get
            ' DirectCast yields Nothing when there is no parent collection, and throws
            ' InvalidCastException if the parent is some other collection type.
            Return DirectCast(ParentCollection, cRenreTias)
        End Get
    End Property

    ''' <summary> Current Class Type's Primary KEY value - tblRenreTia ID field of tblRenreTia</summary>
    Public Overrides Property [ID]() As Integer
        Get
            ' ID and RenreTiaID read the same backing field, so either getter reflects a change
            ' made through the other setter.
            Return _RenreTiaID
        End Get
        Set(ByVal Value As Integer)
            ' Setting ID writes the key field directly. It skips ValueChanged and
            ' RenreTiaIDChanged, so only RenreTiaID records the change and raises the
            ' event.
            _RenreTiaID = Value
        End Set
    End Property

    ''' <summary>Fired when the value in the <see cref="RenreTiaID"/> property changes.</summary>
    <Description("Event fired when the value in the ""RenreTiaID"" property changes."), Category("Field Change Events")> _
    Public Event RenreTiaIDChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CaseID"/> property changes.</summary>
    <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CaseEventID"/> property changes.</summary>
    <Description("Event fired when the value in the ""CaseEventID"" property changes."), Category("Field Change Events")> _
    Public Event CaseEventIDChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CaseNumber"/> property changes.</summary>
    <Description("Event fired when the value in the ""CaseNumber"" property changes."), Category("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CaseType"/> property changes.</summary>
    <Description("Event fired when the value in the ""CaseType"" property changes."), Category("Field Change Events")> _
    Public Event CaseTypeChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="EventStatus"/> property changes.</summary>
    <Description("Event fired when the value in the ""EventStatus"" property changes."), Category("Field Change Events")> _
    Public Event EventStatusChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="EventDate"/> property changes.</summary>
    <Description("Event fired when the value in the ""EventDate"" property changes."), Category("Field Change Events")> _
    Public Event EventDateChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="SentDate"/> property changes.</summary>
    <Description("Event fired when the value in the ""SentDate"" property changes."), Category("Field Change Events")> _
    Public Event SentDateChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="SentComments"/> property changes.</summary>
    <Description("Event fired when the value in the ""SentComments"" property changes."), Category("Field Change Events")> _
    Public Event SentCommentsChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CreateByUserID"/> property changes.</summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="CreateDate"/> property changes.</summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="ModifyByUserID"/> property changes.</summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>Fired when the value in the <see cref="ModifyDate"/> property changes.</summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' These initial values (0, empty string, Date.MinValue) stand for unset. Setters compare
    ''' against them, so assigning CaseID = 0 to a new item is not a change: ValueChanged is not
    ''' called and no event fires.
    ''' </summary>
    Protected _RenreTiaID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _CaseEventID As Integer = 0
    Protected _CaseNumber As String = String.Empty
    Protected _CaseType As String = String.Empty
    Protected _EventStatus As String = String.Empty
    Protected _EventDate As Date = Date.MinValue
    Protected _SentDate As Date = Date.MinValue
    Protected _SentComments As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RenreTiaID"), _
        Category("Database Fields"), _
        Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property RenreTiaID() As Integer
        Get
            Return _RenreTiaID
        End Get
        Set(ByVal Value As Integer)
            ' The equality guard makes reassigning the current value a no-op, which keeps change
            ' tracking and events limited to real edits.
            If _RenreTiaID <> Value Then
                ' ValueChanged is called while the field still holds the old value, so it receives
                ' both the prior and the new key.
                ValueChanged("RenreTiaID", _RenreTiaID, Value)
                _RenreTiaID = Value
                ' _bSuppressDirty only silences the event. ValueChanged above has already been
                ' called regardless of the flag.
                If Not _bSuppressDirty Then RaiseEvent RenreTiaIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
        Category("Database Fields"), _
        Description("CaseID from tblCase")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as RenreTiaID: compare, report the change, assign, then raise
            ' CaseIDChanged unless suppressed.
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Case Event ID from tblCaseEvent for the Auction Date Scheduled.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID"), _
        Category("Database Fields"), _
        Description("Case Event ID from tblCaseEvent for the Auction Date Scheduled.")> _
    Public Overridable Property CaseEventID() As Integer
        Get
            Return _CaseEventID
        End Get
        Set(ByVal Value As Integer)
            ' Same compare, report, assign, raise order as the other integer columns.
            If _CaseEventID <> Value Then
                ValueChanged("CaseEventID", _CaseEventID, Value)
                _CaseEventID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseEventIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CaseNumber from tblCase", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber"), _
        Category("Database Fields"), _
        Description("CaseNumber from tblCase")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' Normalising Nothing first means the comparison, the length check and Trim never see
            ' a null reference.
            If Value Is Nothing Then Value = String.Empty
            ' The comparison uses the untrimmed value. If "AB12" is stored and "AB12 " is
            ' assigned, this counts as a change, ValueChanged receives "AB12 ", and "AB12" is
            ' stored again.
            If _CaseNumber <> Value Then
                ' The limit is checked before trimming. A 51-character value ending in a space
                ' throws, even though its trimmed form would fit in 50.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("CaseNumber", _CaseNumber, Value)
                ' The stored value is the trimmed one, so it can differ from the new value just
                ' passed to ValueChanged.
                _CaseNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CaseType from tblCaseType", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseType"), _
        Category("Database Fields"), _
        Description("CaseType from tblCaseType")> _
    Public Overridable Property CaseType() As String
        Get
            Return _CaseType
        End Get
        Set(ByVal Value As String)
            ' Same null, compare and untrimmed-length rules as CaseNumber, with a limit of 25.
            If Value Is Nothing Then Value = String.Empty
            If _CaseType <> Value Then
                ' For example, a 26-character type name throws MaxLengthExceededException, and the
                ' field and events are left untouched.
                If Value.Length > 25 Then
                    Throw New MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("CaseType", _CaseType, Value)
                _CaseType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CaseTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter enforces only a length of at most one character. The A, C and R meanings in the
    ''' description are not checked, so any single character or an empty string is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Flag to send. A- Active, C - Cancelled, R - Rescheduled", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EventStatus"), _
        Category("Database Fields"), _
        Description("Flag to send. A- Active, C - Cancelled, R - Rescheduled")> _
    Public Overridable Property EventStatus() As String
        Get
            Return _EventStatus
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _EventStatus <> Value Then
                ' A value such as "AC" throws here before ValueChanged runs. A single space passes
                ' this check and is then stored as an empty string after Trim.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("EventStatus", _EventStatus, Value)
                _EventStatus = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent EventStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Sale", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EventDate"), _
        Category("Database Fields"), _
        Description("Date of Sale")> _
    Public Overridable Property EventDate() As Date
        Get
            Return _EventDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares the full value including time of day. Moving from 10:00 to
            ' 10:01 on the same day counts as a change and raises EventDateChanged.
            If _EventDate <> Value Then
                ValueChanged("EventDate", _EventDate, Value)
                _EventDate = Value
                If Not _bSuppressDirty Then RaiseEvent EventDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date Time stamp of when the file was sent", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SentDate"), _
        Category("Database Fields"), _
        Description("Date Time stamp of when the file was sent")> _
    Public Overridable Property SentDate() As Date
        Get
            Return _SentDate
        End Get
        Set(ByVal Value As Date)
            ' Same exact date-and-time comparison as EventDate, so re-stamping with a new time
            ' always registers as a change.
            If _SentDate <> Value Then
                ValueChanged("SentDate", _SentDate, Value)
                _SentDate = Value
                If Not _bSuppressDirty Then RaiseEvent SentDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If the file was sent successfully to RenreTia or Not.  If there was an error, the information is logged here.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentComments"), _
        Category("Database Fields"), _
        Description("If the file was sent successfully to RenreTia or Not.  If there was an error, the information is logged here.")> _
    Public Overridable Property SentComments() As String
        Get
            Return _SentComments
        End Get
        Set(ByVal Value As String)
            ' The column's MaxLength of -1 is reflected here: unlike the other string setters,
            ' there is no length check, only null normalisation and trimming.
            If Value Is Nothing Then Value = String.Empty
            ' As with CaseNumber, the comparison uses the untrimmed text, so adding only
            ' surrounding whitespace still reports a change.
            If _SentComments <> Value Then
                ValueChanged("SentComments", _SentComments, Value)
                _SentComments = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SentCommentsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default of 0 in the attribute matches the field's initial value of 0, so a new
    ''' item starts at that default.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
        Category("Database Fields"), _
        Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same compare, report, assign, raise order as the other integer columns.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getdate() default is declared only in this attribute. The backing field itself starts at
    ''' Date.MinValue until a value is assigned or loaded.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
        Category("Database Fields"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Same exact date comparison as the other date columns.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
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
        Set(ByVal Value As Integer)
            ' None of the setters in this class touch ModifyByUserID or ModifyDate, so these
            ' change only when assigned directly.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
        Category("Database Fields"), _
        Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same exact date comparison as the other date columns.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The base disposal runs first, and the globals reference is cleared afterwards.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Once this is cleared, GlobalClass falls back to CourtDataLayer.GlobalsShared instead of
        ' returning the per-item globals.
        _GlobalClass = Nothing
    End Sub
End Class
