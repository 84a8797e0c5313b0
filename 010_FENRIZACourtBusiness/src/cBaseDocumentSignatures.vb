Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cDocumentSignature objects for the tblDocumentSignature Table.
''' </summary>
<Serializable, _
 Description("Collection of cDocumentSignature objects for tblDocumentSignature Table"), _
 FENRIZATableInfo("tblDocumentSignature", "tblDocumentSignature", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentSignature", CollectionClassName:="cDocumentSignatures", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseDocumentSignatures
	Inherits FENRIZABaseClassCollection(Of cDocumentSignature)

	''' <summary>
	''' Per-instance cGlobal. It stays Nothing when the constructor got Nothing or GlobalsShared, so
	''' GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' pGlobal and pDB are kept only when they are set and differ from the shared instances.
		' Init runs after both fields are assigned.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		' Leaves _GlobalClass as Nothing, so GlobalClass returns GlobalsShared.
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

	<Description("Load a collection based on the DocumentSignatureID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDocumentSignatureID(ByVal pDocumentSignatureID As Integer) As Integer
		' The column list and table name come from the base class, which reads them from the
		' attributes. The ID is passed as a parameter rather than joined into the SQL text.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE DocumentSignatureID = @DocumentSignatureID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@DocumentSignatureID", pDocumentSignatureID))
		' Returns whatever Load returns for the command. The command is disposed only after Load
		' has run it.
		LoadByDocumentSignatureID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' Set only through ParentDocument and cleared in Dispose.
	''' </summary>
	Protected _FKP_Document As cDocument = Nothing

	<Description("Returns the single cDocument this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentDocument() As cDocument
		Get
			Return Me._FKP_Document
		End Get
		Set(pValue As cDocument)
			Me._FKP_Document = pValue
		End Set
	End Property

#End Region

#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByDocumentSignatureID(ByVal pDocumentSignatureID As Integer) As cDocumentSignature
		' Searches items already loaded into this collection by column name. It does not query the
		' database.
		Return Me.GetItemByFieldValue("DocumentSignatureID", pDocumentSignatureID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' Dropped after the base class has disposed, so the collection no longer holds the parent
		' document or the global object.
		_FKP_Document = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
