#Region "File Description Box"
REM =============================================================================
REM Program:	cBaseMasterFunds.vb
REM Function:	MasterFund object
REM
REM Description: object for handling tblMasterFund table of the database
REM
REM =============================================================================
#End Region

#Region "Imports Statements"
Imports System
Imports System.Data.Common
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
#End Region

<Serializable()> _
<FENRIZATableInfo("tblMasterFund", "Fund Account Numbers, linked to account via the MasterGL table", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.ItemCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cMasterFund", CollectionClassName:="cMasterFunds", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cMasterFund objects for tblMasterFund Table - Fund Account Numbers, linked to account via the MasterGL table")> _
Public MustInherit Class cBaseMasterFunds
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cMasterFund)

	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_Bank As cBank = Nothing
	#Region "Class Properties - Parents"
	'''<summary>Global context for this collection</summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to the shared globals on every read, so a collection built without
			' its own context always follows the current CourtDataLayer.GlobalsShared.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property
	#End Region

	#Region "Constructors / Destructors"
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		'-------------------------------------------------
		'if null, or the shared, won't use it.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' Likewise, _DB_ is set only for a database object other than the shared one. Nothing
		' or the shared database leaves _DB_ as the base constructor left it.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs last so it sees the context and database chosen above.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		'-------------------------------------------------
		Init()
	End Sub
	#End Region

	#Region "Indexed Base Loading Methods"
	''' <summary>
	'''  Load collection based on the Primary Key (MasterFundID)
	''' </summary>
	''' <param name="pMasterFundID">ID to use to select rows to load</param>
	''' <returns>Number of rows loaded into this collection</returns>
	''' <remarks>Will also populate the links to the "Parent" Variables, if loaded</remarks>
	<IndexInfoItem("PK_tblMasterFund", "", True, True, True, "tblMasterFund", "MasterFundID")> _
	<Description("Load a collection based on the PK_tblMasterFund index on the MasterFundID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByMasterFundID(ByVal pMasterFundID As Integer) As Integer
		' Only the column list and table name are concatenated; the key is bound as a
		' parameter. WITH (NOLOCK) reads without shared locks, so rows from transactions not
		' yet committed can be returned.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterFundID = @MasterFundID"
		Dim cmd As DbCommand = _DB.GetCommand(strSQL)
		cmd.Parameters.Add(_DB.Param("@MasterFundID", pMasterFundID))

		' Returns the count from Load, which is zero when no fund has this ID. The command is
		' disposed only after Load has finished with it.
		LoadByMasterFundID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	'''  Load collection based on IX_tblMasterFund_FundNumber (FundNumber)
	''' </summary>
	''' <param name="pFundNumber">Value to use to select rows to load</param>
	''' <returns>Number of rows loaded into this collection</returns>
	''' <remarks>Will also populate the links to the "Parent" Variables, if loaded</remarks>
	<IndexInfoItem("IX_tblMasterFund_FundNumber", "", False, False, False, "tblMasterFund", "FundNumber")> _
	<Description("Load a collection based on the IX_tblMasterFund_FundNumber index on the FundNumber column")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByFundNumber(ByVal pFundNumber As String) As Integer
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FundNumber = @FundNumber"
		Dim cmd As DbCommand = _DB.GetCommand(strSQL)
		' The fund number is bound as a parameter, so quotes or other characters in it need no
		' escaping here.
		cmd.Parameters.Add(_DB.Param("@FundNumber", pFundNumber))

		LoadByFundNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	'''  Load collection based on IX_CourtID_1 (CourtID)
	''' </summary>
	''' <param name="pCourtID">Value to use to select rows to load</param>
	''' <returns>Number of rows loaded into this collection</returns>
	''' <remarks>Will also populate the links to the "Parent" Variables, if loaded</remarks>
	<IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblMasterFund", "CourtID")> _
	<Description("Load a collection based on the IX_CourtID_1 index on the CourtID column")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
		' Loads every fund of one court; the count returned is zero for a court with none.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
		Dim cmd As DbCommand = _DB.GetCommand(strSQL)
		cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))

		LoadByCourtID = Load(cmd)
		cmd.Dispose()
	End Function


	#End Region

	#Region "Indexed Base GetBy Methods"

	''' <summary>
	'''  Get single item from collection based on the Primary Key (MasterFundID)
	''' </summary>
	''' <returns>cMasterFund object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the PK_tblMasterFund index on the MasterFundID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByMasterFundID(ByVal pMasterFundID As Integer) As cMasterFund
		' Searches only rows already in this collection and runs no query. Without a prior
		' LoadBy call, Nothing comes back.
		Return GetItemByFieldValue("MasterFundID", pMasterFundID)
	End Function

	''' <summary>
	'''  Get single item from collection based on IX_tblMasterFund_FundNumber (FundNumber)
	''' </summary>
	''' <returns>cMasterFund object if found, otherwise Nothing</returns>
	<Description("Get an object in this collection based on the IX_tblMasterFund_FundNumber index on the FundNumber column")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByFundNumber(ByVal pFundNumber As String) As cMasterFund
		' Looks only at loaded rows, like GetByMasterFundID. It returns a single item, so use
		' LoadByFundNumber and the count it returns when several rows may share a number.
		Return GetItemByFieldValue("FundNumber", pFundNumber)
	End Function

	#End Region

	#Region "Parent Only Variable Properties"

	''' <summary>
	''' Returns a Single cBank Item from tblBank (Check accounts to Bank Link) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <value>cBank DBClass Object</value>
	''' <remarks></remarks>
	<Description("Returns a Single cBank Item from tblBank (Check accounts to Bank Link) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblMasterFund", "BankID", "tblMasterFund", "BankID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Overridable Property ParentBank() As cBank
		Get
			' Only returns what a caller assigned. This class never loads the bank itself, so
			' it stays Nothing unless set from outside.
			Return _FKP_Bank
		End Get
		Set(value As cBank)
			_FKP_Bank = value
		End Set
	End Property
	#End Region

	#Region "IDisposable Pattern"
	''' <summary>
	''' Base disposal runs first, then the parent and context references are dropped so a
	''' disposed collection no longer holds them.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Bank = Nothing
		_GlobalClass = Nothing
	End Sub
	#End Region

End Class
