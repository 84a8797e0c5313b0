' Holds one row of tblCaseRecording as a business object: each column lives in a protected field
' and is exposed through an overridable property carrying DBColumn metadata. Every setter acts
' only on a real change. String setters first check a 50-character limit. Each setter then passes
' the old and new value to ValueChanged, stores the value and raises that field's event unless
' _bSuppressDirty is set. The constructors attach an optional database and global context before
' calling Init, which marks the row as having no child table. Dispose releases the base resources
' first and then drops the private global reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

''' <summary>
''' Table-level metadata naming the table and the concrete single and collection classes
''' (cCaseRecording, cCaseRecordings) that build on this MustInherit base; the same text is repeated
''' in the Category and Description attributes below.
''' </summary>
<FENRIZATableInfo("tblCaseRecording", "(tblCaseRecording table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SingleClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseRecording", CollectionClassName:="cCaseRecordings", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> <Serializable()> _
<Category("Foreign Parents"), Description("(tblCaseRecording table has no MS_Description Extended Property) - Individual Row Class for the tblCaseRecording Table")> _
Public MustInherit Class cBaseCaseRecording
    Inherits FENRIZABaseClassItem

#Region " Global Class "
''' <summary>
''' Set only when a caller supplies a global context other than the shared one; Nothing means "use
''' the shared context".
''' </summary>
Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared, so callers never get Nothing from a record built with
            ' the parameterless constructor or after Dispose.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property
#End Region

#Region " Field Variables "
''' <summary>
''' Backs both ID and CaseRecordingID, so a change through either property is visible through the
''' other.
''' </summary>
Protected _CaseRecordingID As Integer = 0
Protected _CaseID As Integer = 0
''' <summary>
''' String columns start as String.Empty rather than Nothing. Because VB string comparison treats
''' Nothing as empty, assigning Nothing or "" to a fresh record counts as no change and fires
''' nothing.
''' </summary>
Protected _RecordDocumentType As String = String.Empty
Protected _CountyCode As String = String.Empty
Protected _StateCode As String = String.Empty
''' <summary>
''' Date columns start at DateTime.MinValue; assigning MinValue to a fresh record is likewise not a
''' change.
''' </summary>
Protected _RecordingDate As DateTime = DateTime.MinValue
Protected _InstrumentNumber As String = String.Empty
Protected _ReRecorded As Boolean = False
Protected _BookPage As String = String.Empty
Protected _BookType As String = String.Empty
Protected _CreateByUserID As Integer = 0
Protected _CreateDate As DateTime = DateTime.MinValue
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As DateTime = DateTime.MinValue
Protected _CaseRedemptionID As Integer = 0
#End Region

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A pGlobal that is the shared instance is deliberately not stored, leaving _GlobalClass
        ' Nothing so GlobalClass resolves through the fallback.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' The base constructor already received pDB; _DB_ is set here only for a database distinct
        ' from DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs last, so any override of Init sees the database and global context already in
        ' place.
        Init()
    End Sub

    ''' <summary>
    ''' No database or global context is recorded here, so GlobalClass returns GlobalsShared for
    ''' records built this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so it replaces whatever the base initialisation chose;
        ' tblCaseRecording rows have no child table.
        _HasChildTable = False
End Sub

<Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentCaseRecordings() As cCaseRecordings
Get
' Returns the base ParentCollection as a cCaseRecordings. The Browsable and Bindable attributes
' keep it out of designers and data binding.
Return ParentCollection
End Get
End Property

'Primary Key Property
Public Overrides Property ID() As Integer
Get
' Same field as CaseRecordingID, exposed under the generic key name the base class overrides.
Return _CaseRecordingID
End Get
Set(ByVal Value As Integer)
' Writes the field directly: unlike the CaseRecordingID setter, it does not call ValueChanged and
' raises no event, even when the value changes.
_CaseRecordingID = Value
End Set
End Property

#Region " Public Events "
    ''' <summary>
    ''' Each field event carries EventArgs.Empty, so a handler must read the property to learn the
    ''' new value. The event fires only after the field has been updated.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseRecordingID"" property changes.")> Public Event CaseRecordingIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RecordDocumentType"" property changes.")> Public Event RecordDocumentTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CountyCode"" property changes.")> Public Event CountyCodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""StateCode"" property changes.")> Public Event StateCodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RecordingDate"" property changes.")> Public Event RecordingDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InstrumentNumber"" property changes.")> Public Event InstrumentNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReRecorded"" property changes.")> Public Event ReRecordedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BookPage"" property changes.")> Public Event BookPageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BookType"" property changes.")> Public Event BookTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseRedemptionID"" property changes.")> Public Event CaseRedemptionIDChanged As EventHandler
#End Region

#Region " Public Fields "
''' <summary>
''' Marks CaseRecordingID as the primary key; every other column below is declared with
''' PrimaryKey:=False.
''' </summary>
<DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Identity/Primary Key for tblCaseRecording.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRecordingID")> _
<Category("Database Fields"), Description("Identity/Primary Key for tblCaseRecording.")> _
Public Overridable Property CaseRecordingID() As Integer
Get
Return _CaseRecordingID
End Get
Set(ByVal Value As Integer)
' Assigning the current value is a no-op: no ValueChanged call and no event.
If _CaseRecordingID <> Value Then
	' ValueChanged is called before the field is overwritten so it can receive the old value; it
	' runs even while _bSuppressDirty is set, because only the event is gated.
	ValueChanged("CaseRecordingID", _CaseRecordingID, Value)
	_CaseRecordingID = Value
	' _bSuppressDirty silences only the per-field event, not the change record made by
	' ValueChanged.
	If Not _bSuppressDirty Then RaiseEvent CaseRecordingIDChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
<Category("Database Fields"), Description("ID from tblCase to which this record is related.")> _
Public Overridable Property CaseID() As Integer
Get
Return _CaseID
End Get
Set(ByVal Value As Integer)
If _CaseID <> Value Then
	ValueChanged("CaseID", _CaseID, Value)
	_CaseID = Value
	If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup where lookupGroup = 'RecordDocumentType'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecordDocumentType")> _
<Category("Database Fields"), Description("Code from tblLookup where lookupGroup = 'RecordDocumentType'")> _
Public Overridable Property RecordDocumentType() As String
Get
Return _RecordDocumentType
End Get
Set(ByVal Value As String)
' The comparison uses the untrimmed value. If the field holds "AB", assigning "AB " counts as a
' change: ValueChanged gets "AB " while "AB" is stored, and the event fires.
If _RecordDocumentType <> Value Then
	' The limit is checked before trimming, so 48 characters plus 3 trailing spaces (51) throws
	' even though the trimmed text would fit. Because the throw comes before ValueChanged, the
	' field stays unchanged on failure.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("RecordDocumentType", _RecordDocumentType, Value)
	' Only the trimmed text is stored, so the getter never returns leading or trailing spaces.
	_RecordDocumentType = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent RecordDocumentTypeChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CountyCode from tblCounty", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyCode")> _
<Category("Database Fields"), Description("CountyCode from tblCounty")> _
Public Overridable Property CountyCode() As String
Get
Return _CountyCode
End Get
Set(ByVal Value As String)
If _CountyCode <> Value Then
	' Same untrimmed 50-character check and trim-on-store as RecordDocumentType; an oversized
	' CountyCode leaves the old value in place.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("CountyCode", _CountyCode, Value)
	_CountyCode = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent CountyCodeChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="State Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateCode")> _
<Category("Database Fields"), Description("State Code")> _
Public Overridable Property StateCode() As String
Get
Return _StateCode
End Get
Set(ByVal Value As String)
If _StateCode <> Value Then
	' The 50-character limit is checked on the raw value before trimming, as for the other string
	' columns.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("StateCode", _StateCode, Value)
	_StateCode = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent StateCodeChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date this document was recorded.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RecordingDate")> _
<Category("Database Fields"), Description("Date this document was recorded.")> _
Public Overridable Property RecordingDate() As DateTime
Get
Return _RecordingDate
End Get
Set(ByVal Value As DateTime)
' DateTime equality compares ticks only, so two values with the same ticks but a different Kind
' count as equal and fire nothing.
If _RecordingDate <> Value Then
	ValueChanged("RecordingDate", _RecordingDate, Value)
	_RecordingDate = Value
	If Not _bSuppressDirty Then RaiseEvent RecordingDateChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Clerk File/Instrument number of this recording.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InstrumentNumber")> _
<Category("Database Fields"), Description("Clerk File/Instrument number of this recording.")> _
Public Overridable Property InstrumentNumber() As String
Get
Return _InstrumentNumber
End Get
Set(ByVal Value As String)
If _InstrumentNumber <> Value Then
	' Oversized instrument numbers throw MaxLengthExceededException with the table name and the
	' setter's own method name.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("InstrumentNumber", _InstrumentNumber, Value)
	_InstrumentNumber = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent InstrumentNumberChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this is a re-recording.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ReRecorded")> _
<Category("Database Fields"), Description("Flag to indicate whether or not this is a re-recording.")> _
Public Overridable Property ReRecorded() As Boolean
Get
Return _ReRecorded
End Get
Set(ByVal Value As Boolean)
' A Boolean column has only two states, so any real assignment toggles the value and always
' reaches ValueChanged.
If _ReRecorded <> Value Then
	ValueChanged("ReRecorded", _ReRecorded, Value)
	_ReRecorded = Value
	If Not _bSuppressDirty Then RaiseEvent ReRecordedChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Book and page of the recorded document.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookPage")> _
<Category("Database Fields"), Description("Book and page of the recorded document.")> _
Public Overridable Property BookPage() As String
Get
Return _BookPage
End Get
Set(ByVal Value As String)
If _BookPage <> Value Then
	' BookPage is stored as free text within the same 50-character, trim-on-store rule.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("BookPage", _BookPage, Value)
	_BookPage = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent BookPageChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Book Type of the recorded document.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookType")> _
<Category("Database Fields"), Description("Book Type of the recorded document.")> _
Public Overridable Property BookType() As String
Get
Return _BookType
End Get
Set(ByVal Value As String)
If _BookType <> Value Then
	' The same length rule applies to BookType; whitespace-only input passes the check and is
	' stored as an empty string.
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	ValueChanged("BookType", _BookType, Value)
	_BookType = Value.Trim
	If Not _bSuppressDirty Then RaiseEvent BookTypeChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

''' <summary>
''' The metadata default "((0))" matches the field's initial 0, so a new record starts with the same
''' value the database default would give.
''' </summary>
<DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<Category("Database Fields"), Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Integer
Get
Return _CreateByUserID
End Get
Set(ByVal Value As Integer)
If _CreateByUserID <> Value Then
	ValueChanged("CreateByUserID", _CreateByUserID, Value)
	_CreateByUserID = Value
	If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

''' <summary>
''' The "(getdate())" default exists only as metadata; this class applies no date itself, so
''' CreateDate stays at MinValue until it is assigned.
''' </summary>
<DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<Category("Database Fields"), Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As DateTime
Get
Return _CreateDate
End Get
Set(ByVal Value As DateTime)
If _CreateDate <> Value Then
	ValueChanged("CreateDate", _CreateDate, Value)
	_CreateDate = Value
	If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
<Category("Database Fields"), Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
Get
Return _ModifyByUserID
End Get
Set(ByVal Value As Integer)
' A change in modifying user is recorded through ValueChanged like any other column; nothing here
' updates ModifyDate alongside it.
If _ModifyByUserID <> Value Then
	ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
	_ModifyByUserID = Value
	If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
<Category("Database Fields"), Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As DateTime
Get
Return _ModifyDate
End Get
Set(ByVal Value As DateTime)
' Each distinct assignment is reported separately, so setting ModifyDate twice with different
' values calls ValueChanged twice.
If _ModifyDate <> Value Then
	ValueChanged("ModifyDate", _ModifyDate, Value)
	_ModifyDate = Value
	If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

<DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The ID for the CaseRedemption record associated to this CaseRecording record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRedemptionID")> _
<Category("Database Fields"), Description("The ID for the CaseRedemption record associated to this CaseRecording record.")> _
Public Overridable Property CaseRedemptionID() As Integer
Get
Return _CaseRedemptionID
End Get
Set(ByVal Value As Integer)
' Zero, the initial value, is treated like any other value: assigning 0 to a fresh record is no
' change.
If _CaseRedemptionID <> Value Then
	ValueChanged("CaseRedemptionID", _CaseRedemptionID, Value)
	_CaseRedemptionID = Value
	If Not _bSuppressDirty Then RaiseEvent CaseRedemptionIDChanged(Me, System.EventArgs.Empty)
End If
End Set
End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class disposes first; the global reference is cleared afterwards, so
        ' GlobalClass falls back to GlobalsShared on a disposed record.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
End Sub

End Class 'cBaseCaseRecording
