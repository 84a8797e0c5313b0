Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Table Collection Class for tblPaymentTypeFeeType
''' </summary>
''' <remarks>
''' Collection of cPaymentTypeFeeType objects for tblPaymentTypeFeeType Table - Identifies which feetype as payment type is allowed to pay.
''' </remarks>
<System.Serializable(), FENRIZATableInfo("tblPaymentTypeFeeType", "Identifies which feetype as payment type is allowed to pay.", FENRIZATableInfo.eClassType.TABLE, FENRIZATableInfo.eCollectionOrItem.COLLECTION, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentTypeFeeType", CollectionClassName:="cPaymentTypeFeeTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cPaymentTypeFeeType objects for tblPaymentTypeFeeType Table - Identifies which feetype as payment type is allowed to pay.")> _
Public MustInherit Class cBasePaymentTypeFeeTypes
	Inherits FENRIZABaseClassCollection(Of cPaymentTypeFeeType)

	' global variables


	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' An instance-specific global, when one was given, takes priority over the shared
			' one.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The field stays Nothing when pGlobal is Nothing or is the shared instance, so
		' GlobalClass falls back to CourtDataLayer.GlobalsShared in both cases.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' Passing Nothing or the shared database leaves _DB_ untouched; only a distinct
		' database object is stored here.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs after the global and database fields are assigned, so anything Init does
		' already sees them.
		Init()
	End Sub

	Public Sub New()
		' With no database or global passed, GlobalClass gives the shared globals.
		Init()
	End Sub

	' Collection Level Foreign Key Parents
	Protected _FKP_PaymentType As cPaymentType = Nothing

	' Collection Class level Get by Index methods
	''' <summary>
	''' Load a collection based on the PK_tblPaymentTypeFeeType index on the PaymentTypeFeeTypeID column (PRIMARY KEY)
	''' </summary>
	''' <remarks>
	''' This method will load a collection of cPaymentTypeFeeType objects based on the PaymentTypeFeeTypeID column, PRIMARY KEY
	''' </remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblPaymentTypeFeeType", "", True, True, True, "tblPaymentTypeFeeType", "PaymentTypeFeeTypeID"), Description("Load a collection based on the PK_tblPaymentTypeFeeType index on the PaymentTypeFeeTypeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPaymentTypeFeeTypeID(ByVal pPaymentTypeFeeTypeID As Integer) As Integer
		' The key goes in as a parameter; only the field list and table name are joined into
		' the SQL text.
		Dim sCmdText As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WHERE PaymentTypeFeeTypeID = @PaymentTypeFeeTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sCmdText)
		cmd.Parameters.Add(_DB.Param("@PaymentTypeFeeTypeID", pPaymentTypeFeeTypeID))
		' Returns the number of rows Load reports, so 0 means no row has this key.
		Dim nRecords As Integer = Load(cmd)
		' The command is disposed only after Load has returned its count.
		cmd.Dispose()
		Return nRecords
	End Function

	''' <summary>
	''' Load a collection based on the IX_tblPaymentTypeFeeType_PaymentID index on the PaymentTypeID column
	''' </summary>
	''' <remarks>
	''' This method will load a collection of cPaymentTypeFeeType objects based on the PaymentTypeID column
	''' </remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblPaymentTypeFeeType_PaymentID", "", False, False, False, "tblPaymentTypeFeeType", "PaymentTypeID"), Description("Load a collection based on the IX_tblPaymentTypeFeeType_PaymentID index on the PaymentTypeID column"), Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPaymentTypeID(ByVal pPaymentTypeID As Integer) As Integer
		' The key goes in as a parameter; only the field list and table name are joined into
		' the SQL text. One payment type can match many rows.
		Dim sCmdText As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WHERE PaymentTypeID = @PaymentTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sCmdText)
		cmd.Parameters.Add(_DB.Param("@PaymentTypeID", pPaymentTypeID))
		Dim nRecords As Integer = Load(cmd)
		cmd.Dispose()
		Return nRecords
	End Function

	''' <summary>
	''' Load a collection based on the IX_tblPaymentTypeFeeType_FeeType index on the FeeType column
	''' </summary>
	''' <remarks>
	''' This method will load a collection of cPaymentTypeFeeType objects based on the FeeType column
	''' </remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblPaymentTypeFeeType_FeeType", "", False, False, False, "tblPaymentTypeFeeType", "FeeType"), Description("Load a collection based on the IX_tblPaymentTypeFeeType_FeeType index on the FeeType column"), Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByFeeType(ByVal pFeeType As System.Int16) As Integer
		' The key goes in as a parameter; only the field list and table name are joined into
		' the SQL text. One fee type can match many rows.
		Dim sCmdText As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WHERE FeeType = @FeeType"
		Dim cmd As DbCommand = _DB.GetCommand(sCmdText)
		' pFeeType is Int16 so the parameter matches the smallint FeeType column.
		cmd.Parameters.Add(_DB.Param("@FeeType", pFeeType))
		Dim nRecords As Integer = Load(cmd)
		cmd.Dispose()
		Return nRecords
	End Function


	' Collection Class level Find by index methods
	''' <summary>
	''' Get an object in this collection based on the PK_tblPaymentTypeFeeType index on the PaymentTypeFeeTypeID column (PRIMARY KEY)
	''' </summary>
	''' <remarks>
	''' This method will retrieve a cPaymentTypeFeeType object from this collection based on the PaymentTypeFeeTypeID column, PRIMARY KEY if it exists in this collection.
	''' </remarks>
	<Description("Get an object in this collection based on the PK_tblPaymentTypeFeeType index on the PaymentTypeFeeTypeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPaymentTypeFeeTypeID(ByVal pPaymentTypeFeeTypeID As Integer) As cPaymentTypeFeeType
		' Searches only the items already in this collection and sends no query to the
		' database.
		Return GetItemByFieldValue("PaymentTypeFeeTypeID", pPaymentTypeFeeTypeID)
	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblPaymentTypeFeeType_PaymentID index on the PaymentTypeID column
	''' </summary>
	''' <remarks>
	''' This method will retrieve a cPaymentTypeFeeType object from this collection based on the PaymentTypeID column if it exists in this collection.
	''' </remarks>
	<Description("Get an object in this collection based on the IX_tblPaymentTypeFeeType_PaymentID index on the PaymentTypeID column"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPaymentTypeID(ByVal pPaymentTypeID As Integer) As cPaymentTypeFeeType
		' More than one row can share a PaymentTypeID, but only a single item is returned; use
		' LoadByPaymentTypeID to get every match.
		Return GetItemByFieldValue("PaymentTypeID", pPaymentTypeID)
	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblPaymentTypeFeeType_FeeType index on the FeeType column
	''' </summary>
	''' <remarks>
	''' This method will retrieve a cPaymentTypeFeeType object from this collection based on the FeeType column if it exists in this collection.
	''' </remarks>
	<Description("Get an object in this collection based on the IX_tblPaymentTypeFeeType_FeeType index on the FeeType column"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByFeeType(ByVal pFeeType As System.Int16) As cPaymentTypeFeeType
		' More than one row can share a FeeType, but only a single item is returned; use
		' LoadByFeeType to get every match.
		Return GetItemByFieldValue("FeeType", pFeeType)
	End Function

	' Collection Class level Foreign Key Parent Properties

	''' <summary>
	''' Returns a Single cPaymentType Item from tblPaymentType (Stores payment type information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <remarks>
	''' Description of tblPaymentType - Stores payment type information.
	''' </remarks>
	<Description("Returns a Single cPaymentType Item from tblPaymentType (Stores payment type information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblPaymentTypeFeeType", "PaymentTypeID", "tblPaymentTypeFeeType", "PaymentTypeID", ParentLink:=True, CascadeSave:=True), _
	Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Category("ForeignKeyParent")> _
	Public Overridable Property ParentPaymentType() As cPaymentType
		Get
			' Stays Nothing unless a caller assigns it; the load methods here never set it.
			Return _FKP_PaymentType
		End Get
		Set(ByVal value As cPaymentType)
			_FKP_PaymentType = value
		End Set
	End Property


	''' <summary>
	''' NOTE: Dispose of child and lookup objects before adding code here, then let MyBase.Dispose do the rest.
	''' Always make sure to null out foreign key parent/child links in both this class and the external class to
	''' avoid errors.
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks>Will cause disposal of all children</remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class disposes the children first; the links below are cleared only
		' afterwards.
		MyBase.Dispose(disposing)

		' Collection Level Foreign Key Parents
		_FKP_PaymentType = Nothing

		' Once cleared, GlobalClass returns the shared globals again instead of Nothing.
		_GlobalClass = Nothing
	End Sub
End Class

''' <summary>
''' Individual object for items int the <see cref="cPaymentTypeFeeTypes"></see> collection. 
''' Individual Row Class for the tblPaymentTypeFeeType Table
''' </summary>
''' <remarks>
''' Table Description: Identifies which feetype as payment type is allowed to pay.
''' </remarks>
<System.Serializable(), FENRIZATableInfo("tblPaymentTypeFeeType", "Identifies which feetype as payment type is allowed to pay.", FENRIZATableInfo.eClassType.TABLE, FENRIZATableInfo.eCollectionOrItem.ITEM, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentTypeFeeType", CollectionClassName:="cPaymentTypeFeeTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Identifies which feetype as payment type is allowed to pay. - Individual Row Class for the tblPaymentTypeFeeType Table")> _
Public MustInherit Class cBasePaymentTypeFeeType
	Inherits FENRIZABaseClassItem
	' global variables


	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' An instance-specific global, when one was given, takes priority over the shared
			' one.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The field stays Nothing when pGlobal is Nothing or is the shared instance, so
		' GlobalClass falls back to CourtDataLayer.GlobalsShared in both cases.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' Passing Nothing or the shared database leaves _DB_ untouched; only a distinct
		' database object is stored here.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs after the global and database fields are assigned, so anything Init does
		' already sees them.
		Init()
	End Sub

	Public Sub New()
		' With no database or global passed, GlobalClass gives the shared globals.
		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' Set after MyBase.Init so this value replaces whatever the base class set; this row
		' class has no child table.
		_HasChildTable = False
	End Sub

	' Foreign Key Parents
	<Description("Parent Type Collection, if Available"), Browsable(False), ListBindable(False), Bindable(False)> _
	Public Overridable ReadOnly Property ParentPaymentTypeFeeTypes() As cPaymentTypeFeeTypes
		Get
			' Gives Nothing when the item belongs to no collection, and throws
			' InvalidCastException if its collection is of another type.
			Return CType(ParentCollection, cPaymentTypeFeeTypes)
		End Get
	End Property

	Public Overrides Property ID() As Integer
		Get
			Return _PaymentTypeFeeTypeID
		End Get
		Set(ByVal value As Integer)
			' Setting ID writes the key field directly, so unlike PaymentTypeFeeTypeID it
			' calls no ValueChanged and raises no PaymentTypeFeeTypeIDChanged event.
			_PaymentTypeFeeTypeID = value
		End Set
	End Property

	''' <summary>
	''' Event fired when the value in the "PaymentTypeFeeTypeID" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""PaymentTypeFeeTypeID"" property changes."), Category("Field Change Events")> _
	Public Event PaymentTypeFeeTypeIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "PaymentTypeID" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""PaymentTypeID"" property changes."), Category("Field Change Events")> _
	Public Event PaymentTypeIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "FeeType" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""FeeType"" property changes."), Category("Field Change Events")> _
	Public Event FeeTypeChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "PaymentOrder" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""PaymentOrder"" property changes."), Category("Field Change Events")> _
	Public Event PaymentOrderChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	''' <remarks></remarks>
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


	Protected _PaymentTypeFeeTypeID As Integer = 0
	''' <summary>
	''' Primary key/identity field for tblPaymentTypeFeeType.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblPaymentTypeFeeType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentTypeFeeTypeID"), Description("Primary key/identity field for tblPaymentTypeFeeType."), Category("Database Fields")> _
	Public Overridable Property PaymentTypeFeeTypeID() As Integer
		Get
			Return _PaymentTypeFeeTypeID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the value already held does nothing at all: no ValueChanged call and
			' no event.
			If _PaymentTypeFeeTypeID <> Value Then
				' ValueChanged runs before the assignment so it receives both the old and the
				' new value, e.g. changing PaymentOrder from 2 to 3 calls
				' ValueChanged("PaymentOrder", 2, 3).
				ValueChanged("PaymentTypeFeeTypeID", _PaymentTypeFeeTypeID, Value)
				_PaymentTypeFeeTypeID = Value
				' _bSuppressDirty holds back only the change event; ValueChanged and the
				' assignment above still run.
				If Not _bSuppressDirty Then
					RaiseEvent PaymentTypeFeeTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	Protected _PaymentTypeID As Integer = 0
	''' <summary>
	''' The ID of this record's parent PaymentType.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID of this record's parent PaymentType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentTypeID"), Description("The ID of this record's parent PaymentType."), Category("Database Fields")> _
	Public Overridable Property PaymentTypeID() As Integer
		Get
			Return _PaymentTypeID
		End Get
		Set(ByVal Value As Integer)
			If _PaymentTypeID <> Value Then
				ValueChanged("PaymentTypeID", _PaymentTypeID, Value)
				_PaymentTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent PaymentTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Int16 matches the smallint column, so a fee type code must lie between -32768 and 32767.
	''' </summary>
	Protected _FeeType As Int16 = 0
	''' <summary>
	''' The FeeType (tblLookup.LookupGroup = 'FeeType'.Code) that this paymenttype is allowed to pay.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The FeeType (tblLookup.LookupGroup = 'FeeType'.Code) that this paymenttype is allowed to pay.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="FeeType"), Description("The FeeType (tblLookup.LookupGroup = 'FeeType'.Code) that this paymenttype is allowed to pay."), Category("Database Fields")> _
	Public Overridable Property FeeType() As Int16
		Get
			Return _FeeType
		End Get
		Set(ByVal Value As Int16)
			If _FeeType <> Value Then
				ValueChanged("FeeType", _FeeType, Value)
				_FeeType = Value
				If Not _bSuppressDirty Then
					RaiseEvent FeeTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The value gives the order in which payments apply across fee types; nothing in this
	''' class checks it for duplicates or gaps.
	''' </summary>
	Protected _PaymentOrder As Integer = 0
	''' <summary>
	''' The order in which the payments should be applied for each feetype. 
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which the payments should be applied for each feetype. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentOrder"), Description("The order in which the payments should be applied for each feetype. "), Category("Database Fields")> _
	Public Overridable Property PaymentOrder() As Integer
		Get
			Return _PaymentOrder
		End Get
		Set(ByVal Value As Integer)
			If _PaymentOrder <> Value Then
				ValueChanged("PaymentOrder", _PaymentOrder, Value)
				_PaymentOrder = Value
				If Not _bSuppressDirty Then
					RaiseEvent PaymentOrderChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' 0 marks an unset user here, the same value as the column default ((0)).
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party ID that created this record."), Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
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
	''' DateTime.MinValue marks an unset date in memory; it is below the lowest value a SQL
	''' Server datetime column can hold.
	''' </summary>
	Protected _CreateDate As Date = System.DateTime.MinValue
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	Protected _ModifyByUserID As Integer = 0
	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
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
	''' DateTime.MinValue marks an unset date in memory; it is below the lowest value a SQL
	''' Server datetime column can hold.
	''' </summary>
	Protected _ModifyDate As Date = System.DateTime.MinValue
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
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
	''' NOTE: Dispose of child and lookup objects before adding code here, then let MyBase.Dispose do the rest. 
	''' Always make sure to null out foreign key parent/child links in both this class and the external class to 
	''' avoid errors.
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Once cleared, GlobalClass returns the shared globals again instead of Nothing.
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
