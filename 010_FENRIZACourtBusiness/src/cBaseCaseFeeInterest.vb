Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' MustInherit base for one tblCaseFeeInterest row. The child collection getters require the
''' concrete type to be a cCaseFeeInterest.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseFeeInterest", "Stores information about sources of interest for a casefee.", _
	FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, _
	ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterest", _
	CollectionClassName:="cCaseFeeInterests", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores information about sources of interest for a casefee. - Individual Row Class for the tblCaseFeeInterest Table")> _
Public MustInherit Class cBaseCaseFeeInterest
	Inherits FENRIZABaseClassItem
	
#Region "Member Variables"
	
	''' <summary>
	''' Nothing means "use the shared global". It is set only by the two-argument constructor.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	
	Protected _CaseFeeInterestID As Integer = 0
	Protected _CaseFeeID As Integer = 0
	Protected _CaseLienID As Integer = 0
	Protected _InterestTypeID As Integer = 0
	Protected _InterestStartDate As Date = Date.MinValue
	Protected _PercentageRate As Decimal = 0
	Protected _Suspend As Boolean = False
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	
#End Region 'Member Variables
	
#Region "Properties"
	
	''' <summary>
	''' Get the global Business object that relates to this class.
	''' If we haven't explicitly set this then return the singleton
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' This is resolved on every read rather than cached. A record built without its own
			' global follows any later reassignment of the shared one.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
			End If
			
		End Get
	End Property
		
#End Region 'Properties
	
#Region "Constructors"
	''' <summary>
	''' Normal entry point from User Code.
	''' </summary>
	''' <param name="pGlobal">The Global object this class will use.  The shared one is used if null is passed in</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is never stored. _GlobalClass stays Nothing in that case, and
		' GlobalClass resolves to whatever CourtDataLayer.GlobalsShared holds at the moment of
		' each read.
		If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot FENRIZA.Court.Business.CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
		' Same rule for the database: a field is only set for a non-shared, non-null instance.
		If (pDB IsNot FENRIZA.Court.Business.CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
 		' Init is overridable and is called from the constructor. A derived override runs before
 		' the derived constructor body has set anything.
 		Init()
 	End Sub 'New

	''' <summary>
	''' Normal entry point from User Code.
	''' </summary>
 	Public Sub New()
  		' With no database or global passed in, GlobalClass falls back to the shared instance.
  		Init()
 	End Sub 'New
 	
 	''' <summary>
 	''' Used to do any initilizations for this class.
 	''' </summary>
 	Public Overrides Sub Init()
  		MyBase.Init()
  		' Set after MyBase.Init(), so this value is the one left in place once Init finishes.
  		_HasChildTable = True
   	End Sub 'Init
	
#End Region 'Constructors
		
#Region "Parent Properties"
	
	''' <summary>
	''' Returns a strongly typed parent collection.  This will only
	''' have a value when the individual class has been added into
	''' a collection type, otherwise it will be nothing.
	''' </summary>
	<Browsable(False), _
    Bindable(False), _
    ListBindable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseFeeInterests() As cCaseFeeInterests
		Get 
			' Returns Nothing when the record is in no collection. It throws if the parent
			' collection is of another type.
			Return CType(ParentCollection, cCaseFeeInterests)
		End Get 
	End Property 'ParentCaseFeeInterests
	
#End Region 'Parent Properties
		
#Region "Cloned Variables for ID changes"
	Public Overrides Property ID() As Integer
		Get
			Return _CaseFeeInterestID
		End Get
		Set
			' Writes the key field directly, with no ValueChanged call, no
			' CaseFeeInterestIDChanged event and no cache reset. This differs from the
			' CaseFeeInterestID setter, which works on the same field.
			_CaseFeeInterestID = Value
		End Set
	End Property
#End Region
		 
#Region "Events"
	'=====
	'Note: to find the codesite use the #Code TAG: from the comment section to the full
	'line as a single search pattern (may contain spaces) otherwise if the text happens to
	'appear anywhere else in any other context it will be found first.
	'e.g. "CaseFeeInterestIDChanged" would find all references
	'#Code CaseFeeInterestIDChanged is the TAG you would search for.
	'=====
	
	''' <summary>
	''' Event fired when the value in the "CaseFeeInterestID" property changes.
	''' </summary>
	''' <remarks>#Code CaseFeeInterestIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""CaseFeeInterestID"" " & _
	"property changes.")> _
	Public Event CaseFeeInterestIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseFeeID" property changes.
	''' </summary>
	''' <remarks>#Code CaseFeeIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""CaseFeeID"" " & _
	"property changes.")> _
	Public Event CaseFeeIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseLienID" property changes.
	''' </summary>
	''' <remarks>#Code CaseLienIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""CaseLienID"" " & _
	"property changes.")> _
	Public Event CaseLienIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "InterestTypeID" property changes.
	''' </summary>
	''' <remarks>#Code InterestTypeIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""InterestTypeID"" " & _
	"property changes.")> _
	Public Event InterestTypeIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "InterestStartDate" property changes.
	''' </summary>
	''' <remarks>#Code InterestStartDateChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""InterestStartDate"" " & _
	"property changes.")> _
	Public Event InterestStartDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "PercentageRate" property changes.
	''' </summary>
	''' <remarks>#Code PercentageRateChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""PercentageRate"" " & _
	"property changes.")> _
	Public Event PercentageRateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "Suspend" property changes.
	''' </summary>
	''' <remarks>#Code SuspendChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""Suspend"" " & _
	"property changes.")> _
	Public Event SuspendChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	''' <remarks>#Code CreateByUserIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""CreateByUserID"" " & _
	"property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	''' <remarks>#Code CreateDateChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""CreateDate"" " & _
	"property changes.")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	''' <remarks>#Code ModifyByUserIDChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""ModifyByUserID"" " & _
	"property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	''' <remarks>#Code ModifyDateChanged</remarks>
	<Category("Field Change Events"), _
	Description("Event fired when the value in the ""ModifyDate"" " & _
	"property changes.")> _
	Public Event ModifyDateChanged As EventHandler

#End Region 'Events
		
#Region "Database Properties"
	
	''' <summary>
	''' Primary key for tblCaseFeeInterest.
	''' Index 10 in the property array.
	''' </summary>
	<DBColumn(False, DbType.Int32, _
	PrimaryKey:=True, _
	Description:="Primary key for tblCaseFeeInterest.", _
	MaxLength:=4, _
	DefaultValue:="", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="CaseFeeInterestID")> _
	<Category("Database Fields")> _
	<Description("Primary key for tblCaseFeeInterest.")> _
	Public Overridable Property CaseFeeInterestID() As Integer
		Get
			Return _CaseFeeInterestID
		End Get
		Set(ByVal value As Integer)
			' Assigning the current value is a no-op. Nothing is reported, no event is raised and
			' both child caches are kept.
			If (_CaseFeeInterestID <> value) Then
				' Both child caches are dropped here, so their next read reloads for the
				' new key.
				_FKT_CaseFeeInterestDisbursements = Nothing
				_FKT_CaseFeeInterestAccruals = Nothing
				' ValueChanged gets the old and new value before the field is overwritten. It runs
				' whether or not _bSuppressDirty is set, because that flag only gates the event
				' below.
				ValueChanged("CaseFeeInterestID", _CaseFeeInterestID, value)
				_CaseFeeInterestID = value
	 			' Suppression only silences the event. The field is still assigned and
	 			' ValueChanged is still called.
	 			If Not _bSuppressDirty Then
					RaiseEvent CaseFeeInterestIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'CaseFeeInterestID 

	''' <summary>
	''' The ID from tblCaseFee to which this record is related.
	''' Index 11 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	PrimaryKey:=False, _
	Description:="The ID from tblCaseFee to which this record is related.", _
	MaxLength:=4, _
	DefaultValue:="", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="CaseFeeID")> _
	<Category("Database Fields")> _
	<Description("The ID from tblCaseFee to which this record is related.")> _
	Public Overridable Property CaseFeeID() As Integer
		Get
			Return _CaseFeeID
		End Get
		Set(ByVal value As Integer)
			If (_CaseFeeID <> value) Then
				ValueChanged("CaseFeeID", _CaseFeeID, value)
				_CaseFeeID = value
	 			If Not _bSuppressDirty Then
					RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'CaseFeeID 

	''' <summary>
	''' ID from tblCaseLien of the caselien record that caused this interest source to be added.
	''' Index 12 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	PrimaryKey:=False, _
	Description:="ID from tblCaseLien of the caselien record that caused this interest source to be added.", _
	MaxLength:=4, _
	DefaultValue:="", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="CaseLienID")> _
	<Category("Database Fields")> _
	<Description("ID from tblCaseLien of the caselien record that caused this interest source to be added.")> _
	Public Overridable Property CaseLienID() As Integer
		Get
			Return _CaseLienID
		End Get
		Set(ByVal value As Integer)
			If (_CaseLienID <> value) Then
				ValueChanged("CaseLienID", _CaseLienID, value)
				_CaseLienID = value
	 			If Not _bSuppressDirty Then
					RaiseEvent CaseLienIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'CaseLienID 

	''' <summary>
	''' ID From tblInterestType to which this record is related.
	''' Index 13 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	PrimaryKey:=False, _
	Description:="ID From tblInterestType to which this record is related.", _
	MaxLength:=4, _
	DefaultValue:="", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="InterestTypeID")> _
	<Category("Database Fields")> _
	<Description("ID From tblInterestType to which this record is related.")> _
	Public Overridable Property InterestTypeID() As Integer
		Get
			Return _InterestTypeID
		End Get
		Set(ByVal value As Integer)
			If (_InterestTypeID <> value) Then
				ValueChanged("InterestTypeID", _InterestTypeID, value)
				_InterestTypeID = value
	 			If Not _bSuppressDirty Then
					RaiseEvent InterestTypeIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'InterestTypeID 

	''' <summary>
	''' The date this interest should start to accrue.
	''' Index 14 in the property array.
	''' </summary>
	<DBColumn(True, DbType.DateTime, _
	PrimaryKey:=False, _
	Description:="The date this interest should start to accrue.", _
	MaxLength:=8, _
	DefaultValue:="", _
	NativeType:="datetime", _
	OBTS:=False, _
	ColumnName:="InterestStartDate")> _
	<Category("Database Fields")> _
	<Description("The date this interest should start to accrue.")> _
	Public Overridable Property InterestStartDate() As Date
		Get
			Return _InterestStartDate
		End Get
		Set(ByVal value As Date)
			' The comparison includes the time part. 01/02 00:00 and 01/02 09:30 are different, so
			' a time-only change still counts as a change.
			If (_InterestStartDate <> value) Then
				ValueChanged("InterestStartDate", _InterestStartDate, value)
				_InterestStartDate = value
	 			If Not _bSuppressDirty Then
					RaiseEvent InterestStartDateChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'InterestStartDate 

	''' <summary>
	''' If the InterestTypeID.PercentageRateType = Fixed or FixedUseTable then percentage rate will be entered here.
	''' Index 15 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Decimal, _
	PrimaryKey:=False, _
	Description:="If the InterestTypeID.PercentageRateType = Fixed or FixedUseTable then percentage rate will be entered here.", _
	MaxLength:=9, _
	DefaultValue:="", _
	NativeType:="decimal", _
	OBTS:=False, _
	ColumnName:="PercentageRate")> _
	<Category("Database Fields")> _
	<Description("If the InterestTypeID.PercentageRateType = Fixed or FixedUseTable then percentage rate will be entered here.")> _
	Public Overridable Property PercentageRate() As Decimal
		Get
			Return _PercentageRate
		End Get
		Set(ByVal value As Decimal)
			' Decimal equality compares numeric value, not scale. Going from 5.0 to 5.00 counts as
			' no change, so there is no ValueChanged call and no event.
			If (_PercentageRate <> value) Then
				ValueChanged("PercentageRate", _PercentageRate, value)
				_PercentageRate = value
	 			If Not _bSuppressDirty Then
					RaiseEvent PercentageRateChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'PercentageRate 

	''' <summary>
	''' Flag to indicate that adding/adjusting of interest accruals should be suspended.
	''' Index 16 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Boolean, _
	PrimaryKey:=False, _
	Description:="Flag to indicate that adding/adjusting of interest accruals should be suspended.", _
	MaxLength:=1, _
	DefaultValue:="", _
	NativeType:="bit", _
	OBTS:=False, _
	ColumnName:="Suspend")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate that adding/adjusting of interest accruals should be suspended.")> _
	Public Overridable Property Suspend() As Boolean
		Get
			Return _Suspend
		End Get
		Set(ByVal value As Boolean)
			If (_Suspend <> value) Then
				ValueChanged("Suspend", _Suspend, value)
				_Suspend = value
	 			If Not _bSuppressDirty Then
					RaiseEvent SuspendChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'Suspend 

	''' <summary>
	''' Party ID that created this record
	''' Index 17 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	PrimaryKey:=False, _
	Description:="Party ID that created this record", _
	MaxLength:=4, _
	DefaultValue:="((0))", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If (_CreateByUserID <> value) Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
	 			If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'CreateByUserID 

	''' <summary>
	''' The date/time this record was created.
	''' Index 18 in the property array.
	''' </summary>
	<DBColumn(True, DbType.DateTime, _
	PrimaryKey:=False, _
	Description:="The date/time this record was created.", _
	MaxLength:=8, _
	DefaultValue:="(getdate())", _
	NativeType:="datetime", _
	OBTS:=False, _
	ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
			If (_CreateDate <> value) Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
	 			If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'CreateDate 

	''' <summary>
	''' Party ID that last modified this record.
	''' Index 19 in the property array.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	PrimaryKey:=False, _
	Description:="Party ID that last modified this record.", _
	MaxLength:=4, _
	DefaultValue:="((0))", _
	NativeType:="int", _
	OBTS:=False, _
	ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If (_ModifyByUserID <> value) Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
	 			If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'ModifyByUserID 

	''' <summary>
	''' The last date/time this record was modified.
	''' Index 20 in the property array.
	''' </summary>
	<DBColumn(True, DbType.DateTime, _
	PrimaryKey:=False, _
	Description:="The last date/time this record was modified.", _
	MaxLength:=8, _
	DefaultValue:="(getdate())", _
	NativeType:="datetime", _
	OBTS:=False, _
	ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			If (_ModifyDate <> value) Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
	 			If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If 
			End If 
		 End Set
	End Property 'ModifyDate 

#End Region 'Database Properties  

#Region "Child Properties"
	
	 
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseFeeInterest (Stores information about sources of interest for a casefee.) based on values of CaseFeeInterestID 
	''' </summary>
	<ForeignKeyTable("tblCaseFeeInterestDisbursement", "CaseFeeInterestID", _
	"tblCaseFeeInterest", "CaseFeeInterestID", _
	CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseFeeInterest " & _
				"(Stores information about sources of interest for a casefee.) based on values of CaseFeeInterestID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseFeeInterestDisbursements() As cCaseFeeInterestDisbursements
		Get
			If (_FKT_CaseFeeInterestDisbursements Is Nothing) Then
				' This passes the field, not the GlobalClass property. When this record uses the
				' shared global, Nothing is passed on.
				_FKT_CaseFeeInterestDisbursements = New cCaseFeeInterestDisbursements(_DB_, _GlobalClass)
				' An unsaved record has ID 0, so it gets an empty collection and no query is run.
				' That empty collection is cached, and only the CaseFeeInterestID setter forces a
				' reload.
				If (Me.ID > 0) Then
					Dim l_SQL As String
					' WITH (NOLOCK) makes SQL Server read without shared locks. The loaded rows
					' can include uncommitted changes.
					l_SQL = "SELECT " & _FKT_CaseFeeInterestDisbursements.GetCSVListofDBFields() & _
							" FROM " & _FKT_CaseFeeInterestDisbursements.GetTableName & _
							" WITH (NOLOCK) WHERE CaseFeeInterestID = @CaseFeeInterestID"
					Dim l_Command As DbCommand = _DB.GetCommand(l_SQL)
					' The key is passed as a parameter, not concatenated into the SQL text. Only
					' the field list and table name come from the collection itself.
					l_Command.Parameters.Add(_DB.Param("@CaseFeeInterestID",CaseFeeInterestID))
					Try
						_FKT_CaseFeeInterestDisbursements.Load(l_Command)
					Catch
						_FKT_CaseFeeInterestDisbursements = Nothing
						Throw
					Finally
						l_Command.Dispose()
					End Try
				End If
				
				' The parent links are set even when nothing was loaded. Rows added later to an
				' empty collection still point back to this record.
				_FKT_CaseFeeInterestDisbursements.ParentItem = Me
				' The concrete instance must be a cCaseFeeInterest or derive from it. Otherwise
				' this CType throws InvalidCastException on first access to the child collection.
				_FKT_CaseFeeInterestDisbursements.ParentCaseFeeInterest = CType(Me,cCaseFeeInterest)
				InitChildClass(_FKT_CaseFeeInterestDisbursements)
				
			End If
			
			Return _FKT_CaseFeeInterestDisbursements
		End Get
    End Property  
 
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseFeeInterest (Stores information about sources of interest for a casefee.) based on values of CaseFeeInterestID 
	''' </summary>
	<ForeignKeyTable("tblCaseFeeInterestAccrual", "CaseFeeInterestID", _
	"tblCaseFeeInterest", "CaseFeeInterestID", _
	CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseFeeInterest " & _
				"(Stores information about sources of interest for a casefee.) based on values of CaseFeeInterestID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseFeeInterestAccruals() As cCaseFeeInterestAccruals
		Get
			' Loaded on first access and kept until the key changes or the record is disposed.
			If (_FKT_CaseFeeInterestAccruals Is Nothing) Then
				_FKT_CaseFeeInterestAccruals = New cCaseFeeInterestAccruals(_DB_, _GlobalClass)
				' Same rule as the disbursements: with ID 0 the empty collection is cached.
				' Only the CaseFeeInterestID setter resets this cache.
				If (Me.ID > 0) Then
					Dim l_SQL As String
					l_SQL = "SELECT " & _FKT_CaseFeeInterestAccruals.GetCSVListofDBFields() & _
							" FROM " & _FKT_CaseFeeInterestAccruals.GetTableName & _
							" WITH (NOLOCK) WHERE CaseFeeInterestID = @CaseFeeInterestID"
					Dim l_Command As DbCommand = _DB.GetCommand(l_SQL)
					' CaseFeeInterestID reads the same field as ID, which was checked above.
					l_Command.Parameters.Add(_DB.Param("@CaseFeeInterestID",CaseFeeInterestID))
					Try
						_FKT_CaseFeeInterestAccruals.Load(l_Command)
					Catch
						_FKT_CaseFeeInterestAccruals = Nothing
						Throw
					Finally
						l_Command.Dispose()
					End Try
				End If
				
				_FKT_CaseFeeInterestAccruals.ParentItem = Me
				' Same cast as for the disbursements. A subclass that is not a cCaseFeeInterest
				' fails here.
				_FKT_CaseFeeInterestAccruals.ParentCaseFeeInterest = CType(Me,cCaseFeeInterest)
				InitChildClass(_FKT_CaseFeeInterestAccruals)
				
			End If
			
			Return _FKT_CaseFeeInterestAccruals
		End Get
    End Property  
 
#End Region 'Child Properties

#Region "Cleanup Code"
	''' <summary>
	''' Normal dispose code
	''' </summary>
	''' <param name="disposing"></param>
	Protected Overrides Sub Dispose(disposing As Boolean)
		' The child collections are only released, not disposed, and the base class is disposed
		' first.
		MyBase.Dispose(disposing)
		
		''//Disposes of the Foreign Key Table in this class
		If _FKT_CaseFeeInterestDisbursements IsNot Nothing Then
		 	_FKT_CaseFeeInterestDisbursements = Nothing
		End If
		
		''//Disposes of the Foreign Key Table in this class
		If _FKT_CaseFeeInterestAccruals IsNot Nothing Then
		 	_FKT_CaseFeeInterestAccruals = Nothing
		End If
		
		' After this, GlobalClass returns the shared global rather than the one passed to the
		' constructor.
		If _GlobalClass IsNot Nothing Then _GlobalClass = Nothing
		
	End Sub

#End Region

#Region "Member Variables Child classes"
	
	'Child member that holds pointer to collection
	Protected _FKT_CaseFeeInterestDisbursements As cCaseFeeInterestDisbursements = Nothing
	
	'Child member that holds pointer to collection
	Protected _FKT_CaseFeeInterestAccruals As cCaseFeeInterestAccruals = Nothing
	
#End Region
		
End Class 'cBaseCaseFeeInterest
