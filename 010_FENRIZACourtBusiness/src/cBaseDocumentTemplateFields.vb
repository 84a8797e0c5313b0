Imports System.ComponentModel
Imports System.data
Imports System.Data.Common
Imports System.Data.SqlClient
'''<summary>
'''Collection of cDocumentTemplateField objects for tblDocumentTemplateField Table - (tblDocumentTemplateField table has no MS_Description Extended Property)
'''</summary>
<Serializable, _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDocumentTemplateField", "(tblDocumentTemplateField table has no MS_Description Extended Property)", _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.SingleClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.CollectionClass, _
ExcludeAudit := False, _
ExcludeModify := False, _
SingleClassName:="cDocumentTemplateField", _
CollectionClassName:="cDocumentTemplateFields", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False), _
Description("Collection of cDocumentTemplateField objects for tblDocumentTemplateField Table - (tblDocumentTemplateField table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseDocumentTemplateFields
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDocumentTemplateField)

	#Region "Constructors"
		''' <summary>
		''' Standard constructor to specify a databasename that may or may not exist.
		''' </summary>
		''' <remarks>This should probably have a make command interface.</remarks>
		Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB)
			' Only a global distinct from the shared one is stored. For Nothing or GlobalsShared
			' the field stays empty, and GlobalClass then returns whatever GlobalsShared holds at
			' the time it is read.
			If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
				_GlobalClass = pGlobal
			End If
			' The base gets pDB either way, but only a connection other than the shared one is
			' kept in _DB_.
			If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
				_DB_ = pDB
			End If
			' Init runs after both fields are set, so it can read them.
			Init()
		End Sub
		Public Sub New()
			Init()
		End Sub
	#End Region

	#Region "Properties"
		Protected _GlobalClass As cGlobal = Nothing
		Public ReadOnly Property GlobalClass() As cGlobal
			Get
				'this should always return a valid global class assuming you followed the two step client startup pattern.
				If _GlobalClass IsNot Nothing Then
					Return _GlobalClass
				Else
					Return GlobalsShared
				End If
			End Get
		End Property
	#End Region
	#Region "DB Load And GetBy"
		''' <summary>
		''' Load a collection based on the PK_tblDocumentTemplateField index on the DocumentTemplateFieldID column (PRIMARY KEY)
		''' </summary>
		<Description("Load a collection based on the PK_tblDocumentTemplateField index on the DocumentTemplateFieldID column (PRIMARY KEY)"), _
		Category("IndexBasedLoadBy"), _
		FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblDocumentTemplateField", "", True, True, True, "tblDocumentTemplateField", "DocumentTemplateFieldID")> _
		Public Overridable Function LoadByDocumentTemplateFieldID(ByVal pDocumentTemplateFieldID As Integer) As Integer
			' WITH (NOLOCK) means the read can include uncommitted rows. The key goes in as a
			' parameter, never into the SQL text.
			Dim lSelectStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE DocumentTemplateFieldID = @DocumentTemplateFieldID"
			'setup the command object
			Dim lCmd As DbCommand = _DB.GetCommand(lSelectStr)
			lCmd.Parameters.Add(_DB.Param("@DocumentTemplateFieldID", pDocumentTemplateFieldID))
			Dim lRecCount As Integer = Load(lCmd)
			lCmd.Dispose()
			Return lRecCount
		End Function
		''' <summary>
		''' Get an object in this collection based on the PK_tblDocumentTemplateField index on the DocumentTemplateFieldID column (PRIMARY KEY)
		''' </summary>
		<Description("Get an object in this collection based on the PK_tblDocumentTemplateField index on the DocumentTemplateFieldID column (PRIMARY KEY)"), _
		Category("IndexBasedGetBy")> _
		Public Overridable Function GetByDocumentTemplateFieldID(ByVal pDocumentTemplateFieldID As Integer) As cDocumentTemplateField
			' Searches only items already in the collection, not the database. Returns Nothing
			' when none match.
			Return (From lItem In Me Where lItem.DocumentTemplateFieldID = pDocumentTemplateFieldID).FirstOrDefault
		End Function

#End Region

#Region "Dispose"
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Cleared after the base dispose, so GlobalClass falls back to GlobalsShared afterwards.
		_GlobalClass = Nothing
	End Sub
#End Region
End Class
