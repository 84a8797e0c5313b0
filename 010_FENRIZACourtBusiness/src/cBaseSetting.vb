' Represents one row of the settings table as an abstract entity that concrete setting classes
' inherit from. Each column has a protected backing field and a property. Each property's setter
' ignores unchanged values and rejects strings longer than the column's limit where the setter
' checks one. It then reports old and new values through the base ValueChanged, stores the value
' (strings trimmed) and raises a per-field event unless dirty tracking is suppressed. Both
' constructors run Init after the base constructor. ID and SettingID read and write the same
' _SettingID field.
Imports System.ComponentModel

Imports System.Reflection

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The class and column attributes carry table and column metadata (names, types, lengths, database
''' defaults, key flags) for the base framework to read by reflection; changing a column here means
''' keeping the attribute, the field and the setter's length check in step.
''' </summary>
<Serializable(),
FENRIZATableInfo("tblSetting", "Stores application configuration settings.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSetting", CollectionClassName:="cSettings", IsAdminClass:=False, HasGlobalPointer:=False, IsSettingsClass:=True),
Category("Foreign Parents"),
Description("Stores application configuration settings. - Individual Row Class for the tblSetting Table")>
Public MustInherit Class cBaseSetting
    Inherits FENRIZABaseClassItem

#Region "Constructor"
    ''' <summary>
    ''' Runs the base constructor with the database first and then Init. Field initializers below
    ''' have already run by then, so Init sees the zero and empty defaults. A derived class's own
    ''' field initializers have not run yet when an override of Init is called from here.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New(pDB)

        Init()
    End Sub

    ''' <summary>
    ''' Parameterless path that does the same setup as the database overload, so both ways of
    ''' building a row end in the same initial state.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()
    End Sub

    ''' <summary>
    ''' MyBase.Init runs first so that setting _HasChildTable afterwards overrides whatever the base
    ''' left there; reversing the order would let the base value win.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        _HasChildTable = False
    End Sub
#End Region

#Region "Parent Properties"
    <Browsable(False),
    Bindable(False),
    ListBindable(False),
    Description("Parent Type Collection, if Available")>
    Overridable ReadOnly Property ParentSettings() As cSettings
        Get
            ' Hands back the base ParentCollection typed as cSettings; the conversion is checked
            ' at run time, so an item held by a collection of another type fails here rather than
            ' at the call site.
            Return ParentCollection
        End Get
    End Property
#End Region

#Region "Base Class Overrided Properties"
    ''' <summary>
    ''' Reads and writes _SettingID directly, skipping the SettingID setter, so changes through ID
    ''' call no ValueChanged and raise no SettingIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _SettingID
        End Get

        Set(value As Integer)
            _SettingID = value
        End Set
    End Property
#End Region

#Region "Database Field Variables"
    ''' <summary>
    ''' Backing fields hold the in-memory row; the setters write them, and derived classes can set
    ''' them directly without change tracking or events. Strings start empty and integers at 0,
    ''' whatever database default the column metadata names.
    ''' </summary>
    Protected _SettingID As Integer = 0
    Protected _SettingGroup As String = String.Empty
    Protected _SettingKey As String = String.Empty
    Protected _SettingValue As String = String.Empty
    Protected _SettingDescription As String = String.Empty
    Protected _SettingCategory As String = String.Empty
    Protected _DefaultValue As String = String.Empty
    Protected _SettingDataType As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, so both date fields start at the earliest date until a
    ''' value is assigned.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
#End Region

#Region "Database Event Property Changed"
    ''' <summary>
    ''' Each field event below fires only from its own property setter, only after the new value is
    ''' stored, and only while _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""SettingID"" property changes."),
     Category("Field Change Events")>
    Event SettingIDChanged As EventHandler

    <Description("Event fired when the value in the ""SettingGroup"" property changes."),
     Category("Field Change Events")>
    Event SettingGroupChanged As EventHandler

    <Description("Event fired when the value in the ""SettingKey"" property changes."),
     Category("Field Change Events")>
    Event SettingKeyChanged As EventHandler

    <Description("Event fired when the value in the ""SettingValue"" property changes."),
     Category("Field Change Events")>
    Event SettingValueChanged As EventHandler

    <Description("Event fired when the value in the ""SettingDescription"" property changes."),
     Category("Field Change Events")>
    Event SettingDescriptionChanged As EventHandler

    <Description("Event fired when the value in the ""SettingCategory"" property changes."),
     Category("Field Change Events")>
    Event SettingCategoryChanged As EventHandler

    <Description("Event fired when the value in the ""DefaultValue"" property changes."),
     Category("Field Change Events")>
    Event DefaultValueChanged As EventHandler

    <Description("Event fired when the value in the ""SettingDataType"" property changes."),
     Category("Field Change Events")>
    Event SettingDataTypeChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."),
     Category("Field Change Events")>
    Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."),
     Category("Field Change Events")>
    Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."),
     Category("Field Change Events")>
    Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."),
     Category("Field Change Events")>
    Event ModifyDateChanged As EventHandler

#End Region

#Region "Database Fields"
    <Description("Primary Key Autonumber ID for tblSetting"),
      Category("Database Fields"),
      DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key Autonumber ID for tblSetting", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SettingID")>
    Overridable Property SettingID() As Integer
        Get
            Return _SettingID
        End Get

        Set(Value As Integer)
            ' Assigning the value already held is a no-op: no ValueChanged call and no event.
            If _SettingID <> Value Then
                ' Called before the field is overwritten so the base receives the old value as
                ' well as the new one.
                ValueChanged("SettingID", _SettingID, Value)

                _SettingID = Value

                ' Suppression silences only the event; ValueChanged above has already run whatever
                ' the flag says.
                If Not _bSuppressDirty Then
                    RaiseEvent SettingIDChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Setting Group or Domain to allow multiple settings using one database"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Setting Group or Domain to allow multiple settings using one database", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingGroup")>
    Overridable Property SettingGroup() As String
        Get
            Return _SettingGroup
        End Get

        Set(Value As String)
            ' The comparison and the length check use the untrimmed value, while the stored value
            ' is trimmed. With "Main" stored, assigning "Main " passes the check, calls
            ' ValueChanged with "Main " and stores "Main" again, so the event fires although the
            ' stored text is unchanged. A Nothing value compares equal to an empty field; against
            ' a non-empty field it throws at Value.Length.
            If _SettingGroup <> Value Then
                ' The limit matches MaxLength 50 in the column attribute. A 51-character value
                ' throws before anything changes, even if trimming would bring it under 50. The
                ' method name passed is the property's setter name.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)

                ValueChanged("SettingGroup", _SettingGroup, Value)

                _SettingGroup = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingGroupChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Key for use of Settings"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key for use of Settings", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingKey")>
    Overridable Property SettingKey() As String
        Get
            Return _SettingKey
        End Get

        Set(Value As String)
            If _SettingKey <> Value Then
                ' Same limit as SettingGroup: 50 characters counted before trimming, and nothing
                ' is recorded when it throws.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)

                ValueChanged("SettingKey", _SettingKey, Value)

                _SettingKey = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingKeyChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Value of the Setting"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Value of the Setting", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingValue")>
    Overridable Property SettingValue() As String
        Get
            Return _SettingValue
        End Get

        Set(Value As String)
            ' The column metadata gives MaxLength -1 and this setter has no length check, so any
            ' length is accepted; a Nothing value against a non-empty field throws at Trim
            ' instead.
            If _SettingValue <> Value Then
                ValueChanged("SettingValue", _SettingValue, Value)

                _SettingValue = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingValueChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Long Description of what this setting does"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Long Description of what this setting does", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingDescription")>
    Overridable Property SettingDescription() As String
        Get
            Return _SettingDescription
        End Get

        Set(Value As String)
            If _SettingDescription <> Value Then
                ' This column allows 500 characters, counted on the untrimmed text.
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)

                ValueChanged("SettingDescription", _SettingDescription, Value)

                _SettingDescription = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingDescriptionChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Category reference to help organize settings, only for display purposes"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category reference to help organize settings, only for display purposes", MaxLength:=50, DefaultValue:="('General')", NativeType:="varchar", OBTS:=False, ColumnName:="SettingCategory")>
    Overridable Property SettingCategory() As String
        Get
            Return _SettingCategory
        End Get

        Set(Value As String)
            ' The metadata default "('General')" is a database-side default; the in-memory field
            ' still starts empty, so a new row shows an empty category until one is assigned.
            If _SettingCategory <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)

                ValueChanged("SettingCategory", _SettingCategory, Value)

                _SettingCategory = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingCategoryChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Default Value for this setting (only for reference)"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default Value for this setting (only for reference)", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultValue")>
    Overridable Property DefaultValue() As String
        Get
            Return _DefaultValue
        End Get

        Set(Value As String)
            ' Like SettingValue, unbounded in the metadata and not length-checked, with the same
            ' trim-after-compare behaviour.
            If _DefaultValue <> Value Then
                ValueChanged("DefaultValue", _DefaultValue, Value)

                _DefaultValue = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent DefaultValueChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("CLR Datatype for this value"),
     Category("Database Fields"),
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CLR Datatype for this value", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingDataType")>
    Overridable Property SettingDataType() As String
        Get
            Return _SettingDataType
        End Get

        Set(Value As String)
            ' Stored as free text up to 50 characters; nothing here checks that it names a real
            ' type.
            If _SettingDataType <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)

                ValueChanged("SettingDataType", _SettingDataType, Value)

                _SettingDataType = Value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent SettingDataTypeChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Party ID that created this record"),
     Category("Database Fields"),
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get

        Set(Value As Integer)
            ' Integer fields compare and store the value as given, so there is no trimming or
            ' length rule and any integer, including 0 or negative, is accepted.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)

                _CreateByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Date and Time of Record Creation"),
     Category("Database Fields"),
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get

        Set(Value As Date)
            ' Because the field starts at Date.MinValue, the first assignment of any real date
            ' counts as a change and raises CreateDateChanged.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)

                _CreateDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("Party ID that last modified this Record"),
     Category("Database Fields"),
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this Record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get

        Set(Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                _ModifyByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property

    <Description("The last date/time this record was modified"),
     Category("Database Fields"),
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get

        Set(Value As Date)
            ' Same comparison as CreateDate; assigning the stored date again raises no event, so
            ' callers that want a fresh stamp must supply a different value.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)

                _ModifyDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

                End If
            End If
        End Set
    End Property
#End Region

#Region "IDisposable Interface"
    ''' <summary>
    ''' Holds no resources of its own and only forwards to the base disposal.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
