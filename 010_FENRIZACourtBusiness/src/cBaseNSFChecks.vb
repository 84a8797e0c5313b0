Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), _
FENRIZATableInfo("tblNSFCheck", "Stores information on NSF checks.", FENRIZATableInfo.eClassType.TableDataClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cNSFCheck", CollectionClassName:="cNSFChecks", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
System.ComponentModel.Description("Collection of cNSFCheck objects for tblNSFCheck Table - Stores information on NSF checks.")> _
Public MustInherit Class cBaseNSFChecks
	Inherits FENRIZABaseClassCollection(Of cNSFCheck)

	#Region "Class Level Variables, Enums and Properties"


	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' A null field means the shared globals are used, so callers always get a global
			' object even when none was passed in.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	Protected _FKP_TransactionPayment As cTransactionPayment = Nothing

	#End Region

	#Region "Constructors"

	''' <summary>
	''' Creates a New Instance of the cNSFChecks Collection
	''' </summary>
	''' <param name="pDB">Passes in the DB that is attached to a Database</param>
	''' <param name="pGlobal">Passes in the Global Class that is used for configuration and Audit information</param>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' A global that is the shared instance is not stored. GlobalClass then reaches it
		' through the fallback, so both cases behave the same.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' A Nothing database or the shared one leaves _DB_ as the base constructor set it.
		' Only a distinct database replaces it.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init runs last so it sees the global and database chosen above.
		Call Init()
	End Sub
	
	''' <summary>
	''' Creates a New Instance of the cNSFChecks Collection Using the Global Database (MUST have access to the global database)
	''' </summary>
	Public Sub New()
		' This uses the shared database and globals, so it only works where the global
		' database is reachable.
		Call Init()
	End Sub

	#End Region
	
	#Region "LoadBy Code"

	<IndexInfoItem("PK_tblNSFCheck", "", True, True, True, "tblNSFCheck", "NSFCheckID"), _
	System.ComponentModel.Description("Load a collection based on the PK_tblNSFCheck index on the NSFCheckID column (PRIMARY KEY)"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByNSFCheckID(pNSFCheckID As Integer) As Integer
		Dim strSQL As String

		' WITH (NOLOCK) reads rows without waiting on locks, so uncommitted or in-flight rows
		' can be loaded. The key goes in as a parameter, not as text in the SQL.
		strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE NSFCheckID = @NSFCheckID"
		Dim dbCom as DbCommand = _DB.GetCommand(strSQL)

		dbCom.Parameters.Add(_DB.Param("@NSFCheckID", pNSFCheckID))
		' The function returns whatever Load returns for this command.
		LoadByNSFCheckID = Load(dbCom)

		dbCom.dispose()
	End Function

	''' <summary>
	''' This index is not the primary key, so one name can load several rows.
	''' </summary>
	<IndexInfoItem("IX_tblNSFCheck_CheckName", "", False, False, False, "tblNSFCheck", "CheckName"), _
	System.ComponentModel.Description("Load a collection based on the IX_tblNSFCheck_CheckName index on the CheckName column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCheckName(pCheckName As String) As Integer
		Dim strSQL As String

		' Null or empty strings are passed to the parameter as given. The SQL uses "=", so a
		' null name does not match rows where CheckName is NULL.
		strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckName = @CheckName"
		Dim dbCom as DbCommand = _DB.GetCommand(strSQL)

		dbCom.Parameters.Add(_DB.Param("@CheckName", pCheckName))
		LoadByCheckName = Load(dbCom)

		dbCom.dispose()
	End Function

	<IndexInfoItem("IX_tblNSFCheck_CheckPartyID", "", False, False, False, "tblNSFCheck", "CheckPartyID"), _
	System.ComponentModel.Description("Load a collection based on the IX_tblNSFCheck_CheckPartyID index on the CheckPartyID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCheckPartyID(pCheckPartyID As Integer) As Integer
		Dim strSQL As String

		strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckPartyID = @CheckPartyID"
		Dim dbCom as DbCommand = _DB.GetCommand(strSQL)

		dbCom.Parameters.Add(_DB.Param("@CheckPartyID", pCheckPartyID))
		LoadByCheckPartyID = Load(dbCom)

		dbCom.dispose()
	End Function

	<IndexInfoItem("IX_tblNSFCheck_TransactionPaymentID", "", False, False, False, "tblNSFCheck", "TransactionPaymentID"), _
	System.ComponentModel.Description("Load a collection based on the IX_tblNSFCheck_TransactionPaymentID index on the TransactionPaymentID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTransactionPaymentID(pTransactionPaymentID As Integer) As Integer
		Dim strSQL As String

		strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionPaymentID = @TransactionPaymentID"
		Dim dbCom as DbCommand = _DB.GetCommand(strSQL)

		dbCom.Parameters.Add(_DB.Param("@TransactionPaymentID", pTransactionPaymentID))
		LoadByTransactionPaymentID = Load(dbCom)

		dbCom.dispose()
	End Function

	<IndexInfoItem("IX_tblNSFCheck_TransactionDetailID", "", False, False, False, "tblNSFCheck", "TransactionDetailID"), _
	System.ComponentModel.Description("Load a collection based on the IX_tblNSFCheck_TransactionDetailID index on the TransactionDetailID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTransactionDetailID(pTransactionDetailID As Integer) As Integer
		Dim strSQL As String

		strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionDetailID = @TransactionDetailID"
		Dim dbCom as DbCommand = _DB.GetCommand(strSQL)

		dbCom.Parameters.Add(_DB.Param("@TransactionDetailID", pTransactionDetailID))
		LoadByTransactionDetailID = Load(dbCom)

		dbCom.dispose()
	End Function


	#End Region

	#Region "GetBy Code"

       ''' <summary>
	''' Returns an object inside this collection based on a certain index criteria (if it fits in memory) or Nothing if not found
	''' </summary>
	''' <returns>A single instance of cNSFCheck or Nothing if not found</returns>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblNSFCheck index on the NSFCheckID column (PRIMARY KEY)"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByNSFCheckID(pNSFCheckID As Integer) As cNSFCheck
		' Only items already in this collection are searched. Nothing is read from the
		' database, so call a LoadBy method first.
		Return GetItemByFieldValue("NSFCheckID", pNSFCheckID)
	End Function

       ''' <summary>
	''' Returns an object inside this collection based on a certain index criteria (if it fits in memory) or Nothing if not found
	''' </summary>
	''' <returns>A single instance of cNSFCheck or Nothing if not found</returns>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblNSFCheck_CheckName index on the CheckName column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCheckName(pCheckName As String) As cNSFCheck
		Return GetItemByFieldValue("CheckName", pCheckName)
	End Function

       ''' <summary>
	''' Returns an object inside this collection based on a certain index criteria (if it fits in memory) or Nothing if not found
	''' </summary>
	''' <returns>A single instance of cNSFCheck or Nothing if not found</returns>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblNSFCheck_CheckPartyID index on the CheckPartyID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCheckPartyID(pCheckPartyID As Integer) As cNSFCheck
		' CheckPartyID is not unique, so several loaded items may match and only one is
		' returned.
		Return GetItemByFieldValue("CheckPartyID", pCheckPartyID)
	End Function

       ''' <summary>
	''' Returns an object inside this collection based on a certain index criteria (if it fits in memory) or Nothing if not found
	''' </summary>
	''' <returns>A single instance of cNSFCheck or Nothing if not found</returns>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblNSFCheck_TransactionPaymentID index on the TransactionPaymentID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTransactionPaymentID(pTransactionPaymentID As Integer) As cNSFCheck
		Return GetItemByFieldValue("TransactionPaymentID", pTransactionPaymentID)
	End Function

       ''' <summary>
	''' Returns an object inside this collection based on a certain index criteria (if it fits in memory) or Nothing if not found
	''' </summary>
	''' <returns>A single instance of cNSFCheck or Nothing if not found</returns>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblNSFCheck_TransactionDetailID index on the TransactionDetailID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTransactionDetailID(pTransactionDetailID As Integer) As cNSFCheck
		Return GetItemByFieldValue("TransactionDetailID", pTransactionDetailID)
	End Function


#Region "Parent Accesor"

	''' <summary>
	''' Returns a Single cTransactionPayment Item from tblTransactionPayment (Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cTransactionPayment Item from tblTransactionPayment (Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblNSFCheck", "TransactionPaymentID", "tblNSFCheck", "TransactionPaymentID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentTransactionPayment As cTransactionPayment
		Get
			' This is Nothing unless a parent payment loaded this collection as its child or a
			' caller assigned it.
			Return _FKP_TransactionPayment
		End Get
		Set(value As cTransactionPayment)
			_FKP_TransactionPayment = Value
		End Set
	End Property

#End Region

#End Region

	#Region "Disposal"

	Protected Overrides Sub Dispose(disposing As Boolean)
		' The base is disposed first, then the references are cleared. After disposal
		' GlobalClass falls back to the shared globals.
		MyBase.Dispose(disposing)

		_FKP_TransactionPayment = Nothing

		_GlobalClass = Nothing
	End Sub

	#End Region

End Class
