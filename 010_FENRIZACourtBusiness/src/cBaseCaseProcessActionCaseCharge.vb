' Abstract base row class for tblCaseProcessActionCaseCharge: it holds one row's columns in
' protected fields and exposes each through an overridable property whose DBColumn attribute
' describes the column. Each setter ignores an assignment of the current value. Otherwise it
' passes the old and new values to the inherited ValueChanged before storing, then raises that
' field's Changed event unless _bSuppressDirty is set. The global object and the database come
' from the constructor only when they differ from the shared instances, so an object built without
' them falls back to GlobalsShared and whatever database the base class holds.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
''' <summary>
''' The table-info attribute ties this class to the table and names cCaseProcessActionCaseCharge and
''' cCaseProcessActionCaseCharges as its item and collection classes; the Description text is kept
''' as it stands.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseProcessActionCaseCharge", "(tblCaseProcessActionCaseCharge table has no MS_Description Extended Property)", _
        FENRIZATableInfo.eClassType.Business, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, _
        SingleClassName:="cCaseProcessActionCaseCharge", CollectionClassName:="cCaseProcessActionCaseCharges", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
        CategoryAttribute("Foreign Parents"), _
        Description("(tblCaseProcessActionCaseCharge table has no MS_Description Extended Property) - Individual Row Class for the tblCaseProcessActionCaseCharge Table")> _
        Public MustInherit Class cBaseCaseProcessActionCaseCharge
    Inherits FENRIZABaseClassItem
#Region "PrivateMemberVariables"
    ' These variables hold the values for this class' properties.
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both ID and CaseProcessActionCaseChargeID, so writing through either one changes the
    ''' same value.
    ''' </summary>
    Protected _CaseProcessActionCaseChargeID As Int32 = 0
    Protected _CaseProcessActionID As Int32 = 0
    Protected _CaseChargeID As Int32 = 0
    ''' <summary>
    ''' Decimal carries the column's money type, declared below as DbType.Currency.
    ''' </summary>
    Protected _BondAmount As Decimal = 0
    ''' <summary>
    ''' The string fields start as String.Empty rather than Nothing, so the setters' comparisons and
    ''' Length checks behave the same on a new object.
    ''' </summary>
    Protected _ReleaseOptionCode As String = String.Empty
    Protected _ExtraditionRadiusCode As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Date.MinValue marks a date never set in memory; the column's database default is getdate().
    ''' </summary>
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Date.MinValue

#End Region

#Region "ClassLevelAccessors"
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the per-instance global when the constructor stored one, else GlobalsShared,
            ' so callers never have to test for Nothing themselves.
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property

#End Region

#Region "Constructors & Initialization"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Keeps pGlobal only when it is a different object from GlobalsShared; passing the shared
        ' instance or Nothing leaves _GlobalClass Nothing and GlobalClass falls back to the shared
        ' one.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database: _DB_ is overwritten only for a non-shared,
        ' non-Nothing pDB, after MyBase.New(pDB) has already run.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the global and database fields are settled.
        Init()
    End Sub
    ''' <summary>
    ''' With no arguments _GlobalClass stays Nothing, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so the base initialisation cannot leave a different value; this
        ' row type reports no child table.
        _HasChildTable = False
    End Sub
#End Region

#Region "Properties"
    ' These are acting as wrappers to expose the protected variables
    ' outside of this object...and to track their changes.

    '<pk><NotOBTS>
    <Bindable(False), _
        ListBindable(False), _
        Browsable(False), _
        Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseProcessActionCaseCharges() As cCaseProcessActionCaseCharges
        Get
            ' CType fails with InvalidCastException if ParentCollection is some other collection
            ' type; a Nothing parent comes back as Nothing.
            Return CType(ParentCollection, cCaseProcessActionCaseCharges)
        End Get
    End Property

    '<pk><NotOBTS>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as CaseProcessActionCaseChargeID.
            Return _CaseProcessActionCaseChargeID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the typed property's setter, this one skips ValueChanged and
            ' CaseProcessActionCaseChargeIDChanged, so a change made through ID is neither tracked
            ' nor announced.
            _CaseProcessActionCaseChargeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each of these events fires only from its own property setter, after the new value is stored,
    ''' and only while _bSuppressDirty is False.
    ''' </summary>
    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""CaseProcessActionCaseChargeID"" property changes.")> _
    Public Event CaseProcessActionCaseChargeIDChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")> _
    Public Event CaseProcessActionIDChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""CaseChargeID"" property changes.")> _
    Public Event CaseChargeIDChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""BondAmount"" property changes.")> _
    Public Event BondAmountChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""ReleaseOptionCode"" property changes.")> _
    Public Event ReleaseOptionCodeChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""ExtraditionRadiusCode"" property changes.")> _
    Public Event ExtraditionRadiusCodeChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
        Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    <DBColumn(False, DbType.Int32, MaxLength:=4, Primarykey:=True, Description:="Primary Key ID For the tblCaseProcessActionCaseCharge.", DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="CaseProcessActionCaseChargeID"), _
        Category("Database Fields"), _
        Description("Primary Key ID For the tblCaseProcessActionCaseCharge.")> _
    Public Overridable Property CaseProcessActionCaseChargeID() As Int32
        Get
            Return _CaseProcessActionCaseChargeID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the value already held returns here with no ValueChanged call and no
            ' event.
            If _CaseProcessActionCaseChargeID <> Value Then
                ' ValueChanged is called while the field still holds the old value, so it receives
                ' old and new as separate arguments.
                ValueChanged("CaseProcessActionCaseChargeID", _CaseProcessActionCaseChargeID, Value)
                _CaseProcessActionCaseChargeID = Value
                ' With _bSuppressDirty set the value is still stored and passed to ValueChanged;
                ' only the event is withheld.
                If Not _bSuppressDirty Then RaiseEvent CaseProcessActionCaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, Description:="ID from tblCaseProcessAction to which this record is attached.", DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="CaseProcessActionID"), _
        Category("Database Fields"), _
        Description("ID from tblCaseProcessAction to which this record is attached.")> _
    Public Overridable Property CaseProcessActionID() As Int32
        Get
            Return _CaseProcessActionID
        End Get
        Set(ByVal Value As Int32)
            If _CaseProcessActionID <> Value Then
                ValueChanged("CaseProcessActionID", _CaseProcessActionID, Value)
                _CaseProcessActionID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, Description:="ID from tblCasecharge to which this record is attached.", DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="CaseChargeID"), _
        Category("Database Fields"), _
        Description("ID from tblCasecharge to which this record is attached.")> _
    Public Overridable Property CaseChargeID() As Int32
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Int32)
            If _CaseChargeID <> Value Then
                ValueChanged("CaseChargeID", _CaseChargeID, Value)
                _CaseChargeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The money column maps to DbType.Currency with an 8-byte length.
    ''' </summary>
    <DBColumn(True, DbType.Currency, MaxLength:=8, PrimaryKey:=False, Description:="The bond amount set (per charge) for this caseprocessaction.", DefaultValue:="", NativeType:="money", OBTS:=False, _
        ColumnName:="BondAmount"), _
        Category("Database Fields"), _
        Description("The bond amount set (per charge) for this caseprocessaction.")> _
    Public Overridable Property BondAmount() As Decimal
        Get
            Return _BondAmount
        End Get
        Set(ByVal Value As Decimal)
            If _BondAmount <> Value Then
                ValueChanged("BondAmount", _BondAmount, Value)
                _BondAmount = Value
                If Not _bSuppressDirty Then RaiseEvent BondAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, MaxLength:=250, PrimaryKey:=False, Description:="The release options (tblLookup.LookupGroup = 'ReleaseOptions') for this charge.", DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="ReleaseOptionCode"), _
        Category("Database Fields"), _
        Description("The release options (tblLookup.LookupGroup = 'ReleaseOptions') for this charge.")> _
    Public Overridable Property ReleaseOptionCode() As String
        Get
            Return _ReleaseOptionCode
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed Value against a trimmed stored value: if "ROR" is
            ' stored, assigning "ROR " passes this test, calls ValueChanged and raises the event,
            ' yet the field still ends as "ROR". VB treats Nothing and "" as equal here, but
            ' Nothing assigned over non-empty text reaches Value.Length and throws
            ' NullReferenceException.
            If _ReleaseOptionCode <> Value Then
                ' The 250 limit matches the varchar(250) column and is checked before trimming, so
                ' 251 characters ending in a space are rejected even though the trimmed text would
                ' fit.
                If Value.Length > 250 Then
                    ' GetCurrentMethod inside a setter yields the accessor name, here
                    ' set_ReleaseOptionCode, which the exception carries with the value, limit and
                    ' table name.
                    Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("ReleaseOptionCode", _ReleaseOptionCode, Value)
                    ' Leading and trailing spaces are removed only when storing; ValueChanged was
                    ' given the untrimmed Value.
                    _ReleaseOptionCode = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent ReleaseOptionCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, MaxLength:=250, PrimaryKey:=False, Description:="The extradition radius (tblLookup.LookupGroup = 'ExtraditionRadius')", DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="ExtraditionRadiusCode"), _
        Category("Database Fields"), _
        Description("The extradition radius (tblLookup.LookupGroup = 'ExtraditionRadius')")> _
    Public Overridable Property ExtraditionRadiusCode() As String
        Get
            Return _ExtraditionRadiusCode
        End Get
        Set(ByVal Value As String)
            If _ExtraditionRadiusCode <> Value Then
                ' Same rule as ReleaseOptionCode: the 250-character limit is tested on the
                ' untrimmed text, before the value is trimmed on store.
                If Value.Length > 250 Then
                    Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("ExtraditionRadiusCode", _ExtraditionRadiusCode, Value)
                    ' The stored text is trimmed; ValueChanged and the comparison above saw the
                    ' raw Value.
                    _ExtraditionRadiusCode = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent ExtraditionRadiusCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default ((0)) matches the field's initial value of 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, Description:="Party ID that created this record.", DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="CreateByUserID"), _
        Category("Database Fields"), _
        Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database default getdate() is separate from the in-memory Date.MinValue, which remains
    ''' until the property is assigned.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, MaxLength:=8, PrimaryKey:=False, Description:="The date/time this record was created.", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
        ColumnName:="CreateDate"), _
        Category("Database Fields"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime comparison is exact to the tick, so an assigned value that differs only in
            ' milliseconds still counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, Description:="Party ID that last modified this record.", DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="ModifyByUserID"), _
        Category("Database Fields"), _
        Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreateDate, the column defaults to getdate() in the database, not in this object.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, MaxLength:=8, PrimaryKey:=False, Description:="The last date/time this record was modified.", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
        ColumnName:="ModifyDate"), _
        Category("Database Fields"), _
        Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Assigning the same instant again does not raise ModifyDateChanged.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Methods"

#End Region

#Region "IDisposable Support"
    ' IDisposable
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class disposes first; then the per-instance global reference is dropped, so
        ' GlobalClass falls back to GlobalsShared afterwards.
        MyBase.Dispose(disposing)
        ' Only _GlobalClass is cleared here; the field values stay as they were.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
