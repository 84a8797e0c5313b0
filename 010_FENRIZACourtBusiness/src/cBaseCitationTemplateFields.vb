' Base collection of citation template field rows, meant to be subclassed. The constructor decides
' which database and global object the collection uses, storing them only when they differ from
' the shared ones in CourtDataLayer. The LoadBy methods build a parameterized SELECT on one
' column, pass the command to the inherited Load and always dispose it. The GetBy methods look up
' an item by column value through GetItemByFieldValue. ParentCitationTemplate holds the owning
' template, and Dispose releases it.
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "cBaseCitationTemplateFields"

<Serializable(),
		 DescriptionAttribute("Collection of cCitationTemplateField objects for tblCitationTemplateField Table - (tblCitationTemplateField table has no MS_Description Extended Property)"),
		 FENRIZATableInfo("tblCitationTemplateField", "(tblCitationTemplateField table has no MS_Description Extended Property)",
									FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection,
									ExcludeAudit:=False, ExcludeModify:=False,
									SingleClassName:="cCitationTemplateField", CollectionClassName:="cCitationTemplateFields",
									HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseCitationTemplateFields : Inherits FENRIZABaseClassCollection(Of cCitationTemplateField)

#Region " Global Class "

	'Pointer back to the Global Class or Its Parent
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Falls back to CourtDataLayer.GlobalsShared whenever no specific global object was stored, so
	''' callers never see Nothing from here unless the shared one is Nothing.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				'return a pointer to the Global Class
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

#End Region

#Region "Constructor / Dispose"

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or the shared global leaves _GlobalClass empty, which GlobalClass then
		' resolves to the shared object anyway.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' Same pattern for the database: _DB_ is set only for a non-null database that is not the
		' shared one.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after both fields are settled, so it can rely on them.
		Init()
	End Sub

	Public Sub New()
		' Sets neither the global object nor the database field, so GlobalClass resolves to the
		' shared global object.
		MyBase.New()
		Init()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' References are cleared after base disposal so the collection no longer keeps its parent
		' template or global object alive.
		_FKP_CitationTemplate = Nothing
		_GlobalClass = Nothing
	End Sub

#End Region

#Region "tblCitationTemplateField - PK_tblCitationTemplateField"

	<IndexInfoItem("PK_tblCitationTemplateField", "", True, True, True, "tblCitationTemplateField", "CitationTemplateFieldID"),
	 Description("Load a collection based on the PK_tblCitationTemplateField index on the CitationTemplateFieldID column (PRIMARY KEY)"),
	 Category("IndexBasedLoadBy")>
	Public Overridable Function LoadByCitationTemplateFieldID(
				pCitationTemplateFieldID As Int32) As Int32
		' Only the field list and table name are concatenated; the key value goes in as a
		' parameter. WITH (NOLOCK) reads without shared locks, so uncommitted rows can be
		' returned.
		Dim m_SQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CitationTemplateFieldID = @CitationTemplateFieldID"
		Dim m_Db As DbCommand = _DB.GetCommand(m_SQL)
		Try
			m_Db.Parameters.Add(_DB.Param("@CitationTemplateFieldID", pCitationTemplateFieldID))
			' The function returns whatever Load returns for this command.
			LoadByCitationTemplateFieldID = Load(m_Db)
		Finally
			' Runs even when Load throws, so the command is never left undisposed.
			m_Db.Dispose()
		End Try
	End Function

	<Description("Get an object in this collection based on the PK_tblCitationTemplateField index on the CitationTemplateFieldID column (PRIMARY KEY)"),
Category("IndexBasedGetBy")>
	Public Overridable Function GetByCitationTemplateFieldID(
				pCitationTemplateFieldID As Int32) As cCitationTemplateField
		' CType of Nothing yields Nothing, so a missing key gives Nothing rather than an error.
		Return CType(GetItemByFieldValue("CitationTemplateFieldID", pCitationTemplateFieldID), cCitationTemplateField)
	End Function

#End Region

#Region "tblCitationTemplateField - IX_tblCitationTemplateField_FieldName"

	<IndexInfoItem("IX_tblCitationTemplateField_FieldName", "", False, False, False, "tblCitationTemplateField", "FieldName"),
		Description("Load a collection based on the IX_tblCitationTemplateField_FieldName index on the FieldName column"),
		Category("IndexBasedLoadBy")>
	Public Overridable Function LoadByFieldName(
				pFieldName As String) As Int32
		' Same shape as the key load; the string is passed as a parameter, so quotes in a field
		' name need no escaping.
		Dim m_SQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FieldName = @FieldName"
		Dim m_Db As DbCommand = _DB.GetCommand(m_SQL)
		Try
			m_Db.Parameters.Add(_DB.Param("@FieldName", pFieldName))
			LoadByFieldName = Load(m_Db)
		Finally
			m_Db.Dispose()
		End Try
	End Function

	<Description("Get an object in this collection based on the IX_tblCitationTemplateField_FieldName index on the FieldName column"),
Category("IndexBasedGetBy")>
	Public Overridable Function GetByFieldName(
				pFieldName As String) As cCitationTemplateField
		Return CType(GetItemByFieldValue("FieldName", pFieldName), cCitationTemplateField)
	End Function

#End Region

#Region "ParentCitationTemplate"

	''' <summary>
	''' Only the property setter assigns this field in this class, so it stays Nothing unless a
	''' caller sets it.
	''' </summary>
	Protected _FKP_CitationTemplate As cCitationTemplate = Nothing

	<Description("Returns a Single cCitationTemplate Item from tblCitationTemplate ((tblCitationTemplate table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
		ForeignKeyTable("tblCitationTemplateField", "CitationTemplateID", "tblCitationTemplateField", "CitationTemplateID", ParentLink:=True, CascadeSave:=True),
 Category("ForeignKeyParent"), Browsable(False), Bindable(False), ListBindable(False)>
	Public Overridable Property ParentCitationTemplate() As cCitationTemplate
		Get
			Return _FKP_CitationTemplate
		End Get
		Set(value As cCitationTemplate)
			_FKP_CitationTemplate = value
		End Set
	End Property

#End Region

End Class

#End Region
