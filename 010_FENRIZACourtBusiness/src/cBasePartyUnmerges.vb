Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cPartyUnMerge objects for the tblPartyUnMerge Table.
''' </summary>
<Serializable, _
 Description("Collection of cPartyUnMerge objects for tblPartyUnMerge Table"), _
 FENRIZATableInfo("tblPartyUnMerge", "tblPartyUnMerge", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyUnMerge", CollectionClassName:="cPartyUnmerges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBasePartyUnmerges
	Inherits FENRIZABaseClassCollection(Of cPartyUnMerge)

	''' <summary>
	''' Holds a cGlobal only when the caller passed one other than the shared instance. While it is
	''' Nothing, GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it is neither Nothing nor GlobalsShared, so the shared
		' default is never copied into the field.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The same rule applies to the database: _DB_ is overwritten only for an argument that is
		' neither Nothing nor DataBaseShared.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		' This path sets neither field, so GlobalClass returns GlobalsShared.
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

	<Description("Load a collection based on the PartyUnMergeID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyUnMergeID(ByVal pPartyUnMergeID As Integer) As Integer
		' Selects every mapped column of this table for one key. WITH (NOLOCK) reads without
		' waiting on locks and can return uncommitted rows.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE PartyUnMergeID = @PartyUnMergeID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@PartyUnMergeID", pPartyUnMergeID))
		' Assigning to the function name makes Load's result the return value.
		LoadByPartyUnMergeID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByPartyUnMergeID(ByVal pPartyUnMergeID As Integer) As cPartyUnMerge
		' Searches only the items already held in this collection, not the database. For example,
		' a row appears here only after LoadByPartyUnMergeID or another load brought it in.
		Return Me.GetItemByFieldValue("PartyUnMergeID", pPartyUnMergeID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)

		' Cleared after the base dispose, so GlobalClass then returns GlobalsShared.
		_GlobalClass = Nothing
	End Sub

End Class
