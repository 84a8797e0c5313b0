' Holds one row of tblStorageItemGroup, which per its column descriptions links a storage item
' acting as a group to one member storage item, with copies of that member's description, case ID
' and evidence ID and the create and modify audit stamps. Every database-backed property setter
' follows one pattern: compare with the stored field, pass the old and new values to the inherited
' ValueChanged, store the value, then raise that property's changed event unless the inherited
' _bSuppressDirty flag is set. The constructor taking a database and a global object keeps each
' only when it differs from the shared default, and GlobalClass falls back to GlobalsShared when
' none was kept. Both constructors run Init last, and Dispose drops the held global reference
' after base disposal.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attributes bind the class to tblStorageItemGroup and name cStorageItemGroup and
''' cStorageItemGroups as its item and collection classes. MustInherit means only a derived class
''' can be created.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblStorageItemGroup", "Stores the group members of tblStorageItem records that have designated as groups.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageItemGroup", CollectionClassName:="cStorageItemGroups", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Stores the group members of tblStorageItem records that have designated as groups. - Individual Row Class for the tblStorageItemGroup Table")> _
Public MustInherit Class cBaseStorageItemGroup
	Inherits FENRIZABaseClassItem
#Region "Declares"
	''' <summary>
	''' Stays Nothing unless the constructor received a global object other than GlobalsShared, so
	''' most rows share the global through the fallback in GlobalClass.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both ID and StorageItemGroupID, and is 0 until one of them is assigned.
	''' </summary>
	Protected _StorageItemGroupID As Int32 = 0 ' Primary key for this tblStorageItemGroup
	Protected _StorageItemID As Int32 = 0 ' ID from tblStorageItem of the record that represents the group.
	Protected _MemberStorageItemID As Int32 = 0 ' ID from tblStorageItem of the storageItem that is a member of this group.
	''' <summary>
	''' Starts as String.Empty, and the setter never stores Nothing, so callers can use string
	''' methods on it without a null check.
	''' </summary>
	Protected _MemberDescription As String = String.Empty ' The description of the meberstorageitem
	Protected _MemberCaseID As Int32 = 0 ' Caseid of the meber storage item
	Protected _MemberEvidenceID As Int32 = 0 ' EvidenceID of the meber storage item.
	Protected _CreateByUserID As Int32 = 0 ' Party ID that created this record.
	''' <summary>
	''' Date.MinValue marks a stamp not yet set on this object; the column's database default is
	''' getdate().
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue ' The date/time this record was created.
	Protected _ModifyByUserID As Int32 = 0 ' Party ID that last modified this record.
	Protected _ModifyDate As Date = Date.MinValue ' The last date/time this record was modified.
#End Region
	''' <summary>
	''' Gets the global class.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A global passed to the constructor wins. For example, a row built with New(db,
			' Nothing) returns GlobalsShared here, and one built with its own cGlobal returns that
			' object.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	''' <summary>
	''' Overload Constructors
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, _
	  ByVal pGlobal As cGlobal)
		' The base constructor receives pDB before the checks below run.
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared itself leaves _GlobalClass as Nothing, so both cases
		' end up reading GlobalsShared through GlobalClass.
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
			Me._GlobalClass = pGlobal
		End If
		' Only a database object that is neither Nothing nor DataBaseShared overwrites _DB_ after
		' the base constructor has run.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			Me._DB_ = pDB
		End If
		' Init runs after the global and database fields are set, so any override of Init already
		' sees them.
		Init()
	End Sub
	''' <summary>
	''' Null Constructor
	''' </summary>
	Public Sub New()
		' The parameterless constructor sets neither the database nor the global, so GlobalClass
		' returns GlobalsShared.
		Init()
	End Sub
	''' <summary>
	''' Virtual initialization sub.
	''' </summary>
	Public Overrides Sub Init()
		' The base Init runs first, so the _HasChildTable value set next is the one left in place.
		MyBase.Init()
		_HasChildTable = False
	End Sub
	''' <summary>
	'''The parent collection of this class, if available.
	''' </summary>
	<System.ComponentModel.Browsable(False), _
	 System.ComponentModel.Bindable(False), _
	 System.ComponentModel.ListBindable(False), _
	 System.ComponentModel.Description("Parent Type Collection, if Available")> _
	 Public Overridable ReadOnly Property ParentStorageItemGroups() As cStorageItemGroups
		Get
			' Returns the inherited ParentCollection as cStorageItemGroups, giving callers typed
			' access to the collection that holds this row.
			Return Me.ParentCollection
		End Get
	End Property
	''' <summary>
	''' Property that encapsulates the member variable _StorageItemGroupID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			' ID reads the same field as StorageItemGroupID, letting base-class code address the
			' primary key without knowing its column name.
			ID = _StorageItemGroupID
		End Get
		Set(ByVal Value As Integer)
			' Writes the field directly, so setting ID neither calls ValueChanged nor raises
			' StorageItemGroupIDChanged, unlike setting StorageItemGroupID.
			_StorageItemGroupID = Value
		End Set
	End Property
#Region "Property Change Event Sub"
	''' <summary>
	''' Event Sub Fired when the StorageItemGroupID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""StorageItemGroupID"" property changes.")> _
	Public Event StorageItemGroupIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the StorageItemID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""StorageItemID"" property changes.")> _
	Public Event StorageItemIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the MemberStorageItemID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""MemberStorageItemID"" property changes.")> _
	Public Event MemberStorageItemIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the MemberDescription Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""MemberDescription"" property changes.")> _
	Public Event MemberDescriptionChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the MemberCaseID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""MemberCaseID"" property changes.")> _
	Public Event MemberCaseIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the MemberEvidenceID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""MemberEvidenceID"" property changes.")> _
	Public Event MemberEvidenceIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the CreateByUserID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the CreateDate Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the ModifyByUserID Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Event Sub Fired when the ModifyDate Property Changes
	''' </summary>
	<System.ComponentModel.Category("Field Change Events"), _
	 System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
#End Region
#Region "Database Fields"
#Region "Property StorageItemGroupID"
	''' <summary>
	''' PrimaryKey:=True marks this as the only key column of the table.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for this tblStorageItemGroup", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemGroupID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Primary key for this tblStorageItemGroup")> _
	Public Overridable Property StorageItemGroupID() As Int32
		Get
			StorageItemGroupID = _StorageItemGroupID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the value already held does nothing. Setting 5 when the field holds 5
			' skips ValueChanged and the event, so repeated assignments do not produce change
			' records.
			If _StorageItemGroupID <> Value Then
				' ValueChanged is called before the field is overwritten, so it still receives the
				' old value next to the new one.
				ValueChanged("StorageItemGroupID", _StorageItemGroupID, Value)
				_StorageItemGroupID = Value
				' _bSuppressDirty blocks only the event; ValueChanged has already been called and
				' the field is still updated.
				If Not _bSuppressDirty Then
					RaiseEvent StorageItemGroupIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  StorageItemGroupID
#Region "Property StorageItemID"
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStorageItem of the record that represents the group.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("ID from tblStorageItem of the record that represents the group.")> _
	Public Overridable Property StorageItemID() As Int32
		Get
			StorageItemID = _StorageItemID
		End Get
		Set(ByVal Value As Int32)
			' Follows the same compare, ValueChanged, store, then event order as
			' StorageItemGroupID, here for the ID of the storage item that represents the group.
			If _StorageItemID <> Value Then
				ValueChanged("StorageItemID", _StorageItemID, Value)
				_StorageItemID = Value
				If Not _bSuppressDirty Then
					RaiseEvent StorageItemIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  StorageItemID
#Region "Property MemberStorageItemID"
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStorageItem of the storageItem that is a member of this group.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MemberStorageItemID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("ID from tblStorageItem of the storageItem that is a member of this group.")> _
	Public Overridable Property MemberStorageItemID() As Int32
		Get
			MemberStorageItemID = _MemberStorageItemID
		End Get
		Set(ByVal Value As Int32)
			' Same guarded pattern for the member item's ID; an unchanged ID causes no
			' ValueChanged call and no event.
			If _MemberStorageItemID <> Value Then
				ValueChanged("MemberStorageItemID", _MemberStorageItemID, Value)
				_MemberStorageItemID = Value
				If Not _bSuppressDirty Then
					RaiseEvent MemberStorageItemIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  MemberStorageItemID
#Region "Property MemberDescription"
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The description of the meberstorageitem", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MemberDescription"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("The description of the meberstorageitem")> _
	Public Overridable Property MemberDescription() As String
		Get
			MemberDescription = _MemberDescription
		End Get
		Set(ByVal Value As String)
			' For example, "  Box A  " is stored as "Box A", and assigning "Box A " when "Box A"
			' is held counts as no change.
			If Value Is Nothing Then Value = String.Empty
			Value = Value.Trim
			If _MemberDescription <> Value Then
				ValueChanged("MemberDescription", _MemberDescription, Value)
				' The new value is trimmed, with Nothing taken as empty, before the check, so
				' only a real change to the stored text is logged through ValueChanged and
				' raises the event.
				_MemberDescription = Value
				If Not _bSuppressDirty Then
					RaiseEvent MemberDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  MemberDescription
#Region "Property MemberCaseID"
	''' <summary>
	''' Like the other member fields, the case ID is a stored copy on this row and is only changed
	''' through its own setter.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Caseid of the meber storage item", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MemberCaseID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Caseid of the meber storage item")> _
	Public Overridable Property MemberCaseID() As Int32
		Get
			MemberCaseID = _MemberCaseID
		End Get
		Set(ByVal Value As Int32)
			' Same guarded pattern: only a different case ID reaches ValueChanged and the event.
			If _MemberCaseID <> Value Then
				ValueChanged("MemberCaseID", _MemberCaseID, Value)
				_MemberCaseID = Value
				If Not _bSuppressDirty Then
					RaiseEvent MemberCaseIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  MemberCaseID
#Region "Property MemberEvidenceID"
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="EvidenceID of the meber storage item.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MemberEvidenceID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("EvidenceID of the meber storage item.")> _
	Public Overridable Property MemberEvidenceID() As Int32
		Get
			MemberEvidenceID = _MemberEvidenceID
		End Get
		Set(ByVal Value As Int32)
			' Only a different evidence ID reaches ValueChanged, the store and
			' MemberEvidenceIDChanged.
			If _MemberEvidenceID <> Value Then
				ValueChanged("MemberEvidenceID", _MemberEvidenceID, Value)
				_MemberEvidenceID = Value
				If Not _bSuppressDirty Then
					RaiseEvent MemberEvidenceIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  MemberEvidenceID
#Region "Property CreateByUserID"
	''' <summary>
	''' The database default is 0, which matches the field's starting value here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			CreateByUserID = _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			' Same pattern for the creating user's ID.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  CreateByUserID
#Region "Property CreateDate"
	''' <summary>
	''' The database default is getdate(), while the field here starts at Date.MinValue.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			CreateDate = _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date comparison is by value, so assigning an equal date and time does not count as a
			' change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  CreateDate
#Region "Property ModifyByUserID"
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			ModifyByUserID = _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			' Same guarded pattern for the ID of the user who last modified the row.
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  ModifyByUserID
#Region "Property ModifyDate"
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	System.ComponentModel.Category("Database Fields"), _
	 System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			ModifyDate = _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Like CreateDate, an equal date and time is ignored; only a different value is logged
			' and raises ModifyDateChanged.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region '  ModifyDate
#End Region
	''' <summary>
	''' Base disposal runs first, then the reference to the passed-in global is cleared, after which
	''' GlobalClass returns GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
