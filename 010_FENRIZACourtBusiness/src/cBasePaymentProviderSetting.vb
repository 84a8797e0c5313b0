Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' links to tblPaymentProvider and stores setting information for said Provider - Individual Row Class for the tblPaymentProviderSetting Table
''' </summary>
''' <remarks>Setups for the various credit card providers</remarks>
<Serializable()> _
<FENRIZATableInfo("tblPaymentProviderSetting", "links to tblPaymentProvider and stores setting information for said Provider", FENRIZATableInfo.eClassType.BusinessObject, FENRIZATableInfo.eCollectionOrItem.ItemOnly _
                                 , ExcludeAudit:=False, ExcludeModify:=False _
                                 , SingleClassName:="cPaymentProviderSetting", CollectionClassName:="cPaymentProviderSettings" _
                                 , IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("links to tblPaymentProvider and stores setting information for said Provider - Individual Row Class for the tblPaymentProviderSetting Table")> _
Public MustInherit Class cBasePaymentProviderSetting
    Inherits FENRIZABaseClassItem

#Region "Property/Field Definitions"

#Region "Class Level Variables"
    ''' <summary>
    ''' Left Nothing unless the constructor receives a cGlobal other than the shared one.
    ''' GlobalClass then falls back to CourtDataLayer.GlobalsShared each time it is read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _PaymentProviderSettingID As Integer = 0
    Protected _PaymentProviderID As Integer = 0
    Protected _SettingName As String = String.Empty
    Protected _SettingValue As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
#End Region

#Region "Singular Parent Object Definition(s)"

#End Region

#Region "Common Properties"
    ''' <summary>
    ''' Returns the per-instance globals when one was given. Otherwise it returns
    ''' CourtDataLayer.GlobalsShared, read again on every call rather than cached, so it follows
    ''' whatever the shared instance currently is.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region


#End Region

#Region "Constructor(s)"
    ''' <summary>
    ''' Stores a database or globals only when it is neither Nothing nor the shared instance.
    ''' Passing the shared ones, or Nothing, leaves the defaults in place.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Keeping the field Nothing for the shared globals means GlobalClass always reads the
        ' current shared instance instead of holding its own reference.
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If 'else it's already set to the default shared one, or it's nothing, and should be set later
        ' Init runs last, after _DB_ and _GlobalClass are assigned, so it sees the database
        ' and globals chosen above.
        Init()
    End Sub

    ''' <summary>
    ''' Sets no database or globals. GlobalClass falls back to the shared globals until
    ''' something else is assigned.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' MyBase.Init runs first so that the _HasChildTable = False below is the value that
    ''' stands. This row type has no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region "Properties"

#Region "Parent Type Collections"
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentProviderSettings() As cPaymentProviderSettings
        Get
            ' Returns Nothing when there is no parent collection. It throws
            ' InvalidCastException if the parent collection is of another type.
            Return CType(ParentCollection, cPaymentProviderSettings)
        End Get
    End Property
#End Region

#Region "BaseClass Overrides/Abstract Implementations"
    ''' <summary>
    '''   Primary key/identity field for tblPaymentProviderSetting.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID and PaymentProviderSettingID share one backing field.
            Return _PaymentProviderSettingID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly. Unlike the PaymentProviderSettingID setter, this
            ' skips ValueChanged and does not raise PaymentProviderSettingIDChanged.
            _PaymentProviderSettingID = Value
        End Set
    End Property
#End Region

#Region "Fields"
    ''' <summary>
    ''' Primary key/identity field for tblPaymentProviderSetting.
    ''' </summary>
    ''' <value>DBColumn that is not updatable, a primary key column</value>
    ''' <returns>.PaymentProviderSettingID for this field</returns>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblPaymentProviderSetting.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentProviderSettingID"), _
    Category("Database Fields"), Description("Primary key/identity field for tblPaymentProviderSetting.")> _
    Public Overridable Property PaymentProviderSettingID() As Integer
        Get
            Return _PaymentProviderSettingID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value exits before ValueChanged, so re-assigning the current value
            ' records no change and raises no event.
            If _PaymentProviderSettingID = Value Then Exit Property 'don't change, so exit
            ' ValueChanged must run before the assignment so it still receives the old value.
            ValueChanged("PaymentProviderSettingID", _PaymentProviderSettingID, Value)
            _PaymentProviderSettingID = Value
            ' When _bSuppressDirty is set, the field still changes and ValueChanged still
            ' runs. Only the changed event is skipped.
            If Not _bSuppressDirty Then RaiseEvent PaymentProviderSettingIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' ID from tblPaymentProvider to which this record is related.
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column</value>
    ''' <returns>.PaymentProviderID for this field</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPaymentProvider to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentProviderID"), _
    Category("Database Fields"), Description("ID from tblPaymentProvider to which this record is related.")> _
    Public Overridable Property PaymentProviderID() As Integer
        Get
            Return _PaymentProviderID
        End Get
        Set(ByVal Value As Integer)
            If _PaymentProviderID = Value Then Exit Property 'don't change, so exit
            ValueChanged("PaymentProviderID", _PaymentProviderID, Value)
            _PaymentProviderID = Value
            If Not _bSuppressDirty Then RaiseEvent PaymentProviderIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Name for the setting
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column</value>
    ''' <returns>.SettingName for this field</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name for the setting", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingName"), _
    Category("Database Fields"), Description("Name for the setting")> _
    Public Overridable Property SettingName() As String
        Get
            Return _SettingName
        End Get
        Set(ByVal Value As String)
            ' The equality test, length check and ValueChanged all use the untrimmed value;
            ' only the stored value is trimmed. For example, " abc" is stored as "abc". A
            ' Nothing value equals an empty current value and exits here. Against a non-empty
            ' value, it reaches Value.Length and throws NullReferenceException.
            If _SettingName = Value Then Exit Property 'don't change, so exit
            ' The limit of 100 matches the column's MaxLength. A 101-character value throws
            ' before any state changes, even if trimming would have brought it down to 100.
            If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            ValueChanged("SettingName", _SettingName, Value)
            _SettingName = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent SettingNameChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Value for the setting
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column</value>
    ''' <returns>.SettingValue for this field</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Value for the setting", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingValue"), _
    Category("Database Fields"), Description("Value for the setting")> _
    Public Overridable Property SettingValue() As String
        Get
            Return _SettingValue
        End Get
        Set(ByVal Value As String)
            ' The same Nothing and trimming rules as SettingName apply here.
            If _SettingValue = Value Then Exit Property 'don't change, so exit
            ' The limit of 250 matches the column's MaxLength and is checked before trimming.
            ' A 251-character value with one trailing space still throws.
            If Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            ValueChanged("SettingValue", _SettingValue, Value)
            _SettingValue = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent SettingValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column, with a default value of ((0))</value>
    ''' <returns>.CreateByUserID for this field</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property 'don't change, so exit
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column, with a default value of (getdate())</value>
    ''' <returns>.CreateDate for this field</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' Dates default to Date.MinValue until assigned, so the first real assignment
            ' always passes this check.
            If _CreateDate = Value Then Exit Property 'don't change, so exit
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column, with a default value of ((0))</value>
    ''' <returns>.ModifyByUserID for this field</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property 'don't change, so exit
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>DBColumn that is updatable, not a primary key column, with a default value of (getdate())</value>
    ''' <returns>.ModifyDate for this field</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate = Value Then Exit Property 'don't change, so exit
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#End Region

#Region "Events"

#Region "Field Changed Events"

    ''' <summary>
    '''	Event fired when the value in the "PaymentProviderSettingID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""PaymentProviderSettingID"" property changes.")> _
    Public Event PaymentProviderSettingIDChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "PaymentProviderID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""PaymentProviderID"" property changes.")> _
    Public Event PaymentProviderIDChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "SettingName" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""SettingName"" property changes.")> _
    Public Event SettingNameChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "SettingValue" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""SettingValue"" property changes.")> _
    Public Event SettingValueChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    '''	Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#End Region

    ''' <summary>
    ''' The base class is disposed first, then the per-instance globals are dropped. After this,
    ''' GlobalClass returns the shared globals.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
