' Holds one row of the storage container table as a bindable object whose properties map to its
' columns. Each setter skips unchanged values, passes the field name with its old and new values
' to ValueChanged, stores the value, and raises a per-field changed event unless _bSuppressDirty
' is set. Two child collections, the container's storage items and its child containers, are
' loaded lazily on first read by querying rows whose StorageContainerID matches this row's key;
' they are then cached and linked back to this row. Changing the key through its property drops
' both caches so they reload for the new key. The database and global references fall back to
' shared instances when none, or the shared ones, are passed in, and Dispose releases the cached
' children and the global reference.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' Stroes data about storage containers.
''' </summary> 
''' <remarks></remarks>
<Serializable()> _
<FENRIZATableInfo("tblStorageContainer", "Stroes data about storage containers.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageContainer", CollectionClassName:="cStorageContainers", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Stroes data about storage containers. - Individual Row Class for the tblStorageContainer Table")> _
Public MustInherit Class cBaseStorageContainer
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Only the parameterized constructor and Dispose assign it here, and the constructor leaves it
    ''' Nothing when handed the shared global. The child collection properties pass this field, not
    ''' GlobalClass, to their constructors.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing    ' Reference to the the Global Class for this DB, if the object deriving from this base has a GlobalClass reference, then it should set this reference.
    Public ReadOnly Property GlobalClass() As cGlobal    ' Retrieve parent class or the Shared Global Class
        Get
            ' Resolved on every read rather than cached, so a row without its own global follows
            ' whatever CourtDataLayer.GlobalsShared returns at the time of the call.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Row of Data Constructor, initializes DB reference, if provided
    ''' </summary>
    ''' <param name="pDB">FENRIZADataBase class type, Normally passed by parent Collection</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB before Init runs, so base setup is complete before
        ' this class sets its own flag.
        MyBase.new(pDB)
        Init()
        ' Passing Nothing or the shared global leaves _GlobalClass unset, and GlobalClass then
        ' resolves to the shared instance on each read.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Nothing and the shared database both leave _DB_ as the base constructor set it, so only
        ' a distinct database is stored as this row's own reference.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB  ' this sets the PARENT classes DB reference
    End Sub

    ''' <summary>
    ''' Row of Data Constructor, for always use the shared DB
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' VB runs the base class's parameterless constructor implicitly before this line, so _DB_
        ' and _GlobalClass keep their defaults and GlobalClass resolves to the shared global.
        Init()
    End Sub

    ''' <summary>
    ''' Initialization of Class variables.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' The base runs first so its initialization is in place before this class adds its own
        ' setting.
        MyBase.Init()
        ' Corresponds to the two child collection properties this class exposes, StorageItems and
        ' ChildContainers.
        _HasChildTable = True    ' this is derived from a Table that has children
    End Sub

#Region "Parent Related Functions"
    ''' <summary>
    ''' Hidden from designers and data binding, so a bound list of rows does not show the parent
    ''' collection as a column.
    ''' </summary>
    <Browsable(False), Bindable(False), ListBindable(False), _
                Description("Parent Type Collection, if Available")> _
        Overridable ReadOnly Property ParentStorageContainers() As cStorageContainers
        Get
            ' Hands back the base class's ParentCollection viewed as cStorageContainers; a parent
            ' collection of any other type cannot be returned through this property.
            Return Me.ParentCollection
        End Get
    End Property


#End Region

#Region "Primary Key Field - StorageContainerID - StorageContainerID"
    ''' <summary>
    ''' Symonyms for the Primary Key Field
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides Property ID() As Integer
        Get
            ' ID and StorageContainerID read and write the same backing field.
            Return _StorageContainerID
        End Get
        Set(ByVal value As Integer)
            ' Writes the field directly, so unlike the StorageContainerID setter it skips the
            ' cache reset, ValueChanged and the changed event. Setting ID from 5 to 9 leaves a
            ' loaded StorageItems holding the rows read for 5.
            _StorageContainerID = value
        End Set
    End Property
#End Region

#Region " StorageContainerID - StorageContainerID - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "StorageContainerID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""StorageContainerID"" property changes.")> _
    Public Event StorageContainerIDChanged As EventHandler
    ''' <summary>
    ''' A value of zero or less makes both child collection properties skip their query and start
    ''' empty.
    ''' </summary>
    Protected _StorageContainerID As Integer = 0
#End Region

#Region " ContainerType - ContainerType - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "ContainerType" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ContainerType"" property changes.")> _
    Public Event ContainerTypeChanged As EventHandler
    ''' <summary>
    ''' Zero until a value is set or loaded; the column holds the numeric code named in its
    ''' attribute.
    ''' </summary>
    Protected _ContainerType As Int16 = 0
#End Region

#Region " Description - Description - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "Description" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""Description"" property changes.")> _
    Public Event DescriptionChanged As EventHandler
    ''' <summary>
    ''' Starts as an empty string, and the setter turns Nothing into an empty string, so neither the
    ''' default nor the setter leaves Nothing here.
    ''' </summary>
    Protected _Description As [String] = [String].Empty
#End Region

#Region " StorageLocationID - StorageLocationID - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "StorageLocationID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""StorageLocationID"" property changes.")> _
    Public Event StorageLocationIDChanged As EventHandler
    ''' <summary>
    ''' Changing this value does not affect either cached child collection, because those are keyed
    ''' on StorageContainerID alone.
    ''' </summary>
    Protected _StorageLocationID As Int32 = 0
#End Region

#Region " AcceptsStorageItems - AcceptsStorageItems - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "AcceptsStorageItems" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""AcceptsStorageItems"" property changes.")> _
    Public Event AcceptsStorageItemsChanged As EventHandler
    ''' <summary>
    ''' Nothing in this class ties this flag to StorageItems; that collection loads whether the flag
    ''' is True or False.
    ''' </summary>
    Protected _AcceptsStorageItems As Boolean = False
#End Region

#Region " MaxNumberStorageItems - MaxNumberStorageItems - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "MaxNumberStorageItems" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""MaxNumberStorageItems"" property changes.")> _
    Public Event MaxNumberStorageItemsChanged As EventHandler
    ''' <summary>
    ''' Stored independently of CurrentNumberStorageItems; no code here compares the two counts.
    ''' </summary>
    Protected _MaxNumberStorageItems As Int32 = 0
#End Region

#Region " CurrentNumberStorageItems - CurrentNumberStorageItems - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "CurrentNumberStorageItems" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CurrentNumberStorageItems"" property changes.")> _
    Public Event CurrentNumberStorageItemsChanged As EventHandler
    Protected _CurrentNumberStorageItems As Int32 = 0
#End Region

#Region " CreateByUserID - CreateByUserID - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Zero until set or loaded; the DBColumn attribute records the column's own default separately
    ''' from this field.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
#End Region

#Region " CreateDate - CreateDate - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' DateTime is a value type, so an unset date is detected by comparing against
    ''' DateTime.MinValue rather than Nothing.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
#End Region

#Region " ModifyByUserID - ModifyByUserID - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    Protected _ModifyByUserID As Int32 = 0
#End Region

#Region " ModifyDate - ModifyDate - Private Member Data"
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

#Region " StorageContainerID - StorageContainerID - Public Properties"
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblStorageContainer.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageContainerID")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("Primary Key ID Identity field for tblStorageContainer.")> _
    Public Overridable Property StorageContainerID() As Integer
        Get
            Return _StorageContainerID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values return early, so assigning the same key keeps both caches and raises
            ' nothing.
            If _StorageContainerID <> Value Then
                ' Changing the key drops the cached StorageItems and ChildContainers collections,
                ' so the next read of either queries again with the new key instead of returning
                ' rows for the old one.
                _FKT_StorageItems = Nothing
                _FKT_ChildContainers = Nothing
                ' ValueChanged runs before the field is overwritten so it receives the old value,
                ' and it runs whether or not dirty tracking is suppressed; only the event below
                ' depends on _bSuppressDirty.
                ValueChanged("StorageContainerID", _StorageContainerID, Value)
                _StorageContainerID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StorageContainerIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  

#Region " ContainerType - ContainerType - Public Properties"
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="CONVERT(smallint,Code) from tblLookup WHERE LookupGroup = 'ContainerType'", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="ContainerType")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("CONVERT(smallint,Code) from tblLookup WHERE LookupGroup = 'ContainerType'")> _
    Public Overridable Property ContainerType() As Int16
        Get
            Return _ContainerType
        End Get
        Set(ByVal Value As Int16)
            ' The same pattern as the key setter without the cache reset: compare, report old and
            ' new values, store, then raise the event unless suppressed.
            If _ContainerType <> Value Then
                ValueChanged("ContainerType", _ContainerType, Value)
                _ContainerType = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ContainerTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  

#Region " Description - Description - Public Properties"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the container...more likely the name.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("Description of the container...more likely the name.")> _
    Public Overridable Property Description() As [String]
        Get
            Return _Description
        End Get
        Set(ByVal Value As [String])
            ' The comparison runs before Nothing is replaced. VB string comparison treats Nothing
            ' as equal to an empty string, so assigning Nothing while the field is already empty
            ' exits here.
            If _Description <> Value Then
                If Value Is Nothing Then Value = [String].Empty
                ' Length is checked on the untrimmed value. A 252-character string ending in two
                ' spaces throws, even though the trimmed text would be 250 characters.
                If Value.Length > 250 Then
                    Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ' ValueChanged receives the untrimmed value while the field keeps the trimmed one.
                ' With "Box 1" stored, assigning "Box 1 " compares unequal, reports the padded
                ' text, stores "Box 1" again and still raises DescriptionChanged.
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region


#Region " StorageLocationID - StorageLocationID - Public Properties"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStorageLocation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageLocationID")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblStorageLocation to which this record is related.")> _
    Public Overridable Property StorageLocationID() As Int32
        Get
            Return _StorageLocationID
        End Get
        Set(ByVal Value As Int32)
            ' Only the ID changes; the related location row is neither loaded nor checked by this
            ' setter.
            If _StorageLocationID <> Value Then
                ValueChanged("StorageLocationID", _StorageLocationID, Value)
                _StorageLocationID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StorageLocationIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " AcceptsStorageItems - AcceptsStorageItems - Public Properties"
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this container holds storage items.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AcceptsStorageItems")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not this container holds storage items.")> _
    Public Overridable Property AcceptsStorageItems() As Boolean
        Get
            Return _AcceptsStorageItems
        End Get
        Set(ByVal Value As Boolean)
            If _AcceptsStorageItems <> Value Then
                ValueChanged("AcceptsStorageItems", _AcceptsStorageItems, Value)
                _AcceptsStorageItems = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AcceptsStorageItemsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " MaxNumberStorageItems - MaxNumberStorageItems - Public Properties"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of storage items this container typically holds.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MaxNumberStorageItems")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("The number of storage items this container typically holds.")> _
    Public Overridable Property MaxNumberStorageItems() As Int32
        Get
            Return _MaxNumberStorageItems
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, including zero or negatives.
            If _MaxNumberStorageItems <> Value Then
                ValueChanged("MaxNumberStorageItems", _MaxNumberStorageItems, Value)
                _MaxNumberStorageItems = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MaxNumberStorageItemsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " CurrentNumberStorageItems - CurrentNumberStorageItems - Public Properties"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of storage items this container currently houses.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CurrentNumberStorageItems")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("The number of storage items this container currently houses.")> _
    Public Overridable Property CurrentNumberStorageItems() As Int32
        Get
            Return _CurrentNumberStorageItems
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, including a count above MaxNumberStorageItems. The count is
            ' not updated from StorageItems when that collection loads or changes.
            If _CurrentNumberStorageItems <> Value Then
                ValueChanged("CurrentNumberStorageItems", _CurrentNumberStorageItems, Value)
                _CurrentNumberStorageItems = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CurrentNumberStorageItemsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " CreateByUserID - CreateByUserID - Public Properties"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " CreateDate - CreateDate - Public Properties"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares ticks and ignores Kind, so a value that differs only in
            ' Kind counts as unchanged and fires nothing.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " ModifyByUserID - ModifyByUserID - Public Properties"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' End of Property and Member Data region

#Region " ModifyDate - ModifyDate - Public Properties"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' The setter does not stamp this date itself; callers or the database default supply
            ' it.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region 

#Region " StorageItems - StorageItems_StorageContainerID_tblStorageContainer - Public Properties"
    ''' <summary>
    ''' Loads on first read and caches the result; later reads return the same collection until a
    ''' key change, a failed load or Dispose clears the field.
    ''' </summary>
    <ForeignKeyTable("tblStorageItem", "StorageContainerID", "tblStorageContainer", "StorageContainerID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblStorageContainer (Stroes data about storage containers.) based on values of StorageContainerID "), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property StorageItems() As cStorageItems
        Get
            If _FKT_StorageItems Is Nothing Then
                ' The child is built from this row's own _DB_ and _GlobalClass fields, which may
                ' be Nothing when the shared instances are in use.
                _FKT_StorageItems = New cStorageItems(_DB_, _GlobalClass)
                ' For a row whose ID is 0, the collection is created empty with no query, and it
                ' still receives its parent links below.
                If ID > 0 Then 'only hit the database if I'm an existing parent item
                    ' Builds the select list from the child's own field list and table name and
                    ' filters on the key. WITH (NOLOCK) is a SQL Server hint that reads without
                    ' shared locks, so uncommitted rows can appear.
                    Dim dbCmd As DbCommand = _DB.GetCommand("SELECT " & _FKT_StorageItems.GetCSVListofDBFields() & " FROM " & _FKT_StorageItems.GetTableName() & " WITH (NOLOCK) " & "WHERE StorageContainerID = @StorageContainerID")
                    ' The key is sent as a parameter rather than concatenated into the SQL text.
                    dbCmd.Parameters.Add(_DB.Param("@StorageContainerID", StorageContainerID))
                    Try
                        _FKT_StorageItems.Load(dbCmd)
                    Catch
                        ' Clearing the cache before rethrowing keeps a failed load from being kept
                        ' as an empty or partial collection, so the next read runs the query
                        ' again.
                        _FKT_StorageItems = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Parent links are set after loading, for new rows as well, and InitChildClass
                ' runs last with those links already in place.
                _FKT_StorageItems.ParentItem = Me
                _FKT_StorageItems.ParentStorageContainer = Me
                InitChildClass(_FKT_StorageItems)
            End If
            Return _FKT_StorageItems
        End Get
    End Property
    ''' <summary>
    ''' Nothing means not yet loaded, or dropped after a key change, a failed load or Dispose.
    ''' </summary>
    Protected _FKT_StorageItems As cStorageItems = Nothing
#End Region

#Region " ChildContainers - ChildContainers_StorageContainerID_tblStorageContainer - Public Properties"
    ''' <summary>
    ''' Follows the same lazy pattern as StorageItems, but reads child container rows whose
    ''' StorageContainerID matches this row's key.
    ''' </summary>
    <ForeignKeyTable("tblChildContainer", "StorageContainerID", "tblStorageContainer", "StorageContainerID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblStorageContainer (Stroes data about storage containers.) based on values of StorageContainerID "), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property ChildContainers() As cChildContainers
        Get
            If _FKT_ChildContainers Is Nothing Then
                _FKT_ChildContainers = New cChildContainers(_DB_, _GlobalClass)
                ' With ID at 0 or below, no query runs and the empty collection is still linked to
                ' this row below.
                If ID > 0 Then 'only hit the database if I'm an existing parent item
                    Dim dbCmd As DbCommand = _DB.GetCommand("SELECT " & _FKT_ChildContainers.GetCSVListofDBFields() & " FROM " & _FKT_ChildContainers.GetTableName() & " WITH (NOLOCK) " & "WHERE StorageContainerID = @StorageContainerID")
                    dbCmd.Parameters.Add(_DB.Param("@StorageContainerID", StorageContainerID))
                    Try
                        _FKT_ChildContainers.Load(dbCmd)
                    Catch
                        ' Dropping the cache here means the next read retries instead of returning
                        ' a half-loaded collection.
                        _FKT_ChildContainers = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' Both links point back to this row before InitChildClass runs.
                _FKT_ChildContainers.ParentItem = Me
                _FKT_ChildContainers.ParentStorageContainer = Me
                InitChildClass(_FKT_ChildContainers)
            End If
            Return _FKT_ChildContainers
        End Get
    End Property
    ''' <summary>
    ''' Nothing means not yet loaded, or cleared by a key change, a failed load or Dispose.
    ''' </summary>
    Protected _FKT_ChildContainers As cChildContainers = Nothing
#End Region

    ''' <summary>
    ''' Set child object references to null to save references during dispose
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, then the references are released; the cached collections are
        ' only dropped here, not disposed.
        MyBase.Dispose(disposing)
        _FKT_StorageItems = Nothing
        _FKT_ChildContainers = Nothing

        ' After this, GlobalClass falls back to the shared global, and reading either child
        ' property would build and load a new collection.
        _GlobalClass = Nothing
    End Sub

End Class
