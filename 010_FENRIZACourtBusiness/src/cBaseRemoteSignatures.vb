Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cRemoteSignature objects for the tblRemoteSignature Table.
''' </summary>
<Serializable, _
 Description("Collection of cRemoteSignature objects for tblRemoteSignature Table"), _
 FENRIZATableInfo("tblRemoteSignature", "tblRemoteSignature", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRemoteSignature", CollectionClassName:="cRemoteSignatures", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseRemoteSignatures
	Inherits FENRIZABaseClassCollection(Of cRemoteSignature)

	''' <summary>
	''' Per-instance cGlobal. It is stored only when the constructor receives one other than
	''' GlobalsShared, and Dispose clears it.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	''' <summary>
	''' Stores the database and global references only when they differ from the shared ones, and
	''' then calls Init.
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
	''' No references of its own are kept here, so GlobalClass returns GlobalsShared.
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

	<Description("Load a collection based on the RemoteSignatureID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByRemoteSignatureID(ByVal pRemoteSignatureID As Integer) As Integer
		' The column list and table name come from the base class. The key is passed as the
		' @RemoteSignatureID parameter rather than joined into the text. WITH (NOLOCK) reads
		' without waiting on locks, so it can return rows that other transactions have not yet
		' committed.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE RemoteSignatureID = @RemoteSignatureID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@RemoteSignatureID", pRemoteSignatureID))
		' Whatever Integer Load returns becomes the result of this function. The command is
		' disposed after Load finishes.
		LoadByRemoteSignatureID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByRemoteSignatureID(ByVal pRemoteSignatureID As Integer) As cRemoteSignature
		' Passes the column name and key to GetItemByFieldValue and returns its cRemoteSignature
		' result unchanged.
		Return Me.GetItemByFieldValue("RemoteSignatureID", pRemoteSignatureID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)

		' Cleared after base disposal, so GlobalClass falls back to GlobalsShared.
		_GlobalClass = Nothing
	End Sub

End Class
