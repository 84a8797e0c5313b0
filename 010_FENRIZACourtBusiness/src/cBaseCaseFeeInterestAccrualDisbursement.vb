Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports System.Security.Permissions
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting


#Region "Collection Class"	

''' <summary>
''' Collection of rows linking an interest accrual to a fee disbursement. It can hold its own
''' global and database. It also holds a parent accrual reference that is filled only when
''' ParentCaseFeeInterestAccrual is set.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseFeeInterestAccrualDisbursement", "(tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterestAccrualDisbursement", CollectionClassName:="cCaseFeeInterestAccrualDisbursements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 System.ComponentModel.Description("Collection of cCaseFeeInterestAccrualDisbursement objects for tblCaseFeeInterestAccrualDisbursement Table - (tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseFeeInterestAccrualDisbursements
	Inherits FENRIZABaseClassCollection(Of cCaseFeeInterestAccrualDisbursement)

	''' <summary>
	''' Reference to the Global Class Object
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the associated GlobalClass Object
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' With no global of its own, the collection returns the shared one. This also
			' applies after Dispose has cleared _GlobalClass.
			Dim oParent As cGlobal = _GlobalClass
			If oParent IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared() 'default
		End Get
	End Property

	''' <summary>
	''' Reference to the ForeignKeyParent object when LoadByFKID and Load have been called.
	''' </summary>
	''' <remarks></remarks>
	Protected _FKP_CaseFeeInterestAccrual As cCaseFeeInterestAccrual = Nothing


#Region "Constructors"

	'Full Param
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is never stored. _GlobalClass stays Nothing, and GlobalClass looks
		' up the shared one on each read.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared() Then _GlobalClass = pGlobal
		' Only a database that is not Nothing and not the shared one is written to _DB_. The
		' base constructor has already received pDB either way.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last, after the global and database references are in place.
		Init() 'This is not virtual!
	End Sub

	'No Param only child constructor
	Public Sub New()
		' Sets no global of its own, so GlobalClass returns the shared one.
		MyBase.New()
		Init() 'This is not virtual!
	End Sub

#End Region

#Region "Load By Methods and Get By " 'Only for Indexs

	''' <summary>
	''' Load a collection based on the PK_tblCaseFeeInterestAccrualDisbursement index on the CaseFeeInterestAccrualDisbursementID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pCaseFeeInterestAccrualDisbursementID"></param>
	''' <returns>Returns Number of Rows affected</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblCaseFeeInterestAccrualDisbursement index on the CaseFeeInterestAccrualDisbursementID column (PRIMARY KEY)"), IndexInfoItem("PK_tblCaseFeeInterestAccrualDisbursement", "", True, True, True, "tblCaseFeeInterestAccrualDisbursement", "CaseFeeInterestAccrualDisbursementID")> _
	Public Overridable Function LoadByCaseFeeInterestAccrualDisbursementID(ByVal pCaseFeeInterestAccrualDisbursementID As Int32) As Integer

		' The key is sent as a parameter. Only the column list and the table name are joined
		' into the text. WITH (NOLOCK) reads without shared locks, so rows from uncommitted
		' transactions can be returned.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseFeeInterestAccrualDisbursementID = @CaseFeeInterestAccrualDisbursementID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)

		cmd.Parameters.Add(_DB.Param("@CaseFeeInterestAccrualDisbursementID", pCaseFeeInterestAccrualDisbursementID))

		' The count comes from Load. 0 means no row has this key.
		LoadByCaseFeeInterestAccrualDisbursementID = Load(cmd)
		cmd.Dispose()

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCaseFeeInterestAccrualDisbursement_CaseFeeAccrualID index on the CaseFeeInterestAccrualID column
	''' </summary>
	''' <param name="pCaseFeeInterestAccrualID"></param>
	''' <returns>Returns Number of Rows affected</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the IX_tblCaseFeeInterestAccrualDisbursement_CaseFeeAccrualID index on the CaseFeeInterestAccrualID column"), IndexInfoItem("IX_tblCaseFeeInterestAccrualDisbursement_CaseFeeAccrualID", "", False, False, False, "tblCaseFeeInterestAccrualDisbursement", "CaseFeeInterestAccrualID")> _
	Public Overridable Function LoadByCaseFeeInterestAccrualID(ByVal pCaseFeeInterestAccrualID As Int32) As Integer

		' This query has the same shape as the primary-key load but filters on the accrual.
		' One call can bring in all rows linked to that accrual.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseFeeInterestAccrualID = @CaseFeeInterestAccrualID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)

		cmd.Parameters.Add(_DB.Param("@CaseFeeInterestAccrualID", pCaseFeeInterestAccrualID))

		' 0 means the accrual has no disbursement rows.
		LoadByCaseFeeInterestAccrualID = Load(cmd)
		cmd.Dispose()

	End Function



	''' <summary>
	''' Get an object in this collection based on the PK_tblCaseFeeInterestAccrualDisbursement index on the CaseFeeInterestAccrualDisbursementID column (PRIMARY KEY) 
	''' </summary>
	''' <param name="pCaseFeeInterestAccrualDisbursementID"></param>
	''' <returns>Returns Object if found in the collection, nothing otherwise (use the FoundInCollection function to check)</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseFeeInterestAccrualDisbursement index on the CaseFeeInterestAccrualDisbursementID column (PRIMARY KEY)")> _
	Public Overridable Function GetByCaseFeeInterestAccrualDisbursementID(ByVal pCaseFeeInterestAccrualDisbursementID As Int32) As cCaseFeeInterestAccrualDisbursement

		' This searches only items already in this collection and reads nothing from the
		' database. A LoadBy method has to run first.
		GetByCaseFeeInterestAccrualDisbursementID = Me.GetItemByFieldValue("CaseFeeInterestAccrualDisbursementID", pCaseFeeInterestAccrualDisbursementID)

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCaseFeeInterestAccrualDisbursement_CaseFeeAccrualID index on the CaseFeeInterestAccrualID column
	''' </summary>
	''' <param name="pCaseFeeInterestAccrualID"></param>
	''' <returns>Returns Object if found in the collection, nothing otherwise (use the FoundInCollection function to check)</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeInterestAccrualDisbursement_CaseFeeAccrualID index on the CaseFeeInterestAccrualID column")> _
	Public Overridable Function GetByCaseFeeInterestAccrualID(ByVal pCaseFeeInterestAccrualID As Int32) As cCaseFeeInterestAccrualDisbursement

		' Returns a single item even when several loaded rows share this accrual ID.
		GetByCaseFeeInterestAccrualID = Me.GetItemByFieldValue("CaseFeeInterestAccrualID", pCaseFeeInterestAccrualID)

	End Function


#End Region

#Region "Navigation Foreign Parent Functions - Those pointing to 'Single' rows in Foreign Parent Tables"

	''' <summary>
	''' Returns a Single cCaseFeeInterestAccrual Item from tblCaseFeeInterestAccrual () based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<ForeignKeyTable("tblCaseFeeInterestAccrualDisbursement", "CaseFeeInterestAccrualID", "tblCaseFeeInterestAccrualDisbursement", "CaseFeeInterestAccrualID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.Description("Returns a Single cCaseFeeInterestAccrual Item from tblCaseFeeInterestAccrual (Stores the accruals of interest for a source of interest on a case fee. ) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<System.ComponentModel.Bindable(False)> _
		<System.ComponentModel.ListBindable(False)> _
		<System.ComponentModel.Browsable(False)> _
	Public Overridable Property ParentCaseFeeInterestAccrual() As cCaseFeeInterestAccrual
		Get
			' Nothing unless a caller has set it. It is never loaded here.
			Return _FKP_CaseFeeInterestAccrual
		End Get
		Set(ByVal value As cCaseFeeInterestAccrual)
			' Only the reference is stored. The CaseFeeInterestAccrualID of the items in the
			' collection is left unchanged.
			_FKP_CaseFeeInterestAccrual = value
		End Set
	End Property


#End Region

#Region "Public and Overriding and Custom Methods Functions"



#End Region

#Region "Clean up - Garbage done here"

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		' Base cleanup runs before the references below are cleared.
		MyBase.Dispose(disposing)

		_FKP_CaseFeeInterestAccrual = Nothing

		' From here on, GlobalClass returns the shared global instead of Nothing.
		_GlobalClass = Nothing

	End Sub

#End Region

End Class

#End Region

#Region "Child Class"

''' <summary>
''' One row of tblCaseFeeInterestAccrualDisbursement. It ties one interest accrual to one fee
''' disbursement, with the amount that accrual added. Every field setter reports a real change
''' through ValueChanged and raises that field's own event.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseFeeInterestAccrualDisbursement", "(tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterestAccrualDisbursement", CollectionClassName:="cCaseFeeInterestAccrualDisbursements", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Description("(tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property) - Individual Row Class for the tblCaseFeeInterestAccrualDisbursement Table"), System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseCaseFeeInterestAccrualDisbursement
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Reference to the Global Class Object
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the associated GlobalClass Object
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			Dim oParent As cGlobal = _GlobalClass
			If oParent IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared() 'default
		End Get
	End Property

	'Database Field Variables
	Protected _CaseFeeInterestAccrualDisbursementID As Int32 = 0
	''' <summary>
	''' The columns from here down allow NULL, but these fields are value types. A value never
	''' set reads as 0, the same as a real 0.
	''' </summary>
	Protected _CaseFeeInterestAccrualID As Int32 = 0
	Protected _CaseFeeDisbursementID As Int32 = 0
	Protected _AccrualAmount As Decimal = 0
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' Nothing for a Date is 1 January 0001, which is earlier than the first day SQL Server
	''' datetime accepts (1 January 1753). A record whose CreateDate or ModifyDate was never set
	''' still holds that value.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As Date = Nothing

	'Constructor
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared() Then _GlobalClass = pGlobal
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init() 'This is not virtual!
	End Sub

	Public Sub New()
		' Sets no global of its own, so GlobalClass returns the shared one.
		MyBase.New()
		Init() 'This is not virtual!
	End Sub

	'Init Method - Set Variables, Arrays, Collections
	Public Overrides Sub Init()
		MyBase.Init()
		' This row type has no child table.
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Parent Type Collection, if Available 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Parent Type Collection, if Available"), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
	Public Overridable ReadOnly Property ParentCaseFeeInterestAccrualDisbursements() As cCaseFeeInterestAccrualDisbursements
		Get
			' Nothing when the item belongs to no collection. CType throws
			' InvalidCastException if the parent collection is of another type.
			Return CType(ParentCollection, cCaseFeeInterestAccrualDisbursements)
		End Get
	End Property

	'Simplified DisplayName management
	'Make a property in your Custom Class that overrides this and maps to the real field name
	'If you remove the Overrides statement below you control how and what to display
	Public Overrides Property ID() As Integer
		Get
			Return _CaseFeeInterestAccrualDisbursementID
		End Get
		Set(ByVal value As Integer)
			' ID writes the primary key field directly. A change made through ID skips
			' ValueChanged and the CaseFeeInterestAccrualDisbursementIDChanged event that the
			' CaseFeeInterestAccrualDisbursementID setter raises.
			_CaseFeeInterestAccrualDisbursementID = value
		End Set
	End Property

	'Events (only if desired) - Set _bSuppressDirty = False to use them
	'One event each for each database field
	<System.ComponentModel.Description("Event fired when the value in the """ & "CaseFeeInterestAccrualDisbursementID" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseFeeInterestAccrualDisbursementIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CaseFeeInterestAccrualID" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseFeeInterestAccrualIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CaseFeeDisbursementID" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseFeeDisbursementIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "AccrualAmount" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event AccrualAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CreateByUserID" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CreateDate" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "ModifyByUserID" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "ModifyDate" & """ property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


	'Database Field Properties
	''' <summary>
	''' Primary key for tblCaseFeeInterestAccrualDisbursement
	''' </summary>
	''' <value>Primary key for tblCaseFeeInterestAccrualDisbursement (PrimaryKey)  Database Type: Int (4 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Primary key for tblCaseFeeInterestAccrualDisbursement"), System.ComponentModel.Category("Database Fields"), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseFeeInterestAccrualDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestAccrualDisbursementID")> _
	Public Overridable Property CaseFeeInterestAccrualDisbursementID() As Int32
		Get
			Return _CaseFeeInterestAccrualDisbursementID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the current value does nothing. No change is recorded and no event
			' fires.
			If _CaseFeeInterestAccrualDisbursementID <> Value Then
				' This call comes before the field is overwritten, so it still receives the
				' old value next to the new one.
				Me.ValueChanged("CaseFeeInterestAccrualDisbursementID", _CaseFeeInterestAccrualDisbursementID, Value)
				_CaseFeeInterestAccrualDisbursementID = Value
				' _bSuppressDirty only stops the event. ValueChanged above has already run
				' either way.
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeInterestAccrualDisbursementIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblCasefeeInterestaccrual to which this record is related.
	''' </summary>
	''' <value>ID from tblCasefeeInterestaccrual to which this record is related. (Nullable) (Length: 4 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("ID from tblCasefeeInterestaccrual to which this record is related."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCasefeeInterestaccrual to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeInterestAccrualID")> _
	Public Overridable Property CaseFeeInterestAccrualID() As Int32
		Get
			Return _CaseFeeInterestAccrualID
		End Get
		Set(ByVal Value As Int32)
			If _CaseFeeInterestAccrualID <> Value Then
				Me.ValueChanged("CaseFeeInterestAccrualID", _CaseFeeInterestAccrualID, Value)
				_CaseFeeInterestAccrualID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeInterestAccrualIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblCaseFeeDisbursement to which this record is related.
	''' </summary>
	''' <value>ID from tblCaseFeeDisbursement to which this record is related. (Nullable) (Length: 4 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("ID from tblCaseFeeDisbursement to which this record is related."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseFeeDisbursement to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeDisbursementID")> _
	Public Overridable Property CaseFeeDisbursementID() As Int32
		Get
			Return _CaseFeeDisbursementID
		End Get
		Set(ByVal Value As Int32)
			If _CaseFeeDisbursementID <> Value Then
				Me.ValueChanged("CaseFeeDisbursementID", _CaseFeeDisbursementID, Value)
				_CaseFeeDisbursementID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeDisbursementIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The amount added to the casefeedisbursement by this accrual.
	''' </summary>
	''' <value>The amount added to the casefeedisbursement by this accrual. (Nullable) (Length: 8 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("The amount added to the casefeedisbursement by this accrual."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount added to the casefeedisbursement by this accrual.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AccrualAmount")> _
	Public Overridable Property AccrualAmount() As Decimal
		Get
			Return _AccrualAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores scale, so changing 1.5 to 1.50 is not a change.
			' ValueChanged is not called and no event is raised.
			If _AccrualAmount <> Value Then
				Me.ValueChanged("AccrualAmount", _AccrualAmount, Value)
				_AccrualAmount = Value
				If Not _bSuppressDirty Then
					RaiseEvent AccrualAmountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record
	''' </summary>
	''' <value>Party ID that created this record (Nullable) (Length: 4 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Party ID that created this record"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			If _CreateByUserID <> Value Then
				Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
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
	''' <value>The date/time this record was created. (Nullable) (Length: 8 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("The date/time this record was created."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Dates are compared to the tick, so any difference in time of day counts as a
			' change.
			If _CreateDate <> Value Then
				Me.ValueChanged("CreateDate", _CreateDate, Value)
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
	''' <value>Party ID that last modified this record. (Nullable) (Length: 4 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Party ID that last modified this record."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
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
	''' <value>The last date/time this record was modified. (Nullable) (Length: 8 Bytes)</value>
	''' <returns></returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("The last date/time this record was modified."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				Me.ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


#Region "Navigation Parent Functions - Those pointing to 'Single' rows in the same Table"


#End Region

#Region "Public and Overriding and Custom Methods Functions"



#End Region

#Region "Clean up - Garbage done here"

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		MyBase.Dispose(disposing)

		' From here on, GlobalClass returns the shared global instead of Nothing.
		_GlobalClass = Nothing

	End Sub

#End Region

End Class

#End Region
