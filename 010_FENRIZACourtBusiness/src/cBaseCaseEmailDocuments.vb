' Abstract base collection of cCaseEmailDocument items that loads rows from tblCaseEmailDocument
' by primary key and looks them up again in memory. The constructors choose which database and
' global context the collection uses; the shared instances are kept as a fallback rather than
' being stored. Three parent references (case, docket, email) can be attached by whoever loads the
' collection as a child. Dispose clears these references and the global context.
Imports System
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.DataBase
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Linq
Imports System.Linq.Expressions
Imports FENRIZA.SharedRemoting.Attributes


<DescriptionAttribute("Collection of cCaseEmailDocument objects for tblCaseEmailDocument Table - (tblCaseEmailDocument table has no MS_Description Extended Property)")>
<Serializable()>
<FENRIZATableInfo("tblCaseEmailDocument", "(tblCaseEmailDocument table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.ItemCollection, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cCaseEmailDocument", CollectionClassName:="cCaseEmailDocuments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False)>
Public MustInherit Class cBaseCaseEmailDocuments : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseEmailDocument)

	''' <summary>
	''' Holds only a non-shared global context; stays Nothing when the shared one is passed, so
	''' GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' These parent fields stay Nothing unless set through the Parent properties, for example when
	''' the collection is loaded as a child.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing
	Protected _FKP_CaseDocket As cCaseDocket = Nothing
	Protected _FKP_CaseEmail As cCaseEmail = Nothing

	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				' Used whenever no distinct context was given, including after Dispose clears the
				' field.
				Return GlobalsShared
			End If
		End Get
	End Property


	Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is never copied into the field, so the getter's fallback is the only
		' path to it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' Same rule for the database: _DB_ is assigned only for a non-null, non-shared instance,
		' even though the base constructor already received pDB.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Both constructors call Init last, after any context fields are assigned.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	<DescriptionAttribute("Load a collection based on the PK_tblCaseEmailDocument index on the CaseEmailDocumentID column (PRIMARY KEY)")>
	<CategoryAttribute("IndexBasedLoadBy")>
	<IndexInfoItem("PK_tblCaseEmailDocument", "", True, True, True, "tblCaseEmailDocument", "CaseEmailDocumentID")>
	Public Overridable Function LoadByCaseEmailDocumentID(ByVal pCaseEmailDocumentID As Int32) As Integer
		' The ID goes in as a parameter, not concatenated text. WITH (NOLOCK) reads without shared
		' locks, so uncommitted rows may be returned.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseEmailDocumentID = @CaseEmailDocumentID"

		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@CaseEmailDocumentID", pCaseEmailDocumentID))
		' The count or status is whatever Load returns for this command; the command is disposed
		' only after Load has finished.
		LoadByCaseEmailDocumentID = Load(cmd)
		cmd.Dispose()
	End Function

	<DescriptionAttribute("Get an object in this collection based on the PK_tblCaseEmailDocument index on the CaseEmailDocumentID column (PRIMARY KEY)")>
	<CategoryAttribute("IndexBasedGetBy")>
	Public Overridable Function GetByCaseEmailDocumentID(ByVal pCaseEmailDocumentID As Int32) As cCaseEmailDocument
		Dim res As cCaseEmailDocument
		' Searches only items already in memory, with no database call; returns Nothing when none
		' match and the first match if several do.
		res = (From obj In Me Where obj.CaseEmailDocumentID = pCaseEmailDocumentID).FirstOrDefault
		Return res
	End Function


	<Bindable(False)>
	<ListBindable(False)>
	<Browsable(False)>
	<CategoryAttribute("ForeignKeyParent")>
	<DescriptionAttribute("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<ForeignKeyTable("tblCaseEmailDocument", "CaseID", "tblCaseEmailDocument", "CaseID", ParentLink:=True, CascadeSave:=True)>
	Public Overridable Property ParentCase As cCase
		Get
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			_FKP_Case = value
		End Set
	End Property
	<Bindable(False)>
	<ListBindable(False)>
	<Browsable(False)>
	<CategoryAttribute("ForeignKeyParent")>
	<DescriptionAttribute("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<ForeignKeyTable("tblCaseEmailDocument", "CaseDocketID", "tblCaseEmailDocument", "CaseDocketID", ParentLink:=True, CascadeSave:=True)>
	Public Overridable Property ParentCaseDocket As cCaseDocket
		Get
			Return _FKP_CaseDocket
		End Get
		Set(ByVal value As cCaseDocket)
			_FKP_CaseDocket = value
		End Set
	End Property
	<Bindable(False)>
	<ListBindable(False)>
	<Browsable(False)>
	<CategoryAttribute("ForeignKeyParent")>
	<DescriptionAttribute("Returns a Single cCaseEmail Item from tblCaseEmail ((tblCaseEmail table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<ForeignKeyTable("tblCaseEmailDocument", "CaseEmailID", "tblCaseEmailDocument", "CaseEmailID", ParentLink:=True, CascadeSave:=True)>
	Public Overridable Property ParentCaseEmail As cCaseEmail
		Get
			Return _FKP_CaseEmail
		End Get
		Set(ByVal value As cCaseEmail)
			_FKP_CaseEmail = value
		End Set
	End Property



	''' <summary>
	''' Base disposal runs first, then parent and context references are released so the collection
	''' does not keep them alive.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKP_Case = Nothing
		_FKP_CaseDocket = Nothing
		_FKP_CaseEmail = Nothing

		_GlobalClass = Nothing
	End Sub
End Class
