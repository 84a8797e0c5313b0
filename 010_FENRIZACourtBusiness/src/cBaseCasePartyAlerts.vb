Imports System
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting


''' <summary>
''' Collection of cCasePartyAlert objects for tblCasePartyAlert Table - Stores data for case party alerts.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCasePartyAlert", "Stores data for case party alerts.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyAlert", CollectionClassName:="cCasePartyAlerts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCasePartyAlert objects for tblCasePartyAlert Table - Stores data for case party alerts.")> _
Public MustInherit Class cBaseCasePartyAlerts
	Inherits FENRIZABaseClassCollection(Of cCasePartyAlert)

	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no specific global is stored, including
			' after Dispose.
			If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
		End Get
	End Property

	Protected _FKP_CaseParty As cCaseParty = Nothing

	''' <summary>
	''' Creates a new instance of the Collection Class.
	''' </summary>
	''' <param name="pDB">Optional: The FENRIZADataBase class for the database this collection will use to load/save.  If none given it assumes the Court Database.</param>
	''' <param name="pGlobal">Optional: The parent global class.  If none given it uses the CourtDataLayer.Globals.</param>
	''' <remarks></remarks>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' Stores the global only when it is not GlobalsShared. Otherwise GlobalClass keeps
		' resolving to the shared instance.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' Replaces the database only for a pDB that is neither Nothing nor DataBaseShared.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last so that it sees the choices made above.
		Call Init()
	End Sub

	''' <summary>
	''' Creates a new instance of the Collection Class.  Assumes the CourtDataLayer.Globals and CourtDataLayer.Database.  Doesn't Dimension the parent global property and leaves it Nothing.  The GlobalClass property will use the CourtDataLayer.Globals in this case.
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		Call Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblCasePartyAlert index on the CasePartyAlertID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pCasePartyAlertID">PrivateKeyValue to load by.</param>
	''' <returns>Returns the number of Rows loaded/found in database.</returns>
	''' <remarks></remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCasePartyAlert", "", True, True, True, "tblCasePartyAlert", "CasePartyAlertID"), _
	Description("Load a collection based on the PK_tblCasePartyAlert index on the CasePartyAlertID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyAlertID( pCasePartyAlertID as Integer) As Integer
		' Only the key value is a parameter. It is a primary key lookup, so at most one row
		' comes back.
		Dim sSQL as string = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CasePartyAlertID = @CasePartyAlertID"
		Dim dbCmd as DbCommand  = _DB.GetCommand(sSQL)
		dbCmd.Parameters.Add(_DB.Param("@CasePartyAlertID",pCasePartyAlertID))
		' Assigned to the function name so the command is disposed before the count is
		' returned.
		Try
			LoadByCasePartyAlertID = Me.Load(dbCmd)
		Finally
			dbCmd.Dispose()
		End Try
	End Function
	''' <summary>
	''' Get an object in this collection based on the PK_tblCasePartyAlert index on the CasePartyAlertID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pCasePartyAlertID">PrivateKeyValue to get by.</param>
	''' <returns>Returns the single class instance.</returns>
	''' <remarks></remarks>
	<Description("Get an object in this collection based on the PK_tblCasePartyAlert index on the CasePartyAlertID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyAlertID( pCasePartyAlertID as Integer) As cCasePartyAlert
		' Looks only at items already loaded. Returns Nothing when none matches and the first
		' match when several share an ID.
		Return (From Single1 In Me Where Single1.CasePartyAlertID = pCasePartyAlertID).FirstOrDefault
	End Function


	''' <summary>
	''' Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	ForeignKeyTable("tblCasePartyAlert","CasePartyID","tblCasePartyAlert","CasePartyID",ParentLink:=True,CascadeSave:=True), _
	Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Category("ForeignKeyParent")> _
	Overridable Property ParentCaseParty() As cCaseParty
		Get
			' Nothing unless it was set when this collection was loaded as a child of a case
			' party.
			Return _FKP_CaseParty
		End Get
		Set
			_FKP_CaseParty = Value
		End Set
		End Property

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			' Base disposal first, then the parent and global references are released.
			MyBase.Dispose(disposing)
			_FKP_CaseParty = Nothing
			_GlobalClass = Nothing
	End Sub

End Class
'END PARENT COLLECTION CLASS CODE
