' Loads citation rows from tblCitation into a typed collection of cCitation items and looks items
' up within what has been loaded. Each LoadBy method builds a SELECT from the inherited column
' list and table name, binds its arguments as named parameters, hands the command to the inherited
' Load, disposes the command and returns Load's integer result unchanged. The GetBy methods build
' no command; they scan only items already in the collection, so a matching LoadBy call, or items
' added some other way, must come first. The parent properties and the cGlobal override are plain
' references that Dispose releases.
Imports FENRIZA.SharedRemoting

''' <summary>
''' Being MustInherit, the class is used only through a derived type; the table attribute names
''' cCitations as the collection class and cCitation as the item class for tblCitation.
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCitation", "Links traffic citations to cases and stores information relating to a citation.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Relational, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, CollectionClassName:="cCitations", HasGlobalPointer:=True, SingleClassName:="cCitation")> _
<System.ComponentModel.Description("Collection of cCitation objects for tblCitation Table - Links traffic citations to cases and stores information relating to a citation.")> _
Public MustInherit Class cBaseCitations
Inherits FENRIZABaseClassCollection(Of cCitation)
#Region "Global Class Property"
	''' <summary>
	''' Per-instance cGlobal override; it stays Nothing unless the constructor receives a non-null
	''' cGlobal that is not GlobalsShared itself, and Dispose resets it to Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Resolves the cGlobal for this collection: the instance override when one was stored,
	''' otherwise GlobalsShared. Because the fallback is read on each call, a collection without an
	''' override follows whatever GlobalsShared holds at that moment.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing = False Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property
#End Region
#Region "New/Init"
	''' <summary>
	''' The database goes to the base constructor first, then the optional overrides are stored, and
	''' Init runs last so the overrides are already set when it runs.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared leaves _GlobalClass empty, so GlobalClass keeps falling
		' back to the shared instance instead of pinning a reference to it.
		If pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a database other than DataBaseShared; a null or shared pDB
		' leaves _DB_ as the base class set it.
		If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then _DB_ = pDB
		Call Init()
	End Sub
	''' <summary>
	''' No database or cGlobal is supplied here, so GlobalClass resolves to GlobalsShared unless a
	''' subclass sets the protected _GlobalClass.
	''' </summary>
	Public Sub New()
		Call Init()
	End Sub
#End Region
#Region "Index Based Load By Methods"
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_AgencyID", _
	"", False, False, False, "tblCitation", "AgencyID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_AgencyID index on the AgencyID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAgencyID( _
		ByVal pAgencyID As Integer) As Integer
		' The SELECT list is whatever GetCSVListofDBFields returns and the table comes from
		' GetTableName. WITH (NOLOCK) is the SQL Server hint that reads without shared locks, so
		' rows from uncommitted transactions can be returned. The filter value never enters the
		' SQL text: for pAgencyID = 7 the text stays "WHERE AgencyID = @AgencyID" and 7 travels as
		' the parameter value.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE AgencyID = @AgencyID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@AgencyID", pAgencyID))
		Dim i As Integer
		' Load executes the command and fills the collection; its integer result is returned to
		' the caller as is, and the command is disposed only after Load has finished with it.
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	''' <summary>
	''' The named index covers BatchID and CompleteDate, but this loader filters on BatchID alone,
	''' so every row in the batch is returned regardless of CompleteDate.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_BatchID_CompleteDate", _
	"", False, False, False, "tblCitation", "BatchID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_BatchID_CompleteDate index on the BatchID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByBatchID( _
		ByVal pBatchID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE BatchID = @BatchID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@BatchID", pBatchID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_CaseDocketID", _
	"", False, False, False, "tblCitation", "CaseDocketID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_CaseDocketID index on the CaseDocketID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseDocketID( _
		ByVal pCaseDocketID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CaseDocketID = @CaseDocketID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CaseDocketID", pCaseDocketID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_CaseID", _
	"", False, False, False, "tblCitation", "CaseID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_CaseID index on the CaseID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID( _
		ByVal pCaseID As Integer) As Integer
		' A case with several citations yields several rows here, whereas GetByCaseID later
		' returns only the first loaded item for that case.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CaseID = @CaseID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_CaseID_CitationNumberNumeric", _
	"", False, False, False, "tblCitation", "CaseID,CitationNumberNumeric")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_CaseID_CitationNumberNumeric index on the CaseID,CitationNumberNumeric columns"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCitationNumberNumeric( _
		ByVal pCaseID As Integer, ByVal pCitationNumberNumeric As String) As Integer
		' Both conditions must hold; the CitationNumberNumeric value reaches _DB.Param as a
		' String, not a number, so callers supply it in text form.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CaseID = @CaseID AND CitationNumberNumeric = @CitationNumberNumeric"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CitationNumberNumeric", pCitationNumberNumeric))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_CitationNumber_CaseID_CitationID_StatuteID_CheckDigit_incl_TCATS", _
	"", False, False, False, "tblCitation", "CitationNumber,CaseID,CitationID,StatuteID,CheckDigit")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_CitationNumber_CaseID_CitationID_StatuteID_CheckDigit_incl_TCATS index on the CitationNumber,CaseID,CitationID,StatuteID,CheckDigit columns"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCitationNumberCaseIDCitationIDStatuteIDCheckDigit( _
		ByVal pCitationNumber As String, ByVal pCaseID As Integer, ByVal pCitationID As Integer, ByVal pStatuteID As Integer, ByVal pCheckDigit As String) As Integer
		' All five columns are joined with AND, so a row is loaded only when every value matches;
		' for CitationNumber "A1", CaseID 3, CitationID 9, StatuteID 4 and CheckDigit "5", a row
		' that differs in any one of them, such as StatuteID 6, is left out.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CitationNumber = @CitationNumber AND CaseID = @CaseID AND CitationID = @CitationID AND StatuteID = @StatuteID AND CheckDigit = @CheckDigit"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CitationNumber", pCitationNumber))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CitationID", pCitationID))
		cmd.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
		cmd.Parameters.Add(_DB.Param("@CheckDigit", pCheckDigit))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_CitationNumber_CheckDigit", _
	"", False, False, False, "tblCitation", "CitationNumber,CheckDigit")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_CitationNumber_CheckDigit index on the CitationNumber,CheckDigit columns"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCitationNumberCheckDigit( _
		ByVal pCitationNumber As String, ByVal pCheckDigit As String) As Integer
		' Filters on the citation number and its check digit together with no case restriction, so
		' the same number under different cases returns one item per matching row.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CitationNumber = @CitationNumber AND CheckDigit = @CheckDigit"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CitationNumber", pCitationNumber))
		cmd.Parameters.Add(_DB.Param("@CheckDigit", pCheckDigit))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_incl_CitationNumber", _
	"", False, False, False, "tblCitation", "CitationID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_incl_CitationNumber index on the CitationID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCitationID( _
		ByVal pCitationID As Integer) As Integer
		' Filters on CitationID only, the column the attribute lists for this index.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CitationID = @CitationID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CitationID", pCitationID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_JurisdictionID", _
	"", False, False, False, "tblCitation", "JurisdictionID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_JurisdictionID index on the JurisdictionID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByJurisdictionID( _
		ByVal pJurisdictionID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE JurisdictionID = @JurisdictionID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@JurisdictionID", pJurisdictionID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_OfficerID", _
	"", False, False, False, "tblCitation", "OfficerID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_OfficerID index on the OfficerID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByOfficerID( _
		ByVal pOfficerID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE OfficerID = @OfficerID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@OfficerID", pOfficerID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_StatuteID", _
	"", False, False, False, "tblCitation", "StatuteID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_StatuteID index on the StatuteID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByStatuteID( _
		ByVal pStatuteID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE StatuteID = @StatuteID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_TemplateID", _
	"", False, False, False, "tblCitation", "TemplateID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_TemplateID index on the TemplateID column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTemplateID( _
		ByVal pTemplateID As Integer) As Integer
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE TemplateID = @TemplateID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@TemplateID", pTemplateID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_VehicleTagNumber", _
	"", False, False, False, "tblCitation", "VehicleTagNumber")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_VehicleTagNumber index on the VehicleTagNumber column"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByVehicleTagNumber( _
		ByVal pVehicleTagNumber As String) As Integer
		' The tag number is bound as a string parameter, so matching follows the column's
		' collation in the database, which can differ from the in-memory comparison
		' GetByVehicleTagNumber uses.
		Dim strSQL As String
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE VehicleTagNumber = @VehicleTagNumber"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@VehicleTagNumber", pVehicleTagNumber))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCitation_Web_CaseID_CitationID", _
	"", False, False, False, "tblCitation", "CaseID,CitationID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCitation_Web_CaseID_CitationID index on the CaseID,CitationID columns"), _
	System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseIDCitationID( _
		ByVal pCaseID As Integer, ByVal pCitationID As Integer) As Integer
		Dim strSQL As String
		' Loads the citation only when it belongs to pCaseID; a citation filed under another case
		' yields no rows even though its CitationID matches.
		strSQL = "SELECT " & Me.GetCSVListofDBFields & " " & _
			"FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
			"WHERE CaseID = @CaseID AND CitationID = @CitationID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		cmd.Parameters.Add(_DB.Param("@CitationID", pCitationID))
		Dim i As Integer
		i = Load(cmd)
		cmd.Dispose()
		Return i
	End Function
#End Region
#Region "Index Based Get By Methods"
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_AgencyID index on the AgencyID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAgencyID(ByVal pAgencyID As Integer) As cCitation
		' Scans only items already in the collection, in enumeration order, and returns the first
		' match or Nothing when none matches. Several loaded citations can share an AgencyID, and
		' only the first is returned.
		Return (From iT In Me Where (iT.AgencyID = pAgencyID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_BatchID_CompleteDate index on the BatchID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByBatchID(ByVal pBatchID As Integer) As cCitation
		' Like its loader, this matches on BatchID only and ignores CompleteDate.
		Return (From iT In Me Where (iT.BatchID = pBatchID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_CaseDocketID index on the CaseDocketID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseDocketID(ByVal pCaseDocketID As Integer) As cCitation
		Return (From iT In Me Where (iT.CaseDocketID = pCaseDocketID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_CaseID index on the CaseID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCitation
		' Example: after LoadByCaseID(12) loads three citations, GetByCaseID(12) returns the first
		' of them, and GetByCaseID(13) returns Nothing when no loaded item has CaseID 13, whatever
		' the table holds.
		Return (From iT In Me Where (iT.CaseID = pCaseID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_CitationNumber_CaseID_CitationID_StatuteID_CheckDigit_incl_TCATS index on the CitationNumber,CaseID,CitationID,StatuteID,CheckDigit columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCitationNumberCaseIDCitationIDStatuteIDCheckDigit(ByVal pCitationNumber As String, ByVal pCaseID As Integer, ByVal pCitationID As Integer, ByVal pStatuteID As Integer, ByVal pCheckDigit As String) As cCitation
		' Each AndAlso condition stops at the first mismatch; string fields compare with the
		' Visual Basic = operator, which follows the project's Option Compare setting rather than
		' the database collation the matching loader used.
		Return (From iT In Me Where (iT.CitationNumber = pCitationNumber) AndAlso (iT.CaseID = pCaseID) AndAlso (iT.CitationID = pCitationID) AndAlso (iT.StatuteID = pStatuteID) AndAlso (iT.CheckDigit = pCheckDigit)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_CitationNumber_CheckDigit index on the CitationNumber,CheckDigit columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCitationNumberCheckDigit(ByVal pCitationNumber As String, ByVal pCheckDigit As String) As cCitation
		Return (From iT In Me Where (iT.CitationNumber = pCitationNumber) AndAlso (iT.CheckDigit = pCheckDigit)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_incl_CitationNumber index on the CitationID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCitationID(ByVal pCitationID As Integer) As cCitation
		' Returns Nothing unless the citation is already in the collection; call LoadByCitationID
		' first when it may not be.
		Return (From iT In Me Where (iT.CitationID = pCitationID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_JurisdictionID index on the JurisdictionID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByJurisdictionID(ByVal pJurisdictionID As Integer) As cCitation
		Return (From iT In Me Where (iT.JurisdictionID = pJurisdictionID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_OfficerID index on the OfficerID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByOfficerID(ByVal pOfficerID As Integer) As cCitation
		Return (From iT In Me Where (iT.OfficerID = pOfficerID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_StatuteID index on the StatuteID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByStatuteID(ByVal pStatuteID As Integer) As cCitation
		Return (From iT In Me Where (iT.StatuteID = pStatuteID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_TemplateID index on the TemplateID column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTemplateID(ByVal pTemplateID As Integer) As cCitation
		Return (From iT In Me Where (iT.TemplateID = pTemplateID)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_VehicleTagNumber index on the VehicleTagNumber column"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByVehicleTagNumber(ByVal pVehicleTagNumber As String) As cCitation
		Return (From iT In Me Where (iT.VehicleTagNumber = pVehicleTagNumber)).FirstOrDefault
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCitation_Web_CaseID_CitationID index on the CaseID,CitationID columns"), _
	System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseIDCitationID(ByVal pCaseID As Integer, ByVal pCitationID As Integer) As cCitation
		' A loaded citation under a different case is not returned, even when its CitationID
		' matches.
		Return (From iT In Me Where (iT.CaseID = pCaseID) AndAlso (iT.CitationID = pCitationID)).FirstOrDefault
	End Function
#End Region
#Region "Parent Objects"
	''' <summary>
	''' The getter returns only what a caller stored through the setter; nothing here loads the
	''' batch, so the value is Nothing until some code assigns it.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cBatch Item from tblBatch (Holds Information related to Citation Batches.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCitation", "BatchID", "tblCitation", "BatchID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), _
	System.ComponentModel.ListBindable(False), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentBatch() As cBatch
		Get
			Return _FKP_Batch
		End Get
		Set(ByVal Value As cBatch)
			_FKP_Batch = Value
		End Set
	End Property
	''' <summary>
	''' Backing field for ParentBatch; Dispose clears it.
	''' </summary>
	Protected _FKP_Batch As cBatch = Nothing
	''' <summary>
	''' Same contract as ParentBatch for the owning case: a stored reference, never fetched, Nothing
	''' until assigned.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCitation", "CaseID", "tblCitation", "CaseID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), _
	System.ComponentModel.ListBindable(False), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As cCase
		Get
			Return _FKP_Case
		End Get
		Set(ByVal Value As cCase)
			_FKP_Case = Value
		End Set
	End Property
	Protected _FKP_Case As cCase = Nothing
	''' <summary>
	''' Same contract for the jurisdiction reference.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cJurisdiction Item from tblJurisdiction (Stores jurisdiction information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCitation", "JurisdictionID", "tblCitation", "JurisdictionID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), _
	System.ComponentModel.ListBindable(False), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentJurisdiction() As cJurisdiction
		Get
			Return _FKP_Jurisdiction
		End Get
		Set(ByVal Value As cJurisdiction)
			_FKP_Jurisdiction = Value
		End Set
	End Property
	Protected _FKP_Jurisdiction As cJurisdiction = Nothing
#End Region
	''' <summary>
	''' Base disposal runs first, then the three parent references and the cGlobal override are
	''' dropped so this collection no longer keeps them reachable; afterwards GlobalClass falls back
	''' to GlobalsShared because _GlobalClass is Nothing.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Batch = Nothing
		_FKP_Case = Nothing
		_FKP_Jurisdiction = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
