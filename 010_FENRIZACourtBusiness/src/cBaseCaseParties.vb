' Loads and looks up the rows of tblCaseParty, which link parties to cases. Each LoadBy method
' builds a parameterized SELECT over the collection's field list and table name, then hands the
' command to the inherited Load and returns Load's integer result. Each GetBy method runs no
' query: it scans the items already in the collection and returns the first match, or Nothing. The
' constructor records a database and global object only when they differ from the shared ones.
' GlobalClass falls back to the shared global when none was recorded. The parent case and party
' references are plain fields that callers set, and Dispose clears them.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FENRIZA.Court.Constants
Imports FENRIZA.SharedRemoting
Imports FENRIZA.BaseBusinessLayer
Imports FENRIZA.Court.Constants.Functions
Imports FENRIZA.SharedRemoting.ObjectModel
Imports FENRIZA.SharedRemoting.Attributes

'*******************************************************************************
'cBaseCaseParties
'Inherits from FENRIZABaseClassCollection.vb
'
''' <summary>
''' Collection of cCaseParty objects for tblCaseParty Table - Links parties to cases and stores other caseparty information.
''' </summary>
''' <remarks>
''' <para>Date:   12/20/2019</para>
''' <para>Inherits from FENRIZABaseClassCollection.vb</para>
''' <para>PRIVATE _GlobalClass AS cGlobal 'Only populated if Global Classes are created</para>
''' </remarks>
<Serializable()> _
<FENRIZATableInfo("tblCaseParty", _
"Links parties to cases and stores other caseparty information.", _
FENRIZATableInfo.eClassType.Base, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCaseParty", _
CollectionClassName:="cCaseParties", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False)> _
<Description("Collection of cCaseParty objects for tblCaseParty Table - Links parties to cases and stores other caseparty information.")> _
Public MustInherit Class cBaseCaseParties
	Inherits FENRIZABaseClassCollection(Of cCaseParty)

	'These Globals are Set & Passed to the private child object collections and used if instantiated
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the global passed to the constructor when one was kept, otherwise GlobalsShared.
	''' Passing GlobalsShared itself, or Nothing, therefore gives the same result as passing no
	''' global at all.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

	''' <summary>
	''' The base constructor receives pDB first, so the base is built before this class records
	''' anything.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it is set and is not the shared instance, so _GlobalClass
		' stays Nothing in the common shared case. GlobalClass then supplies the shared object.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' Only a database other than DataBaseShared is written to _DB_. A Nothing or shared
		' argument leaves _DB_ as the base left it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last, after both the global and the database fields are settled, so anything
		' it reads sees the final values.
		Call Init()
	End Sub
	''' <summary>
	''' Stores no database or global, so GlobalClass returns GlobalsShared, and the base is built
	''' through its parameterless constructor.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub

	''' <summary>
	''' Every LoadBy method follows the same steps: build the SQL text, create a command from _DB,
	''' add one parameter per column, call Load, then dispose the command. For example,
	''' LoadByCaseIDCasePartyID(42, 7) asks for rows with CaseID 42 and CasePartyID 7. Because
	''' CasePartyID is the primary key (see PK_tblCaseParty below), at most one row can match.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCaseParty_17_1916898246__K2_K1_8_9", "", False, False, False, "tblCaseParty", "CaseID,CasePartyID")> _
	<Description("Load a collection based on the _dta_index_tblCaseParty_17_1916898246__K2_K1_8_9 index on the CaseID,CasePartyID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyID As Integer) As Integer
		' Only the field list and table name are concatenated into the text. The caller's values
		' travel as @ parameters, never as SQL text. WITH (NOLOCK) reads without taking shared
		' locks, so rows changed by uncommitted transactions can be returned.
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CaseID = @CaseID AND CasePartyID = @CasePartyID"
		' The command comes from _DB, not _DB_, so it uses whatever connection object that member
		' supplies.
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		' Assigning to the function name sets the return value while still letting the command be
		' disposed on the following lines.
		LoadByCaseIDCasePartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' All four columns must match. CasePartyType is compared as a string, so the match follows the
	''' column's collation in the database.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCaseParty_23_818817979__K2_K4_K3_K1", "", False, False, False, "tblCaseParty", "CaseID,CasePartyType,PartyID,CasePartyID")> _
	<Description("Load a collection based on the _dta_index_tblCaseParty_23_818817979__K2_K4_K3_K1 index on the CaseID,CasePartyType,PartyID,CasePartyID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCasePartyTypePartyIDCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyType As String, ByVal pPartyID As Integer, ByVal pCasePartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CaseID = @CaseID AND CasePartyType = @CasePartyType AND PartyID = @PartyID AND CasePartyID = @CasePartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		LoadByCaseIDCasePartyTypePartyIDCasePartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This matches the same three columns as LoadByPartyIDCasePartyTypeCaseID and
	''' LoadByPartyIDCaseIDCasePartyType, so all three return the same rows. Only the order of the
	''' WHERE terms and parameters differs, mirroring the key order of the named index.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCaseParty_59_1663344990__K4_K2_K3_12", "", False, False, False, "tblCaseParty", "CasePartyType,CaseID,PartyID")> _
	<Description("Load a collection based on the _dta_index_tblCaseParty_59_1663344990__K4_K2_K3_12 index on the CasePartyType,CaseID,PartyID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyTypeCaseIDPartyID(ByVal pCasePartyType As String, ByVal pCaseID As Integer, ByVal pPartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CasePartyType = @CasePartyType AND CaseID = @CaseID AND PartyID = @PartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		LoadByCasePartyTypeCaseIDPartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This filters on the same PartyID, CasePartyType and CaseID as the two neighbouring
	''' three-column loaders. Here the terms are written in the order PartyID, CasePartyType,
	''' CaseID.
	''' </summary>
	<IndexInfoItem("_dta_index_tblCaseParty_59_99531438__K3_K4_K2_12", "", False, False, False, "tblCaseParty", "PartyID,CasePartyType,CaseID")> _
	<Description("Load a collection based on the _dta_index_tblCaseParty_59_99531438__K3_K4_K2_12 index on the PartyID,CasePartyType,CaseID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyIDCasePartyTypeCaseID(ByVal pPartyID As Integer, ByVal pCasePartyType As String, ByVal pCaseID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE PartyID = @PartyID AND CasePartyType = @CasePartyType AND CaseID = @CaseID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		LoadByPartyIDCasePartyTypeCaseID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' The filter includes ParentCasePartyID with a plain equality. A row holding NULL in that
	''' column makes the test unknown rather than true, so such a row is not returned whatever value
	''' is passed.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_", "", False, False, False, "tblCaseParty", "CasePartyType,ParentCasePartyID,CasePartyID,CaseID,PartyID")> _
	<Description("Load a collection based on the IX_tblCaseParty_ index on the CasePartyType,ParentCasePartyID,CasePartyID,CaseID,PartyID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyTypeParentCasePartyIDCasePartyIDCaseIDPartyID(ByVal pCasePartyType As String, ByVal pParentCasePartyID As Integer, ByVal pCasePartyID As Integer, ByVal pCaseID As Integer, ByVal pPartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CasePartyType = @CasePartyType AND ParentCasePartyID = @ParentCasePartyID AND CasePartyID = @CasePartyID AND CaseID = @CaseID AND PartyID = @PartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		lCmd.Parameters.Add(_DB.Param("@ParentCasePartyID", pParentCasePartyID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		LoadByCasePartyTypeParentCasePartyIDCasePartyIDCaseIDPartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This returns every party row of one case. For example, a case with a plaintiff, a defendant
	''' and two attorneys yields four items from one call.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_CaseID", "", False, False, False, "tblCaseParty", "CaseID")> _
	<Description("Load a collection based on the IX_tblCaseParty_CaseID index on the CaseID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CaseID = @CaseID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		LoadByCaseID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This filters on OriginalPartyID rather than PartyID, so rows whose current PartyID differs
	''' still match on their original value.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_OriginalPartyID_For_CasePartySearch", "", False, False, False, "tblCaseParty", "OriginalPartyID")> _
	<Description("Load a collection based on the IX_tblCaseParty_OriginalPartyID_For_CasePartySearch index on the OriginalPartyID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByOriginalPartyID(ByVal pOriginalPartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE OriginalPartyID = @OriginalPartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@OriginalPartyID", pOriginalPartyID))
		LoadByOriginalPartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This selects the rows whose ParentCasePartyID equals the given id, that is, the rows that
	''' point at one parent case-party row.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_ParentCasePartyID", "", False, False, False, "tblCaseParty", "ParentCasePartyID")> _
	<Description("Load a collection based on the IX_tblCaseParty_ParentCasePartyID index on the ParentCasePartyID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByParentCasePartyID(ByVal pParentCasePartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE ParentCasePartyID = @ParentCasePartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@ParentCasePartyID", pParentCasePartyID))
		LoadByParentCasePartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This returns every case link held by one party, across all cases.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_PartyID", "", False, False, False, "tblCaseParty", "PartyID")> _
	<Description("Load a collection based on the IX_tblCaseParty_PartyID index on the PartyID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE PartyID = @PartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		LoadByPartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' Same columns as LoadByCasePartyTypeCaseIDPartyID and LoadByPartyIDCasePartyTypeCaseID, with
	''' PartyID and CaseID leading the WHERE clause.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_PartyID_CaseID_CasePartyType", "", False, False, False, "tblCaseParty", "PartyID,CaseID,CasePartyType")> _
	<Description("Load a collection based on the IX_tblCaseParty_PartyID_CaseID_CasePartyType index on the PartyID,CaseID,CasePartyType columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyIDCaseIDCasePartyType(ByVal pPartyID As Integer, ByVal pCaseID As Integer, ByVal pCasePartyType As String) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE PartyID = @PartyID AND CaseID = @CaseID AND CasePartyType = @CasePartyType"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		LoadByPartyIDCaseIDCasePartyType = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' All five columns, including ParentCasePartyID, must match. The NULL rule described for the
	''' other five-column loader applies here too.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_Web_CaseParties", "", False, False, False, "tblCaseParty", "CaseID,CasePartyType,PartyID,CasePartyID,ParentCasePartyID")> _
	<Description("Load a collection based on the IX_tblCaseParty_Web_CaseParties index on the CaseID,CasePartyType,PartyID,CasePartyID,ParentCasePartyID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCasePartyTypePartyIDCasePartyIDParentCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyType As String, ByVal pPartyID As Integer, ByVal pCasePartyID As Integer, ByVal pParentCasePartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CaseID = @CaseID AND CasePartyType = @CasePartyType AND PartyID = @PartyID AND CasePartyID = @CasePartyID AND ParentCasePartyID = @ParentCasePartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		lCmd.Parameters.Add(_DB.Param("@ParentCasePartyID", pParentCasePartyID))
		LoadByCaseIDCasePartyTypePartyIDCasePartyIDParentCasePartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' This returns the rows for one party in one case. The party may hold more than one role
	''' there, so several rows can come back.
	''' </summary>
	<IndexInfoItem("IX_tblCaseParty_Web_PartyID_CaseID", "", False, False, False, "tblCaseParty", "PartyID,CaseID")> _
	<Description("Load a collection based on the IX_tblCaseParty_Web_PartyID_CaseID index on the PartyID,CaseID columns")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyIDCaseID(ByVal pPartyID As Integer, ByVal pCaseID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE PartyID = @PartyID AND CaseID = @CaseID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		LoadByPartyIDCaseID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' CasePartyID is the primary key, so this loads at most one row. If no row has that id,
	''' nothing is loaded.
	''' </summary>
	<IndexInfoItem("PK_tblCaseParty", "", True, True, True, "tblCaseParty", "CasePartyID")> _
	<Description("Load a collection based on the PK_tblCaseParty index on the CasePartyID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyID(ByVal pCasePartyID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName _
		& " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
		Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
		LoadByCasePartyID = Load(lCmd)
		lCmd.Dispose()
		lCmd = Nothing
	End Function

	''' <summary>
	''' Every GetBy method scans only the items already in this collection, in enumeration order,
	''' without touching the database. FirstOrDefault returns the first match or Nothing when none
	''' matches. An item that a LoadBy would find but that was never loaded is not found.
	''' </summary>
	<Description("Get an object in this collection based on the _dta_index_tblCaseParty_17_1916898246__K2_K1_8_9 index on the CaseID,CasePartyID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CaseID = pCaseID AndAlso lItem.CasePartyID = pCasePartyID).FirstOrDefault
	End Function

	''' <summary>
	''' Here CasePartyType is compared with VB string equality, which follows Option Compare and
	''' treats Nothing as equal to "". The result can therefore differ from the database collation
	''' that the matching LoadBy used.
	''' </summary>
	<Description("Get an object in this collection based on the _dta_index_tblCaseParty_23_818817979__K2_K4_K3_K1 index on the CaseID,CasePartyType,PartyID,CasePartyID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCasePartyTypePartyIDCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyType As String, ByVal pPartyID As Integer, ByVal pCasePartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CaseID = pCaseID AndAlso lItem.CasePartyType = pCasePartyType AndAlso lItem.PartyID = pPartyID AndAlso lItem.CasePartyID = pCasePartyID).FirstOrDefault
	End Function

	''' <summary>
	''' This searches the same three columns as GetByPartyIDCasePartyTypeCaseID and
	''' GetByPartyIDCaseIDCasePartyType, so all three return the same item for the same values.
	''' </summary>
	<Description("Get an object in this collection based on the _dta_index_tblCaseParty_59_1663344990__K4_K2_K3_12 index on the CasePartyType,CaseID,PartyID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyTypeCaseIDPartyID(ByVal pCasePartyType As String, ByVal pCaseID As Integer, ByVal pPartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CasePartyType = pCasePartyType AndAlso lItem.CaseID = pCaseID AndAlso lItem.PartyID = pPartyID).FirstOrDefault
	End Function

	''' <summary>
	''' This is the same test as the neighbouring three-column getters, with PartyID checked first.
	''' </summary>
	<Description("Get an object in this collection based on the _dta_index_tblCaseParty_59_99531438__K3_K4_K2_12 index on the PartyID,CasePartyType,CaseID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyIDCasePartyTypeCaseID(ByVal pPartyID As Integer, ByVal pCasePartyType As String, ByVal pCaseID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.PartyID = pPartyID AndAlso lItem.CasePartyType = pCasePartyType AndAlso lItem.CaseID = pCaseID).FirstOrDefault
	End Function

	''' <summary>
	''' All five fields must be equal. Because ParentCasePartyID is compared as the item's property
	''' value, the result depends on how that property represents an absent parent.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_ index on the CasePartyType,ParentCasePartyID,CasePartyID,CaseID,PartyID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyTypeParentCasePartyIDCasePartyIDCaseIDPartyID(ByVal pCasePartyType As String, ByVal pParentCasePartyID As Integer, ByVal pCasePartyID As Integer, ByVal pCaseID As Integer, ByVal pPartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CasePartyType = pCasePartyType AndAlso lItem.ParentCasePartyID = pParentCasePartyID AndAlso lItem.CasePartyID = pCasePartyID AndAlso lItem.CaseID = pCaseID AndAlso lItem.PartyID = pPartyID).FirstOrDefault
	End Function

	''' <summary>
	''' Many items can share one CaseID, but only the first is returned. For example, with parties
	''' 7, 8 and 9 of case 42 loaded in that order, GetByCaseID(42) returns party 7's row. Use the
	''' collection itself to see all of them.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_CaseID index on the CaseID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CaseID = pCaseID).FirstOrDefault
	End Function

	''' <summary>
	''' This returns the first item whose OriginalPartyID matches, even if several rows came from
	''' the same original party.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_OriginalPartyID_For_CasePartySearch index on the OriginalPartyID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByOriginalPartyID(ByVal pOriginalPartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.OriginalPartyID = pOriginalPartyID).FirstOrDefault
	End Function

	''' <summary>
	''' This returns only the first child of the given parent row. Siblings after it in the
	''' collection are skipped.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_ParentCasePartyID index on the ParentCasePartyID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByParentCasePartyID(ByVal pParentCasePartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.ParentCasePartyID = pParentCasePartyID).FirstOrDefault
	End Function

	''' <summary>
	''' A party linked to several cases matches several items, and only the first loaded one is
	''' returned.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_PartyID index on the PartyID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.PartyID = pPartyID).FirstOrDefault
	End Function

	''' <summary>
	''' This is the same test as the other PartyID/CaseID/CasePartyType getters, with the terms in
	''' index order.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_PartyID_CaseID_CasePartyType index on the PartyID,CaseID,CasePartyType columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyIDCaseIDCasePartyType(ByVal pPartyID As Integer, ByVal pCaseID As Integer, ByVal pCasePartyType As String) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.PartyID = pPartyID AndAlso lItem.CaseID = pCaseID AndAlso lItem.CasePartyType = pCasePartyType).FirstOrDefault
	End Function

	''' <summary>
	''' This is the in-memory counterpart of the five-column loader on the same columns.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_Web_CaseParties index on the CaseID,CasePartyType,PartyID,CasePartyID,ParentCasePartyID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCasePartyTypePartyIDCasePartyIDParentCasePartyID(ByVal pCaseID As Integer, ByVal pCasePartyType As String, ByVal pPartyID As Integer, ByVal pCasePartyID As Integer, ByVal pParentCasePartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CaseID = pCaseID AndAlso lItem.CasePartyType = pCasePartyType AndAlso lItem.PartyID = pPartyID AndAlso lItem.CasePartyID = pCasePartyID AndAlso lItem.ParentCasePartyID = pParentCasePartyID).FirstOrDefault
	End Function

	''' <summary>
	''' When a party holds several roles in one case, only the first loaded role row is returned.
	''' </summary>
	<Description("Get an object in this collection based on the IX_tblCaseParty_Web_PartyID_CaseID index on the PartyID,CaseID columns")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyIDCaseID(ByVal pPartyID As Integer, ByVal pCaseID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.PartyID = pPartyID AndAlso lItem.CaseID = pCaseID).FirstOrDefault
	End Function

	''' <summary>
	''' This is the primary-key lookup, so at most one item should match within rows loaded from the
	''' table.
	''' </summary>
	<Description("Get an object in this collection based on the PK_tblCaseParty index on the CasePartyID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyID(ByVal pCasePartyID As Integer) As cCaseParty
		Return (From lItem As cCaseParty In Me _
		Where lItem.CasePartyID = pCasePartyID).FirstOrDefault
	End Function

	'********************************************************************************************
	'Parent Table Properties
	'********************************************************************************************
	Protected _FKP_Case As cCase = Nothing
	''' <summary>
	''' This is a stored reference, not a query. It stays Nothing until a caller assigns it, and
	''' this class neither loads nor checks the case it holds.
	''' </summary>
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseParty", "CaseID", "tblCaseParty", "CaseID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As cCase
		Get
			' Returns the field as is. No lazy load happens on Nothing.
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			' No check is made that the case matches the CaseID of the loaded items.
			_FKP_Case = value
		End Set
	End Property
	''' <summary>
	''' This holds the parent party assigned through ParentParty. It is Nothing until set and is
	''' cleared in Dispose.
	''' </summary>
	Protected _FKP_Party As cParty = Nothing
	<Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseParty", "PartyID", "tblCaseParty", "PartyID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentParty() As cParty
		Get
			' Returns whatever was last assigned, or Nothing.
			Return _FKP_Party
		End Get
		Set(ByVal value As cParty)
			' Assignment is not checked against the PartyID of any item in the collection.
			_FKP_Party = value
		End Set
	End Property

	''' <summary>
	''' The base disposal runs first, then the references this class added are dropped. The parent
	''' case, party and global objects are only released, not disposed, because other code may still
	''' use them.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Clearing the parent references keeps them from being held alive by a disposed
		' collection.
		_FKP_Case = Nothing
		_FKP_Party = Nothing

		'These Globals are Set & Passed to the private child object collections and used if instantiated
		_GlobalClass = Nothing
	End Sub
End Class
