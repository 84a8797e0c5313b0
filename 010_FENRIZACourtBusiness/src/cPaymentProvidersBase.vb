Imports System.ComponentModel
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


#Region "cBasePaymentProvider"

''' <summary>
''' Stores information about payment providers - Individual Row Class for the tblPaymentProvider Table
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentProvider", "Stores information about payment providers", FENRIZATableInfo.eClassType.DataHandler, FENRIZATableInfo.eCollectionOrItem.tableItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentProvider", CollectionClassName:="cPaymentProviders", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores information about payment providers - Individual Row Class for the tblPaymentProvider Table")> _
Public MustInherit Class cBasePaymentProvider 
Inherits FENRIZABaseClassItem

#Region " Foreign Parent Declarations "
#End Region   

#Region " Class Member Declarations "
''' <summary>
''' Nothing here means "use CourtDataLayer.GlobalsShared"; see GlobalClass.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing ' Global Class Pointer
''' <summary>
''' Zero is how PaymentProviderSettings recognises an unsaved record and skips the database
''' load.
''' </summary>
Protected _PaymentProviderID As Int32 = 0
Protected _Name As String = String.Empty
Protected _ProviderType As String = String.Empty 
Protected _Endpoint As String = String.Empty 
Protected _CreateByUserID As Int32 = 0
''' <summary>
''' DateTime.MinValue until assigned. The column's own default is getdate().
''' </summary>
Protected _CreateDate As DateTime = DateTime.MinValue
Protected _ModifyByUserID As Int32 = 0
Protected _ModifyDate As DateTime = DateTime.MinValue

    'Table Level Variables
    Protected _FKT_PaymentProviderSettings As cPaymentProviderSettings = Nothing ' Child Key Table
#End Region

#Region " Public Interfaces "

    ''' <summary>
    ''' Return Global Class
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' If there is a global pointer available, use it first
            If (_GlobalClass IsNot Nothing) Then Return _GlobalClass
            ' If no global pointer available, then make ther request for the base global.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal">Pointer to the Global Class</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
MyBase.New(pDB)
        ' The shared global is never stored, so _GlobalClass stays Nothing and GlobalClass
        ' falls back to CourtDataLayer.GlobalsShared. Child collections receive this field, so
        ' they fall back the same way.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is assigned here only for a database other than the shared one. For the shared
        ' one or Nothing, it keeps whatever the base constructor left.
        If ((pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing)) Then _DB_ = pDB
Init()
    End Sub

''' <summary>
''' Generic Constructor used when instantiated as a standalone object
''' </summary>
Public Sub New()
' The parameterless form stores no global or database of its own, so GlobalClass
' resolves to the shared global.
Init()
    End Sub

''' <summary>
''' Initializes the Classes Data Storage Elements
''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks this row as owning a child table, the settings collection behind
        ' PaymentProviderSettings.
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Parent Collection of this row's Particular Type, if Available.
    ''' </summary>
    ''' <remarks>
    ''' Used when individual items know which collection they are in, this is usally for child tables.
    ''' </remarks>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentProviders() As cPaymentProviders
        Get
            Return Me.ParentCollection
        End Get
    End Property

''' <summary>
    ''' Primary key/Identity field is provided to satisfy interface
''' </summary>
    Public Overrides Property ID() As Int32
Get
' ID reads the same field as PaymentProviderID, but its setter writes the field
' directly. It skips ValueChanged, the PaymentProviderIDChanged event and the
' clearing of the cached settings.
Return _PaymentProviderID
End Get
Set(ByVal Value As Int32)
_PaymentProviderID = Value
End Set
End Property

#Region " Field Changed Events "
    ''' <summary>
    ''' Delegates for the Field Change Events
    ''' </summary>
    <Description("Event fired when the value in the ""PaymentProviderID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event PaymentProviderIDChanged As EventHandler
    <Description("Event fired when the value in the ""Name"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event NameChanged As EventHandler
    <Description("Event fired when the value in the ""ProviderType"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ProviderTypeChanged As EventHandler
    <Description("Event fired when the value in the ""Endpoint"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event EndpointChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region   

''' <summary>
''' Primary key/identity field for tblPaymentProvider.
''' </summary>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblPaymentProvider.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentProviderID")> _
<Category("Database Fields")> _
<Description("Primary key/identity field for tblPaymentProvider.")> _
Public Overridable Property PaymentProviderID() As Int32
Get
Return _PaymentProviderID
End Get
Set(ByVal Value As Int32)
If _PaymentProviderID <> Value Then
	' Changing the key drops the cached settings collection. The next read of
	' PaymentProviderSettings then reloads it for the new ID instead of returning
	' rows that belong to the old one.
	_FKT_PaymentProviderSettings = Nothing
                ' ValueChanged receives the old value and then the new one, so it must run
                ' before the field is overwritten. It runs even when _bSuppressDirty is set;
                ' only the public event is withheld.
                ValueChanged("PaymentProviderID", _PaymentProviderID, Value)
                _PaymentProviderID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent PaymentProviderIDChanged(Me, EventArgs.Empty)
                End If
End If
End Set
End Property

''' <summary>
''' Name of the provider
''' </summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the provider", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Name")> _
<Category("Database Fields")> _
<Description("Name of the provider")> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Nothing is accepted only while the stored value is empty, because VB treats
            ' Nothing and "" as equal there. Otherwise Value.Length throws a
            ' NullReferenceException. The comparison uses the untrimmed value, so " x" against
            ' a stored "x" counts as a change.
            If (_Name <> Value) Then
                ' The 250 limit is checked on the untrimmed value, before Trim runs. A
                ' 252-character value with two trailing spaces throws even though it would
                ' store as 250. Inside a property setter, GetCurrentMethod().Name is
                ' "set_Name", not "Name".
                If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Name", _Name, Value)
                ' The value passed to ValueChanged is the untrimmed one, while the field keeps
                ' the trimmed one.
                _Name = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent NameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The type of payment provider.  For example, selroVio, SpeedPay,globalpayments, etc...
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The type of payment provider.  For example, selroVio, SpeedPay,globalpayments, etc...", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProviderType")> _
    <Category("Database Fields")> _
    <Description("The type of payment provider.  For example, selroVio, SpeedPay,globalpayments, etc...")> _
    Public Overridable Property ProviderType() As String
        Get
            Return _ProviderType
        End Get
        Set(ByVal Value As String)
            If (_ProviderType <> Value) Then
                ' Same rules as Name: the length is checked before trimming, and Nothing
                ' passes only while the field is empty.
                If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ProviderType", _ProviderType, Value)
                _ProviderType = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent ProviderTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

''' <summary>
''' Url for the provider
''' </summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Url for the provider", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Endpoint")> _
<Category("Database Fields")> _
<Description("Url for the provider")> _
Public Overridable Property Endpoint() As String
Get
Return _Endpoint
End Get
Set(ByVal Value As String)
If (_Endpoint <> Value) Then
	' Same rules as Name: the length is checked before trimming, and Nothing
	' passes only while the field is empty.
	If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
	ValueChanged("Endpoint", _Endpoint, Value)
	_Endpoint = Value.Trim
	If _bSuppressDirty = False Then RaiseEvent EndpointChanged(Me, EventArgs.Empty)
End If
End Set
End Property

''' <summary>
''' Party ID that created this record.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Int32
Get
Return _CreateByUserID
End Get
Set(ByVal Value As Int32)
If _CreateByUserID <> Value Then
                ' Audit fields follow the same pattern: ValueChanged with old and new values
                ' first, and the event only when not suppressed. Integers need no trimming or
                ' length check.
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
End If
End Set
End Property

''' <summary>
''' The date/time this record was created.
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<Category("Database Fields")> _
<Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As DateTime
Get
Return _CreateDate
End Get
Set(ByVal Value As DateTime)
' An exact DateTime comparison, so a value differing only by ticks still counts as
' a change.
If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
End If
End Set
End Property

''' <summary>
''' Party ID that last modified this record.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Int32
Get
Return _ModifyByUserID
End Get
Set(ByVal Value As Int32)
If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
End If
End Set
End Property

''' <summary>
''' The last date/time this record was modified.
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
<Category("Database Fields")> _
<Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As DateTime
Get
Return _ModifyDate
End Get
Set(ByVal Value As DateTime)
If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
End If
End Set
End Property

    ''' <summary>
    ''' This Table is a parent to tblPaymentProviderSetting and can load them based on the Child FK Key value
    ''' </summary>
    ''' <remarks>This Field is Not Type-Safe</remarks>
    <ForeignKeyTable("tblPaymentProviderSetting", "PaymentProviderID", "tblPaymentProvider", "PaymentProviderID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblPaymentProvider (Stores information about payment providers) based on values of PaymentProviderID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentProviderSettings As cPaymentProviderSettings
        Get
            'Create a New Child Table if it has not been Initialized
            If _FKT_PaymentProviderSettings Is Nothing Then
                ' Instantiate Child Table 
                _FKT_PaymentProviderSettings = New cPaymentProviderSettings(_DB_, _GlobalClass)
                'If this is not an NEW Record, Load the Child Table based on it's parent Primary Key.
                If ID > 0 Then
                    ' Use the Custom Select Statement for Loading the Child Table Class.
                    Dim pSQL As String = "SELECT " & _FKT_PaymentProviderSettings.GetCSVListofDBFields() & " FROM " & _FKT_PaymentProviderSettings.GetTableName() & " WITH (NOLOCK) " & "WHERE PaymentProviderID = @PaymentProviderID"
                    ' Only a saved record (ID greater than zero) queries the table. A new
                    ' record with ID 0 gets an empty collection that can still take rows. WITH
                    ' (NOLOCK) reads without shared locks, so rows from uncommitted
                    ' transactions can be returned.
                    Dim pCMD As System.Data.Common.DbCommand = _DB.GetCommand(pSQL)
                    pCMD.Parameters.Add(_DB.Param("@PaymentProviderID", PaymentProviderID))
                    Try
                        _FKT_PaymentProviderSettings.Load(pCMD)
                    Catch
                        _FKT_PaymentProviderSettings = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether or not Load throws.
                        pCMD.Dispose()
                    End Try
                End If
                'Set Child Table's Parent Item and Parent Collection Pointers
                _FKT_PaymentProviderSettings.ParentItem = Me
                ' Both parent pointers are set after loading. ParentPaymentProvider is what
                ' the settings collection later returns as its parent.
                _FKT_PaymentProviderSettings.ParentPaymentProvider = Me

                ' The collection is fully built and linked before InitChildClass sees it.
                InitChildClass(_FKT_PaymentProviderSettings)
            End If
            ' The same instance is returned on every read until PaymentProviderID changes or
            ' the object is disposed.
            Return _FKT_PaymentProviderSettings
        End Get
    End Property

#End Region
#Region " Private Methods "

Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The settings collection and global are only released here, after the base has
        ' disposed; neither is disposed by this class.
        _FKT_PaymentProviderSettings = Nothing
        _GlobalClass = Nothing
End Sub
#End Region

End Class
#End Region

#Region "cPaymentProviderSetting"

''' <summary>
'''     Collection of cPaymentProviderSetting objects for tblPaymentProviderSetting Table - links to tblPaymentProvider and stores setting information for said Provider
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentProviderSetting", "links to tblPaymentProvider and stores setting information for said Provider", FENRIZATableInfo.eClassType.DataHandler, FENRIZATableInfo.eCollectionOrItem.tableCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentProviderSetting", CollectionClassName:="cPaymentProviderSettings", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cPaymentProviderSetting objects for tblPaymentProviderSetting Table - links to tblPaymentProvider and stores setting information for said Provider")> _
Public MustInherit Class cBasePaymentProviderSettings
    Inherits FENRIZABaseClassCollection(Of cPaymentProviderSetting) 'The base (generic) collection inherits from CollectionBase

#Region " Foreign Parent Collection Declarations "
#End Region   

#Region " Class Member Declarations "
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Set by the provider's PaymentProviderSettings property. It stays Nothing when this
    ''' collection is created and loaded on its own.
    ''' </summary>
    Protected _FKP_PaymentProvider As cPaymentProvider = Nothing ' Foreign Parent Pointer
#End Region   

#Region " Public Interfaces "

    ''' <summary>
    ''' Return Global Class
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' If there is a global pointer available, use it First
            If (_GlobalClass IsNot Nothing) Then Return _GlobalClass

            ' If no global pointer available, then make ther request For the base global.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase</param>
    ''' <param name="pGlobal">Pointer to he Global Class</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored, so GlobalClass falls back to
        ' CourtDataLayer.GlobalsShared whenever this field is Nothing.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' The database is kept only when it is not the shared one and not Nothing.
        If ((pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing)) Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#Region " IndexInfo-Based Loading Functions"

    ''' <summary>
    ''' Load a collection based on the PK_tblPaymentProviderSetting index 
    '''     On the PaymentProviderSettingID column
    '''     (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblPaymentProviderSetting", "", True, True, True, "tblPaymentProviderSetting", "PaymentProviderSettingID")> _
    <Description("Load a collection based on the PK_tblPaymentProviderSetting index on the PaymentProviderSettingID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentProviderSettingID(pPaymentProviderSettingID As Int32) As Int32
        ' Filters on the primary key, so at most one row matches. The result is whatever Load
        ' returns. WITH (NOLOCK) can return uncommitted rows.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & _
            " WITH (NOLOCK) " & "WHERE PaymentProviderSettingID = @PaymentProviderSettingID"
        Dim pCMD As System.Data.Common.DbCommand = _DB.GetCommand(pSQL)
        pCMD.Parameters.Add(_DB.Param("@PaymentProviderSettingID", pPaymentProviderSettingID))
        Dim pResult As Int32 = Load(pCMD)
        pCMD.Dispose()
        Return pResult
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblPaymentProviderSetting_PaymentProviderID index 
    '''     On the PaymentProviderID column
    ''' </summary>
    <IndexInfoItem("IX_tblPaymentProviderSetting_PaymentProviderID", "", False, False, False, "tblPaymentProviderSetting", "PaymentProviderID")> _
    <Description("Load a collection based on the IX_tblPaymentProviderSetting_PaymentProviderID index on the PaymentProviderID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentProviderID(pPaymentProviderID As Int32) As Int32
        ' The same filter the provider uses for its child settings. Loading this way does not
        ' set ParentPaymentProvider.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & _
            " WITH (NOLOCK) " & "WHERE PaymentProviderID = @PaymentProviderID"
        Dim pCMD As System.Data.Common.DbCommand = _DB.GetCommand(pSQL)
        pCMD.Parameters.Add(_DB.Param("@PaymentProviderID", pPaymentProviderID))
        Dim pResult As Int32 = Load(pCMD)
        pCMD.Dispose()
        Return pResult
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblPaymentProviderSetting_SettingName index 
    '''     On the SettingName column
    ''' </summary>
    <IndexInfoItem("IX_tblPaymentProviderSetting_SettingName", "", False, False, False, "tblPaymentProviderSetting", "SettingName")> _
    <Description("Load a collection based on the IX_tblPaymentProviderSetting_SettingName index on the SettingName column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySettingName(pSettingName As String) As Int32
        ' The value is sent as a parameter, so a name containing quotes is matched literally.
        ' A name used by several providers returns all their rows.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & _
            " WITH (NOLOCK) " & "WHERE SettingName = @SettingName"
        Dim pCMD As System.Data.Common.DbCommand = _DB.GetCommand(pSQL)
        pCMD.Parameters.Add(_DB.Param("@SettingName", pSettingName))
        Dim pResult As Int32 = Load(pCMD)
        pCMD.Dispose()
        Return pResult
    End Function

#End Region

#Region " IndexInfo Based GetBy Functions"

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblPaymentProviderSetting index 
    '''     On the PaymentProviderSettingID column
    '''     (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblPaymentProviderSetting index on the PaymentProviderSettingID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentProviderSettingID(pPaymentProviderSettingID As Int32) As cPaymentProviderSetting
        ' Searches the rows already held by this collection, so a LoadBy call must come first.
        Return GetItemByFieldValue("PaymentProviderSettingID", pPaymentProviderSettingID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblPaymentProviderSetting_PaymentProviderID index 
    '''     On the PaymentProviderID column
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblPaymentProviderSetting_PaymentProviderID index on the PaymentProviderID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentProviderID(pPaymentProviderID As Int32) As cPaymentProviderSetting
        ' Returns a single item, although one provider can own several settings rows. Which
        ' one comes back is up to GetItemByFieldValue.
        Return GetItemByFieldValue("PaymentProviderID", pPaymentProviderID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblPaymentProviderSetting_SettingName index 
    '''     On the SettingName column
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblPaymentProviderSetting_SettingName index on the SettingName column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySettingName(pSettingName As String) As cPaymentProviderSetting
        ' Returns a single item, even when several rows share this setting name.
        Return GetItemByFieldValue("SettingName", pSettingName)
    End Function

#End Region

#End Region

#Region " Foreign Table Parent Collection "

    ''' <summary>
    ''' Returns a Single cPaymentProvider Item from tblPaymentProvider (Stores information about payment providers) based on the parent
    '''         loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblPaymentProviderSetting", "PaymentProviderID", "tblPaymentProviderSetting", "PaymentProviderID", ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cPaymentProvider Item from tblPaymentProvider (Stores information about payment providers) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentPaymentProvider As cPaymentProvider
        Get
            Return _FKP_PaymentProvider
        End Get
        Set(value As cPaymentProvider)
            ' Plain assignment with no checks; the provider sets itself here after loading its
            ' settings.
            _FKP_PaymentProvider = value
        End Set
    End Property

#End Region

#Region " Private Methods "

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Drops the parent and global references after the base has disposed, so the provider
        ' is no longer held by this collection.
        _FKP_PaymentProvider = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class ' end Generic Collection Class

#End Region
