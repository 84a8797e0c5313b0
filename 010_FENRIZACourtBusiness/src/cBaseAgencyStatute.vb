' Abstract base row for one agency-statute record. It keeps each column in a protected field and
' maps the class and its properties to the table and columns through attributes. Every column
' setter follows the same order. It ignores an equal value, length-checks strings, reports the old
' and new values to ValueChanged, and stores the value. It then raises that column's event unless
' _bSuppressDirty is set. The constructor keeps its own global and database references only when
' they differ from the shared ones, and GlobalClass falls back to the shared global when none is
' kept.
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' (tblAgencyStatute table has no MS_Description Extended Property) - Individual Row Class for the tblAgencyStatute Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblAgencyStatute", _
"(tblAgencyStatute table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cAgencyStatute", CollectionClassName:="cAgencyStatutes", IsAdminClass:=False, _
HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), _
 System.ComponentModel.DescriptionAttribute("(tblAgencyStatute table has no MS_Description Extended Property) - Individual Row Class for the tblAgencyStatute Table")> _
Public MustInherit Class cBaseAgencyStatute
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Class Member Declarations "


    ''' <summary>
    ''' Nothing here means "use the shared global". It stays Nothing when the constructor receives
    ''' Nothing or CourtDataLayer.GlobalsShared, and after Dispose.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' These initial values are assigned directly, not through the setters, so a new row starts
    ''' without any ValueChanged call or change event. This field backs both AgencyStatuteID and ID.
    ''' </summary>
    Protected _AgencyStatuteID As Int32 = 0
    Protected _AgencyID As Int32 = 0
    Protected _AgencyStatuteCode As String = String.Empty
    Protected _AgencyStatuteDescription As String = String.Empty
    Protected _ViolationCode As String = String.Empty
    Protected _StatuteID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Date.MinValue marks a date that has not been set on the object. The getdate() default in the
    ''' DBColumn attribute belongs to the database column, not to this field.
    ''' </summary>
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Date.MinValue

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Init is called only after both references are settled, so an overriding Init can already
    ''' read GlobalClass and _DB_.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing CourtDataLayer.GlobalsShared leaves _GlobalClass as Nothing, but GlobalClass
        ' still returns the shared instance through its fallback. The result is the same either
        ' way.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is only reassigned for a database that is neither Nothing nor the shared one.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

        Init()

    End Sub
    'use the parameterized constructor you dope!
    Public Sub New()
        ' No global or database is stored here, so GlobalClass always resolves to
        ' CourtDataLayer.GlobalsShared for rows built this way.
        MyBase.New()
        Init()

    End Sub

    ''' <summary>
    ''' The base Init runs first, and then this row class declares that it has no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        'Used for multi-row table...
        Me._HasChildTable = False

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The kept reference wins; otherwise the shared global is returned.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    <Browsable(False), _
     Description("Parent Type Collection, if Available"), _
     ListBindable(False), _
     Bindable(False)> _
    Public Overridable ReadOnly Property ParentAgencyStatutes() As cAgencyStatutes
        Get
            ' DirectCast yields Nothing when there is no parent collection. It throws
            ' InvalidCastException if ParentCollection holds something other than a
            ' cAgencyStatutes.
            Return DirectCast(Me.ParentCollection, cAgencyStatutes)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same field as AgencyStatuteID. Its setter writes the field directly,
    ''' so it skips the equality check, ValueChanged and AgencyStatuteIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._AgencyStatuteID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the AgencyStatuteID setter, nothing is reported or raised here.
            Me._AgencyStatuteID = value
        End Set
    End Property


#End Region

#Region " Field Change Events "

    ''' <summary>
    ''' Each change event fires after its field already holds the new value, so handlers read the
    ''' updated property. No event fires for an equal value or while _bSuppressDirty is True.
    ''' </summary>
    <Description("Event fired when the value in the ""AgencyStatuteID"" property changes."), _
     Category("Field Change Events")> _
    Public Event AgencyStatuteIDChanged As System.EventHandler

    <Description("Event fired when the value in the ""AgencyID"" property changes."), _
     Category("Field Change Events")> _
    Public Event AgencyIDChanged As System.EventHandler

    <Description("Event fired when the value in the ""AgencyStatuteCode"" property changes."), _
     Category("Field Change Events")> _
    Public Event AgencyStatuteCodeChanged As System.EventHandler

    <Description("Event fired when the value in the ""AgencyStatuteDescription"" property changes."), _
     Category("Field Change Events")> _
    Public Event AgencyStatuteDescriptionChanged As System.EventHandler

    <Description("Event fired when the value in the ""ViolationCode"" property changes."), _
     Category("Field Change Events")> _
    Public Event ViolationCodeChanged As System.EventHandler

    <Description("Event fired when the value in the ""StatuteID"" property changes."), _
     Category("Field Change Events")> _
    Public Event StatuteIDChanged As System.EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As System.EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateDateChanged As System.EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As System.EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyDateChanged As System.EventHandler

#End Region

#Region " Properties "

    'tblAgencyStatute
    '_______________________________________________________


    <Category("Database Fields"), _
     DBColumn(False, DbType.Int32, PrimaryKey:=True, _
     Description:="Primary Key for tblAgencyStatute", MaxLength:=4, DefaultValue:="", _
     NativeType:="int", OBTS:=False, ColumnName:="AgencyStatuteID"), _
     System.ComponentModel.Description("Primary Key for tblAgencyStatute")> _
    Public Overridable Property AgencyStatuteID() As Int32
        Get
            Return _AgencyStatuteID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value, for example 5 onto 5, exits before anything is reported
            ' or raised.
            If _AgencyStatuteID = Value Then Exit Property
            ' ValueChanged receives the old value before the field is overwritten.
            ValueChanged("AgencyStatuteID", _AgencyStatuteID, Value)
            _AgencyStatuteID = Value
            ' The suppression flag only silences the event. ValueChanged has already been called.
            If Not Me._bSuppressDirty Then
                RaiseEvent AgencyStatuteIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Primary Key from tblParty", MaxLength:=4, DefaultValue:="", _
     NativeType:="int", OBTS:=False, ColumnName:="AgencyID"), _
     System.ComponentModel.Description("Primary Key from tblParty")> _
    Public Overridable Property AgencyID() As Int32
        Get
            Return _AgencyID
        End Get
        Set(ByVal Value As Int32)
            If _AgencyID = Value Then Exit Property
            ValueChanged("AgencyID", _AgencyID, Value)
            _AgencyID = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent AgencyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="Statute Code used for Agency", MaxLength:=50, DefaultValue:="", _
     NativeType:="varchar", OBTS:=False, ColumnName:="AgencyStatuteCode"), _
     System.ComponentModel.Description("Statute Code used for Agency")> _
    Public Overridable Property AgencyStatuteCode() As String
        Get
            Return _AgencyStatuteCode
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to an empty string. Assigning Nothing while
            ' the field is empty therefore exits here.
            If _AgencyStatuteCode = Value Then Exit Property
            ' The limit of 50 matches the column's MaxLength. It is checked on the untrimmed
            ' value, so 48 characters plus 3 trailing spaces (51) throws even though 48 would fit.
            If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' ValueChanged is given the untrimmed value while the field stores the trimmed one.
            ' "AB " is reported as "AB " but kept as "AB". Assigning "AB " again then differs from
            ' the stored "AB" and passes the equality check.
            ValueChanged("AgencyStatuteCode", _AgencyStatuteCode, Value)
            _AgencyStatuteCode = Value.Trim()
            If Not Me._bSuppressDirty Then
                RaiseEvent AgencyStatuteCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="Description for Agency Statute", MaxLength:=1000, DefaultValue:="", _
     NativeType:="varchar", OBTS:=False, ColumnName:="AgencyStatuteDescription"), _
     System.ComponentModel.Description("Description for Agency Statute")> _
    Public Overridable Property AgencyStatuteDescription() As String
        Get
            Return _AgencyStatuteDescription
        End Get
        Set(ByVal Value As String)
            If _AgencyStatuteDescription = Value Then Exit Property
            ' The 1000 limit matches this column's MaxLength and again applies before trimming.
            If Value.Length > 1000 Then Throw New ElvaRo.MaxLengthExceededException(Value, 1000, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("AgencyStatuteDescription", _AgencyStatuteDescription, Value)
            ' Leading and trailing spaces are removed only after the length check and ValueChanged
            ' have used the raw value.
            _AgencyStatuteDescription = Value.Trim()
            If Not Me._bSuppressDirty Then
                RaiseEvent AgencyStatuteDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="Violation code required by TCATs export.  3 digits.  Comes from DHSMV's Appendix C.", MaxLength:=50, DefaultValue:="", _
     NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCode"), _
     System.ComponentModel.Description("Violation code required by TCATs export.  3 digits.  Comes from DHSMV's Appendix C.")> _
    Public Overridable Property ViolationCode() As String
        Get
            Return _ViolationCode
        End Get
        Set(ByVal Value As String)
            If _ViolationCode = Value Then Exit Property
            ' Only the 50-character length is enforced. The setter applies no digit or format
            ' check to the code.
            If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ViolationCode", _ViolationCode, Value)
            _ViolationCode = Value.Trim()
            If Not Me._bSuppressDirty Then
                RaiseEvent ViolationCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' StatuteID holds an integer key. The setter does not check that it refers to an existing
    ''' statute row.
    ''' </summary>
    <Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Primary Key from tblStatute", MaxLength:=4, DefaultValue:="", _
     NativeType:="int", OBTS:=False, ColumnName:="StatuteID"), _
     System.ComponentModel.Description("Primary Key from tblStatute")> _
    Public Overridable Property StatuteID() As Int32
        Get
            Return _StatuteID
        End Get
        Set(ByVal Value As Int32)
            ' Same order as the other integer setters: equality exit, ValueChanged, store, then
            ' the event.
            If _StatuteID = Value Then Exit Property
            ValueChanged("StatuteID", _StatuteID, Value)
            _StatuteID = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ((0)) default is the column's database default. The object itself starts this field at
    ''' 0.
    ''' </summary>
    <Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", _
     NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Setting 0 on a new row matches the initial value and is ignored.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getdate() default is applied by the database. The object keeps Date.MinValue until a
    ''' value is assigned.
    ''' </summary>
    <Category("Database Fields"), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", _
     NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so a value with the same ticks but a
            ' different Kind is treated as unchanged.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party  ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", _
     NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     System.ComponentModel.Description("Party  ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same equality, report, store and event order as CreateByUserID.
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Database Fields"), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", _
     NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Reassigning the same ModifyDate ticks does nothing, so repeated saves with an
            ' unchanged timestamp raise no ModifyDateChanged.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not Me._bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' The base disposal runs first, and then the kept global is released. After that, GlobalClass
    ''' falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
