Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCaseNoteParty objects for the tblCaseNoteParty Table.
''' </summary>
<Serializable, _
 Description("Collection of cCaseNoteParty objects for tblCaseNoteParty Table"), _
 FENRIZATableInfo("tblCaseNoteParty", "tblCaseNoteParty", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseNoteParty", CollectionClassName:="cCaseNoteParties", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseCaseNoteParties
	Inherits FENRIZABaseClassCollection(Of cCaseNoteParty)

	''' <summary>
	''' Stays Nothing unless the constructor receives a cGlobal other than GlobalsShared;
	''' GlobalClass reads Nothing as "use the shared instance".
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared itself leaves _GlobalClass at Nothing, so the shared
		' instance is never stored on this collection.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is overwritten only for a database that is neither Nothing nor DataBaseShared;
		' otherwise whatever MyBase.New(pDB) set up is kept.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after _GlobalClass and _DB_ have both been settled.
		Init()
	End Sub

	''' <summary>
	''' The base class's parameterless constructor runs implicitly here, and _GlobalClass stays
	''' Nothing, so GlobalClass resolves to GlobalsShared.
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

	<Description("Load a collection based on the CaseNotePartyID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseNotePartyID(ByVal pCaseNotePartyID As Integer) As Integer
		' The column list and table name come from this collection's own mapping, NOLOCK lets the
		' read go ahead without waiting on other transactions' locks, and the ID is bound as
		' @CaseNotePartyID rather than pasted into the text.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE CaseNotePartyID = @CaseNotePartyID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@CaseNotePartyID", pCaseNotePartyID))
		' Whatever Load returns is passed back unchanged, and the command is disposed once Load
		' has returned.
		LoadByCaseNotePartyID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' Only assigned from outside through ParentCaseNote; this class itself touches it only to
	''' clear it in Dispose.
	''' </summary>
	Protected _FKP_CaseNote As cCaseNote = Nothing

	<Description("Returns the single cCaseNote this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseNote() As cCaseNote
		Get
			Return Me._FKP_CaseNote
		End Get
		Set(pValue As cCaseNote)
			Me._FKP_CaseNote = pValue
		End Set
	End Property

	Protected _FKP_Party As cParty = Nothing

	<Description("Returns the single cParty this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentParty() As cParty
		Get
			Return Me._FKP_Party
		End Get
		Set(pValue As cParty)
			Me._FKP_Party = pValue
		End Set
	End Property

#End Region

#Region "GetBy Unique Index Functions"

	''' <summary>
	''' The lookup goes through GetItemByFieldValue with the literal "CaseNotePartyID", so this
	''' string has to match the column name exactly.
	''' </summary>
	Public Overridable Function GetByCaseNotePartyID(ByVal pCaseNotePartyID As Integer) As cCaseNoteParty
		Return Me.GetItemByFieldValue("CaseNotePartyID", pCaseNotePartyID)
	End Function

#End Region

	''' <summary>
	''' The base disposal runs first; only after it are both parent references and the global
	''' reference dropped.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_CaseNote = Nothing
		_FKP_Party = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
