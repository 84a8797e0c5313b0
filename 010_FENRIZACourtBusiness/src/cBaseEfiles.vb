' Loads and searches collections of Efile records. Each LoadBy method builds a SELECT over the
' column list and table name that the base class supplies, adds a NOLOCK hint and a parameterized
' WHERE clause for one indexed column set, and passes the command to the inherited Load. The GetBy
' methods never touch the database: they scan only the items already in the collection and return
' the first match. The constructor keeps a database or global only when it differs from the shared
' instance. ParentParty holds a parent that a caller assigns, and Dispose releases it together
' with the per-instance global.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Text

<Serializable()> _
<FENRIZATableInfo("tblEfile", "Stores Efile information linked to case", FENRIZATableInfo.eClassType.IsBase, FENRIZATableInfo.eCollectionOrItem.IsCollection, SingleClassName:="cEfile", CollectionClassName:="cEfiles", HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False, IsSettingsClass:=False, IsAdminClass:=False)> _
<System.ComponentModel.Description("Collection of cEfile objects for tblEfile Table - Stores Efile information linked to case")> _
Public MustInherit Class cBaseEfiles
	Inherits FENRIZABaseClassCollection(Of cEfile)


#Region " GlobalsBase"
	''' <summary>
	''' Set only when the constructor receives a non-null global that is not GlobalsShared, so
	''' Nothing here means the collection works against the shared global.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The per-instance global wins whenever one was stored; otherwise the shared one is
			' returned, so this property never needs a null check by callers unless GlobalsShared
			' itself is Nothing.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			End If
			Return GlobalsShared
		End Get
	End Property
#End Region 'GlobalsBase

	''' <summary>
	''' Lets a caller bind the collection to a specific database and global instead of the shared
	''' ones.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Passing GlobalsShared or Nothing stores nothing, leaving _GlobalClass Nothing so
		' GlobalClass falls back to GlobalsShared; only a distinct global is kept.
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If


		' Follows the same rule for the database: _DB_ is assigned only for a non-null database
		' other than DataBaseShared, otherwise it stays as the base constructor left it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Runs after both fields are assigned, so anything Init reads from them already reflects
		' the constructor's choice.
		Init()
	End Sub

#Region " ForeignKeyPrents"
	''' <summary>
	''' Backing field for ParentParty; it is set only through that property's setter and cleared in
	''' Dispose.
	''' </summary>
	Protected _FKP_Party As cParty = Nothing
#End Region 'ForeignKeyPrents

	''' <summary>
	''' Leaves _GlobalClass and _DB_ untouched, so GlobalClass returns GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()

		Init()
	End Sub

#Region " InitForeignKeyParents"

#End Region 'InitForeignKeyParents

#Region " IndexBasedLoads"
	<IndexInfoItem("idx_tblEfile_CFNumber_AcceptDate", "", False, False, False, "tblEfile", "CrossRefNumber,AcceptedDate")> _
	<System.ComponentModel.Description("Load a collection based on the idx_tblEfile_CFNumber_AcceptDate index on the CrossRefNumber,AcceptedDate columns")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByCrossRefNumberAcceptedDate(pCrossRefNumber As String, pAcceptedDate As Date) As Integer

		' For this index the finished text reads SELECT, the field list, FROM, the table, then
		' WITH (NOLOCK) WHERE CrossRefNumber = @CrossRefNumber AND AcceptedDate = @AcceptedDate;
		' both values travel as parameters rather than being concatenated into the SQL.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		' NOLOCK is a SQL Server table hint that reads without shared locks, so rows from
		' uncommitted transactions can appear in the result.
		lSqlStmt.Append(" WITH (NOLOCK) WHERE CrossRefNumber = @CrossRefNumber AND AcceptedDate = @AcceptedDate")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@CrossRefNumber", pCrossRefNumber))
		lCmd.Parameters.Add(_DB.Param("@AcceptedDate", pAcceptedDate))
		' Whatever count Load returns is passed straight back to the caller, and the command is
		' disposed only after loading has finished.
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("IX_tblEfile_AcceptedDate", "", False, False, False, "tblEfile", "AcceptedDate")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblEfile_AcceptedDate index on the AcceptedDate column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByAcceptedDate(pAcceptedDate As Date) As Integer

		' Same query shape filtered on AcceptedDate alone; the match is an equality test, not a
		' date range.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE AcceptedDate = @AcceptedDate")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@AcceptedDate", pAcceptedDate))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("IX_tblEfile_CaseID", "", False, False, False, "tblEfile", "CaseID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblEfile_CaseID index on the CaseID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByCaseID(pCaseID As Integer) As Integer

		' Returns every Efile row whose CaseID equals the argument.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE CaseID = @CaseID")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("IX_tblEfile_RejectedDate", "", False, False, False, "tblEfile", "RejectedDate")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblEfile_RejectedDate index on the RejectedDate column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByRejectedDate(pRejectedDate As Date) As Integer

		' Same pattern on RejectedDate, using an equality match on the value passed.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE RejectedDate = @RejectedDate")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@RejectedDate", pRejectedDate))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("IX_tblEfile_SentBackDate", "", False, False, False, "tblEfile", "SentBackDate")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblEfile_SentBackDate index on the SentBackDate column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadBySentBackDate(pSentBackDate As Date) As Integer

		' Same pattern on SentBackDate, using an equality match on the value passed.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE SentBackDate = @SentBackDate")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@SentBackDate", pSentBackDate))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("IX_tblEfile_SubmissionDate", "", False, False, False, "tblEfile", "SubmissionDate")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblEfile_SubmissionDate index on the SubmissionDate column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadBySubmissionDate(pSubmissionDate As Date) As Integer

		' Same pattern on SubmissionDate, using an equality match on the value passed.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE SubmissionDate = @SubmissionDate")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@SubmissionDate", pSubmissionDate))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

	<IndexInfoItem("PK_tblEfile", "", True, True, True, "tblEfile", "EfileID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblEfile index on the EfileID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByEfileID(pEfileID As Integer) As Integer

		' EfileID is the primary key, so this query yields at most one row.
		Dim lSqlStmt As New StringBuilder("SELECT ")
		lSqlStmt.Append(GetCSVListofDBFields)
		lSqlStmt.Append(" FROM ")
		lSqlStmt.Append(GetTableName)
		lSqlStmt.Append(" WITH (NOLOCK) WHERE EfileID = @EfileID")

		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSqlStmt.ToString)
		lCmd.Parameters.Add(_DB.Param("@EfileID", pEfileID))
		Dim liRtn As Integer = Load(lCmd)
		lCmd.Dispose()

		Return liRtn
	End Function

#End Region 'IndexBasedLoads

#Region " IndexBasedGetBy"
	<System.ComponentModel.Description("Get an object in this collection based on the idx_tblEfile_CFNumber_AcceptDate index on the CrossRefNumber,AcceptedDate columns")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByCrossRefNumberAcceptedDate(pCrossRefNumber As String, pAcceptedDate As Date) As cEfile
		' Searches only items already loaded, in enumeration order, and returns Nothing when none
		' match; both CrossRefNumber and AcceptedDate must be equal.
		Return (From lItem In Me Where lItem.CrossRefNumber = pCrossRefNumber AndAlso lItem.AcceptedDate = pAcceptedDate).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblEfile_AcceptedDate index on the AcceptedDate column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByAcceptedDate(pAcceptedDate As Date) As cEfile
		' Several loaded items can share one AcceptedDate, but only the first one found is
		' returned.
		Return (From lItem In Me Where lItem.AcceptedDate = pAcceptedDate).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblEfile_CaseID index on the CaseID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByCaseID(pCaseID As Integer) As cEfile
		' A case can have many Efile items; this returns just the first loaded one for that
		' CaseID.
		Return (From lItem In Me Where lItem.CaseID = pCaseID).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblEfile_RejectedDate index on the RejectedDate column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByRejectedDate(pRejectedDate As Date) As cEfile
		' Returns the first loaded item with an equal RejectedDate, or Nothing.
		Return (From lItem In Me Where lItem.RejectedDate = pRejectedDate).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblEfile_SentBackDate index on the SentBackDate column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetBySentBackDate(pSentBackDate As Date) As cEfile
		' Returns the first loaded item with an equal SentBackDate, or Nothing.
		Return (From lItem In Me Where lItem.SentBackDate = pSentBackDate).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblEfile_SubmissionDate index on the SubmissionDate column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetBySubmissionDate(pSubmissionDate As Date) As cEfile
		' Returns the first loaded item with an equal SubmissionDate, or Nothing.
		Return (From lItem In Me Where lItem.SubmissionDate = pSubmissionDate).FirstOrDefault()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblEfile index on the EfileID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Overloads Function GetByEfileID(pEfileID As Integer) As cEfile
		' Because EfileID is the primary key, at most one loaded item can match.
		Return (From lItem In Me Where lItem.EfileID = pEfileID).FirstOrDefault()
	End Function

#End Region 'IndexBasedGetBy


#Region " Parents"

	''' <summary>
	''' Parent link from the Efile FilingPartyId column to a party, marked for cascade save and
	''' hidden from binding and property browsers.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblEfile", "FilingPartyId", "tblEfile", "PartyID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	Public Overridable Property ParentParty() As cParty
		Get
			' Returns only what a caller assigned; it stays Nothing until the setter runs and
			' again after Dispose.
			Return _FKP_Party
		End Get
		Set(ByVal value As cParty)
			_FKP_Party = value
		End Set
	End Property

#End Region 'Parents


#Region " IDisposable"

	''' <summary>
	''' The base disposal runs first, then both references are dropped so the collection no longer
	''' holds the parent party or per-instance global; after this, GlobalClass returns
	''' GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Party = Nothing
		_GlobalClass = Nothing

	End Sub

#End Region ' IDisposable
End Class
