Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' contains data regarding storage item types - Individual Row Class for the tblStorageItemType Table
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblStorageItemType", _
     "contains data regarding storage item types", _
     FENRIZATableInfo.eClassType.SingleRow, _
     FENRIZATableInfo.eCollectionOrItem.Item, _
     ExcludeAudit:=False, _
     ExcludeModify:=False, _
     SingleClassName:="cStorageItemType", _
     CollectionClassName:="cStorageItemTypes", _
     IsAdminClass:=True, _
     HasGlobalPointer:=True, _
     IsSettingsClass:=False), _
     ComponentModel.Category("Foreign Parents"), _
     System.ComponentModel.Description("contains data regarding storage item types - Individual Row Class for the tblStorageItemType Table")> _
Public MustInherit Class cBaseStorageItemType
  Inherits FENRIZABaseClassItem

  ' member variables for each property
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Every field starts at 0, an empty string, False or Date.MinValue until loaded or set. A key
  ''' of 0 means no stored row, and StorageItemTypePurgeDocumentations relies on that to skip its
  ''' query.
  ''' </summary>
  Protected _StorageItemTypeID As Int32 = 0
  Protected _ApplicationKey As String = String.Empty
  Protected _Description As String = String.Empty
  Protected _RequirePartyToCheckOut As Boolean = False
  Protected _RequireToLocationToCheckOut As Boolean = False
  Protected _AllowTransfer As Boolean = False
  Protected _ItemMaintenanceRightName As String = String.Empty
  Protected _ItemAccessRightName As String = String.Empty
  Protected _CheckoutRightName As String = String.Empty
  Protected _CheckinRightName As String = String.Empty
  Protected _TransferRightName As String = String.Empty
  Protected _SetHomeLocRightName As String = String.Empty
  Protected _CheckCourtTypeAccess As Boolean = False
  Protected _SwipeFormat As String = String.Empty
  Protected _PurgeTempStorageLocationID As Int32 = 0
  Protected _Purge_DeleteImages As Boolean = False
  Protected _Purge_DocketCodeID As Int32 = 0
  Protected _CreateByUserID As Int32 = 0
  Protected _CreateDate As DateTime = Date.MinValue
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = Date.MinValue
  Protected _SwipeQueryKey As String = String.Empty

  ' member variables for all child tables
  Protected _FKT_StorageItemTypePurgeDocumentations As cStorageItemTypePurgeDocumentations = Nothing

  ''' <summary>
  ''' Global Reference Property to either the GlobalProperty of the Parent Collection or GlobalsShared
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A per-instance global is returned only when the constructor was given one other than the
      ' shared global. Otherwise the shared value is used.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property


#Region "Constructors"
  ''' <summary>
  ''' Overloaded - Use this constructor to integrate this object into your own connections and transactions 
  ''' </summary>
  ''' <param name="pDB">Open DB to use (from an open connection or transaction)</param>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' The base constructor receives pDB as given, even when it is the shared database or
    ' Nothing.
    MyBase.New(pDB)
    ' The shared global is deliberately not stored. _GlobalClass stays Nothing, so GlobalClass
    ' falls back to CourtDataLayer.GlobalsShared and the field only ever holds a per-instance
    ' override.
    If pGlobal IsNot Nothing AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
    ' The same rule applies to the database. Only a pDB that is neither the shared one nor
    ' Nothing replaces _DB_. Otherwise whatever MyBase.New set up stays in place.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after the global and database are assigned, so it sees them.
    Init()
  End Sub

  ''' <summary>
  ''' Overloaded - Use this constructor to let the class handle it's own connection
  ''' </summary>
  Public Sub New()
    ' With no database or global supplied, the base defaults apply and GlobalClass resolves to
    ' CourtDataLayer.GlobalsShared.
    Init()
  End Sub

  ''' <summary>
  ''' Sets _HasChildTable to true if this table is a parent table.
  ''' </summary>
  Public Overloads Overrides Sub Init()
    MyBase.Init()
    ' This is set after MyBase.Init so the base initialization cannot reset it. It marks this
    ' row as the owner of the purge documentation child rows.
    _HasChildTable = True
  End Sub
#End Region

#Region "Parent Properties"

  ''' <summary>
  ''' Parent Type Collection, if Available
  ''' </summary>
  ''' <returns>cStorageItemTypes collection</returns>
  <ComponentModel.Bindable(False), _
    ComponentModel.Browsable(False), _
    ComponentModel.ListBindable(False), _
   System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentStorageItemTypes() As cStorageItemTypes
    Get
      ' Returns Nothing when the item has no parent collection. A parent collection of any other
      ' type makes the cast throw InvalidCastException.
      Return CType(MyBase.ParentCollection, cStorageItemTypes)
    End Get
  End Property

#End Region

#Region "Field Properties"
  ''' <summary>
  ''' Returns StorageItemTypeID
  ''' </summary>
  ''' <returns>This classes ID (StorageItemTypeID) value as an integer</returns>
  Public Overrides Property ID() As Integer
    Get
      Return _StorageItemTypeID
    End Get
    Set(ByVal Value As Integer)
      ' ID reads and writes the same field as StorageItemTypeID, but this setter assigns it
      ' directly. The cached purge documentation is kept, ValueChanged is not called and
      ' StorageItemTypeIDChanged is not raised.
      _StorageItemTypeID = Value
    End Set
  End Property

  ''' <summary>
  ''' Event fired when the value in the "StorageItemTypeID" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""StorageItemTypeID"" property changes.")> _
  Public Event StorageItemTypeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ApplicationKey" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""ApplicationKey"" property changes.")> _
  Public Event ApplicationKeyChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "Description" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")> _
  Public Event DescriptionChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "RequirePartyToCheckOut" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""RequirePartyToCheckOut"" property changes.")> _
  Public Event RequirePartyToCheckOutChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "RequireToLocationToCheckOut" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""RequireToLocationToCheckOut"" property changes.")> _
  Public Event RequireToLocationToCheckOutChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "AllowTransfer" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""AllowTransfer"" property changes.")> _
  Public Event AllowTransferChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ItemMaintenanceRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""ItemMaintenanceRightName"" property changes.")> _
  Public Event ItemMaintenanceRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ItemAccessRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""ItemAccessRightName"" property changes.")> _
  Public Event ItemAccessRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CheckoutRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""CheckoutRightName"" property changes.")> _
  Public Event CheckoutRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CheckinRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""CheckinRightName"" property changes.")> _
  Public Event CheckinRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "TransferRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""TransferRightName"" property changes.")> _
  Public Event TransferRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "SetHomeLocRightName" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""SetHomeLocRightName"" property changes.")> _
  Public Event SetHomeLocRightNameChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CheckCourtTypeAccess" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""CheckCourtTypeAccess"" property changes.")> _
  Public Event CheckCourtTypeAccessChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "SwipeFormat" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""SwipeFormat"" property changes.")> _
  Public Event SwipeFormatChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "PurgeTempStorageLocationID" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""PurgeTempStorageLocationID"" property changes.")> _
  Public Event PurgeTempStorageLocationIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "Purge_DeleteImages" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""Purge_DeleteImages"" property changes.")> _
  Public Event Purge_DeleteImagesChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "Purge_DocketCodeID" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""Purge_DocketCodeID"" property changes.")> _
  Public Event Purge_DocketCodeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateByUserID" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateDate" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyByUserID" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyDate" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "SwipeQueryKey" property changes.
  ''' </summary>
  <ComponentModel.Category("Field Change Events"), _
   ComponentModel.Description("Event fired when the value in the ""SwipeQueryKey"" property changes.")> _
  Public Event SwipeQueryKeyChanged As EventHandler

  ''' <summary>
  ''' Primary Key ID Identity field for tblStorageItemType
  ''' </summary>
  ''' <value>Int32, 4 max length</value>
  ''' <returns>Int32</returns>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblStorageItemType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemTypeID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Primary Key ID Identity field for tblStorageItemType")> _
  Public Overridable Property StorageItemTypeID() As Int32
    Get
      Return _StorageItemTypeID
    End Get
    Set(ByVal Value As Int32)
      ' Assigning the current key is a no-op. The cached collection stays and no event fires.
      If _StorageItemTypeID <> Value Then
        ' Dropping the cached purge documentation makes the next read of
        ' StorageItemTypePurgeDocumentations query again with the new key. Without it, the rows
        ' loaded for the old key would keep being returned.
        _FKT_StorageItemTypePurgeDocumentations = Nothing
        ValueChanged("StorageItemTypeID", _StorageItemTypeID, Value)
        _StorageItemTypeID = Value
        ' _bSuppressDirty only silences the per-field event. ValueChanged above and the
        ' assignment still happen.
        If Not _bSuppressDirty Then
          RaiseEvent StorageItemTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Key for application use only.
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key for application use only.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ApplicationKey"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Key for application use only.")> _
  Public Overridable Property ApplicationKey() As String
    Get
      Return _ApplicationKey
    End Get
    Set(ByVal Value As String)
      ' The comparison uses the untrimmed value. Assigning "abc " while "abc" is stored passes
      ' this test, so ValueChanged runs and the event fires even though the stored value ends up
      ' the same. Visual Basic string comparison treats Nothing as an empty string, so assigning
      ' Nothing to an empty field does nothing. Assigning it to a non-empty field reaches
      ' Value.Length and throws NullReferenceException.
      If _ApplicationKey <> Value Then
        ' The limit is checked before trimming. A 51-character value ending in a space is
        ' rejected although its trimmed form has 50 characters.
        If (Value.Length > 50) Then
          ' The exception gets the rejected value, the limit, the table name and the setter's
          ' method name, which for a property setter is "set_ApplicationKey".
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ' ValueChanged is called before the field changes, with the old value and the untrimmed
        ' new one.
        ValueChanged("ApplicationKey", _ApplicationKey, Value)
        ' Leading and trailing whitespace are removed, so the stored value can differ from both
        ' the value passed in and the one handed to ValueChanged.
        _ApplicationKey = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent ApplicationKeyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Description
  ''' </summary>
  ''' <value>String, 500 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Description")> _
  Public Overridable Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal Value As String)
      If _Description <> Value Then
        ' The same pattern as ApplicationKey applies here, with a 500-character limit: untrimmed
        ' comparison and length check, then a trimmed store.
        If (Value.Length > 500) Then
          Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("Description", _Description, Value)
        _Description = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not a partyid is required to check out this item type
  ''' </summary>
  ''' <value>Boolean, 1 max length</value>
  ''' <returns>Boolean</returns>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not a partyid is required to check out this item type", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequirePartyToCheckOut"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Flag to indicate whether or not a partyid is required to check out this item type")> _
  Public Overridable Property RequirePartyToCheckOut() As Boolean
    Get
      Return _RequirePartyToCheckOut
    End Get
    Set(ByVal Value As Boolean)
      ' Boolean setters have no validation. ValueChanged and the event occur only when the flag
      ' actually flips.
      If _RequirePartyToCheckOut <> Value Then
        ValueChanged("RequirePartyToCheckOut", _RequirePartyToCheckOut, Value)
        _RequirePartyToCheckOut = Value
        If Not _bSuppressDirty Then
          RaiseEvent RequirePartyToCheckOutChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not a ToLocation is required to check out this item type
  ''' </summary>
  ''' <value>Boolean, 1 max length</value>
  ''' <returns>Boolean</returns>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not a ToLocation is required to check out this item type", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireToLocationToCheckOut"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Flag to indicate whether or not a ToLocation is required to check out this item type")> _
  Public Overridable Property RequireToLocationToCheckOut() As Boolean
    Get
      Return _RequireToLocationToCheckOut
    End Get
    Set(ByVal Value As Boolean)
      If _RequireToLocationToCheckOut <> Value Then
        ValueChanged("RequireToLocationToCheckOut", _RequireToLocationToCheckOut, Value)
        _RequireToLocationToCheckOut = Value
        If Not _bSuppressDirty Then
          RaiseEvent RequireToLocationToCheckOutChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not this item type can be transfered while still checked out by a user.
  ''' </summary>
  ''' <value>Boolean, 1 max length</value>
  ''' <returns>Boolean</returns>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this item type can be transfered while still checked out by a user.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowTransfer"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Flag to indicate whether or not this item type can be transfered while still checked out by a user.")> _
  Public Overridable Property AllowTransfer() As Boolean
    Get
      Return _AllowTransfer
    End Get
    Set(ByVal Value As Boolean)
      If _AllowTransfer <> Value Then
        ValueChanged("AllowTransfer", _AllowTransfer, Value)
        _AllowTransfer = Value
        If Not _bSuppressDirty Then
          RaiseEvent AllowTransferChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The right name from tblRight for which the user must have access in order to perform maintenance for this item type (assign home location,movehomelocation etcetera). 
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The right name from tblRight for which the user must have access in order to perform maintenance for this item type (assign home location,movehomelocation etcetera). ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ItemMaintenanceRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The right name from tblRight for which the user must have access in order to perform maintenance for this item type (assign home location,movehomelocation etcetera). ")> _
  Public Overridable Property ItemMaintenanceRightName() As String
    Get
      Return _ItemMaintenanceRightName
    End Get
    Set(ByVal Value As String)
      If _ItemMaintenanceRightName <> Value Then
        ' The 50-character limit here and in the other right-name setters is checked against the
        ' untrimmed value.
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("ItemMaintenanceRightName", _ItemMaintenanceRightName, Value)
        ' The right name is stored trimmed, so a name typed with surrounding spaces is kept
        ' without them.
        _ItemMaintenanceRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent ItemMaintenanceRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The right name from tblRight for which the user must have access in order to use this item type.
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The right name from tblRight for which the user must have access in order to use this item type.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ItemAccessRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The right name from tblRight for which the user must have access in order to use this item type.")> _
  Public Overridable Property ItemAccessRightName() As String
    Get
      Return _ItemAccessRightName
    End Get
    Set(ByVal Value As String)
      If _ItemAccessRightName <> Value Then
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("ItemAccessRightName", _ItemAccessRightName, Value)
        _ItemAccessRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent ItemAccessRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Rightname in tblRight of the Boolean right to allow a user to check out a storageitem
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Rightname in tblRight of the Boolean right to allow a user to check out a storageitem", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckoutRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Rightname in tblRight of the Boolean right to allow a user to check out a storageitem")> _
  Public Overridable Property CheckoutRightName() As String
    Get
      Return _CheckoutRightName
    End Get
    Set(ByVal Value As String)
      If _CheckoutRightName <> Value Then
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("CheckoutRightName", _CheckoutRightName, Value)
        _CheckoutRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CheckoutRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Rightname in tblRight of the Boolean right to allow a user to check in a storageitem
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Rightname in tblRight of the Boolean right to allow a user to check in a storageitem", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckinRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Rightname in tblRight of the Boolean right to allow a user to check in a storageitem")> _
  Public Overridable Property CheckinRightName() As String
    Get
      Return _CheckinRightName
    End Get
    Set(ByVal Value As String)
      If _CheckinRightName <> Value Then
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("CheckinRightName", _CheckinRightName, Value)
        _CheckinRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CheckinRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Rightname in tblRight of the Boolean right to allow a user to transfert a storageitem
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Rightname in tblRight of the Boolean right to allow a user to transfert a storageitem", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TransferRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Rightname in tblRight of the Boolean right to allow a user to transfert a storageitem")> _
  Public Overridable Property TransferRightName() As String
    Get
      Return _TransferRightName
    End Get
    Set(ByVal Value As String)
      If _TransferRightName <> Value Then
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("TransferRightName", _TransferRightName, Value)
        _TransferRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent TransferRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Rightname in tblRight of the Boolean right to allow a user to assign a home location to a storageitem
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Rightname in tblRight of the Boolean right to allow a user to assign a home location to a storageitem", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SetHomeLocRightName"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Rightname in tblRight of the Boolean right to allow a user to assign a home location to a storageitem")> _
  Public Overridable Property SetHomeLocRightName() As String
    Get
      Return _SetHomeLocRightName
    End Get
    Set(ByVal Value As String)
      If _SetHomeLocRightName <> Value Then
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("SetHomeLocRightName", _SetHomeLocRightName, Value)
        _SetHomeLocRightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent SetHomeLocRightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not to enforce courttype access to the storage items in this storage item type.
  ''' </summary>
  ''' <value>Boolean, 1 max length</value>
  ''' <returns>Boolean</returns>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to enforce courttype access to the storage items in this storage item type.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CheckCourtTypeAccess"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Flag to indicate whether or not to enforce courttype access to the storage items in this storage item type.")> _
  Public Overridable Property CheckCourtTypeAccess() As Boolean
    Get
      Return _CheckCourtTypeAccess
    End Get
    Set(ByVal Value As Boolean)
      If _CheckCourtTypeAccess <> Value Then
        ValueChanged("CheckCourtTypeAccess", _CheckCourtTypeAccess, Value)
        _CheckCourtTypeAccess = Value
        If Not _bSuppressDirty Then
          RaiseEvent CheckCourtTypeAccessChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The format that is expected when using a bar code reader for this item type.  Field names should be enclosed in  {{FieldName}}. FieldNames of a property of the item should be {{TableName.FieldName}} (a join on the TableNameID will be assumed).Plain text should be as is.  Trailing spaces will be ignored.
  ''' </summary>
  ''' <value>String, 500 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The format that is expected when using a bar code reader for this item type.  Field names should be enclosed in  {{FieldName}}. FieldNames of a property of the item should be {{TableName.FieldName}} (a join on the TableNameID will be assumed).Plain text should be as is.  Trailing spaces will be ignored.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SwipeFormat"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The format that is expected when using a bar code reader for this item type.  Field names should be enclosed in  {{FieldName}}. FieldNames of a property of the item should be {{TableName.FieldName}} (a join on the TableNameID will be assumed).Plain text should be as is.  Trailing spaces will be ignored.")> _
  Public Overridable Property SwipeFormat() As String
    Get
      Return _SwipeFormat
    End Get
    Set(ByVal Value As String)
      If _SwipeFormat <> Value Then
        ' The 500-character limit is checked before trimming, as in the other string setters.
        If (Value.Length > 500) Then
          Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("SwipeFormat", _SwipeFormat, Value)
        ' Trimming here is what makes trailing spaces in the format ignored, as the field
        ' description states. Leading spaces are dropped as well.
        _SwipeFormat = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent SwipeFormatChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' ID from tblStorageContainer (the location that all purge items of this type should be moved to when they are purge candidates)
  ''' </summary>
  ''' <value>Int32, 4 max length</value>
  ''' <returns>Int32</returns>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStorageContainer (the location that all purge items of this type should be moved to when they are purge candidates)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeTempStorageLocationID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("ID from tblStorageContainer (the location that all purge items of this type should be moved to when they are purge candidates)")> _
  Public Overridable Property PurgeTempStorageLocationID() As Int32
    Get
      Return _PurgeTempStorageLocationID
    End Get
    Set(ByVal Value As Int32)
      ' No range check is made. Zero and negative values are accepted and stored as given.
      If _PurgeTempStorageLocationID <> Value Then
        ValueChanged("PurgeTempStorageLocationID", _PurgeTempStorageLocationID, Value)
        _PurgeTempStorageLocationID = Value
        If Not _bSuppressDirty Then
          RaiseEvent PurgeTempStorageLocationIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not to delete images associated with the base item (case or evidence) when the item is purged.
  ''' </summary>
  ''' <value>Boolean, 1 max length</value>
  ''' <returns>Boolean</returns>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to delete images associated with the base item (case or evidence) when the item is purged.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Purge_DeleteImages"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Flag to indicate whether or not to delete images associated with the base item (case or evidence) when the item is purged.")> _
  Public Overridable Property Purge_DeleteImages() As Boolean
    Get
      Return _Purge_DeleteImages
    End Get
    Set(ByVal Value As Boolean)
      If _Purge_DeleteImages <> Value Then
        ValueChanged("Purge_DeleteImages", _Purge_DeleteImages, Value)
        _Purge_DeleteImages = Value
        If Not _bSuppressDirty Then
          RaiseEvent Purge_DeleteImagesChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' If a docket is desired in the case when the item is purged, enter the DocketCodeID here.
  ''' </summary>
  ''' <value>Int32, 4 max length</value>
  ''' <returns>Int32</returns>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If a docket is desired in the case when the item is purged, enter the DocketCodeID here.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Purge_DocketCodeID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("If a docket is desired in the case when the item is purged, enter the DocketCodeID here.")> _
  Public Overridable Property Purge_DocketCodeID() As Int32
    Get
      Return _Purge_DocketCodeID
    End Get
    Set(ByVal Value As Int32)
      ' Any integer is accepted here. No lookup against docket codes takes place in this setter.
      If _Purge_DocketCodeID <> Value Then
        ValueChanged("Purge_DocketCodeID", _Purge_DocketCodeID, Value)
        _Purge_DocketCodeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent Purge_DocketCodeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that created this record.
  ''' </summary>
  ''' <value>Int32, 4 max length</value>
  ''' <returns>Int32</returns>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The date/time this record was created.
  ''' </summary>
  ''' <value>DateTime, 8 max length</value>
  ''' <returns>DateTime</returns>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime comparison includes the time part, so a value differing only by milliseconds
      ' counts as a change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  ''' <value>Int32, 4 max length</value>
  ''' <returns>Int32</returns>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  ''' <value>DateTime, 8 max length</value>
  ''' <returns>DateTime</returns>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' query key of the query to use for a swipe for this storageitemtype.
  ''' </summary>
  ''' <value>String, 50 max length</value>
  ''' <returns>String</returns>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="query key of the query to use for a swipe for this storageitemtype.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SwipeQueryKey"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("query key of the query to use for a swipe for this storageitemtype.")> _
  Public Overridable Property SwipeQueryKey() As String
    Get
      Return _SwipeQueryKey
    End Get
    Set(ByVal Value As String)
      If _SwipeQueryKey <> Value Then
        ' SwipeQueryKey follows the 50-character rule, checked before trimming like the other
        ' keys.
        If (Value.Length > 50) Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("SwipeQueryKey", _SwipeQueryKey, Value)
        _SwipeQueryKey = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent SwipeQueryKeyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region

#Region "Foreign Key Child Properties"
  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblStorageItemTypePurgeDocumentation based on values of StorageItemTypeID 
  ''' </summary>
  ''' <value>cStorageItemTypePurgeDocumentations collection</value>
  ''' <returns>cStorageItemTypePurgeDocumentations collection</returns>
  <ComponentModel.Category("ForeignKeyChildProperty"), _
    ComponentModel.Description("Returns a Collection of rows from dbo.tblStorageItemType (contains data regarding storage item types) based on values of StorageItemTypeID "), _
    ForeignKeyTable("tblStorageItemTypePurgeDocumentation", "StorageItemTypeID", "tblStorageItemType", "StorageItemTypeID", _
    CascadeSave:=True)> _
  Public Overridable ReadOnly Property StorageItemTypePurgeDocumentations() As cStorageItemTypePurgeDocumentations
    Get
      If _FKT_StorageItemTypePurgeDocumentations Is Nothing Then
        ' The child collection receives _GlobalClass, which is Nothing when this item uses the
        ' shared global, rather than the resolved GlobalClass value.
        _FKT_StorageItemTypePurgeDocumentations = New cStorageItemTypePurgeDocumentations(_DB_, _GlobalClass)
        ' Only a positive key is queried. A record whose key is 0 (the default, no stored row
        ' yet) or negative gets an empty collection. That collection is still linked to this
        ' item below, so children can be added to it.
        If ID > 0 Then
          ' The column list and table name come from the collection class, and the key is passed
          ' as a parameter rather than concatenated. WITH (NOLOCK) reads without shared locks.
          ' Rows from uncommitted transactions can therefore appear, and the read does not wait
          ' on writers.
          Dim strSQL As String = "SELECT " & _
                                 _FKT_StorageItemTypePurgeDocumentations.GetCSVListofDBFields() & _
                                 " FROM " & _
                                 _FKT_StorageItemTypePurgeDocumentations.GetTableName & _
                                 " WITH (NOLOCK)" & _
                                 " WHERE StorageItemTypeID = @StorageItemTypeID"
          Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
          ' The parameter takes StorageItemTypeID, the same field that ID checked above.
          cmd.Parameters.Add(_DB.Param("@StorageItemTypeID", StorageItemTypeID))
          Try
            _FKT_StorageItemTypePurgeDocumentations.Load(cmd)
          Catch
            _FKT_StorageItemTypePurgeDocumentations = Nothing
            Throw
          Finally
            cmd.Dispose()
          End Try
        End If
        ' Both back-references are set whether or not rows were loaded, and they are in place
        ' before InitChildClass runs.
        _FKT_StorageItemTypePurgeDocumentations.ParentItem = Me
        _FKT_StorageItemTypePurgeDocumentations.ParentStorageItemType = Me
        InitChildClass(_FKT_StorageItemTypePurgeDocumentations)
      End If
      ' The same instance is returned on every read until the key is changed through
      ' StorageItemTypeID or Dispose clears it.
      Return _FKT_StorageItemTypePurgeDocumentations
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Disposes contained objects and sets this objects references to nothing for proper cleanup
  ''' </summary>
  ''' <param name="disposing">True if disposing, false otherwise</param>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    ' This runs after the base Dispose. A later read of StorageItemTypePurgeDocumentations would
    ' build and load a new collection.
    _FKT_StorageItemTypePurgeDocumentations = Nothing
    ' GlobalClass returns CourtDataLayer.GlobalsShared from here on.
    _GlobalClass = Nothing
  End Sub

End Class
