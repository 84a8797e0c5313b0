' Two abstract base classes map the tblCasePartyAddress table: a collection class that loads rows
' by one of three integer columns and searches the rows it already holds, and an item class that
' holds one row's columns and tracks changes to them. The collection loaders build a parameterized
' SELECT from the inherited field list and table name, pass the command to the inherited Load,
' then dispose it. Both classes take an optional database and global object, and store each only
' when it is not Nothing and not the shared instance from CourtDataLayer. Item setters pass the
' old and new value to ValueChanged before storing, and raise that field's event unless
' _bSuppressDirty is set.
Imports System
Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Utilities
Imports FENRIZA.SharedRemoting.FENRIZASharedConstants
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The table attribute marks this as the collection side of tblCasePartyAddress, with
''' cCasePartyAddress as the item type and cCasePartyAddresses as the collection name; the item
''' class's ParentCasePartyAddresses property returns that collection type.
''' </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblCasePartyAddress", "Links party addresses to a case party for addresses that are petinent to a case.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyAddress", CollectionClassName:="cCasePartyAddresses", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCasePartyAddress objects for tblCasePartyAddress Table - Links party addresses to a case party for addresses that are petinent to a case.")> _
Public MustInherit Class cBaseCasePartyAddresses
	Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCasePartyAddress)

#Region "Class Member Declarations"
	''' <summary>
	''' Holds a per-instance global only when the constructor received one that differs from the
	''' shared global. Otherwise it stays Nothing and GlobalClass falls back to
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Holds the parent case party assigned through ParentCaseParty. Nothing in this class loads
	''' it, so it stays Nothing until a caller sets it, and Dispose clears it.
	''' </summary>
	Protected _FKP_CaseParty As cCaseParty = Nothing
	''' <summary>
	''' Holds the parent party address assigned through ParentPartyAddress. Like the case party
	''' field, it is only set by callers and is cleared on Dispose.
	''' </summary>
	Protected _FKP_PartyAddress As cPartyAddress = Nothing
#End Region
#Region "Class Properties"
	Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
		Get
			' Because a shared global is never stored in _GlobalClass, callers always get either
			' the override or the shared instance.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
#End Region
#Region "Class New/Dispose"
	''' <summary>
	''' Builds the collection against a given database and global; either argument may be Nothing or
	''' the shared instance.
	''' </summary>
	Public Sub New(ByVal pDB As Global.FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB)
		' Storing only a distinct, non-null global keeps _GlobalClass Nothing in the common case,
		' so the GlobalClass getter reads the shared object.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The database is copied into _DB_ only when it is a non-null object other than the shared
		' database; the base constructor has already received pDB either way.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after both overrides are assigned, so any Init logic that reads them sees the
		' final values.
		Init()
	End Sub
	''' <summary>
	''' Leaves both overrides Nothing, so GlobalClass resolves to the shared global.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
#End Region
#Region "Loaders by Index"
	'==========================================================================================
	'' <summary>
	'' Load a collection based on the PK_tblCasePartyAddress index on the CasePartyAddressID column (PRIMARY KEY)
	'' </summary>
	''' <param name="pCasePartyAddressID">CasePartyAddressID value used to load index</param>
	'==========================================================================================
	<IndexInfoItem("PK_tblCasePartyAddress", "", True, True, True, "tblCasePartyAddress", "CasePartyAddressID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCasePartyAddress index on the CasePartyAddressID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByCasePartyAddressID(ByRef pCasePartyAddressID As System.Int32) As Integer
		' Only the column list and table name are concatenated; the key is bound as a parameter.
		' For example, passing 42 sends WHERE CasePartyAddressID = @CasePartyAddressID with the
		' parameter set to 42. Because this is the primary key, at most one row can match.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE CasePartyAddressID = @CasePartyAddressID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CasePartyAddressID", pCasePartyAddressID))
		' The integer from the inherited Load is returned unchanged; its meaning is defined by the
		' base collection.
		Dim iReturn As Integer = Load(cmd)
		' The command is disposed here, after Load has consumed it; the collection does not keep
		' it.
		cmd.Dispose()
		Return iReturn
	End Function

	'==========================================================================================
	'' <summary>
	'' Load a collection based on the IX_tblCasePartyAddress_CasePartyID index on the CasePartyID column
	'' </summary>
	''' <param name="pCasePartyID">CasePartyID value used to load index</param>
	'==========================================================================================
	<IndexInfoItem("IX_tblCasePartyAddress_CasePartyID", "", False, False, False, "tblCasePartyAddress", "CasePartyID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCasePartyAddress_CasePartyID index on the CasePartyID column")> _
	Public Overridable Function LoadByCasePartyID(ByRef pCasePartyID As System.Int32) As Integer
		' CasePartyID is not unique, so one case party can load several address links into the
		' collection in a single call.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE CasePartyID = @CasePartyID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		Dim iReturn As Integer = Load(cmd)
		cmd.Dispose()
		Return iReturn
	End Function

	'==========================================================================================
	'' <summary>
	'' Load a collection based on the IX_tblCasePartyAddress_PartyAddressID index on the PartyAddressID column
	'' </summary>
	''' <param name="pPartyAddressID">PartyAddressID value used to load index</param>
	'==========================================================================================
	<IndexInfoItem("IX_tblCasePartyAddress_PartyAddressID", "", False, False, False, "tblCasePartyAddress", "PartyAddressID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCasePartyAddress_PartyAddressID index on the PartyAddressID column")> _
	Public Overridable Function LoadByPartyAddressID(ByRef pPartyAddressID As System.Int32) As Integer
		' One party address can be linked to several case parties, so this call can also load
		' multiple rows.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE PartyAddressID = @PartyAddressID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@PartyAddressID", pPartyAddressID))
		Dim iReturn As Integer = Load(cmd)
		cmd.Dispose()
		Return iReturn
	End Function

#End Region
#Region "Getters by Index"
	'''' <summary>
	'''' Get an object in this collection based on the PK_tblCasePartyAddress index on the CasePartyAddressID column (PRIMARY KEY)
	'''' </summary>
	''' <param name="pCasePartyAddressID">CasePartyAddressID value used to load index</param>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCasePartyAddress index on the CasePartyAddressID column (PRIMARY KEY)")> _
	Public Overridable Function GetByCasePartyAddressID(ByRef pCasePartyAddressID As System.Int32) As cCasePartyAddress
		' Searches only the items already in this collection and issues no query, so a matching
		' row that is not loaded is not found. The field name string must match the column name
		' exactly.
		Return GetItemByFieldValue("CasePartyAddressID", pCasePartyAddressID)
	End Function

	'''' <summary>
	'''' Get an object in this collection based on the IX_tblCasePartyAddress_CasePartyID index on the CasePartyID column
	'''' </summary>
	''' <param name="pCasePartyID">CasePartyID value used to load index</param>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasePartyAddress_CasePartyID index on the CasePartyID column")> _
	Public Overridable Function GetByCasePartyID(ByRef pCasePartyID As System.Int32) As cCasePartyAddress
		' Several loaded items can share a CasePartyID, but only one item is returned;
		' GetItemByFieldValue decides which one.
		Return GetItemByFieldValue("CasePartyID", pCasePartyID)
	End Function

	'''' <summary>
	'''' Get an object in this collection based on the IX_tblCasePartyAddress_PartyAddressID index on the PartyAddressID column
	'''' </summary>
	''' <param name="pPartyAddressID">PartyAddressID value used to load index</param>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasePartyAddress_PartyAddressID index on the PartyAddressID column")> _
	Public Overridable Function GetByPartyAddressID(ByRef pPartyAddressID As System.Int32) As cCasePartyAddress
		' The same rule applies here: only one item is returned even when several loaded rows
		' share the PartyAddressID.
		Return GetItemByFieldValue("PartyAddressID", pPartyAddressID)
	End Function

#End Region
#Region "Foreign Key Parent Loaders as Properties"
	''' <summary>
	''' The property only holds a reference. It runs no query, so it is Nothing unless a caller
	''' assigned a parent.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other party information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCasePartyAddress", "CasePartyID", "tblCasePartyAddress", "CasePartyID", ParentLink:=True, CascadeSave:=False)> _
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
	Public Overridable Property ParentCaseParty() As FENRIZA.Court.Business.cCaseParty
		Get
			Return _FKP_CaseParty
		End Get
		Set(ByVal Value As FENRIZA.Court.Business.cCaseParty)
			_FKP_CaseParty = Value
		End Set
	End Property

	''' <summary>
	''' Like ParentCaseParty, this only stores and returns _FKP_PartyAddress and never loads it from
	''' the database.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cPartyAddress Item from tblPartyAddress (Links party addresses to a party.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCasePartyAddress", "PartyAddressID", "tblCasePartyAddress", "PartyAddressID", ParentLink:=True, CascadeSave:=False)> _
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
	Public Overridable Property ParentPartyAddress() As FENRIZA.Court.Business.cPartyAddress
		Get
			Return _FKP_PartyAddress
		End Get
		Set(ByVal Value As FENRIZA.Court.Business.cPartyAddress)
			_FKP_PartyAddress = Value
		End Set
	End Property

#End Region
#Region "Class Closers"
	''' <summary>
	''' The base collection is disposed first, and then the parent and global references are dropped
	''' so that a disposed collection no longer holds those objects.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_CaseParty = Nothing
		_FKP_PartyAddress = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region
End Class

''' <summary>
''' The item side of tblCasePartyAddress. Each instance holds one row, and its ID maps to
''' CasePartyAddressID.
''' </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblCasePartyAddress", "Links party addresses to a case party for addresses that are petinent to a case.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyAddress", CollectionClassName:="cCasePartyAddresses", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Links party addresses to a case party for addresses that are petinent to a case. - Individual Row Class for the tblCasePartyAddress Table")> _
Public MustInherit Class cBaseCasePartyAddress
	Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Class Member Declarations"
	''' <summary>
	''' Uses the same override rule as the collection: it is set only when the constructor received
	''' a distinct, non-null global.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' All integer columns start at 0, so an unsaved item has ID 0 and no links until its setters
	''' or a load assign them.
	''' </summary>
	Protected _CasePartyAddressID As Integer = 0
	Protected _CasePartyID As Integer = 0
	Protected _PartyAddressID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Nothing for a Date is Date.MinValue, so both date fields start at the minimum date rather
	''' than an empty value.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing

	'''' <summary>
	'''' Event fired when the value in the CasePartyAddressID changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the CasePartyAddressID changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CasePartyAddressIDChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the CasePartyID changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the CasePartyID changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CasePartyIDChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the PartyAddressID changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the PartyAddressID changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event PartyAddressIDChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the CreateByUserID changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the CreateByUserID changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the CreateDate changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the CreateDate changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the ModifyByUserID changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ModifyByUserID changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	'''' <summary>
	'''' Event fired when the value in the ModifyDate changes.
	'''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ModifyDate changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region
#Region "Class Properties"
	Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

#End Region
#Region "Class New/Dispose"
	''' <summary>
	''' Mirrors the collection constructor: each argument is stored only when it is non-null and not
	''' the shared instance, then Init runs.
	''' </summary>
	Public Sub New(ByVal pDB As Global.FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	''' <summary>
	''' Leaves both overrides Nothing, so GlobalClass falls back to the shared global.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
#End Region
#Region "Data Properties"
	''' <summary>
	''' Calls the base Init first, then sets _HasChildTable to False, because this row type declares
	''' no child table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<System.ComponentModel.Description("Parent Type Collection, if Available"), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
	Public Overridable ReadOnly Property ParentCasePartyAddresses() As cCasePartyAddresses
		Get
			' Returns the inherited ParentCollection typed as cCasePartyAddresses, giving access
			' to the collection this item was loaded into.
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' CasePartyAddressID from tblCasePartyAddress(Links party addresses to a case party for addresses that are petinent to a case.)
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			' ID and CasePartyAddressID read the same field.
			Return _CasePartyAddressID
		End Get
		Set(ByVal Value As Integer)
			' Unlike the CasePartyAddressID setter, this writes the field directly. It does not
			' call ValueChanged and raises no event, so changes made through ID are not reported.
			_CasePartyAddressID = Value
		End Set
	End Property

	''' <summary>
	''' Primary key/identity field for tblCasePartyAddress.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePartyAddress.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="CasePartyAddressID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key/identity field for tblCasePartyAddress.")> _
	Public Overridable Property CasePartyAddressID() As Integer
		Get
			Return _CasePartyAddressID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value does nothing. For a change from 5 to 7, ValueChanged
			' receives ("CasePartyAddressID", 5, 7), because it is called before the field is
			' overwritten.
			If _CasePartyAddressID <> Value Then
				ValueChanged("CasePartyAddressID", _CasePartyAddressID, Value)
				_CasePartyAddressID = Value
				' _bSuppressDirty only gates the event; ValueChanged has already run above whether
				' or not it is set.
				If Not _bSuppressDirty Then
					RaiseEvent CasePartyAddressIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' CasePartyID from tblCaseParty to indicate which party in this case the address belongs to.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CasePartyID from tblCaseParty to indicate which party in this case the address belongs to.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="CasePartyID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CasePartyID from tblCaseParty to indicate which party in this case the address belongs to.")> _
	Public Overridable Property CasePartyID() As Integer
		Get
			Return _CasePartyID
		End Get
		Set(ByVal Value As Integer)
			' Follows the same sequence: compare, report the old and new value, store, then raise
			' the event unless suppressed.
			If _CasePartyID <> Value Then
				ValueChanged("CasePartyID", _CasePartyID, Value)
				_CasePartyID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' PartyAddressID from tblPartyAddress to indicate which address in this case the party belongs to.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyAddressID from tblPartyAddress to indicate which address in this case the party belongs to.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="PartyAddressID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("PartyAddressID from tblPartyAddress to indicate which address in this case the party belongs to.")> _
	Public Overridable Property PartyAddressID() As Integer
		Get
			Return _PartyAddressID
		End Get
		Set(ByVal Value As Integer)
			' Changing the linked address goes through ValueChanged and then raises
			' PartyAddressIDChanged when not suppressed.
			If _PartyAddressID <> Value Then
				ValueChanged("PartyAddressID", _PartyAddressID, Value)
				_PartyAddressID = Value
				If Not _bSuppressDirty Then
					RaiseEvent PartyAddressIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' User ID that created this record
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' The audit user fields use the same change pattern, so assigning the user that is
			' already stored raises nothing.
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
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' On a new item _CreateDate is Date.MinValue, so assigning any real date counts as a
			' change and is reported.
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
	''' User ID that last modified this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' Follows the same compare, report, store and notify sequence as the other setters.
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
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Because _ModifyDate also starts at Date.MinValue, the first real date assigned
			' always passes this check.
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
#Region "Class Closers"
	''' <summary>
	''' The item holds no parent references, so after disposing the base it only drops the global
	''' override.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#End Region
End Class
