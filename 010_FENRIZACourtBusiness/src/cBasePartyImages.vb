Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cPartyImage objects for the tblPartyImage Table.
''' </summary>
<Serializable, _
 Description("Collection of cPartyImage objects for tblPartyImage Table"), _
 FENRIZATableInfo("tblPartyImage", "tblPartyImage", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyImage", CollectionClassName:="cPartyImages", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBasePartyImages
	Inherits FENRIZABaseClassCollection(Of cPartyImage)

	''' <summary>
	''' Nothing unless a distinct cGlobal reaches the two-argument constructor; GlobalClass
	''' substitutes GlobalsShared while it is Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	''' <summary>
	''' The collection keeps its own globals and database only when they differ from the shared ones
	''' and are not Nothing.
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
	''' No base constructor is named, so the base's parameterless one runs implicitly and no
	''' references are stored.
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

	<Description("Load a collection based on the PartyImageID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyImageID(ByVal pPartyImageID As Integer) As Integer
		' The column list and table name come from the base class's helpers; WITH (NOLOCK) is a
		' SQL Server table hint that reads without shared locks, so rows from uncommitted
		' transactions can be returned.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE PartyImageID = @PartyImageID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		' The ID is bound as a parameter rather than placed in the SQL text.
		dbCommand.Parameters.Add(_DB.Param("@PartyImageID", pPartyImageID))
		' The function's result is whatever Load returns for this command.
		LoadByPartyImageID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' Set only through ParentCase here and released in Dispose.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing

	<Description("Returns the single cCase this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As cCase
		Get
			Return Me._FKP_Case
		End Get
		Set(pValue As cCase)
			Me._FKP_Case = pValue
		End Set
	End Property

	Protected _FKP_CaseCharge As cCaseCharge = Nothing

	<Description("Returns the single cCaseCharge this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseCharge() As cCaseCharge
		Get
			Return Me._FKP_CaseCharge
		End Get
		Set(pValue As cCaseCharge)
			Me._FKP_CaseCharge = pValue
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
	''' Matches on the "PartyImageID" field through GetItemByFieldValue; the result comes from that
	''' base helper.
	''' </summary>
	Public Overridable Function GetByPartyImageID(ByVal pPartyImageID As Integer) As cPartyImage
		Return Me.GetItemByFieldValue("PartyImageID", pPartyImageID)
	End Function

#End Region

	''' <summary>
	''' Clears the three parent links and the globals reference after the base dispose, so
	''' GlobalClass then returns GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Case = Nothing
		_FKP_CaseCharge = Nothing
		_FKP_Party = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
