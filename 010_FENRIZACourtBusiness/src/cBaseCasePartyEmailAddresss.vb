Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCasePartyEmailAddress objects for the tblCasePartyEmailAddress Table.
''' </summary>
<Serializable, _
 Description("Collection of cCasePartyEmailAddress objects for tblCasePartyEmailAddress Table"), _
 FENRIZATableInfo("tblCasePartyEmailAddress", "tblCasePartyEmailAddress", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyEmailAddress", CollectionClassName:="cCasePartyEmailAddresss", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseCasePartyEmailAddresss
	Inherits FENRIZABaseClassCollection(Of cCasePartyEmailAddress)

	''' <summary>
	''' Holds a cGlobal only when the constructor receives one that is neither Nothing nor
	''' GlobalsShared; while it stays Nothing, GlobalClass returns GlobalsShared instead.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	''' <summary>
	''' Copies pGlobal and pDB into fields only when they differ from the shared instances and are
	''' not Nothing, so a collection built with the shared objects keeps its fields empty and falls
	''' back to them; Init runs last, after these fields are set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass always answers with GlobalsShared for
	''' instances built this way.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

#End Region

#Region "Properties"

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#End Region

#Region "Load By Index Functions"

	<Description("Load a collection based on the CasePartyEmailAddressID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyEmailAddressID(ByVal pCasePartyEmailAddressID As Integer) As Integer
		' The column list and table name come from the class metadata, and the ID is sent as the
		' @CasePartyEmailAddressID parameter rather than joined into the text; the NOLOCK hint
		' lets the read see rows that other transactions have not yet committed.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE CasePartyEmailAddressID = @CasePartyEmailAddressID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@CasePartyEmailAddressID", pCasePartyEmailAddressID))
		' The function returns whatever Load returns for this command, and the command is disposed
		' only after Load has finished with it.
		LoadByCasePartyEmailAddressID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' Filled only through ParentPartyEMail; it stays Nothing unless a caller assigns a parent.
	''' </summary>
	Protected _FKP_PartyEMail As cPartyEMail = Nothing

	<Description("Returns the single cPartyEMail this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentPartyEMail() As cPartyEMail
		Get
			Return Me._FKP_PartyEMail
		End Get
		Set(pValue As cPartyEMail)
			Me._FKP_PartyEMail = pValue
		End Set
	End Property

	Protected _FKP_CaseParty As cCaseParty = Nothing

	<Description("Returns the single cCaseParty this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseParty() As cCaseParty
		Get
			Return Me._FKP_CaseParty
		End Get
		Set(pValue As cCaseParty)
			Me._FKP_CaseParty = pValue
		End Set
	End Property

#End Region

#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByCasePartyEmailAddressID(ByVal pCasePartyEmailAddressID As Integer) As cCasePartyEmailAddress
		' The column is named as a string here, so renaming CasePartyEmailAddressID means changing
		' this literal as well.
		Return Me.GetItemByFieldValue("CasePartyEmailAddressID", pCasePartyEmailAddressID)
	End Function

#End Region

	''' <summary>
	''' The base class is disposed first, then the parent and global references are dropped.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_PartyEMail = Nothing
		_FKP_CaseParty = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
