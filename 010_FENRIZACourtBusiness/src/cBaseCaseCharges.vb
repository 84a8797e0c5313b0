' Provides the shared base for a collection of cCaseCharge items read from the case-charge table,
' with one database loader per table index and one matching in-memory lookup for each. Every
' LoadBy method builds a SELECT from the field list and table name that the base collection
' supplies. It binds each filter value as a command parameter, passes the command to the inherited
' Load, and disposes the command before returning Load's result. The GetBy methods never touch the
' database; they scan items already held, so a caller runs a LoadBy first and then a GetBy.
' Instance state is an optional global object, which falls back to the shared one when unset, plus
' five parent references that callers assign and Dispose clears.
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseCharge", "Stores the charge (statute) information and sentencing for the charge for a case.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseCharge", CollectionClassName:="cCaseCharges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseCharge objects for tblCaseCharge Table - Stores the charge (statute) information and sentencing for the charge for a case.")> _
Public MustInherit Class cBaseCaseCharges
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseCharge)

  ''' <summary>
  ''' Set only when the constructor receives a global object other than
  ''' CourtDataLayer.GlobalsShared. Nothing here means the GlobalClass property resolves to the
  ''' shared instance at every read.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' The fallback is checked on every read rather than cached. While this field is Nothing, a
      ' later replacement of CourtDataLayer.GlobalsShared is therefore seen by this collection
      ' too.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>
  ''' Either argument may be Nothing or the shared instance. In those cases the collection keeps no
  ''' reference of its own, and the shared defaults apply instead.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' The database argument reaches the base class first, whatever its value, before the checks
    ' below decide what this class stores.
    MyBase.New(pDB)
    ' Passing the shared global object counts the same as passing Nothing: the field stays Nothing
    ' and GlobalClass keeps deferring. Example: with pGlobal = GlobalsShared the condition is
    ' False and nothing is stored; with a separate cGlobal instance it is True and that instance
    ' is kept.
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is written only when pDB is neither Nothing nor CourtDataLayer.DataBaseShared.
    ' Constructing with the shared database therefore leaves _DB_ as it was after the base
    ' constructor.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after both assignments, so any work it does already sees the global object and
    ' database chosen above.
    Init()
  End Sub

  ''' <summary>
  ''' The base class's parameterless constructor runs implicitly here. _GlobalClass stays Nothing,
  ''' so GlobalClass returns CourtDataLayer.GlobalsShared for a collection built this way.
  ''' </summary>
  Public Sub New()
    ' Both constructors end with Init, so whatever setup it performs happens whichever constructor
    ' the caller picks.
    Init()
  End Sub

#Region "IndexBasedLoadBy"

  ''' <summary>
  ''' Loads every row whose DispositionJudgeID equals the argument. The IndexInfoItem attribute
  ''' records which index the filter lines up with; the SQL text itself names no index.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("_dta_index_tblCaseCharge_17_674465827__K194", "", False, False, False, "tblCaseCharge", "DispositionJudgeID")> _
  <System.ComponentModel.Description("Load a collection based on the _dta_index_tblCaseCharge_17_674465827__K194 index on the DispositionJudgeID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByDispositionJudgeID(ByVal pDispositionJudgeID As Integer) As Integer
    ' WITH (NOLOCK) is a SQL Server table hint that reads without taking shared locks. Rows from
    ' transactions not yet committed can therefore appear in the result.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DispositionJudgeID = @DispositionJudgeID"
    ' The command is created by the database object the base class holds, so the query runs
    ' against whatever database that object represents.
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    ' The judge id travels as a parameter rather than being spliced into the SQL text. Only the
    ' field list and the table name are concatenated.
    cmd.Parameters.Add(MyBase._DB.Param("@DispositionJudgeID", pDispositionJudgeID))
    ' Load receives the prepared command, and the Integer it reports is passed back to the caller
    ' unchanged.
    Dim result As Integer = Load(cmd)
    ' Disposal happens only after Load has returned, so the command stays usable for the whole
    ' call to Load.
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("_dta_index_tblCaseCharge_23_654625375__K2_K1_8", "", False, False, False, "tblCaseCharge", "CaseID,CaseChargeID")> _
  <System.ComponentModel.Description("Load a collection based on the _dta_index_tblCaseCharge_23_654625375__K2_K1_8 index on the CaseID,CaseChargeID columns")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseIDCaseChargeID(ByVal pCaseID As Integer, ByVal pCaseChargeID As Integer) As Integer
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND CaseChargeID = @CaseChargeID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    ' Parameters are added in the same order as the placeholders in the WHERE clause. Each name
    ' must match a placeholder above, or that placeholder goes unbound.
    cmd.Parameters.Add(MyBase._DB.Param("@CaseID", pCaseID))
    cmd.Parameters.Add(MyBase._DB.Param("@CaseChargeID", pCaseChargeID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  ''' <summary>
  ''' All seven conditions are ANDed, so a row qualifies only when every value matches. Under SQL
  ''' equality, a column holding NULL satisfies no "=" condition. A row with any of these seven
  ''' columns NULL is never returned by this loader.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_", "", False, False, False, "tblCaseCharge", "CaseID,ProsecutorFinalAction,CaseChargeID,CourtStatuteID,ProsecutorStatuteID,InitialStatuteID,CourtActionTaken")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ index on the CaseID,ProsecutorFinalAction,CaseChargeID,CourtStatuteID,ProsecutorStatuteID,InitialStatuteID,CourtActionTaken columns")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseIDProsecutorFinalActionCaseChargeIDCourtStatuteIDProsecutorStatuteIDInitialStatuteIDCourtActionTaken(ByVal pCaseID As Integer, ByVal pProsecutorFinalAction As String, ByVal pCaseChargeID As Integer, ByVal pCourtStatuteID As Integer, ByVal pProsecutorStatuteID As Integer, ByVal pInitialStatuteID As Integer, ByVal pCourtActionTaken As String) As Integer
    ' Two of the seven filters, ProsecutorFinalAction and CourtActionTaken, are strings, so their
    ' matching follows the column collation in the database, while the five integer filters
    ' compare exactly.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND ProsecutorFinalAction = @ProsecutorFinalAction AND CaseChargeID = @CaseChargeID AND CourtStatuteID = @CourtStatuteID AND ProsecutorStatuteID = @ProsecutorStatuteID AND InitialStatuteID = @InitialStatuteID AND CourtActionTaken = @CourtActionTaken"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    ' Seven Add calls follow the WHERE clause in order. Changing a condition above means changing
    ' the matching parameter here, since each placeholder needs exactly one bound value.
    cmd.Parameters.Add(MyBase._DB.Param("@CaseID", pCaseID))
    cmd.Parameters.Add(MyBase._DB.Param("@ProsecutorFinalAction", pProsecutorFinalAction))
    cmd.Parameters.Add(MyBase._DB.Param("@CaseChargeID", pCaseChargeID))
    cmd.Parameters.Add(MyBase._DB.Param("@CourtStatuteID", pCourtStatuteID))
    cmd.Parameters.Add(MyBase._DB.Param("@ProsecutorStatuteID", pProsecutorStatuteID))
    cmd.Parameters.Add(MyBase._DB.Param("@InitialStatuteID", pInitialStatuteID))
    cmd.Parameters.Add(MyBase._DB.Param("@CourtActionTaken", pCourtActionTaken))
    ' The result comes back through the same Load path as the single-column loaders, so the
    ' narrower filter changes only which rows qualify, not how they are handled.
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  ''' <summary>
  ''' Filters on ArrestingAgencyID alone. It can match several rows, one per charge carrying that
  ''' agency, across any number of cases.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_ArrestingAgencyID", "", False, False, False, "tblCaseCharge", "ArrestingAgencyID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ArrestingAgencyID index on the ArrestingAgencyID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByArrestingAgencyID(ByVal pArrestingAgencyID As Integer) As Integer
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ArrestingAgencyID = @ArrestingAgencyID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@ArrestingAgencyID", pArrestingAgencyID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_ArrestingCaseNumber", "", False, False, False, "tblCaseCharge", "ArrestingCaseNumber")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ArrestingCaseNumber index on the ArrestingCaseNumber column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByArrestingCaseNumber(ByVal pArrestingCaseNumber As String) As Integer
    ' String filters compare under the database column's collation. Whether case matters when
    ' matching ArrestingCaseNumber is therefore decided by the database, not by this code.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ArrestingCaseNumber = @ArrestingCaseNumber"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@ArrestingCaseNumber", pArrestingCaseNumber))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_ArrestPartyNameID", "", False, False, False, "tblCaseCharge", "ArrestPartyNameID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ArrestPartyNameID index on the ArrestPartyNameID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByArrestPartyNameID(ByVal pArrestPartyNameID As Integer) As Integer
    ' Same single-parameter pattern as the other loaders. Only the column name and the argument
    ' type differ from LoadByArrestingAgencyID.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ArrestPartyNameID = @ArrestPartyNameID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@ArrestPartyNameID", pArrestPartyNameID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_BookingNumber", "", False, False, False, "tblCaseCharge", "BookingNumber")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_BookingNumber index on the BookingNumber column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByBookingNumber(ByVal pBookingNumber As String) As Integer
    ' BookingNumber is bound as a string parameter. As with the other string loaders, a row whose
    ' BookingNumber is NULL is never matched by the "=" condition.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BookingNumber = @BookingNumber"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@BookingNumber", pBookingNumber))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_CaseID", "", False, False, False, "tblCaseCharge", "CaseID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_CaseID index on the CaseID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
    ' Selects every charge row of one case. Example: a case with charges 101, 102 and 103 yields
    ' all three rows. GetByCaseID on the loaded collection would then return only the first of
    ' them.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CaseID", pCaseID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_CaseID_CaseChargeID_CitationID", "", False, False, False, "tblCaseCharge", "CaseID,CaseChargeID,CitationID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_CaseID_CaseChargeID_CitationID index on the CaseID,CaseChargeID,CitationID columns")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseIDCaseChargeIDCitationID(ByVal pCaseID As Integer, ByVal pCaseChargeID As Integer, ByVal pCitationID As Integer) As Integer
    ' Three ANDed conditions narrow the case filter to a specific charge and citation. Example:
    ' (10, 25, 7) returns the row only when its CitationID is also 7.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND CaseChargeID = @CaseChargeID AND CitationID = @CitationID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CaseID", pCaseID))
    cmd.Parameters.Add(MyBase._DB.Param("@CaseChargeID", pCaseChargeID))
    cmd.Parameters.Add(MyBase._DB.Param("@CitationID", pCitationID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_CaseProcessActionID", "", False, False, False, "tblCaseCharge", "CaseProcessActionID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_CaseProcessActionID index on the CaseProcessActionID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As Integer
    ' The filter value is a plain Integer, so it cannot express "no action". A row whose
    ' CaseProcessActionID is NULL is never matched.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CaseProcessActionID", pCaseProcessActionID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_CitationID", "", False, False, False, "tblCaseCharge", "CitationID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_CitationID index on the CitationID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCitationID(ByVal pCitationID As Integer) As Integer
    ' Filters on CitationID alone. LoadByCaseIDCaseChargeIDCitationID adds the case and charge
    ' conditions to this same column.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CitationID = @CitationID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CitationID", pCitationID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_CourtStatuteID", "", False, False, False, "tblCaseCharge", "CourtStatuteID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_CourtStatuteID index on the CourtStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCourtStatuteID(ByVal pCourtStatuteID As Integer) As Integer
    ' CourtStatuteID is one of three statute columns with its own loader. Loading by one role does
    ' not match charges where the same statute appears only in another role.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtStatuteID = @CourtStatuteID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CourtStatuteID", pCourtStatuteID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_DefendantAttorneyID", "", False, False, False, "tblCaseCharge", "DefendantAttorneyID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_DefendantAttorneyID index on the DefendantAttorneyID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByDefendantAttorneyID(ByVal pDefendantAttorneyID As Integer) As Integer
    ' Selects by the defense attorney column. The plaintiff attorney has its own loader and
    ' column, so neither loader finds rows that match only the other.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DefendantAttorneyID = @DefendantAttorneyID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@DefendantAttorneyID", pDefendantAttorneyID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_DispositionPartyNameID", "", False, False, False, "tblCaseCharge", "DispositionPartyNameID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_DispositionPartyNameID index on the DispositionPartyNameID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByDispositionPartyNameID(ByVal pDispositionPartyNameID As Integer) As Integer
    ' Same pattern as the other single-column loaders, filtering on DispositionPartyNameID.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DispositionPartyNameID = @DispositionPartyNameID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@DispositionPartyNameID", pDispositionPartyNameID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_InitialStatuteID", "", False, False, False, "tblCaseCharge", "InitialStatuteID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_InitialStatuteID index on the InitialStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByInitialStatuteID(ByVal pInitialStatuteID As Integer) As Integer
    ' Matches InitialStatuteID only. A charge whose initial statute differs from its court or
    ' prosecutor statute is found here under the initial one alone.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE InitialStatuteID = @InitialStatuteID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@InitialStatuteID", pInitialStatuteID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_JudgeID", "", False, False, False, "tblCaseCharge", "JudgeID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_JudgeID index on the JudgeID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByJudgeID(ByVal pJudgeID As Integer) As Integer
    ' Filters on JudgeID. This is a different column from DispositionJudgeID, so a charge disposed
    ' by one judge but assigned to another is found by each loader under a different id.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@JudgeID", pJudgeID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_OBTSNumber", "", False, False, False, "tblCaseCharge", "OBTSNumber")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_OBTSNumber index on the OBTSNumber column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByOBTSNumber(ByVal pOBTSNumber As String) As Integer
    ' OBTSNumber is compared as a string parameter under the database collation, like the other
    ' number-style text columns here.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE OBTSNumber = @OBTSNumber"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@OBTSNumber", pOBTSNumber))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_PlaintiffAttorneyID", "", False, False, False, "tblCaseCharge", "PlaintiffAttorneyID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_PlaintiffAttorneyID index on the PlaintiffAttorneyID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPlaintiffAttorneyID(ByVal pPlaintiffAttorneyID As Integer) As Integer
    ' Same single-column pattern as the others, filtering on PlaintiffAttorneyID.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PlaintiffAttorneyID = @PlaintiffAttorneyID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@PlaintiffAttorneyID", pPlaintiffAttorneyID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_ProsecutorFinalAction", "", False, False, False, "tblCaseCharge", "ProsecutorFinalAction")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ProsecutorFinalAction index on the ProsecutorFinalAction column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByProsecutorFinalAction(ByVal pProsecutorFinalAction As String) As Integer
    ' Filters on ProsecutorFinalAction alone. The seven-column loader includes this same column
    ' alongside six others.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ProsecutorFinalAction = @ProsecutorFinalAction"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@ProsecutorFinalAction", pProsecutorFinalAction))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_ProsecutorStatuteID", "", False, False, False, "tblCaseCharge", "ProsecutorStatuteID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_ProsecutorStatuteID index on the ProsecutorStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByProsecutorStatuteID(ByVal pProsecutorStatuteID As Integer) As Integer
    ' Matches the prosecutor statute role only. The initial and court statute columns are ignored
    ' by this loader.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ProsecutorStatuteID = @ProsecutorStatuteID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@ProsecutorStatuteID", pProsecutorStatuteID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_RestitutionID", "", False, False, False, "tblCaseCharge", "RestitutionID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_RestitutionID index on the RestitutionID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByRestitutionID(ByVal pRestitutionID As Integer) As Integer
    ' Same single-column pattern as the others, filtering on RestitutionID.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RestitutionID = @RestitutionID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@RestitutionID", pRestitutionID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseCharge_SAOCaseNumber", "", False, False, False, "tblCaseCharge", "SAOCaseNumber")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseCharge_SAOCaseNumber index on the SAOCaseNumber column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySAOCaseNumber(ByVal pSAOCaseNumber As String) As Integer
    ' SAOCaseNumber is bound as a string. The comparison, including its treatment of case, is made
    ' by the database.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SAOCaseNumber = @SAOCaseNumber"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@SAOCaseNumber", pSAOCaseNumber))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseOffense", "", True, True, True, "tblCaseCharge", "CaseChargeID")> _
  <System.ComponentModel.Description("Load a collection based on the PK_tblCaseOffense index on the CaseChargeID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Integer) As Integer
    ' Filters on CaseChargeID alone. The two composite loaders that start with CaseID narrow this
    ' same lookup by also requiring the case, and in one of them the citation.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
    cmd.Parameters.Add(MyBase._DB.Param("@CaseChargeID", pCaseChargeID))
    Dim result As Integer = Load(cmd)
    cmd.Dispose()
    Return result
  End Function

#End Region

#Region "IndexBasedGetBy"

  <System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCaseCharge_17_674465827__K194 index on the DispositionJudgeID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByDispositionJudgeID(ByVal pDispositionJudgeID As Integer) As cCaseCharge
    ' Searches only items already in this collection, in their current order, and returns the
    ' first match or Nothing. No query is issued, so this finds nothing unless matching items are
    ' already present.
    Return Me.Where(Function(x) x.DispositionJudgeID = pDispositionJudgeID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblCaseCharge_23_654625375__K2_K1_8 index on the CaseID,CaseChargeID columns")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseIDCaseChargeID(ByVal pCaseID As Integer, ByVal pCaseChargeID As Integer) As cCaseCharge
    ' Example: with items (CaseID 10, CaseChargeID 25) and (CaseID 11, CaseChargeID 25), calling
    ' (11, 25) skips the first item and returns the second.
    Return Me.Where(Function(x) x.CaseID = pCaseID AndAlso x.CaseChargeID = pCaseChargeID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ index on the CaseID,ProsecutorFinalAction,CaseChargeID,CourtStatuteID,ProsecutorStatuteID,InitialStatuteID,CourtActionTaken columns")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseIDProsecutorFinalActionCaseChargeIDCourtStatuteIDProsecutorStatuteIDInitialStatuteIDCourtActionTaken(ByVal pCaseID As Integer, ByVal pProsecutorFinalAction As String, ByVal pCaseChargeID As Integer, ByVal pCourtStatuteID As Integer, ByVal pProsecutorStatuteID As Integer, ByVal pInitialStatuteID As Integer, ByVal pCourtActionTaken As String) As cCaseCharge
    ' Every one of the seven properties must equal its argument. A single mismatch, such as a
    ' different CourtActionTaken, skips the item. The string comparisons here follow the Visual
    ' Basic Option Compare setting rather than any database collation.
    Return Me.Where(Function(x) x.CaseID = pCaseID AndAlso x.ProsecutorFinalAction = pProsecutorFinalAction AndAlso x.CaseChargeID = pCaseChargeID AndAlso x.CourtStatuteID = pCourtStatuteID AndAlso x.ProsecutorStatuteID = pProsecutorStatuteID AndAlso x.InitialStatuteID = pInitialStatuteID AndAlso x.CourtActionTaken = pCourtActionTaken).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ArrestingAgencyID index on the ArrestingAgencyID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByArrestingAgencyID(ByVal pArrestingAgencyID As Integer) As cCaseCharge
    ' When several charges share an agency, only the first in collection order is returned. The
    ' others are reachable only by iterating the collection.
    Return Me.Where(Function(x) x.ArrestingAgencyID = pArrestingAgencyID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ArrestingCaseNumber index on the ArrestingCaseNumber column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByArrestingCaseNumber(ByVal pArrestingCaseNumber As String) As cCaseCharge
    ' Visual Basic string equality follows the project's Option Compare setting. This lookup and
    ' LoadByArrestingCaseNumber can therefore disagree on whether differently cased numbers match.
    Return Me.Where(Function(x) x.ArrestingCaseNumber = pArrestingCaseNumber).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ArrestPartyNameID index on the ArrestPartyNameID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByArrestPartyNameID(ByVal pArrestPartyNameID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.ArrestPartyNameID = pArrestPartyNameID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_BookingNumber index on the BookingNumber column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByBookingNumber(ByVal pBookingNumber As String) As cCaseCharge
    Return Me.Where(Function(x) x.BookingNumber = pBookingNumber).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_CaseID index on the CaseID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseCharge
    ' Example: after LoadByCaseID(10) loads charges 101, 102 and 103, this returns charge 101 if
    ' that is first in collection order. It is not a way to get all charges of the case.
    Return Me.Where(Function(x) x.CaseID = pCaseID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_CaseID_CaseChargeID_CitationID index on the CaseID,CaseChargeID,CitationID columns")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseIDCaseChargeIDCitationID(ByVal pCaseID As Integer, ByVal pCaseChargeID As Integer, ByVal pCitationID As Integer) As cCaseCharge
    ' All three properties must match, mirroring LoadByCaseIDCaseChargeIDCitationID, so loading
    ' and then getting with the same arguments finds the loaded row if one came back.
    Return Me.Where(Function(x) x.CaseID = pCaseID AndAlso x.CaseChargeID = pCaseChargeID AndAlso x.CitationID = pCitationID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_CaseProcessActionID index on the CaseProcessActionID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.CaseProcessActionID = pCaseProcessActionID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_CitationID index on the CitationID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCitationID(ByVal pCitationID As Integer) As cCaseCharge
    ' Returns the first charge with this CitationID. Charges from different cases that share the
    ' citation are not distinguished.
    Return Me.Where(Function(x) x.CitationID = pCitationID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_CourtStatuteID index on the CourtStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCourtStatuteID(ByVal pCourtStatuteID As Integer) As cCaseCharge
    ' Only CourtStatuteID is compared. A charge holding the same statute as its initial or
    ' prosecutor statute is not found here unless its court statute matches too.
    Return Me.Where(Function(x) x.CourtStatuteID = pCourtStatuteID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_DefendantAttorneyID index on the DefendantAttorneyID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByDefendantAttorneyID(ByVal pDefendantAttorneyID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.DefendantAttorneyID = pDefendantAttorneyID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_DispositionPartyNameID index on the DispositionPartyNameID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByDispositionPartyNameID(ByVal pDispositionPartyNameID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.DispositionPartyNameID = pDispositionPartyNameID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_InitialStatuteID index on the InitialStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByInitialStatuteID(ByVal pInitialStatuteID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.InitialStatuteID = pInitialStatuteID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_JudgeID index on the JudgeID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByJudgeID(ByVal pJudgeID As Integer) As cCaseCharge
    ' Compares JudgeID, not DispositionJudgeID. Use GetByDispositionJudgeID for the disposing
    ' judge.
    Return Me.Where(Function(x) x.JudgeID = pJudgeID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_OBTSNumber index on the OBTSNumber column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByOBTSNumber(ByVal pOBTSNumber As String) As cCaseCharge
    ' Returns Nothing when no held item carries this OBTSNumber, including when the collection is
    ' empty.
    Return Me.Where(Function(x) x.OBTSNumber = pOBTSNumber).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_PlaintiffAttorneyID index on the PlaintiffAttorneyID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPlaintiffAttorneyID(ByVal pPlaintiffAttorneyID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.PlaintiffAttorneyID = pPlaintiffAttorneyID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ProsecutorFinalAction index on the ProsecutorFinalAction column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByProsecutorFinalAction(ByVal pProsecutorFinalAction As String) As cCaseCharge
    ' Matches the prosecutor final action text exactly under Visual Basic string equality. The
    ' first qualifying item in collection order wins.
    Return Me.Where(Function(x) x.ProsecutorFinalAction = pProsecutorFinalAction).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_ProsecutorStatuteID index on the ProsecutorStatuteID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByProsecutorStatuteID(ByVal pProsecutorStatuteID As Integer) As cCaseCharge
    Return Me.Where(Function(x) x.ProsecutorStatuteID = pProsecutorStatuteID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_RestitutionID index on the RestitutionID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByRestitutionID(ByVal pRestitutionID As Integer) As cCaseCharge
    ' Same first-match scan as the other lookups, on RestitutionID.
    Return Me.Where(Function(x) x.RestitutionID = pRestitutionID).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCharge_SAOCaseNumber index on the SAOCaseNumber column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySAOCaseNumber(ByVal pSAOCaseNumber As String) As cCaseCharge
    ' A linear scan over the held items, so its cost grows with the collection size. No index is
    ' consulted despite the description text.
    Return Me.Where(Function(x) x.SAOCaseNumber = pSAOCaseNumber).FirstOrDefault()
  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseOffense index on the CaseChargeID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Integer) As cCaseCharge
    ' Pairs with LoadByCaseChargeID: load by the id, then this returns the loaded item, or Nothing
    ' if the load found no row.
    Return Me.Where(Function(x) x.CaseChargeID = pCaseChargeID).FirstOrDefault()
  End Function

#End Region

#Region "ForeignKeyParent Class Attributes"

  ''' <summary>
  ''' Holds a parent case set from outside. Nothing in this class fills it by itself, and Dispose
  ''' resets it to Nothing.
  ''' </summary>
  Protected _FKP_Case As cCase

  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCharge", "CaseID", "tblCaseCharge", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property ParentCase() As cCase
    Get
      ' The getter performs no lookup and returns whatever was last assigned. Reading it before
      ' any assignment yields Nothing.
      Return _FKP_Case
    End Get
    Set(ByVal value As cCase)
      ' Assignment replaces the reference as given. No check ties the case's id to the CaseID
      ' values of the charges in this collection.
      _FKP_Case = value
    End Set
  End Property

  ''' <summary>
  ''' Four separate fields hold cStatute parents, one per statute column of a charge. Setting one
  ''' leaves the other three unchanged, even when they refer to the same statute.
  ''' </summary>
  Protected _FKP_StatuteFromStatuteID As cStatute

  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCharge", "StatuteID", "tblCaseCharge", "StatuteID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property ParentStatuteFromStatuteID() As cStatute
    Get
      ' Returns the stored reference only. The statute is never fetched here from the StatuteID
      ' column that the attribute names.
      Return _FKP_StatuteFromStatuteID
    End Get
    Set(ByVal value As cStatute)
      _FKP_StatuteFromStatuteID = value
    End Set
  End Property

  ''' <summary>
  ''' Per its attribute, this parent links a charge's InitialStatuteID to a statute's StatuteID.
  ''' This slot serves that role only.
  ''' </summary>
  Protected _FKP_StatuteFromInitialStatuteID As cStatute

  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCharge", "InitialStatuteID", "tblCaseCharge", "StatuteID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property ParentStatuteFromInitialStatuteID() As cStatute
    Get
      Return _FKP_StatuteFromInitialStatuteID
    End Get
    Set(ByVal value As cStatute)
      _FKP_StatuteFromInitialStatuteID = value
    End Set
  End Property

  ''' <summary>
  ''' Parent slot for the prosecutor statute role, set and cleared independently of the other
  ''' statute slots.
  ''' </summary>
  Protected _FKP_StatuteFromProsecutorStatuteID As cStatute

  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCharge", "ProsecutorStatuteID", "tblCaseCharge", "StatuteID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property ParentStatuteFromProsecutorStatuteID() As cStatute
    Get
      Return _FKP_StatuteFromProsecutorStatuteID
    End Get
    Set(ByVal value As cStatute)
      _FKP_StatuteFromProsecutorStatuteID = value
    End Set
  End Property

  ''' <summary>
  ''' Parent slot for the court statute role. Like the others, it stays Nothing until a caller
  ''' assigns it.
  ''' </summary>
  Protected _FKP_StatuteFromCourtStatuteID As cStatute

  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCharge", "CourtStatuteID", "tblCaseCharge", "StatuteID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property ParentStatuteFromCourtStatuteID() As cStatute
    Get
      Return _FKP_StatuteFromCourtStatuteID
    End Get
    Set(ByVal value As cStatute)
      _FKP_StatuteFromCourtStatuteID = value
    End Set
  End Property


#End Region


  ' Do not change this routine (replaces the Dispose routine in MyBase)
  Protected Overrides Sub Dispose(disposing As Boolean)
    ' Base disposal runs first. The references held here are then cleared, so the parent objects
    ' and the global object are no longer reachable through this collection.
    MyBase.Dispose(disposing)
    _FKP_Case = Nothing
    _FKP_StatuteFromStatuteID = Nothing
    _FKP_StatuteFromInitialStatuteID = Nothing
    _FKP_StatuteFromProsecutorStatuteID = Nothing
    _FKP_StatuteFromCourtStatuteID = Nothing
    ' With _GlobalClass reset, any later read of GlobalClass returns CourtDataLayer.GlobalsShared
    ' instead of the object given to the constructor.
    _GlobalClass = Nothing
  End Sub

End Class
