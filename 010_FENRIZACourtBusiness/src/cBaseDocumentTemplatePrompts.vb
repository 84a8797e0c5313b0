Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cDocumentTemplatePrompt objects for the tblDocumentTemplatePrompt Table.
''' </summary>
<Serializable, _
 Description("Collection of cDocumentTemplatePrompt objects for tblDocumentTemplatePrompt Table"), _
 FENRIZATableInfo("tblDocumentTemplatePrompt", "tblDocumentTemplatePrompt", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplatePrompt", CollectionClassName:="cDocumentTemplatePrompts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseDocumentTemplatePrompts
	Inherits FENRIZABaseClassCollection(Of cDocumentTemplatePrompt)

	''' <summary>
	''' Non-null only when the constructor received a cGlobal other than GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	''' <summary>
	''' The order is base constructor, then the optional global and database overrides, then Init. A
	''' null or shared argument leaves the corresponding field untouched.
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

	Public Sub New()
		' With no arguments, GlobalClass resolves to GlobalsShared.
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

	<Description("Load a collection based on the DocumentTemplatePromptID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDocumentTemplatePromptID(ByVal pDocumentTemplatePromptID As Integer) As Integer
		' Builds a SELECT from the collection's own field list and table name, with the ID passed
		' as a parameter. The NOLOCK hint allows uncommitted rows to be read.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE DocumentTemplatePromptID = @DocumentTemplatePromptID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@DocumentTemplatePromptID", pDocumentTemplatePromptID))
		' Returns Load's result unchanged.
		LoadByDocumentTemplatePromptID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByDocumentTemplatePromptID(ByVal pDocumentTemplatePromptID As Integer) As cDocumentTemplatePrompt
		' The column name is hard-coded text and must match the DocumentTemplatePromptID column.
		Return Me.GetItemByFieldValue("DocumentTemplatePromptID", pDocumentTemplatePromptID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)

		' This collection has no parent-key fields, so the global reference is the only one
		' cleared after the base dispose.
		_GlobalClass = Nothing
	End Sub

End Class
