' Represents one row of tblStorageLocation as an abstract item class that a derived
' storage-location class extends, with one protected field and one overridable property per
' column. Each property setter compares the new value with the stored one and, only on a real
' change, checks string length against the column limit, reports the old and new values through
' ValueChanged, stores the value (trimmed for strings) and raises a per-field event unless dirty
' tracking is suppressed. Child storage containers are loaded lazily into a cached collection
' keyed by StorageLocationID, and that cache is dropped whenever the key changes or the item is
' disposed. Database and global context fall back to shared instances when none are given to the
' constructor.
Imports System
Imports System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports System.ComponentModel

''' <summary>
''' Stroes data about what top level storage locations are available in the county. - Individual Row Class for the tblStorageLocation Table
''' </summary>
''' <remarks>!!!! THIS FILE IS REGENERATED !!!! Do not modify this file directly.  Alter cStorageLocation instead!!!!</remarks>
<FENRIZATableInfo("tblStorageLocation", "Stroes data about what top level storage locations are available in the county.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageLocation", CollectionClassName:="cStorageLocations", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stroes data about what top level storage locations are available in the county. - Individual Row Class for the tblStorageLocation Table")> _
<Serializable()> _
Public MustInherit Class cBaseStorageLocation
    Inherits FENRIZABaseClassItem

#Region "Data Fields"
    ''' <summary>
    ''' Holds a global context only when the constructor received one that differs from
    ''' GlobalsShared; Nothing here means the shared instance applies.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both ID and StorageLocationID; 0 is the default for an item that has no row key yet,
    ''' and StorageContainers skips the database query while it stays at 0 or below.
    ''' </summary>
    Protected _StorageLocationID As Integer = 0
    ''' <summary>
    ''' String columns start as empty strings rather than Nothing, and every string setter stores
    ''' its value trimmed.
    ''' </summary>
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _City As String = String.Empty
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _AcceptsContainers As Boolean = False
    Protected _Phone As String = String.Empty
    Protected _Contact As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Both audit dates start at DateTime.MinValue in memory until assigned; the getdate() default
    ''' in their DBColumn attributes is only a column description.
    ''' </summary>
    Protected _CreateDate As System.DateTime = System.DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As System.DateTime = System.DateTime.MinValue
    Protected _Active As Boolean = False
    Protected _AvailableOnWeb As Boolean = False
    ''' <summary>
    ''' Cached child collection built on the first read of StorageContainers; reset to Nothing when
    ''' StorageLocationID changes, when loading fails, and on Dispose, so the next read rebuilds it.
    ''' </summary>
    Protected _FKT_StorageContainers As cStorageContainers = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance-specific context when one was stored, otherwise GlobalsShared,
            ' so callers always get a context even though _GlobalClass may be Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region "Constructors / Init"
    ''' <summary>
    ''' Database and global context are fixed before Init runs, so Init and any override of it can
    ''' rely on them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A Nothing or shared global is not stored, which leaves GlobalClass to resolve to
        ' GlobalsShared at read time.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned only for a non-shared, non-Nothing database, mirroring the rule for the
        ' global context; StorageContainers later builds its child collection from _DB_.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form relies on the base class's parameterless constructor and keeps both
    ''' contexts unset, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    Public Overrides Sub Init()
        ' Base initialisation runs first so that setting _HasChildTable afterwards is not
        ' overwritten by it; the flag marks that this row owns the StorageContainers child
        ' collection.
        MyBase.Init()
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentStorageLocations() As cStorageLocations
        Get
            ' DirectCast yields Nothing when ParentCollection is Nothing, but throws
            ' InvalidCastException if the item sits in a collection of any other type.
            Return DirectCast(ParentCollection, cStorageLocations)
        End Get
    End Property

    Public Overrides Property ID() As Integer
        Get
            ' ID reads the same field as StorageLocationID.
            Return _StorageLocationID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the StorageLocationID setter, this writes the field directly: no ValueChanged
            ' call, no StorageLocationIDChanged event and no clearing of a StorageContainers
            ' collection already loaded for the previous key.
            _StorageLocationID = value
        End Set
    End Property

    ''' <summary>
    ''' Fired when the value stored in the "StorageLocationID" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""StorageLocationID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event StorageLocationIDChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Address1" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Address1"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event Address1Changed As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Address2" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Address2"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event Address2Changed As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "City" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""City"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CityChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "State" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""State"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event StateChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Zip" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Zip"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ZipChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Description" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Description"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "AcceptsContainers" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""AcceptsContainers"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event AcceptsContainersChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Phone" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Phone"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event PhoneChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Contact" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Contact"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ContactChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "CreateByUserID" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "CreateDate" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "ModifyByUserID" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "ModifyDate" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "Active" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""Active"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ActiveChanged As EventHandler
    ''' <summary>
    ''' Fired when the value stored in the "AvailableOnWeb" Property is changed.
    ''' </summary>
    <Description("Event fired when the value in the ""AvailableOnWeb"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event AvailableOnWebChanged As EventHandler

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Primary Key ID Identity field for tblStorageLocation
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblStorageLocation", MaxLength:=4, DefaultValue:="", NativeType:="int", oBTS:=False, ColumnName:="StorageLocationID")> _
    <Description("Primary Key ID Identity field for tblStorageLocation")> _
    <Category("Database Fields")> _
    Public Overridable Property StorageLocationID() As Integer
        Get
            Return _StorageLocationID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value again does nothing, so no change is recorded and no
            ' event fires.
            If Not _StorageLocationID = value Then
                ' The cached containers belong to the old key; dropping them makes the next
                ' StorageContainers read query with the new key.
                _FKT_StorageContainers = Nothing
                ' ValueChanged runs before the assignment so it receives the old value while the
                ' field still holds it.
                ValueChanged("StorageLocationID", _StorageLocationID, value)
                _StorageLocationID = value
                ' The event is raised only after the field is updated, so handlers read the new
                ' value; while _bSuppressDirty is set the change is still passed to ValueChanged
                ' but no event fires.
                If Not _bSuppressDirty Then RaiseEvent StorageLocationIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Address1
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=250, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Address1")> _
    <Description("Address1")> _
    <Category("Database Fields")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing and an empty string as equal, so assigning Nothing
            ' to an empty field is ignored; the comparison uses the untrimmed value, so setting "
            ' Main " on a field holding "Main" counts as a change.
            If Not _Address1 = value Then
                ' The limit matches MaxLength 250 in the DBColumn attribute and is checked before
                ' trimming, so 249 characters plus two surrounding spaces (251) throws even though
                ' the trimmed text would fit; the exception carries the table name and the
                ' setter's own method name.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the untrimmed value while the field keeps the trimmed one,
                ' so for " Main " it sees " Main " but Address1 then returns "Main".
                Me.ValueChanged("Address1", _Address1, value)
                _Address1 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Address1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Address2
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=250, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Address2")> _
    <Description("Address2")> _
    <Category("Database Fields")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal value As String)
            If Not _Address2 = value Then
                ' Same sequence as Address1, also limited to 250 characters measured before
                ' trimming.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("Address2", _Address2, value)
                _Address2 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Address2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' City
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=100, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="City")> _
    <Description("City")> _
    <Category("Database Fields")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            If Not _City = value Then
                ' City allows 100 characters, counted before trimming, so a 98-character name
                ' padded with three spaces (101) is rejected.
                If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("City", _City, value)
                _City = value.Trim
                If Not _bSuppressDirty Then RaiseEvent CityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' State
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=20, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="State")> _
    <Description("State")> _
    <Category("Database Fields")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            If Not _State = value Then
                ' State is limited to 20 characters, matching its column MaxLength, again measured
                ' on the untrimmed value.
                If value.Length > 20 Then Throw New MaxLengthExceededException(value, 20, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("State", _State, value)
                _State = value.Trim
                If Not _bSuppressDirty Then RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zipcode
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zipcode", MaxLength:=50, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Zip")> _
    <Description("Zipcode")> _
    <Category("Database Fields")> _
    Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal value As String)
            If Not _Zip = value Then
                ' Zip allows 50 characters before trimming; the value is stored as text, so
                ' leading zeros are kept.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("Zip", _Zip, value)
                _Zip = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ZipChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Description of the storage location...more likely the name.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the storage location...more likely the name.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Description")> _
    <Description("Description of the storage location...more likely the name.")> _
    <Category("Database Fields")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            If Not _Description = value Then
                ' Description has the largest limit in the class, 500 characters, checked before
                ' trimming.
                If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("Description", _Description, value)
                _Description = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Flag to indicate whether or not this storage location can have containers.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this storage location can have containers.", MaxLength:=1, DefaultValue:="", NativeType:="bit", oBTS:=False, ColumnName:="AcceptsContainers")> _
    <Description("Flag to indicate whether or not this storage location can have containers.")> _
    <Category("Database Fields")> _
    Public Overridable Property AcceptsContainers() As Boolean
        Get
            Return _AcceptsContainers
        End Get
        Set(ByVal value As Boolean)
            ' Boolean, Integer and DateTime setters skip the length check and trimming but keep
            ' the same compare, record, store and notify order.
            If Not _AcceptsContainers = value Then
                Me.ValueChanged("AcceptsContainers", _AcceptsContainers, value)
                _AcceptsContainers = value
                If Not _bSuppressDirty Then RaiseEvent AcceptsContainersChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Phone number 
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Phone number ", MaxLength:=20, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Phone")> _
    <Description("Phone number ")> _
    <Category("Database Fields")> _
    Public Overridable Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            If Not _Phone = value Then
                ' Phone is stored as free text of up to 20 characters, counted before trimming; no
                ' format is enforced here.
                If value.Length > 20 Then Throw New MaxLengthExceededException(value, 20, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("Phone", _Phone, value)
                _Phone = value.Trim
                If Not _bSuppressDirty Then RaiseEvent PhoneChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contact Person's Name
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Contact Person's Name", MaxLength:=250, DefaultValue:="", NativeType:="varchar", oBTS:=False, ColumnName:="Contact")> _
    <Description("Contact Person's Name")> _
    <Category("Database Fields")> _
    Public Overridable Property Contact() As String
        Get
            Return _Contact
        End Get
        Set(ByVal value As String)
            If Not _Contact = value Then
                ' Contact shares the 250-character limit of the address lines.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("Contact", _Contact, value)
                _Contact = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ContactChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", oBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Party ID that created this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' The user ID is stored as given; no range check is made, and 0 is both the field
            ' default and the column default.
            If Not _CreateByUserID = value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", oBTS:=False, ColumnName:="CreateDate")> _
    <Description("The date/time this record was created.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateDate() As System.DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As System.DateTime)
            ' DateTime values compare by exact ticks, so a value that differs only in milliseconds
            ' still counts as a change.
            If _CreateDate <> value Then
                Me.ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", oBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Party ID that last modified this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If Not _ModifyByUserID = value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", oBTS:=False, ColumnName:="ModifyDate")> _
    <Description("The last date/time this record was modified.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyDate() As System.DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As System.DateTime)
            ' ModifyDate is changed only by assignment; nothing in this class sets it
            ' automatically when other fields change.
            If _ModifyDate <> value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Wether location is active
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether location is active", MaxLength:=1, DefaultValue:="", NativeType:="bit", oBTS:=False, ColumnName:="Active")> _
    <Description("Wether location is active")> _
    <Category("Database Fields")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            ' Active starts False in memory for a new item until it is set.
            If Not _Active = value Then
                Me.ValueChanged("Active", _Active, value)
                _Active = value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Wether location is available on the web
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether location is available on the web", MaxLength:=1, DefaultValue:="", NativeType:="bit", oBTS:=False, ColumnName:="AvailableOnWeb")> _
    <Description("Wether location is available on the web")> _
    <Category("Database Fields")> _
    Public Overridable Property AvailableOnWeb() As Boolean
        Get
            Return _AvailableOnWeb
        End Get
        Set(ByVal value As Boolean)
            ' AvailableOnWeb follows the same rule as Active and starts False.
            If Not _AvailableOnWeb = value Then
                Me.ValueChanged("AvailableOnWeb", _AvailableOnWeb, value)
                _AvailableOnWeb = value
                If Not _bSuppressDirty Then RaiseEvent AvailableOnWebChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblStorageLocation (Stroes data about what top level storage locations are available in the county.) based on values of StorageLocationID 
    ''' </summary>
    <ForeignKeyTable("tblStorageContainer", "StorageLocationID", "tblStorageLocation", "StorageLocationID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblStorageLocation (Stroes data about what top level storage locations are available in the county.) based on values of StorageLocationID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property StorageContainers() As cStorageContainers
        Get
            ' Lazy load: the query runs at most once per cached collection, and later reads reuse
            ' it until the cache is cleared.
            If _FKT_StorageContainers Is Nothing Then
                ' The collection gets _GlobalClass as stored, which is Nothing when the shared
                ' context is in use, rather than the resolved GlobalClass value.
                _FKT_StorageContainers = New cStorageContainers(_DB_, _GlobalClass)

                ' An item whose key is 0 or negative gets an empty collection without touching the
                ' database, yet is still wired as its parent below.
                If ID > 0 Then
                    ' Columns and table name come from the child collection itself, so the select
                    ' list follows its field definitions; the NOLOCK table hint reads without
                    ' taking shared locks.
                    Dim lSQL As String = "SELECT " & _FKT_StorageContainers.GetCSVListofDBFields & " FROM " & _FKT_StorageContainers.GetTableName & " WITH (NOLOCK) WHERE StorageLocationID = @StorageLocationID"
                    Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
                    ' The key is bound as a parameter rather than concatenated into the SQL text;
                    ' StorageLocationID and ID read the same field.
                    lCMD.Parameters.Add(_DB.Param("@StorageLocationID", StorageLocationID))
                    Try
                        _FKT_StorageContainers.Load(lCMD)
                    Catch
                        ' Clearing the cache on failure means a later read retries the load
                        ' instead of returning a partly filled collection; the bare Throw rethrows
                        ' the original exception with its stack trace.
                        _FKT_StorageContainers = Nothing
                        Throw
                    Finally
                        ' The command is only needed for the load and is released once Load ends.
                        lCMD.Dispose()
                    End Try
                End If

                ' Both the generic parent link and the typed storage-location link point back to
                ' this item, whether the collection was loaded or left empty.
                _FKT_StorageContainers.ParentItem = Me
                _FKT_StorageContainers.ParentStorageLocation = Me
                ' The child is initialised only after its parent links are set.
                InitChildClass(_FKT_StorageContainers)
            End If
            ' Later reads return this same instance until StorageLocationID changes, a load fails
            ' or Dispose runs.
            Return (_FKT_StorageContainers)
        End Get
    End Property
#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, while the references below are still set.
        MyBase.Dispose(disposing)
        ' Only the references are released here; the cached child collection and the global
        ' context are not disposed by this method.
        _FKT_StorageContainers = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
