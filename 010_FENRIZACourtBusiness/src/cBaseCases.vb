' Provides a database-backed collection of cCase items for tblCase, built from two families of
' lookups that work together. Each LoadBy function builds a parameterized SELECT, hands the
' command to the inherited Load, and returns Load's Integer result unchanged. The SELECT uses the
' class's own field list and table name, with a NOLOCK hint. The GetBy functions search only the
' items already held in the collection and never touch the database, so the usual order is to call
' a LoadBy and then a GetBy. The constructors keep a database and a cGlobal only when these differ
' from the shared instances, and the parent-object properties hold related lookup objects that
' Dispose clears.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region " cCase Objects "

''' <summary>
''' Loose Collection derived from cBaseCases, DO NOT put Custom Code in this Class.  Put all Custom Code in cCases
''' </summary>
''' <remarks>This is the Collection class, all your code should go into the cCases Class!</remarks>
''' <history>
   '''     Created by ClassWriterStudio
''' </history>
<Serializable(), FENRIZATableInfo("tblCase", "Stores main case information.  Primary table for the case.", FENRIZATableInfo.eClassType.CollectionClass, FENRIZATableInfo.eCollectionOrItem.IsACollectionClass, _
  ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCase", CollectionClassName:="cCases", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
  System.ComponentModel.Description("Collection of cCase objects for tblCase Table - Stores main case information.  Primary table for the case.")> _
Public MustInherit Class cBaseCases
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCase)

#Region " cBaseCases Constructors "

	''' <summary>
	''' Builds a collection bound to a given database and global object. The base constructor always
	''' receives pDB. The local copies, however, are kept only when they are neither Nothing nor the
	''' shared instances. Passing GlobalsShared, for example, leaves _GlobalClass as Nothing, so
	''' GlobalClass goes on resolving to the shared object through its fallback.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' IsNot is a reference identity test, not a value comparison. A cGlobal is stored only if
		' it is a different object from GlobalsShared, even when its contents are the same.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' Either condition failing leaves _DB_ unassigned by this constructor. A Nothing pDB, or
		' the shared database itself, produces no local copy.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs only after both field assignments above. Anything it reads from _GlobalClass
		' or _DB_ therefore already reflects the arguments; moving it before them would change
		' what it sees.
		Me.Init()
	End Sub

	''' <summary>
	''' VB calls the base's parameterless constructor implicitly here, and neither _GlobalClass nor
	''' _DB_ is assigned, so GlobalClass returns GlobalsShared. The GetBy functions only scan items
	''' in memory, so they work without any database.
	''' </summary>
	Public Sub New()
		'Init Constructor, used to init class without a database connection
		Me.Init()
	End Sub

#End Region

#Region " cBaseCases Index Based Load Methods "

	''' <summary>
	''' Loads the rows that equal all four values. The conditions are joined with AND, so a row must
	''' match every argument. CaseSecurity is typed Int16 here and in every other method in this
	''' file that filters on it, so callers holding an Integer must narrow it first.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_17_204228178__K1_K16_K15_K2_3_5_7_11_26", "", False, False, False, "tblCase", "CaseID,CaseStatus,CaseSecurity,CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_17_204228178__K1_K16_K15_K2_3_5_7_11_26 index on the CaseID,CaseStatus,CaseSecurity,CaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCaseStatusCaseSecurityCaseNumber(ByVal pCaseID As Integer, ByVal pCaseStatus As String, ByVal pCaseSecurity As Int16, ByVal pCaseNumber As String) As Integer
		' Only the column list and the table name are concatenated into the SQL text. The four
		' values travel as parameters, so quotes in pCaseStatus or pCaseNumber cannot change the
		' statement. NOLOCK lets the read proceed without shared locks, which means it can also
		' see rows from uncommitted transactions.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CaseStatus = @CaseStatus AND CaseSecurity = @CaseSecurity AND CaseNumber = @CaseNumber"
		' The command comes from the inherited _DB. Each parameter name added below must match an
		' @ name in sSql exactly, or SQL Server rejects the statement as using an undeclared
		' variable.
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))
		cmd.Parameters.Add(_DB.Param("@CaseSecurity", pCaseSecurity))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		' The result is assigned to the function name instead of being returned with Return. This
		' lets cmd.Dispose run after Load has finished reading, and the Integer that Load produced
		' is what the caller gets back.
		LoadByCaseIDCaseStatusCaseSecurityCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' The same pattern applied to CourtTypeID, CaseID, CaseSequenceNumber and UniformCaseNumber.
	''' Example: the arguments (3, 42, 7, U) produce the condition CourtTypeID = 3 AND CaseID = 42
	''' AND CaseSequenceNumber = 7 AND UniformCaseNumber = U on the server. All four values are
	''' bound as parameters, none spliced into the text.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_17_204228178__K26_K1_K30_K4_2", "", False, False, False, "tblCase", "CourtTypeID,CaseID,CaseSequenceNumber,UniformCaseNumber"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_17_204228178__K26_K1_K30_K4_2 index on the CourtTypeID,CaseID,CaseSequenceNumber,UniformCaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeIDCaseIDCaseSequenceNumberUniformCaseNumber(ByVal pCourtTypeID As Integer, ByVal pCaseID As Integer, ByVal pCaseSequenceNumber As Integer, ByVal pUniformCaseNumber As String) As Integer
		' The order of the AND conditions simply follows the parameter order. The server may
		' evaluate them in any order, so rearranging them in the text does not change which rows
		' match.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CourtTypeID = @CourtTypeID AND CaseID = @CaseID AND CaseSequenceNumber = @CaseSequenceNumber AND UniformCaseNumber = @UniformCaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseSequenceNumber", pCaseSequenceNumber))
		cmd.Parameters.Add(_DB.Param("@UniformCaseNumber", pUniformCaseNumber))

		LoadByCourtTypeIDCaseIDCaseSequenceNumberUniformCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A two-column filter. Unlike the method above, it does not constrain CourtTypeID or CaseID.
	''' If several rows share both the uniform case number and the sequence number, the query
	''' returns every one of them.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_17_204228178__K4_K30_1_2_38", "", False, False, False, "tblCase", "UniformCaseNumber,CaseSequenceNumber"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_17_204228178__K4_K30_1_2_38 index on the UniformCaseNumber,CaseSequenceNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByUniformCaseNumberCaseSequenceNumber(ByVal pUniformCaseNumber As String, ByVal pCaseSequenceNumber As Integer) As Integer
		' The same field list and table name are used as in every other LoadBy, so each query here
		' returns rows of the same shape. Only the WHERE clause differs between methods.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE UniformCaseNumber = @UniformCaseNumber AND CaseSequenceNumber = @CaseSequenceNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@UniformCaseNumber", pUniformCaseNumber))
		cmd.Parameters.Add(_DB.Param("@CaseSequenceNumber", pCaseSequenceNumber))

		LoadByUniformCaseNumberCaseSequenceNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by CaseID and CourtTypeID. Both parameters are Integer value types, so a caller
	''' passing Nothing actually sends 0. That matches rows whose column holds 0, never rows where
	''' it is NULL.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_23_58535342__K1_K25_3_15_16_26", "", False, False, False, "tblCase", "CaseID,CourtTypeID"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_23_58535342__K1_K25_3_15_16_26 index on the CaseID,CourtTypeID columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCourtTypeID(ByVal pCaseID As Integer, ByVal pCourtTypeID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CourtTypeID = @CourtTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

		LoadByCaseIDCourtTypeID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A five-way match that includes two Date columns. Date is a value type, so this method cannot
	''' ask for a NULL CaseCloseDate. A row whose close date is NULL makes the SQL equality unknown,
	''' and that row is skipped. Both dates compare including their time of day.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_23_58535342__K1_K4_K2_K11_K12_3_15_16_25_26", "", False, False, False, "tblCase", "CaseID,UniformCaseNumber,CaseNumber,CaseOpenDate,CaseCloseDate"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_23_58535342__K1_K4_K2_K11_K12_3_15_16_25_26 index on the CaseID,UniformCaseNumber,CaseNumber,CaseOpenDate,CaseCloseDate columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDUniformCaseNumberCaseNumberCaseOpenDateCaseCloseDate(ByVal pCaseID As Integer, ByVal pUniformCaseNumber As String, ByVal pCaseNumber As String, ByVal pCaseOpenDate As Date, ByVal pCaseCloseDate As Date) As Integer
		' SQL Server compares the date values as whole instants. An argument carrying only a day,
		' with a zero time part, matches only stored values that also sit at exactly that time.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND UniformCaseNumber = @UniformCaseNumber AND CaseNumber = @CaseNumber AND CaseOpenDate = @CaseOpenDate AND CaseCloseDate = @CaseCloseDate"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@UniformCaseNumber", pUniformCaseNumber))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))
		cmd.Parameters.Add(_DB.Param("@CaseOpenDate", pCaseOpenDate))
		cmd.Parameters.Add(_DB.Param("@CaseCloseDate", pCaseCloseDate))

		LoadByCaseIDUniformCaseNumberCaseNumberCaseOpenDateCaseCloseDate = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A seven-way exact match. The parameter order follows the attribute's column list,
	''' CaseOpenDate first, rather than the order of the other methods. Callers must therefore pass
	''' the date before CaseID, because positional arguments of the same type would silently swap.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCase_23_58535342__K11_K1_K16_K12_K25_K4_K2_3_15_26", "", False, False, False, "tblCase", "CaseOpenDate,CaseID,CaseStatus,CaseCloseDate,CourtTypeID,UniformCaseNumber,CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the _dta_index_tblCase_23_58535342__K11_K1_K16_K12_K25_K4_K2_3_15_26 index on the CaseOpenDate,CaseID,CaseStatus,CaseCloseDate,CourtTypeID,UniformCaseNumber,CaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseOpenDateCaseIDCaseStatusCaseCloseDateCourtTypeIDUniformCaseNumberCaseNumber(ByVal pCaseOpenDate As Date, ByVal pCaseID As Integer, ByVal pCaseStatus As String, ByVal pCaseCloseDate As Date, ByVal pCourtTypeID As Integer, ByVal pUniformCaseNumber As String, ByVal pCaseNumber As String) As Integer
		' Each of the seven @ names appears once in this text and once in the parameter list
		' below. Adding a condition means adding both, or the server refuses to run the command.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseOpenDate = @CaseOpenDate AND CaseID = @CaseID AND CaseStatus = @CaseStatus AND CaseCloseDate = @CaseCloseDate AND CourtTypeID = @CourtTypeID AND UniformCaseNumber = @UniformCaseNumber AND CaseNumber = @CaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseOpenDate", pCaseOpenDate))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))
		cmd.Parameters.Add(_DB.Param("@CaseCloseDate", pCaseCloseDate))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@UniformCaseNumber", pUniformCaseNumber))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		LoadByCaseOpenDateCaseIDCaseStatusCaseCloseDateCourtTypeIDUniformCaseNumberCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads the cases for one JudgeID that are in one CaseStatus. CaseStatus is a String compared
	''' with = on the server. Whether letter case or trailing spaces affect the match is decided by
	''' the column's collation, not by this code.
	''' </summary>
	<IndexInfoItem("IDX_CasesForJudgeByCaseStatus", "", False, False, False, "tblCase", "JudgeID,CaseStatus"), _
	  ComponentModel.Description("Load a collection based on the IDX_CasesForJudgeByCaseStatus index on the JudgeID,CaseStatus columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByJudgeIDCaseStatus(ByVal pJudgeID As Integer, ByVal pCaseStatus As String) As Integer
		' Compared with LoadByJudgeID, the extra CaseStatus condition narrows the result to one
		' status. Loading all of a judge's statuses needs that other method instead.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE JudgeID = @JudgeID AND CaseStatus = @CaseStatus"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))

		LoadByJudgeIDCaseStatus = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A single-column lookup on ArrestingCaseNumber. Nothing here enforces uniqueness, so several
	''' rows can share the value and the query returns all of them. What the collection keeps
	''' afterwards is decided by Load.
	''' </summary>
	<IndexInfoItem("IX_tblCase_ArrestingCaseNumber", "", False, False, False, "tblCase", "ArrestingCaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_ArrestingCaseNumber index on the ArrestingCaseNumber column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByArrestingCaseNumber(ByVal pArrestingCaseNumber As String) As Integer
		' If the parameter reaches the server as NULL, ArrestingCaseNumber = NULL is never true.
		' Rows with no arresting case number cannot be loaded through this method.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE ArrestingCaseNumber = @ArrestingCaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@ArrestingCaseNumber", pArrestingCaseNumber))

		LoadByArrestingCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case tied to one ArrestLocationID. Because the parameter is an Integer, an unset
	''' location cannot be expressed as NULL. A value of 0 matches only rows that literally store 0.
	''' </summary>
	<IndexInfoItem("IX_tblCase_ArrestLocationID", "", False, False, False, "tblCase", "ArrestLocationID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_ArrestLocationID index on the ArrestLocationID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByArrestLocationID(ByVal pArrestLocationID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE ArrestLocationID = @ArrestLocationID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@ArrestLocationID", pArrestLocationID))

		LoadByArrestLocationID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by BookingNumber, a String compared exactly under the column's collation. The query
	''' can return many rows if the value repeats across cases.
	''' </summary>
	<IndexInfoItem("IX_tblCase_BookingNumber", "", False, False, False, "tblCase", "BookingNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_BookingNumber index on the BookingNumber column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByBookingNumber(ByVal pBookingNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE BookingNumber = @BookingNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@BookingNumber", pBookingNumber))

		LoadByBookingNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A three-way match on CaseID, CaseNumber and CourtTypeID. It is a stricter form of
	''' LoadByCaseIDCaseNumber, which skips the court type. Extra conditions can only remove rows
	''' from that method's result, never add them.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CaseID_CaseNumber_CourtTypeID", "", False, False, False, "tblCase", "CaseID,CaseNumber,CourtTypeID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CaseID_CaseNumber_CourtTypeID index on the CaseID,CaseNumber,CourtTypeID columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCaseNumberCourtTypeID(ByVal pCaseID As Integer, ByVal pCaseNumber As String, ByVal pCourtTypeID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CaseNumber = @CaseNumber AND CourtTypeID = @CourtTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

		LoadByCaseIDCaseNumberCourtTypeID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case with the given CaseNumber. If the same number is used under different court
	''' types, all of those rows come back. Narrow the result with CourtTypeID through
	''' LoadByCaseIDCaseNumberCourtTypeID when that matters.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CaseNumber", "", False, False, False, "tblCase", "CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CaseNumber index on the CaseNumber column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseNumber(ByVal pCaseNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseNumber = @CaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		LoadByCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Matches on the open year and sequence number together. Example: the year Y with sequence 15
	''' loads only rows whose CaseOpenYear is Y and whose CaseSequenceNumber is 15. Sequence 15 in
	''' any other year is excluded.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CaseOpenYear_CaseSequenceNumber", "", False, False, False, "tblCase", "CaseOpenYear,CaseSequenceNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CaseOpenYear_CaseSequenceNumber index on the CaseOpenYear,CaseSequenceNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseOpenYearCaseSequenceNumber(ByVal pCaseOpenYear As Integer, ByVal pCaseSequenceNumber As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseOpenYear = @CaseOpenYear AND CaseSequenceNumber = @CaseSequenceNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseOpenYear", pCaseOpenYear))
		cmd.Parameters.Add(_DB.Param("@CaseSequenceNumber", pCaseSequenceNumber))

		LoadByCaseOpenYearCaseSequenceNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A five-integer match covering year, court type, case type, case and first defendant. Every
	''' argument is an Integer, so an argument left at its default sends 0 and matches only rows
	''' storing 0.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CaseOpenYear_CourtTypeID_CaseTypeID_CaseID_FirstDefendantID", "", False, False, False, "tblCase", "CaseOpenYear,CourtTypeID,CaseTypeID,CaseID,FirstDefendantID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CaseOpenYear_CourtTypeID_CaseTypeID_CaseID_FirstDefendantID index on the CaseOpenYear,CourtTypeID,CaseTypeID,CaseID,FirstDefendantID columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseOpenYearCourtTypeIDCaseTypeIDCaseIDFirstDefendantID(ByVal pCaseOpenYear As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCaseID As Integer, ByVal pFirstDefendantID As Integer) As Integer
		' Five parameters are added below in the same order as the conditions here. The names, not
		' the positions, tie them together, so reordering the Add calls alone changes nothing.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseOpenYear = @CaseOpenYear AND CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID AND CaseID = @CaseID AND FirstDefendantID = @FirstDefendantID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseOpenYear", pCaseOpenYear))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@FirstDefendantID", pFirstDefendantID))

		LoadByCaseOpenYearCourtTypeIDCaseTypeIDCaseIDFirstDefendantID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case at one CaseSecurity level, passed as Int16. A broad filter like this can
	''' return a large share of the table, because Load receives every matching row.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CaseSecurity", "", False, False, False, "tblCase", "CaseSecurity"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CaseSecurity index on the CaseSecurity column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseSecurity(ByVal pCaseSecurity As Int16) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseSecurity = @CaseSecurity"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseSecurity", pCaseSecurity))

		LoadByCaseSecurity = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case for one CourtTypeID. This is one of the broadest filters in this file, so
	''' the result size grows with the whole court type rather than with one case.
	''' </summary>
	<IndexInfoItem("IX_tblCase_CourtTypeID", "", False, False, False, "tblCase", "CourtTypeID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_CourtTypeID index on the CourtTypeID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CourtTypeID = @CourtTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

		LoadByCourtTypeID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case whose DefendantAttorneyID equals the argument. Like the other single-column
	''' Integer filters, it cannot select rows where the column is NULL.
	''' </summary>
	<IndexInfoItem("IX_tblCase_DefendantAttorneyID", "", False, False, False, "tblCase", "DefendantAttorneyID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_DefendantAttorneyID index on the DefendantAttorneyID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDefendantAttorneyID(ByVal pDefendantAttorneyID As Integer) As Integer
		' Only DefendantAttorneyID is constrained. Case status and security are not checked, so
		' closed or restricted cases come back as well if they match.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE DefendantAttorneyID = @DefendantAttorneyID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@DefendantAttorneyID", pDefendantAttorneyID))

		LoadByDefendantAttorneyID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A five-way match over division, court type, case type, county branch and open date. The Date
	''' condition makes this an exact-instant match, so a day-only argument matches only rows stored
	''' at the same time of day.
	''' </summary>
	<IndexInfoItem("IX_tblCase_DivisionID_CourtTypeID", "", False, False, False, "tblCase", "DivisionID,CourtTypeID,CaseTypeID,CountyBranchID,CaseOpenDate"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_DivisionID_CourtTypeID index on the DivisionID,CourtTypeID,CaseTypeID,CountyBranchID,CaseOpenDate columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDivisionIDCourtTypeIDCaseTypeIDCountyBranchIDCaseOpenDate(ByVal pDivisionID As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCountyBranchID As Integer, ByVal pCaseOpenDate As Date) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE DivisionID = @DivisionID AND CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID AND CountyBranchID = @CountyBranchID AND CaseOpenDate = @CaseOpenDate"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@DivisionID", pDivisionID))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@CountyBranchID", pCountyBranchID))
		cmd.Parameters.Add(_DB.Param("@CaseOpenDate", pCaseOpenDate))

		LoadByDivisionIDCourtTypeIDCaseTypeIDCountyBranchIDCaseOpenDate = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case whose FirstDefendantID matches. Only the first-defendant column is checked;
	''' the query here does not look at any other defendant link.
	''' </summary>
	<IndexInfoItem("IX_tblCase_FirstDefendantID", "", False, False, False, "tblCase", "FirstDefendantID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_FirstDefendantID index on the FirstDefendantID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByFirstDefendantID(ByVal pFirstDefendantID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE FirstDefendantID = @FirstDefendantID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@FirstDefendantID", pFirstDefendantID))

		LoadByFirstDefendantID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' The single-column filter above with three extra Integer conditions added. Example: the
	''' arguments (5, 3, 2, 42) keep only rows with FirstDefendantID 5, CourtTypeID 3, CaseTypeID 2
	''' and CaseID 42.
	''' </summary>
	<IndexInfoItem("IX_tblCase_FirstDefendantID_CourtTypeID_CaseTypeID_CaseID", "", False, False, False, "tblCase", "FirstDefendantID,CourtTypeID,CaseTypeID,CaseID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_FirstDefendantID_CourtTypeID_CaseTypeID_CaseID index on the FirstDefendantID,CourtTypeID,CaseTypeID,CaseID columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByFirstDefendantIDCourtTypeIDCaseTypeIDCaseID(ByVal pFirstDefendantID As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCaseID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE FirstDefendantID = @FirstDefendantID AND CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID AND CaseID = @CaseID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@FirstDefendantID", pFirstDefendantID))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

		LoadByFirstDefendantIDCourtTypeIDCaseTypeIDCaseID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case whose FirstPlaintiffID matches. It mirrors LoadByFirstDefendantID but
	''' checks the plaintiff column.
	''' </summary>
	<IndexInfoItem("IX_tblCase_FirstPlaintiffID", "", False, False, False, "tblCase", "FirstPlaintiffID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_FirstPlaintiffID index on the FirstPlaintiffID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByFirstPlaintiffID(ByVal pFirstPlaintiffID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE FirstPlaintiffID = @FirstPlaintiffID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@FirstPlaintiffID", pFirstPlaintiffID))

		LoadByFirstPlaintiffID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by an exact ForeclosureSaleDate. Date is a value type and is compared including its
	''' time part, so collecting every sale on one day needs range logic that this method does not
	''' offer.
	''' </summary>
	<IndexInfoItem("IX_tblCase_ForeclosureSaleDate_incl_CaseNumber_JudgementAmount_TitleIssueDate", "", False, False, False, "tblCase", "ForeclosureSaleDate"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_ForeclosureSaleDate_incl_CaseNumber_JudgementAmount_TitleIssueDate index on the ForeclosureSaleDate column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByForeclosureSaleDate(ByVal pForeclosureSaleDate As Date) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE ForeclosureSaleDate = @ForeclosureSaleDate"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@ForeclosureSaleDate", pForeclosureSaleDate))

		LoadByForeclosureSaleDate = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case for one JudgeID, whatever its status. LoadByJudgeIDCaseStatus is the
	''' narrower form that adds a status filter.
	''' </summary>
	<IndexInfoItem("IX_tblCase_JudgeID", "", False, False, False, "tblCase", "JudgeID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_JudgeID index on the JudgeID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByJudgeID(ByVal pJudgeID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE JudgeID = @JudgeID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))

		LoadByJudgeID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads every case whose PlaintiffAttorneyID matches. It mirrors LoadByDefendantAttorneyID for
	''' the other side of the case.
	''' </summary>
	<IndexInfoItem("IX_tblCase_PlaintiffAttorneyID", "", False, False, False, "tblCase", "PlaintiffAttorneyID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_PlaintiffAttorneyID index on the PlaintiffAttorneyID column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPlaintiffAttorneyID(ByVal pPlaintiffAttorneyID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE PlaintiffAttorneyID = @PlaintiffAttorneyID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@PlaintiffAttorneyID", pPlaintiffAttorneyID))

		LoadByPlaintiffAttorneyID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by SAOCaseNumber, a String matched exactly under the column's collation. Multiple rows
	''' may be returned if the value repeats.
	''' </summary>
	<IndexInfoItem("IX_tblCase_SAOCaseNumber", "", False, False, False, "tblCase", "SAOCaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_SAOCaseNumber index on the SAOCaseNumber column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySAOCaseNumber(ByVal pSAOCaseNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE SAOCaseNumber = @SAOCaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@SAOCaseNumber", pSAOCaseNumber))

		LoadBySAOCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by UniformCaseNumber alone. It can return several rows that differ only in
	''' CaseSequenceNumber; LoadByUniformCaseNumberCaseSequenceNumber picks out one sequence.
	''' </summary>
	<IndexInfoItem("IX_tblCase_UniformCaseNumber", "", False, False, False, "tblCase", "UniformCaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_UniformCaseNumber index on the UniformCaseNumber column"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByUniformCaseNumber(ByVal pUniformCaseNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE UniformCaseNumber = @UniformCaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@UniformCaseNumber", pUniformCaseNumber))

		LoadByUniformCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A six-way match mixing Integer, Int16 and String parameters. The pCaseSecurity argument must
	''' already be Int16, and pCaseStatus and pCaseNumber compare as strings on the server.
	''' </summary>
	<IndexInfoItem("IX_tblCase_Web", "", False, False, False, "tblCase", "CourtTypeID,CaseSecurity,CaseTypeID,CaseStatus,CaseID,CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_Web index on the CourtTypeID,CaseSecurity,CaseTypeID,CaseStatus,CaseID,CaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeIDCaseSecurityCaseTypeIDCaseStatusCaseIDCaseNumber(ByVal pCourtTypeID As Integer, ByVal pCaseSecurity As Int16, ByVal pCaseTypeID As Integer, ByVal pCaseStatus As String, ByVal pCaseID As Integer, ByVal pCaseNumber As String) As Integer
		' A row is returned only if all six equalities hold. If any one value is off, for example
		' a CaseStatus that differs only in spelling, the row is excluded.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CourtTypeID = @CourtTypeID AND CaseSecurity = @CaseSecurity AND CaseTypeID = @CaseTypeID AND CaseStatus = @CaseStatus AND CaseID = @CaseID AND CaseNumber = @CaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseSecurity", pCaseSecurity))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		LoadByCourtTypeIDCaseSecurityCaseTypeIDCaseStatusCaseIDCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A three-integer match on CaseID, CaseTypeID and CourtTypeID. Compared with
	''' LoadByCaseIDCourtTypeID, the added case type can only narrow the result.
	''' </summary>
	<IndexInfoItem("IX_tblCase_Web_1", "", False, False, False, "tblCase", "CaseID,CaseTypeID,CourtTypeID"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_Web_1 index on the CaseID,CaseTypeID,CourtTypeID columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCaseTypeIDCourtTypeID(ByVal pCaseID As Integer, ByVal pCaseTypeID As Integer, ByVal pCourtTypeID As Integer) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CaseTypeID = @CaseTypeID AND CourtTypeID = @CourtTypeID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

		LoadByCaseIDCaseTypeIDCourtTypeID = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A five-way match that starts with status and security, followed by court type, case and case
	''' number. It has the same conditions as the six-way method above except for CaseTypeID.
	''' </summary>
	<IndexInfoItem("IX_tblCase_Web_2", "", False, False, False, "tblCase", "CaseStatus,CaseSecurity,CourtTypeID,CaseID,CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_Web_2 index on the CaseStatus,CaseSecurity,CourtTypeID,CaseID,CaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseStatusCaseSecurityCourtTypeIDCaseIDCaseNumber(ByVal pCaseStatus As String, ByVal pCaseSecurity As Int16, ByVal pCourtTypeID As Integer, ByVal pCaseID As Integer, ByVal pCaseNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseStatus = @CaseStatus AND CaseSecurity = @CaseSecurity AND CourtTypeID = @CourtTypeID AND CaseID = @CaseID AND CaseNumber = @CaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))
		cmd.Parameters.Add(_DB.Param("@CaseSecurity", pCaseSecurity))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		LoadByCaseStatusCaseSecurityCourtTypeIDCaseIDCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A four-way match on CaseID, CaseSecurity, CourtTypeID and CaseStatus. It leaves out
	''' CaseNumber, unlike the two similar methods before it.
	''' </summary>
	<IndexInfoItem("IX_tblCase_Web_CaseHistory", "", False, False, False, "tblCase", "CaseID,CaseSecurity,CourtTypeID,CaseStatus"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_Web_CaseHistory index on the CaseID,CaseSecurity,CourtTypeID,CaseStatus columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCaseSecurityCourtTypeIDCaseStatus(ByVal pCaseID As Integer, ByVal pCaseSecurity As Int16, ByVal pCourtTypeID As Integer, ByVal pCaseStatus As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CaseSecurity = @CaseSecurity AND CourtTypeID = @CourtTypeID AND CaseStatus = @CaseStatus"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseSecurity", pCaseSecurity))
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseStatus", pCaseStatus))

		LoadByCaseIDCaseSecurityCourtTypeIDCaseStatus = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' A two-column match on CaseID and CaseNumber. The Integer CaseID and the String CaseNumber
	''' must both equal the stored values.
	''' </summary>
	<IndexInfoItem("IX_tblCase_Web_CaseID_CaseNumber", "", False, False, False, "tblCase", "CaseID,CaseNumber"), _
	  ComponentModel.Description("Load a collection based on the IX_tblCase_Web_CaseID_CaseNumber index on the CaseID,CaseNumber columns"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCaseNumber(ByVal pCaseID As Integer, ByVal pCaseNumber As String) As Integer
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID AND CaseNumber = @CaseNumber"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CaseNumber", pCaseNumber))

		LoadByCaseIDCaseNumber = Load(cmd)
		cmd.Dispose()
	End Function

	''' <summary>
	''' Loads by CaseID alone. The attribute describes CaseID as the primary key; if that holds, at
	''' most one row comes back, and an unknown ID returns none.
	''' </summary>
	<IndexInfoItem("PK_tblCase", "", True, True, True, "tblCase", "CaseID"), _
	  ComponentModel.Description("Load a collection based on the PK_tblCase index on the CaseID column (PRIMARY KEY)"), _
	  ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
		' This is the shortest query in this file. Every other LoadBy that includes CaseID adds
		' conditions to this one, so those methods can only return a subset of its result.
		Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseID = @CaseID"
		Dim cmd As DbCommand = _DB.GetCommand(sSql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

		' As in every LoadBy, the Integer comes straight from Load, and cmd is disposed before the
		' value reaches the caller.
		LoadByCaseID = Load(cmd)
		cmd.Dispose()
	End Function

#End Region

#Region " cBaseCases Index Based GetBy Methods "

	''' <summary>
	''' The in-memory counterpart of the matching LoadBy. A LINQ query scans the items already in
	''' this collection and returns the first one whose four properties equal the arguments, or
	''' Nothing when none does. No database call is made, so a matching row that was never loaded is
	''' not found.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_17_204228178__K1_K16_K15_K2_3_5_7_11_26 index on the CaseID,CaseStatus,CaseSecurity,CaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCaseStatusCaseSecurityCaseNumber(ByVal pCaseID As Integer, ByVal pCaseStatus As String, ByVal pCaseSecurity As Int16, ByVal pCaseNumber As String) As cCase
		' FirstOrDefault stops at the first match in enumeration order and ignores any later
		' matches. The scan is linear, so each call costs time in proportion to the collection
		' size.
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CaseStatus = pCaseStatus AndAlso iList.CaseSecurity = pCaseSecurity AndAlso iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item whose CourtTypeID, CaseID, CaseSequenceNumber and
	''' UniformCaseNumber all equal the arguments. On an empty collection it returns Nothing without
	''' error.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_17_204228178__K26_K1_K30_K4_2 index on the CourtTypeID,CaseID,CaseSequenceNumber,UniformCaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeIDCaseIDCaseSequenceNumberUniformCaseNumber(ByVal pCourtTypeID As Integer, ByVal pCaseID As Integer, ByVal pCaseSequenceNumber As Integer, ByVal pUniformCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseID = pCaseID AndAlso iList.CaseSequenceNumber = pCaseSequenceNumber AndAlso iList.UniformCaseNumber = pUniformCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Searches the loaded items on UniformCaseNumber and CaseSequenceNumber only. Items from
	''' different court types that share both values are indistinguishable here; the first one
	''' enumerated wins.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_17_204228178__K4_K30_1_2_38 index on the UniformCaseNumber,CaseSequenceNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByUniformCaseNumberCaseSequenceNumber(ByVal pUniformCaseNumber As String, ByVal pCaseSequenceNumber As Integer) As cCase
		Return (From iList As cCase In Me Where iList.UniformCaseNumber = pUniformCaseNumber AndAlso iList.CaseSequenceNumber = pCaseSequenceNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Matches loaded items on CaseID and CourtTypeID. Callers should test the result for Nothing
	''' before using it, because a miss is not reported any other way.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_23_58535342__K1_K25_3_15_16_26 index on the CaseID,CourtTypeID columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCourtTypeID(ByVal pCaseID As Integer, ByVal pCourtTypeID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CourtTypeID = pCourtTypeID).FirstOrDefault
	End Function

	''' <summary>
	''' The Date comparisons in this query use VB Date equality, which compares exact instants. Two
	''' values on the same day but at different times do not match.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_23_58535342__K1_K4_K2_K11_K12_3_15_16_25_26 index on the CaseID,UniformCaseNumber,CaseNumber,CaseOpenDate,CaseCloseDate columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDUniformCaseNumberCaseNumberCaseOpenDateCaseCloseDate(ByVal pCaseID As Integer, ByVal pUniformCaseNumber As String, ByVal pCaseNumber As String, ByVal pCaseOpenDate As Date, ByVal pCaseCloseDate As Date) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.UniformCaseNumber = pUniformCaseNumber AndAlso iList.CaseNumber = pCaseNumber AndAlso iList.CaseOpenDate = pCaseOpenDate AndAlso iList.CaseCloseDate = pCaseCloseDate).FirstOrDefault
	End Function

	''' <summary>
	''' A seven-way in-memory match whose argument order follows the LoadBy of the same name. A Date
	''' and its time, a status string and five other values must all agree.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCase_23_58535342__K11_K1_K16_K12_K25_K4_K2_3_15_26 index on the CaseOpenDate,CaseID,CaseStatus,CaseCloseDate,CourtTypeID,UniformCaseNumber,CaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseOpenDateCaseIDCaseStatusCaseCloseDateCourtTypeIDUniformCaseNumberCaseNumber(ByVal pCaseOpenDate As Date, ByVal pCaseID As Integer, ByVal pCaseStatus As String, ByVal pCaseCloseDate As Date, ByVal pCourtTypeID As Integer, ByVal pUniformCaseNumber As String, ByVal pCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CaseOpenDate = pCaseOpenDate AndAlso iList.CaseID = pCaseID AndAlso iList.CaseStatus = pCaseStatus AndAlso iList.CaseCloseDate = pCaseCloseDate AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.UniformCaseNumber = pUniformCaseNumber AndAlso iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Returns one loaded item for a JudgeID and CaseStatus pair. Example: if the items in order
	''' have JudgeID 7, 9 and 7, all with the same status, asking for 7 returns the first item and
	''' asking for 8 returns Nothing.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IDX_CasesForJudgeByCaseStatus index on the JudgeID,CaseStatus columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByJudgeIDCaseStatus(ByVal pJudgeID As Integer, ByVal pCaseStatus As String) As cCase
		Return (From iList As cCase In Me Where iList.JudgeID = pJudgeID AndAlso iList.CaseStatus = pCaseStatus).FirstOrDefault
	End Function

	''' <summary>
	''' Single-property search on ArrestingCaseNumber using VB string equality. If several loaded
	''' cases share the number, only the first is returned.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_ArrestingCaseNumber index on the ArrestingCaseNumber column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByArrestingCaseNumber(ByVal pArrestingCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.ArrestingCaseNumber = pArrestingCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded case at the given ArrestLocationID. The others at the same location
	''' stay in the collection but are not reported.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_ArrestLocationID index on the ArrestLocationID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByArrestLocationID(ByVal pArrestLocationID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.ArrestLocationID = pArrestLocationID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded case with the given BookingNumber, or Nothing if no loaded item has
	''' that value.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_BookingNumber index on the BookingNumber column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByBookingNumber(ByVal pBookingNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.BookingNumber = pBookingNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Matches CaseID, CaseNumber and CourtTypeID against items in memory. Only items that an
	''' earlier LoadBy or other addition put in the collection are considered.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CaseID_CaseNumber_CourtTypeID index on the CaseID,CaseNumber,CourtTypeID columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCaseNumberCourtTypeID(ByVal pCaseID As Integer, ByVal pCaseNumber As String, ByVal pCourtTypeID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CaseNumber = pCaseNumber AndAlso iList.CourtTypeID = pCourtTypeID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item with this CaseNumber. When numbers repeat across court types,
	''' the one returned depends only on the order in the collection.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CaseNumber index on the CaseNumber column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseNumber(ByVal pCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Matches CaseOpenYear and CaseSequenceNumber together. For example, with items holding
	''' sequence 15 in two different years, the year argument decides which one is found.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CaseOpenYear_CaseSequenceNumber index on the CaseOpenYear,CaseSequenceNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseOpenYearCaseSequenceNumber(ByVal pCaseOpenYear As Integer, ByVal pCaseSequenceNumber As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseOpenYear = pCaseOpenYear AndAlso iList.CaseSequenceNumber = pCaseSequenceNumber).FirstOrDefault
	End Function

	''' <summary>
	''' A five-integer in-memory match. Every comparison is a plain Integer equality, so there is no
	''' special handling of 0 or other values.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CaseOpenYear_CourtTypeID_CaseTypeID_CaseID_FirstDefendantID index on the CaseOpenYear,CourtTypeID,CaseTypeID,CaseID,FirstDefendantID columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseOpenYearCourtTypeIDCaseTypeIDCaseIDFirstDefendantID(ByVal pCaseOpenYear As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCaseID As Integer, ByVal pFirstDefendantID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseOpenYear = pCaseOpenYear AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseTypeID = pCaseTypeID AndAlso iList.CaseID = pCaseID AndAlso iList.FirstDefendantID = pFirstDefendantID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item at this CaseSecurity level. Because many cases usually share a
	''' level, this picks an arbitrary representative in collection order.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CaseSecurity index on the CaseSecurity column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseSecurity(ByVal pCaseSecurity As Int16) As cCase
		Return (From iList As cCase In Me Where iList.CaseSecurity = pCaseSecurity).FirstOrDefault
	End Function

	''' <summary>
	''' Returns only the first loaded item with the CourtTypeID, even though many may share it.
	''' Callers needing all of them must iterate the collection themselves.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_CourtTypeID index on the CourtTypeID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CourtTypeID = pCourtTypeID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item with the given DefendantAttorneyID, or Nothing.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_DefendantAttorneyID index on the DefendantAttorneyID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByDefendantAttorneyID(ByVal pDefendantAttorneyID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.DefendantAttorneyID = pDefendantAttorneyID).FirstOrDefault
	End Function

	''' <summary>
	''' A five-way match including an exact Date instant for CaseOpenDate. It mirrors the query of
	''' LoadByDivisionIDCourtTypeIDCaseTypeIDCountyBranchIDCaseOpenDate.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_DivisionID_CourtTypeID index on the DivisionID,CourtTypeID,CaseTypeID,CountyBranchID,CaseOpenDate columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByDivisionIDCourtTypeIDCaseTypeIDCountyBranchIDCaseOpenDate(ByVal pDivisionID As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCountyBranchID As Integer, ByVal pCaseOpenDate As Date) As cCase
		Return (From iList As cCase In Me Where iList.DivisionID = pDivisionID AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseTypeID = pCaseTypeID AndAlso iList.CountyBranchID = pCountyBranchID AndAlso iList.CaseOpenDate = pCaseOpenDate).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded case whose FirstDefendantID matches.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_FirstDefendantID index on the FirstDefendantID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByFirstDefendantID(ByVal pFirstDefendantID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.FirstDefendantID = pFirstDefendantID).FirstOrDefault
	End Function

	''' <summary>
	''' Narrows the FirstDefendantID search with court type, case type and case. Every condition is
	''' joined with AndAlso, so the scan stops evaluating an item as soon as one comparison fails.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_FirstDefendantID_CourtTypeID_CaseTypeID_CaseID index on the FirstDefendantID,CourtTypeID,CaseTypeID,CaseID columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByFirstDefendantIDCourtTypeIDCaseTypeIDCaseID(ByVal pFirstDefendantID As Integer, ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCaseID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.FirstDefendantID = pFirstDefendantID AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseTypeID = pCaseTypeID AndAlso iList.CaseID = pCaseID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded case whose FirstPlaintiffID matches, or Nothing.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_FirstPlaintiffID index on the FirstPlaintiffID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByFirstPlaintiffID(ByVal pFirstPlaintiffID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.FirstPlaintiffID = pFirstPlaintiffID).FirstOrDefault
	End Function

	''' <summary>
	''' Matches ForeclosureSaleDate by exact Date equality. Items on the same day at a different
	''' time are not returned.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_ForeclosureSaleDate_incl_CaseNumber_JudgementAmount_TitleIssueDate index on the ForeclosureSaleDate column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByForeclosureSaleDate(ByVal pForeclosureSaleDate As Date) As cCase
		Return (From iList As cCase In Me Where iList.ForeclosureSaleDate = pForeclosureSaleDate).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item for the judge, regardless of its status, unlike
	''' GetByJudgeIDCaseStatus.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_JudgeID index on the JudgeID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByJudgeID(ByVal pJudgeID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.JudgeID = pJudgeID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item whose PlaintiffAttorneyID matches.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_PlaintiffAttorneyID index on the PlaintiffAttorneyID column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPlaintiffAttorneyID(ByVal pPlaintiffAttorneyID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.PlaintiffAttorneyID = pPlaintiffAttorneyID).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item with the SAOCaseNumber. In memory the comparison follows VB
	''' string equality, which may differ from the server's collation used by LoadBySAOCaseNumber.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_SAOCaseNumber index on the SAOCaseNumber column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySAOCaseNumber(ByVal pSAOCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.SAOCaseNumber = pSAOCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Returns the first loaded item with the UniformCaseNumber. A collection loaded by the same
	''' number may hold several sequence numbers, and only the first is returned.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_UniformCaseNumber index on the UniformCaseNumber column"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByUniformCaseNumber(ByVal pUniformCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.UniformCaseNumber = pUniformCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' A six-way in-memory match. The Int16 argument is compared with the item's CaseSecurity, and
	''' the two strings are compared with the item's status and case number.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_Web index on the CourtTypeID,CaseSecurity,CaseTypeID,CaseStatus,CaseID,CaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeIDCaseSecurityCaseTypeIDCaseStatusCaseIDCaseNumber(ByVal pCourtTypeID As Integer, ByVal pCaseSecurity As Int16, ByVal pCaseTypeID As Integer, ByVal pCaseStatus As String, ByVal pCaseID As Integer, ByVal pCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseSecurity = pCaseSecurity AndAlso iList.CaseTypeID = pCaseTypeID AndAlso iList.CaseStatus = pCaseStatus AndAlso iList.CaseID = pCaseID AndAlso iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Matches CaseID, CaseTypeID and CourtTypeID in memory.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_Web_1 index on the CaseID,CaseTypeID,CourtTypeID columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCaseTypeIDCourtTypeID(ByVal pCaseID As Integer, ByVal pCaseTypeID As Integer, ByVal pCourtTypeID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CaseTypeID = pCaseTypeID AndAlso iList.CourtTypeID = pCourtTypeID).FirstOrDefault
	End Function

	''' <summary>
	''' A five-way in-memory match, led by status and security.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_Web_2 index on the CaseStatus,CaseSecurity,CourtTypeID,CaseID,CaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseStatusCaseSecurityCourtTypeIDCaseIDCaseNumber(ByVal pCaseStatus As String, ByVal pCaseSecurity As Int16, ByVal pCourtTypeID As Integer, ByVal pCaseID As Integer, ByVal pCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CaseStatus = pCaseStatus AndAlso iList.CaseSecurity = pCaseSecurity AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseID = pCaseID AndAlso iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Matches CaseID, CaseSecurity, CourtTypeID and CaseStatus in memory. It is the counterpart of
	''' LoadByCaseIDCaseSecurityCourtTypeIDCaseStatus.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_Web_CaseHistory index on the CaseID,CaseSecurity,CourtTypeID,CaseStatus columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCaseSecurityCourtTypeIDCaseStatus(ByVal pCaseID As Integer, ByVal pCaseSecurity As Int16, ByVal pCourtTypeID As Integer, ByVal pCaseStatus As String) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CaseSecurity = pCaseSecurity AndAlso iList.CourtTypeID = pCourtTypeID AndAlso iList.CaseStatus = pCaseStatus).FirstOrDefault
	End Function

	''' <summary>
	''' Matches CaseID and CaseNumber in memory.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCase_Web_CaseID_CaseNumber index on the CaseID,CaseNumber columns"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCaseNumber(ByVal pCaseID As Integer, ByVal pCaseNumber As String) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID AndAlso iList.CaseNumber = pCaseNumber).FirstOrDefault
	End Function

	''' <summary>
	''' Finds a loaded item by CaseID alone. If the collection was filled by a broad LoadBy, this is
	''' the usual way to pick one case out of it, and it costs a linear scan rather than a query.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the PK_tblCase index on the CaseID column (PRIMARY KEY)"), _
		ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCase
		Return (From iList As cCase In Me Where iList.CaseID = pCaseID).FirstOrDefault
	End Function

#End Region

#Region " cBaseCases Foreign Key Table Parent Properties "

	''' <summary>
	''' A plain get and set over _FKP_CaseType with no loading of its own. The getter returns
	''' whatever was last assigned, which is Nothing by default and again after Dispose. The
	''' ComponentModel flags hide the property from designers, property grids and list data binding.
	''' </summary>
	<ComponentModel.Description("Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "CaseTypeID", "tblCase", "CaseTypeID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseType As cCaseType
		Get
			Return _FKP_CaseType
		End Get
		Set(ByVal value As cCaseType)
			_FKP_CaseType = value
		End Set
	End Property

	''' <summary>
	''' Stores and returns _FKP_County as is. Setting it here does not change any CountyID value on
	''' the items in the collection.
	''' </summary>
	<ComponentModel.Description("Returns a Single cCounty Item from tblCounty (County Table, a list of all counties in the state.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "CountyID", "tblCase", "CountyID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCounty As cCounty
		Get
			Return _FKP_County
		End Get
		Set(ByVal value As cCounty)
			_FKP_County = value
		End Set
	End Property

	''' <summary>
	''' Holds the county branch object for this collection in _FKP_CountyBranch. No validation or
	''' notification happens on set.
	''' </summary>
	<ComponentModel.Description("Returns a Single cCountyBranch Item from tblCountyBranch (Stores county branch office information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "CountyBranchID", "tblCase", "CountyBranchID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCountyBranch As cCountyBranch
		Get
			Return _FKP_CountyBranch
		End Get
		Set(ByVal value As cCountyBranch)
			_FKP_CountyBranch = value
		End Set
	End Property

	''' <summary>
	''' Backed by _FKP_Court. The value is whatever a caller assigned, and stays until it is
	''' replaced or cleared by Dispose.
	''' </summary>
	<ComponentModel.Description("Returns a Single cCourt Item from tblCourt ((tblCourt table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "CourtID", "tblCase", "CourtID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCourt As cCourt
		Get
			Return _FKP_Court
		End Get
		Set(ByVal value As cCourt)
			_FKP_Court = value
		End Set
	End Property

	''' <summary>
	''' Backed by _FKP_CourtType. Any cCourtType may be assigned; nothing checks it against the
	''' CourtTypeID of the loaded items.
	''' </summary>
	<ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "CourtTypeID", "tblCase", "CourtTypeID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCourtType As cCourtType
		Get
			Return _FKP_CourtType
		End Get
		Set(ByVal value As cCourtType)
			_FKP_CourtType = value
		End Set
	End Property

	''' <summary>
	''' Backed by _FKP_Division with the same plain get and set behavior as the other parent
	''' properties.
	''' </summary>
	<ComponentModel.Description("Returns a Single cDivision Item from tblDivision (Stores court division information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "DivisionID", "tblCase", "DivisionID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentDivision As cDivision
		Get
			Return _FKP_Division
		End Get
		Set(ByVal value As cDivision)
			_FKP_Division = value
		End Set
	End Property

	''' <summary>
	''' Backed by _FKP_Jurisdiction. It returns Nothing until a caller sets it.
	''' </summary>
	<ComponentModel.Description("Returns a Single cJurisdiction Item from tblJurisdiction (Stores jurisdiction information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "JurisdictionID", "tblCase", "JurisdictionID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentJurisdiction As cJurisdiction
		Get
			Return _FKP_Jurisdiction
		End Get
		Set(ByVal value As cJurisdiction)
			_FKP_Jurisdiction = value
		End Set
	End Property

	''' <summary>
	''' Backed by _FKP_Purge, the last of the parent properties that Dispose clears.
	''' </summary>
	<ComponentModel.Description("Returns a Single cPurge Item from tblPurge (Stores info regarding purging of data/items.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	  ForeignKeyTable("tblCase", "PurgeID", "tblCase", "PurgeID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentPurge As cPurge
		Get
			Return _FKP_Purge
		End Get
		Set(ByVal value As cPurge)
			_FKP_Purge = value
		End Set
	End Property

#End Region

#Region " cBaseCases FKP Variables "

	''' <summary>
	''' Holds a caller-supplied cGlobal only when it differs from the shared instance. Read it
	''' through GlobalClass, which supplies the fallback when the field is Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' These are the backing fields for the Parent properties. Each starts as Nothing and changes
	''' only through its setter or Dispose; derived classes can also reach them directly because
	''' they are Protected.
	''' </summary>
	Protected _FKP_CaseType As cCaseType = Nothing
	Protected _FKP_County As cCounty = Nothing
	Protected _FKP_CountyBranch As cCountyBranch = Nothing
	Protected _FKP_Court As cCourt = Nothing
	Protected _FKP_CourtType As cCourtType = Nothing
	Protected _FKP_Division As cDivision = Nothing
	Protected _FKP_Jurisdiction As cJurisdiction = Nothing
	Protected _FKP_Purge As cPurge = Nothing

	''' <summary>
	''' Returns the instance global object if one was kept, otherwise GlobalsShared. Example: built
	''' with Nothing or GlobalsShared, it returns GlobalsShared. Built with another instance G, it
	''' returns G until Dispose clears the field, after which it falls back to GlobalsShared.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#End Region

	''' <summary>
	''' Runs the base disposal first, then drops the references to the parent objects and the
	''' global. Those fields are only set to Nothing; Dispose is not called on the objects they
	''' pointed to.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKP_CaseType = Nothing
		_FKP_County = Nothing
		_FKP_CountyBranch = Nothing
		_FKP_Court = Nothing
		_FKP_CourtType = Nothing
		_FKP_Division = Nothing
		_FKP_Jurisdiction = Nothing
		_FKP_Purge = Nothing
		' After this line, GlobalClass no longer returns the instance passed to the constructor
		' and resolves to GlobalsShared instead.
		_GlobalClass = Nothing
	End Sub

End Class

#End Region
