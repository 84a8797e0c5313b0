Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' Contains data about what items are/have been stored and where they reside. - Individual Row Class for the tblStorageItem Table
''' </summary>
<Serializable, FENRIZATableInfo("tblStorageItem", "Contains data about what items are/have been stored and where they reside.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageItem", CollectionClassName:="cStorageItems", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Contains data about what items are/have been stored and where they reside. - Individual Row Class for the tblStorageItem Table")>
Public MustInherit Class cBaseStorageItem : Inherits FENRIZABaseClassItem

#Region "Constructor Logic"

  ''' <summary>Instantiate this individual class.</summary>
  ''' <param name="pDB">A valid FENRIZADatabase object</param>
  ''' <param name="pGlobal">used in security and other situations</param>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' The global is kept only when it differs from the shared one. Passing Nothing or
    ' GlobalsShared leaves _GlobalClass at Nothing, so GlobalClass falls back to GlobalsShared.
    If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot GlobalsShared) Then Me._GlobalClass = pGlobal
    ' The database is stored in _DB_ only when it is neither Nothing nor the shared database.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB
    ' Init runs after the global and database are assigned, so any Init override can already see
    ' them.
    Init()
  End Sub

  ''' <summary>Instantiate this individual class.</summary>
  Public Sub New()
    ' This constructor stores no database or global, so GlobalClass resolves to GlobalsShared.
    MyBase.New()
    Init()
  End Sub

  ''' <summary>Initial values for all private members</summary>
  Public Overrides Sub Init()
    ' Base initialisation runs first, and this class then marks itself as having child tables,
    ' since it owns the checkout and group collections.
    MyBase.Init()
    '''''''''''''''''''''
    'Initialize Fields
    '''''''''''''''''''''
    Me._HasChildTable = True
  End Sub

#End Region

  ''' <summary>The GlobalClass to which this class/module belongs</summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      ' Callers get the instance-specific global when one was supplied and GlobalsShared
      ' otherwise, so this property never depends on _GlobalClass alone.
      If Me._GlobalClass IsNot Nothing Then
        Return Me._GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>Parent Type Collection, if Available</summary>
  <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")>
  Public Overridable ReadOnly Property ParentStorageItems As cStorageItems
    Get
      ' DirectCast throws InvalidCastException if the parent collection is of another type. It
      ' returns Nothing when there is no parent collection.
      Return DirectCast(Me.ParentCollection, cStorageItems)
    End Get
  End Property

#Region "Variable Declarations"

  ''' <summary>Value Primary Key ID Identity field for tblStorageItem </summary>
  Protected _StorageItemID As Int32 = 0

  ''' <summary>Value The ID from tblStorageItemType to which this record is related. </summary>
  Protected _StorageItemTypeID As Int32 = 0

  ''' <summary>Value tblStorageContainer ID of the container that contains this item. </summary>
  Protected _StorageContainerID As Int32 = 0

  ''' <summary>Value Group desgination 0 = NONE;1 = INGROUP;2 = GROUP </summary>
  Protected _GroupType As Int16 = 0

  ''' <summary>Value Name of the group associated with this record. </summary>
  Protected _GroupName As String = String.Empty

  ''' <summary>Value CaseID to which this record refers.  </summary>
  Protected _CaseID As Int32 = 0

  ''' <summary>Value Evidence ID to which this record refers. </summary>
  Protected _EvidenceID As Int32 = 0

  ''' <summary>Value The fully qualified storage location (~~ delimited) </summary>
  Protected _Location As String = String.Empty

  ''' <summary>Value Volume number if necessary </summary>
  Protected _VolumeNumber As String = String.Empty

  ''' <summary>Value description </summary>
  Protected _Description As String = String.Empty

  ''' <summary>Value Party ID that created this record. </summary>
  Protected _CreateByUserID As Int32 = 0

  ''' <summary>Value The date/time this record was created. </summary>
  Protected _CreateDate As DateTime = Nothing

  ''' <summary>Value Party ID that last modified this record. </summary>
  Protected _ModifyByUserID As Int32 = 0

  ''' <summary>Value The last date/time this record was modified. </summary>
  Protected _ModifyDate As DateTime = Nothing

#End Region

#Region "Event Definitions"

  ''' <summary>Event fired when the value in the "StorageItemID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""StorageItemID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event StorageItemIDChanged As EventHandler

  ''' <summary>
  ''' ID reads and writes the same field as StorageItemID but skips that setter, so assigning ID
  ''' raises no StorageItemIDChanged event, does not call ValueChanged and leaves any cached
  ''' checkout collection as it is.
  ''' </summary>
  Public Overloads Overrides Property ID() As Integer
    Get
      Return Me._StorageItemID
    End Get
    Set(ByVal value As Integer)
      Me._StorageItemID = value
    End Set
  End Property

  ''' <summary>Event fired when the value in the "StorageItemTypeID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""StorageItemTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event StorageItemTypeIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "StorageContainerID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""StorageContainerID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event StorageContainerIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "GroupType" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""GroupType"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event GroupTypeChanged As EventHandler

  ''' <summary>Event fired when the value in the "GroupName" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""GroupName"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event GroupNameChanged As EventHandler

  ''' <summary>Event fired when the value in the "CaseID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event CaseIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "EvidenceID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""EvidenceID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event EvidenceIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "Location" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""Location"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event LocationChanged As EventHandler

  ''' <summary>Event fired when the value in the "VolumeNumber" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""VolumeNumber"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event VolumeNumberChanged As EventHandler

  ''' <summary>Event fired when the value in the "Description" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event DescriptionChanged As EventHandler

  ''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event CreateByUserIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event CreateDateChanged As EventHandler

  ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event ModifyByUserIDChanged As EventHandler

  ''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
  Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Public Properties"

  ''' <summary>Primary Key ID Identity field for tblStorageItem </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblStorageItem", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key ID Identity field for tblStorageItem")>
  Public Overridable Property StorageItemID() As Int32
    Get
      Return Me._StorageItemID
    End Get
    Set(ByVal Value As Int32)
      ' An unchanged value exits before ValueChanged or any event, so reassigning the same key
      ' keeps the cached checkouts and groups.
      If Me._StorageItemID = Value Then Exit Property
      ' The cached checkouts and groups were loaded for the old key, so they are dropped here and
      ' the next ItemCheckouts or StorageItemGroups access reloads them for the new StorageItemID.
      Me._FKT_ItemCheckouts = Nothing
      Me._FKT_StorageItemGroups = Nothing
      ' ValueChanged must run before the field is overwritten, because it is handed the old
      ' value read from the field.
      Me.ValueChanged("StorageItemID", Me._StorageItemID, Value)
      Me._StorageItemID = Value

      ' When _bSuppressDirty is set, only the event is skipped; ValueChanged above has still
      ' been called.
      If Not Me._bSuppressDirty Then
        RaiseEvent StorageItemIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>The ID from tblStorageItemType to which this record is related. </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblStorageItemType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The ID from tblStorageItemType to which this record is related.")>
  Public Overridable Property StorageItemTypeID() As Int32
    Get
      Return Me._StorageItemTypeID
    End Get
    Set(ByVal Value As Int32)
      ' Assigning the current value is a no-op, and no change is recorded.
      If Me._StorageItemTypeID = Value Then Exit Property

      Me.ValueChanged("StorageItemTypeID", Me._StorageItemTypeID, Value)
      Me._StorageItemTypeID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent StorageItemTypeIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>tblStorageContainer ID of the container that contains this item. </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblStorageContainer ID of the container that contains this item.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageContainerID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("tblStorageContainer ID of the container that contains this item.")>
  Public Overridable Property StorageContainerID() As Int32
    Get
      Return Me._StorageContainerID
    End Get
    Set(ByVal Value As Int32)
      If Me._StorageContainerID = Value Then Exit Property

      Me.ValueChanged("StorageContainerID", Me._StorageContainerID, Value)
      Me._StorageContainerID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent StorageContainerIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Group desgination 0 = NONE;1 = INGROUP;2 = GROUP </summary>
  <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Group desgination 0 = NONE;1 = INGROUP;2 = GROUP", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="GroupType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Group desgination 0 = NONE;1 = INGROUP;2 = GROUP")>
  Public Overridable Property GroupType() As Int16
    Get
      Return Me._GroupType
    End Get
    Set(ByVal Value As Int16)
      ' The 0/1/2 meanings are not enforced here; any Int16 value is accepted and stored.
      If Me._GroupType = Value Then Exit Property

      Me.ValueChanged("GroupType", Me._GroupType, Value)
      Me._GroupType = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent GroupTypeChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Name of the group associated with this record. </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the group associated with this record.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GroupName"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Name of the group associated with this record.")>
  Public Overridable Property GroupName() As String
    Get
      Return Me._GroupName
    End Get
    Set(ByVal Value As String)
      ' VB string equality treats Nothing and an empty string as equal, so setting Nothing on an
      ' empty GroupName exits here; on a non-empty GroupName, Value.Length below throws instead.
      If Me._GroupName = Value Then Exit Property

      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      'NOTE: This section compares the string length with the max size from the database
      'If you wish to trancate values rather than having an exception this is the place
      'to modify to do that.
      If Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

      Me.ValueChanged("GroupName", Me._GroupName, Value)
      ' The length check and ValueChanged use the untrimmed value, but the trimmed value is
      ' stored. A 251-character value with one trailing space throws, even though the
      ' 250-character trimmed text would fit.
      Me._GroupName = Value.Trim

      If Not Me._bSuppressDirty Then
        RaiseEvent GroupNameChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>CaseID to which this record refers.  </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID to which this record refers. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CaseID to which this record refers. ")>
  Public Overridable Property CaseID() As Int32
    Get
      Return Me._CaseID
    End Get
    Set(ByVal Value As Int32)
      If Me._CaseID = Value Then Exit Property

      Me.ValueChanged("CaseID", Me._CaseID, Value)
      ' Only actual changes are recorded, because the equality check above returns early
      ' otherwise.
      Me._CaseID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Evidence ID to which this record refers. </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Evidence ID to which this record refers.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EvidenceID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Evidence ID to which this record refers.")>
  Public Overridable Property EvidenceID() As Int32
    Get
      Return Me._EvidenceID
    End Get
    Set(ByVal Value As Int32)
      If Me._EvidenceID = Value Then Exit Property

      Me.ValueChanged("EvidenceID", Me._EvidenceID, Value)
      Me._EvidenceID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent EvidenceIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>The fully qualified storage location (~~ delimited) </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The fully qualified storage location (~~ delimited)", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Location"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The fully qualified storage location (~~ delimited)")>
  Public Overridable Property Location() As String
    Get
      Return Me._Location
    End Get
    Set(ByVal Value As String)
      If Me._Location = Value Then Exit Property

      Me.ValueChanged("Location", Me._Location, Value)
      ' Location has no length check because its column is unbounded (MaxLength -1). As with
      ' GroupName, a Nothing value on a non-empty field throws at Trim.
      Me._Location = Value.Trim

      If Not Me._bSuppressDirty Then
        RaiseEvent LocationChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Volume number if necessary </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Volume number if necessary", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VolumeNumber"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Volume number if necessary")>
  Public Overridable Property VolumeNumber() As String
    Get
      Return Me._VolumeNumber
    End Get
    Set(ByVal Value As String)
      If Me._VolumeNumber = Value Then Exit Property

      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      'NOTE: This section compares the string length with the max size from the database
      'If you wish to trancate values rather than having an exception this is the place
      'to modify to do that.
      If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

      Me.ValueChanged("VolumeNumber", Me._VolumeNumber, Value)
      ' The 50-character limit applies to the value before trimming, so leading or trailing
      ' spaces count against it.
      Me._VolumeNumber = Value.Trim

      If Not Me._bSuppressDirty Then
        RaiseEvent VolumeNumberChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>description </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="description", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("description")>
  Public Overridable Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal Value As String)
      If Me._Description = Value Then Exit Property

      Me.ValueChanged("Description", Me._Description, Value)
      ' Description is unbounded like Location. Only Trim is applied, and it throws on Nothing
      ' when the current description is not empty.
      Me._Description = Value.Trim

      If Not Me._bSuppressDirty Then
        RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Party ID that created this record. </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")>
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return Me._CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      If Me._CreateByUserID = Value Then Exit Property

      Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
      Me._CreateByUserID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>The date/time this record was created. </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")>
  Public Overridable Property CreateDate() As DateTime
    Get
      Return Me._CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' A freshly initialised date is DateTime.MinValue, which is what Nothing gives a DateTime,
      ' so the first real assignment always counts as a change.
      If Me._CreateDate = Value Then Exit Property

      Me.ValueChanged("CreateDate", Me._CreateDate, Value)
      Me._CreateDate = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>Party ID that last modified this record. </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")>
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return Me._ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      If Me._ModifyByUserID = Value Then Exit Property

      Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
      Me._ModifyByUserID = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property


  ''' <summary>The last date/time this record was modified. </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")>
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return Me._ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      ' As with CreateDate, the field starts at DateTime.MinValue until a value is assigned or
      ' loaded.
      If Me._ModifyDate = Value Then Exit Property

      Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
      Me._ModifyDate = Value

      If Not Me._bSuppressDirty Then
        RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If

    End Set
  End Property

#End Region

#Region "Foreign Key Reference Methods and Properties"

  ''' <summary>A collection of cItemCheckout objects (tblItemCheckout)</summary>
  Protected _FKT_ItemCheckouts As cItemCheckouts = Nothing

  ''' <summary>Returns a copy of the collection of cItemCheckout objects 
  ''' that match the ID in the primary key field StorageItemID</summary>
  <ForeignKeyTable("tblItemCheckout", "StorageItemID", "tblStorageItem", "StorageItemID", CascadeSave:=True), _
   System.ComponentModel.Description("Returns a Collection of rows from dbo.tblStorageItem (Contains data about what items are/have been stored and where they reside.) based on values of StorageItemID "), _
   System.ComponentModel.Category("ForeignKeyChildProperty")>
  Public Overridable ReadOnly Property ItemCheckouts As cItemCheckouts
    Get
      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      'Retrieve the information from the database as required
      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      If Me._FKT_ItemCheckouts Is Nothing Then
        ' The collection is created even for an unsaved record, so callers always get a
        ' non-Nothing collection. It receives the _GlobalClass field, which stays Nothing when
        ' the shared global is in use.
        Me._FKT_ItemCheckouts = New cItemCheckouts(Me._DB_, Me._GlobalClass)

        ' A record whose ID is still 0 has no rows to find, so no query is run and the new
        ' collection stays empty.
        If Me.ID > 0 Then
          ' Columns and table name come from the child collection itself, and the key is passed
          ' as a parameter. WITH (NOLOCK) is the SQL Server hint that reads without shared
          ' locks, so uncommitted rows can be returned.
          Dim sSQL As String = "SELECT " & Me._FKT_ItemCheckouts.GetCSVListofDBFields & " FROM " & Me._FKT_ItemCheckouts.GetTableName & " WITH (NOLOCK) WHERE StorageItemID = @StorageItemID"
          Dim oCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
          oCMD.Parameters.Add(Me._DB.Param("@StorageItemID", Me.StorageItemID))
          Try
            Me._FKT_ItemCheckouts.Load(oCMD)
          Catch
            Me._FKT_ItemCheckouts = Nothing
            Throw
          Finally
            oCMD.Dispose()
          End Try
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Set the Parent Object on the Child Collection - This makes the oChildCollection.ParentItem = Me operative
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me._FKT_ItemCheckouts.ParentItem = Me
        ' This cast requires the runtime instance to be a cStorageItem or a subclass of it; any
        ' other subclass of this base throws InvalidCastException on first access.
        Me._FKT_ItemCheckouts.ParentStorageItem = CType(Me, cStorageItem)


        '''''''''''''''''''''''''''''''''''''''''''''''''''
        'Initialize the ChildClass to set Parent and Other Properties
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.InitChildClass(Me._FKT_ItemCheckouts)
      End If
      ' The same cached instance is returned on every call until it is set back to Nothing by a
      ' StorageItemID change or by Dispose. It is not a fresh copy.
      Return Me._FKT_ItemCheckouts
    End Get
  End Property

  ''' <summary>A collection of cStorageItemGroup objects (tblStorageItemGroup)</summary>
  Protected _FKT_StorageItemGroups As cStorageItemGroups = Nothing

  ''' <summary>Returns a copy of the collection of cStorageItemGroup objects 
  ''' that match the ID in the primary key field StorageItemID</summary>
  <ForeignKeyTable("tblStorageItemGroup", "StorageItemID", "tblStorageItem", "StorageItemID", CascadeSave:=True), _
   System.ComponentModel.Description("Returns a Collection of rows from dbo.tblStorageItem (Contains data about what items are/have been stored and where they reside.) based on values of StorageItemID "), _
   System.ComponentModel.Category("ForeignKeyChildProperty")>
  Public Overridable ReadOnly Property StorageItemGroups As cStorageItemGroups
    Get
      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      'Retrieve the information from the database as required
      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      If Me._FKT_StorageItemGroups Is Nothing Then
        ' As with checkouts, a collection always exists, and it receives the _GlobalClass field
        ' rather than the GlobalClass fallback.
        Me._FKT_StorageItemGroups = New cStorageItemGroups(Me._DB_, Me._GlobalClass)

        ' Unsaved records (ID 0) get an empty group collection without a query.
        If Me.ID > 0 Then
          ' Same parameterised NOLOCK select as for checkouts, filtered on StorageItemID.
          Dim sSQL As String = "SELECT " & Me._FKT_StorageItemGroups.GetCSVListofDBFields & " FROM " & Me._FKT_StorageItemGroups.GetTableName & " WITH (NOLOCK) WHERE StorageItemID = @StorageItemID"
          Dim oCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
          oCMD.Parameters.Add(Me._DB.Param("@StorageItemID", Me.StorageItemID))
          Try
            Me._FKT_StorageItemGroups.Load(oCMD)
          Catch
            Me._FKT_StorageItemGroups = Nothing
            Throw
          Finally
            oCMD.Dispose()
          End Try
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Set the Parent Object on the Child Collection - This makes the oChildCollection.ParentItem = Me operative
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me._FKT_StorageItemGroups.ParentItem = Me
        ' This cast needs the instance to be a cStorageItem, as for the checkout collection.
        Me._FKT_StorageItemGroups.ParentStorageItem = CType(Me, cStorageItem)


        '''''''''''''''''''''''''''''''''''''''''''''''''''
        'Initialize the ChildClass to set Parent and Other Properties
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.InitChildClass(Me._FKT_StorageItemGroups)
      End If
      ' The cached group collection is returned as is on later calls.
      Return Me._FKT_StorageItemGroups
    End Get
  End Property

#End Region

#Region "Base Overrides"

#Region "Dispose"
  ''' <summary>Dispose this object</summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal runs first. The child collections and global are then only dereferenced, not
    ' disposed, and a later ItemCheckouts or StorageItemGroups access would create new
    ' collections.
    MyBase.Dispose(disposing)
    Me._FKT_ItemCheckouts = Nothing
    Me._FKT_StorageItemGroups = Nothing
    Me._GlobalClass = Nothing
  End Sub
#End Region


#End Region

End Class ' /cBaseStorageItemClass
