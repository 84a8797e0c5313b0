Imports System
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

'***************************************************************
'Each Collection and Item class is contained in a file called TBaseX.vb
'This allows items to be generated while making the X.vb file unchanged so
'it can be customized.  The base classes should never require modifications
'a change is needed, implement it in the derived classes X.vb and make a note
'here in the header the derived class needs to be re-created after re-running
'the code generator
'***************************************************************

'*************************************************************************
'*
'*  Beginning of Collection Base Class
'*
'*************************************************************************

''' <summary>
''' Collection of cCaseReopenCaseCharge objects for tblCaseReopenCaseCharge Table - Information linking Case Charges to specific reopen instances
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseReopenCaseCharge", "Information linking Case Charges to specific reopen instances", FENRIZATableInfo.eClassType.TableClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseReopenCaseCharge", CollectionClassName:="cCaseReopenCaseCharges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseReopenCaseCharge objects for tblCaseReopenCaseCharge Table - Information linking Case Charges to specific reopen instances")> Partial Public MustInherit Class cBaseCaseReopenCaseCharges
	Inherits FENRIZABaseClassCollection(Of cCaseReopenCaseCharge)

	''' <summary>
	''' Class to hold Globals object that can be passed in to control which DB we are dealing with
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Return the Global class used by this object (assumed Global if not set)
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' With no stored global, each read falls back to GlobalsShared, so the result follows
			' any later change to that shared reference.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	'Define any parents...
	''' <summary> Holder for parent "CaseReopen" As a Single object </summary>
	Protected _FKP_CaseReopen As cCaseReopen = Nothing
	''' <summary>
	''' Constructor that will allow class to be given load info at creation
	''' </summary>
	''' <param name="pDB"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base receives pDB as given. The line below also stores it in _DB_, but only when it
		' is neither Nothing nor the shared database.
		MyBase.New(pDB)

		'If a current global is sent, save it, otherwise Global will also give back current
		If Not pGlobal Is Nothing Then
			' The global is stored only if it differs from the shared one. Otherwise _GlobalClass
			' stays Nothing and GlobalClass keeps returning whatever GlobalsShared refers to at
			' the time of each read.
			If Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		End If

		'If given a "special" DB use it....
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

		' Init runs last so that it, and any override of it, sees the global and database chosen
		' above.
		Init()
	End Sub
	''' <summary>
	''' Class Constructor
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub


	'UNIQUE INDEX : PK_tblCaseReopenCaseCharge
	''' <summary> 
	''' Load a collection based on the PK_tblCaseReopenCaseCharge index on the CaseReopenCaseChargeID column (PRIMARY KEY)
	''' </summary>
	''' <returns>Count of records loaded</returns>
	''' <remarks></remarks>
	<IndexInfoItem("PK_tblCaseReopenCaseCharge", "", True, True, True, "tblCaseReopenCaseCharge", "CaseReopenCaseChargeID")> _
	<Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblCaseReopenCaseCharge index on the CaseReopenCaseChargeID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByCaseReopenCaseChargeID(ByVal pCaseReopenCaseChargeID As Int32) As Integer
		' Only the key value is passed as a parameter. The field list and table name come from the
		' class itself. WITH (NOLOCK) lets SQL Server return rows from uncommitted transactions,
		' so a load can see data that is later rolled back.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseReopenCaseChargeID = @CaseReopenCaseChargeID"
		Dim dbcmd As DbCommand = _DB.GetCommand(strSQL)
		Try
			dbcmd.Parameters.Add(_DB.Param("@CaseReopenCaseChargeID", pCaseReopenCaseChargeID))
			Dim i As Integer = Load(dbcmd)
			Return i
		Finally
			' The command is disposed once Load returns or throws, so Load must finish reading its results
			' before this line.
			dbcmd.Dispose()
		End Try
	End Function

	'STANDARD INDEX : IX_tblCaseReopenCaseCharge_CaseReopenID
	''' <summary> 
	''' Load a collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID index on the CaseReopenID column
	''' </summary>
	''' <returns>Count of records loaded</returns>
	''' <remarks></remarks>
	<IndexInfoItem("IX_tblCaseReopenCaseCharge_CaseReopenID", "", False, False, False, "tblCaseReopenCaseCharge", "CaseReopenID")> _
	<Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID index on the CaseReopenID column")> _
	Public Overridable Function LoadByCaseReopenID(ByVal pCaseReopenID As Int32) As Integer
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseReopenID = @CaseReopenID"
		Dim dbcmd As DbCommand = _DB.GetCommand(strSQL)
		Try
			dbcmd.Parameters.Add(_DB.Param("@CaseReopenID", pCaseReopenID))
			Dim i As Integer = Load(dbcmd)
			Return i
		Finally
			dbcmd.Dispose()
		End Try
	End Function

	'STANDARD INDEX : IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID
	''' <summary> 
	''' Load a collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID index on the CaseReopenID,CaseChargeID columns
	''' </summary>
	''' <returns>Count of records loaded</returns>
	''' <remarks></remarks>
	<IndexInfoItem("IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID", "", False, False, True, "tblCaseReopenCaseCharge", "CaseReopenID,CaseChargeID")> _
	<Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID index on the CaseReopenID,CaseChargeID columns")> _
	Public Overridable Function LoadByCaseReopenIDCaseChargeID(ByVal pCaseReopenID As Int32, ByVal pCaseChargeID As Int32) As Integer
		' Both key columns must match. The header comment calls this a standard index, so the
		' count returned is not limited to one row.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseReopenID = @CaseReopenID AND CaseChargeID = @CaseChargeID"
		Dim dbcmd As DbCommand = _DB.GetCommand(strSQL)
		Try
			dbcmd.Parameters.Add(_DB.Param("@CaseReopenID", pCaseReopenID))
			dbcmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
			Dim i As Integer = Load(dbcmd)
			Return i
		Finally
			dbcmd.Dispose()
		End Try
	End Function

	'*******************************************************************************************
	'These functions retreives an object from this collection based on a given key combination
	'It could return Nothing if no objects match the given condition.  
	'*****No database transactions are made in these methods, only values in this Collection are examined*****
	'*******************************************************************************************

	'UNIQUE INDEX
	''' <summary> 
	''' Get an object in this collection based on  the PK_tblCaseReopenCaseCharge index on the CaseReopenCaseChargeID column (PRIMARY KEY)
	''' </summary>
	''' <returns>cCaseReopenCaseCharge if found, Otherwise Nothing</returns>
	''' <remarks>No database calls is made in this routine!!</remarks>
	<Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblCaseReopenCaseCharge index on the CaseReopenCaseChargeID column (PRIMARY KEY)")> _
	Public Overridable Function GetByCaseReopenCaseChargeID(ByVal pCaseReopenCaseChargeID As Int32) As cCaseReopenCaseCharge
		' Searches only the items already in this collection. The primary key allows at most one
		' match, and the result is Nothing when the item has not been loaded.
		Return GetItemByFieldValue("CaseReopenCaseChargeID", pCaseReopenCaseChargeID)
	End Function

	'STANDARD INDEX
	''' <summary> 
	''' Get an object in this collection based on  the IX_tblCaseReopenCaseCharge_CaseReopenID index on the CaseReopenID column
	''' </summary>
	''' <returns>cCaseReopenCaseCharge if found, Otherwise Nothing</returns>
	''' <remarks>No database calls is made in this routine!!</remarks>
	<Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID index on the CaseReopenID column")> _
	Public Overridable Function GetByCaseReopenID(ByVal pCaseReopenID As Int32) As cCaseReopenCaseCharge
		' CaseReopenID is a standard, non-unique index, so several items can share one value. This
		' returns a single one of them. Iterate the collection to get every charge for a reopen.
		Return GetItemByFieldValue("CaseReopenID", pCaseReopenID)
	End Function

	'STANDARD INDEX
	''' <summary> 
	''' Get an object in this collection based on  the IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID index on the CaseReopenID,CaseChargeID columns
	''' </summary>
	''' <returns>cCaseReopenCaseCharge if found, Otherwise Nothing</returns>
	''' <remarks>No database calls is made in this routine!!</remarks>
	<Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblCaseReopenCaseCharge_CaseReopenID_CaseChargeID index on the CaseReopenID,CaseChargeID columns")> _
	Public Overridable Function GetByCaseReopenIDCaseChargeID(ByVal pCaseReopenID As Int32, ByVal pCaseChargeID As Int32) As cCaseReopenCaseCharge
		' Below 25 items the loop compares the two keys directly on each item; from 25 items on,
		' the lookup goes to GetItemByFieldsValues. The loop returns the first match in
		' enumeration order.
		If Count() < 25 Then
			For Each it As cCaseReopenCaseCharge In Me
				If it.CaseReopenID = pCaseReopenID AndAlso it.CaseChargeID = pCaseChargeID Then Return it
			Next
		Else
			' The field names and values are matched by position, so both arrays must keep the
			' same order.
			Return GetItemByFieldsValues(New String() {"CaseReopenID", "CaseChargeID"}, New Object() {pCaseReopenID, pCaseChargeID})
		End If
		' Reached only from the loop branch when no item matches both keys. An empty collection
		' also ends here.
		Return Nothing
	End Function

	''' <summary>
	''' Parent CaseReopen item, if loaded as a child
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cCaseReopen Item from tblCaseReopen (Stores information related to Case Re Opens.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseReopenCaseCharge", "CaseReopenID", "tblCaseReopenCaseCharge", "CaseReopenID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False), System.ComponentModel.ListBindable(False), Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseReopen() As cCaseReopen
		Get
			' Stays Nothing unless the collection was loaded as a child of a cCaseReopen.
			Return _FKP_CaseReopen
		End Get
		Set(ByVal Value As cCaseReopen)
			' Setting the parent does not change the CaseReopenID of any item in this collection.
			' The loader is responsible for keeping the two in agreement.
			_FKP_CaseReopen = Value
		End Set
	End Property
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base disposes first. After that, the parent and global references are dropped so
		' this collection no longer holds them alive.
		MyBase.Dispose(disposing)
		_FKP_CaseReopen = Nothing
		_GlobalClass = Nothing
	End Sub
End Class

'*************************************************************************
'*
'*  End of Base Collection Class
'*
'*************************************************************************
'*************************************************************************
'*
'*  Beginning of Item Base Class
'*
'*************************************************************************

''' <summary>
''' Information linking Case Charges to specific reopen instances - Individual Row Class for the tblCaseReopenCaseCharge Table
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblCaseReopenCaseCharge", "Information linking Case Charges to specific reopen instances", FENRIZATableInfo.eClassType.TableClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseReopenCaseCharge", CollectionClassName:="cCaseReopenCaseCharges", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<Category("Foreign Parents")>
<System.ComponentModel.Description("Information linking Case Charges to specific reopen instances - Individual Row Class for the tblCaseReopenCaseCharge Table")>
Partial Public MustInherit Class cBaseCaseReopenCaseCharge
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Class to hold Globals object that can be passed in to control which DB we are dealing with
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Return the Global class used by this object (assumed Global if not set)
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no specific global was passed in.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property


	'''<summary>Primary Key ID For the tblCaseReopenCaseCharge.</summary>
	Protected _CaseReopenCaseChargeID As Int32 = 0
	'<summary>ID from tblCaseReopen to which this record is attached.</summary>
	Protected _CaseReopenID As Int32 = 0
	'<summary>ID from tblCaseCharge to which this record is attached.</summary>
	Protected _CaseChargeID As Int32 = 0
	'<summary>ID from tblCaseCharge to which this record is related.</summary>
	Protected _CaseChargeSentenceID As Int32 = 0
	'<summary>Party ID that created this record.</summary>
	Protected _CreateByUserID As Int32 = 0
	'<summary>The date/time this record was created.</summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	'<summary>Party ID that last modified this record.</summary>
	Protected _ModifyByUserID As Int32 = 0
	'<summary>The last date/time this record was modified.</summary>
	Protected _ModifyDate As DateTime = DateTime.MinValue

	''' <summary>
	''' Use this constructor to bind the row to a specific database or global. Passing Nothing for
	''' either keeps the shared one.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		'If a current global is sent, save it, otherwise Global will also give back current

		If Not pGlobal Is Nothing Then
			' Same rule as the collection: only a non-shared global is kept, and GlobalClass falls
			' back to GlobalsShared otherwise.
			If Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		End If

		'If given a "special" DB use it....
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

		' Init, which also clears _HasChildTable, runs after the database and global are set.
		Init()
	End Sub
	''' <summary>
	''' Class Constructor
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		' The parameterless form uses the base defaults and the shared global and database.
		MyBase.New()
		Init()
	End Sub
	''' <summary>
	''' Initialize the basic values of this class object
	''' </summary>
	''' <remarks></remarks>
	Public Overrides Sub Init()
		MyBase.Init()
		' Set after MyBase.Init so that it overrides whatever the base initialised; this row type
		' has no child table.
		_HasChildTable = False
	End Sub

	'Methods

	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<Bindable(False), System.ComponentModel.ListBindable(False), Browsable(False)>
	<Description("Parent Type Collection, if Available")>
	Public Overridable ReadOnly Property ParentCaseReopenCaseCharges As cCaseReopenCaseCharges
		Get
			' The untyped base ParentCollection is converted to cCaseReopenCaseCharges. If the
			' parent is a collection of another type, the conversion throws InvalidCastException.
			Return MyBase.ParentCollection
		End Get
	End Property

	''' <summary>
	''' Overrides ID property to returns the key ID of this class with Get, Set accessors.....
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			' ID reads and writes the key field directly. Setting ID bypasses the
			' CaseReopenCaseChargeID setter, so it never calls ValueChanged and never raises
			' CaseReopenCaseChargeIDChanged.
			Return _CaseReopenCaseChargeID
		End Get
		Set(ByVal Value As Integer)
			_CaseReopenCaseChargeID = Value
		End Set
	End Property


	''' <summary>
	''' These events fire only from the field setters below, and only when the value actually
	''' changes and _bSuppressDirty is not set.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseReopenCaseChargeID"" property changes.")>
	Public Event CaseReopenCaseChargeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseReopenID"" property changes.")>
	Public Event CaseReopenIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseChargeID"" property changes.")>
	Public Event CaseChargeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseChargeSentenceID"" property changes.")>
	Public Event CaseChargeSentenceIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
	Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")>
	Public Event CreateDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
	Public Event ModifyByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")>
	Public Event ModifyDateChanged As EventHandler

	<DBColumn(false, DbType.Int32, PrimaryKey:=true, Description:="Primary Key ID For the tblCaseReopenCaseCharge.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="CaseReopenCaseChargeID")>
	<Category("Database Fields"), Description("Primary Key ID For the tblCaseReopenCaseCharge.")>
	Public Overridable Property CaseReopenCaseChargeID() As Integer
		Get
			Return _CaseReopenCaseChargeID
		End Get
		Set(ByVal Value As Integer)
			' Every field setter follows the same order. It acts only on a real change.
			' ValueChanged gets the old and new values before the field is overwritten. The field
			' is assigned next. The event comes last, so handlers read the new value.
			' _bSuppressDirty silences only the event; ValueChanged is still called.
			If _CaseReopenCaseChargeID <> Value Then
				ValueChanged("CaseReopenCaseChargeID", _CaseReopenCaseChargeID, Value)
				_CaseReopenCaseChargeID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseReopenCaseChargeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>ID from tblCaseReopen to which this record is attached.</summary>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:="ID from tblCaseReopen to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="CaseReopenID")>
	<Category("Database Fields"), Description("ID from tblCaseReopen to which this record is attached.")>
	Public Overridable Property CaseReopenID() As Integer
		Get
			Return _CaseReopenID
		End Get
		Set(ByVal Value As Integer)
			If _CaseReopenID <> Value Then
				ValueChanged("CaseReopenID", _CaseReopenID, Value)
				_CaseReopenID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseReopenIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>ID from tblCaseCharge to which this record is attached.</summary>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:="ID from tblCaseCharge to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="CaseChargeID")>
	<Category("Database Fields"), Description("ID from tblCaseCharge to which this record is attached.")>
	Public Overridable Property CaseChargeID() As Integer
		Get
			Return _CaseChargeID
		End Get
		Set(ByVal Value As Integer)
			If _CaseChargeID <> Value Then
				ValueChanged("CaseChargeID", _CaseChargeID, Value)
				_CaseChargeID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>ID from tblCaseCharge to which this record is related.</summary>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:="ID from tblCaseCharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="CaseChargeSentenceID")>
	<Category("Database Fields"), Description("ID from tblCaseCharge to which this record is related.")>
	Public Overridable Property CaseChargeSentenceID() As Integer
		Get
			Return _CaseChargeSentenceID
		End Get
		Set(ByVal Value As Integer)
			If _CaseChargeSentenceID <> Value Then
				ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, Value)
				_CaseChargeSentenceID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseChargeSentenceIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>Party ID that created this record.</summary>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="CreateByUserID")>
	<Category("Database Fields"), Description("Party ID that created this record.")>
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>The date/time this record was created.</summary>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="CreateDate")>
	<Category("Database Fields"), Description("The date/time this record was created.")>
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' _CreateDate starts at DateTime.MinValue, which marks an unset value here. That date
			' lies below the earliest value a SQL Server datetime column can hold.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>Party ID that last modified this record.</summary>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="ModifyByUserID")>
	<Category("Database Fields"), Description("Party ID that last modified this record.")>
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<summary>The last date/time this record was modified.</summary>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="ModifyDate")>
	<Category("Database Fields"), Description("The last date/time this record was modified.")>
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' The base disposes first, then the global reference is released.
		_GlobalClass = Nothing
	End Sub
End Class



'*************************************************************************
'*
'*  End of Item Base Class
'*
'*************************************************************************
