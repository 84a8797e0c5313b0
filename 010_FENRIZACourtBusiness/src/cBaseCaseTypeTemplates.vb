Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cCaseTypeTemplate)
Imports FENRIZA.SharedRemoting.FENRIZABaseClassItem

''' <summary>
''' Abstract base for the cCaseTypeTemplates collection of tblCaseTypeTemplate rows. Load
''' methods build SQL from the class's table name and field list, and parent links are plain
''' references set by the caller.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseTypeTemplate", _
	"Links templates to case types to drive input fields per case type.", _
	FENRIZATableInfo.eClassType.TableOrView, _
	FENRIZATableInfo.eCollectionOrItem.CollectionAndItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseTypeTemplate", CollectionClassName:="cCaseTypeTemplates", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cCaseTypeTemplate objects for tblCaseTypeTemplate Table - Links templates to case types to drive input fields per case type.")>
Public MustInherit Class cBaseCaseTypeTemplates
	Inherits FENRIZABaseClassCollection(Of cCaseTypeTemplate)

#Region "Global Property - Required."
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Returns CourtDataLayer.GlobalsShared whenever _GlobalClass is Nothing; the constructor
	''' stores only a global that differs from the shared one.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
#End Region

#Region "Declarations"
	Protected _FKP_CaseType As cCaseType = Nothing
	Protected _FKP_Template As cTemplate = Nothing
#End Region

#Region "Constructors"
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Assign the global and database pointers if they were passed in. Else they will use the DB by calling New.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The database is stored only when it is given and is not the shared one; otherwise
		' _DB_ is left untouched here.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Call Init()
	End Sub
	Public Sub New()
		Call Init()
	End Sub
#End Region

#Region "Collection Loading Functions"

	''' <summary>
	''' Load a collection based on the PK_tblCaseTypeTemplate index on the CaseTypeTemplateID column (PRIMARY KEY)
	''' </summary>
	<IndexInfoItem("PK_tblCaseTypeTemplate", "", True, True, True, "tblCaseTypeTemplate", "CaseTypeTemplateID")> _
	<Description("Load a collection based on the PK_tblCaseTypeTemplate index on the CaseTypeTemplateID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByCaseTypeTemplateID(ByRef pCaseTypeTemplateID As Integer) As Integer
		' The key goes in as the @CaseTypeTemplateID parameter, not into the SQL text; the
		' table name and field list come from this class. ByRef is not used to pass anything
		' back.
		Dim sSql As String = String.Concat("SELECT ", Me.GetCSVListofDBFields, " FROM ", Me.GetTableName, " WHERE CaseTypeTemplateID = @CaseTypeTemplateID")
		Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
		oCmd.Parameters.Add(_DB.Param("@CaseTypeTemplateID", pCaseTypeTemplateID))
		Dim iResult As Integer
		Try
			iResult = Me.Load(oCmd)
		Finally
			oCmd.Dispose()
		End Try
		Return iResult
	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblCaseTypeTemplate index on the CaseTypeTemplateID column (PRIMARY KEY)
	''' </summary>
	<Description("Get an object in this collection based on the PK_tblCaseTypeTemplate index on the CaseTypeTemplateID column (PRIMARY KEY)")> _
	Public Overridable Function GetByCaseTypeTemplateID(ByRef pCaseTypeTemplateID As Integer) As cCaseTypeTemplate
		' The field is named by string, so renaming the column means changing this literal
		' too.
		Return Me.GetItemByFieldValue("CaseTypeTemplateID", pCaseTypeTemplateID)
	End Function

#End Region

#Region "Foreign Key Parent Properties to base Collection object"

	''' <summary>
	''' Returns a Single cCaseType Item from tblCaseType (Stores case type information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cCaseType Item from tblCaseType (Stores case type information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseTypeTemplate", "CaseTypeID", "tblCaseTypeTemplate", "CaseTypeID", ParentLink:=True, CascadeSave:=False)> _
	<Bindable(False), ListBindable(False), Browsable(False)> _
	Public Overridable Property ParentCaseType() As cCaseType
		Get
			' No lookup happens here: the value is Nothing until a caller assigns the parent.
			Return _FKP_CaseType
		End Get
		Set(ByVal value As cCaseType)
			_FKP_CaseType = value
		End Set
	End Property
	''' <summary>
	''' Returns a Single cTemplate Item from tblTemplate (Stores template information to drive entry fields.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cTemplate Item from tblTemplate (Stores template information to drive entry fields.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseTypeTemplate", "TemplateID", "tblCaseTypeTemplate", "TemplateID", ParentLink:=True, CascadeSave:=False)> _
	<Bindable(False), ListBindable(False), Browsable(False)> _
	Public Overridable Property ParentTemplate() As cTemplate
		Get
			Return _FKP_Template
		End Get
		Set(ByVal value As cTemplate)
			_FKP_Template = value
		End Set
	End Property

#End Region


	''' <summary>
	''' Dispose of this object's resources.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first; the parent links and any stored global are cleared
		' afterwards, after which GlobalClass falls back to the shared global.
		MyBase.Dispose(disposing)

		_FKP_CaseType = Nothing
		_FKP_Template = Nothing

		' ****************************************************
		' Set all Objects to Nothing in Dispose Method
		' Set this object's parent collection object to nothing
		' only if it was not set externally.
		' Also, Set all Child collections to Nothing
		' ****************************************************
		If Not IsNothing(Me._GlobalClass) Then Me._GlobalClass = Nothing
	End Sub

End Class
