Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.ComponentModel

''' <summary>
''' Base class for the cCaseReopens Collection.
''' </summary>
''' <remarks>
''' Relationships for the tblCaseReopen Table:
''' <para></para>
''' Parent of tblCaseReopen via FK_tblCaseReopen_tblCase Relationship - Loaded via parent or Call LoadByCaseID
''' </remarks>
<FENRIZATableInfo("tblCaseReopen","Stores information related to Case Re Opens.",FENRIZATableInfo.eClassType.Table,FENRIZATableInfo.eCollectionOrItem.Collection,ExcludeAudit:=False,ExcludeModify:=False,SingleClassName:="cCaseReopen",CollectionClassName:="cCaseReopens",HasGlobalPointer:=True,IsSettingsClass:= False,IsAdminClass:= False)>
<Description("Collection of cCaseReopen objects for tblCaseReopen Table - Stores information related to Case Re Opens.")>
<System.Serializable()>
Public MustInherit Class cBaseCaseReopens : Inherits FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cCaseReopen)

	Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
		Get
			' With no global of its own, this collection falls back to the shared globals.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB)
		' Only a global that differs from the shared one is stored. Otherwise _GlobalClass stays
		' Nothing, and GlobalClass keeps reading whatever CourtDataLayer.GlobalsShared holds at
		' the time of the call.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is set only for a non-null database that is not the shared one. In every other case
		' the base constructor's handling of pDB stands.
		If Not pDB Is FENRIZA.Court.Business.CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after the global and database fields are assigned, so it can use them.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	'Collections should maintain a reference to the parent case, but not necessarily do anything with it.
	Protected _FKP_Case As FENRIZA.Court.Business.cCase = Nothing

	' loads a collection based on the PK_tblCaseReopen index on the CaseReopenID column (PRIMARY KEY)
	<IndexInfoItem("PK_tblCaseReopen", "", True, True, True, "tblCaseReopen", "CaseReopenID")> _
	<Description("Load a collection based on the PK_tblCaseReopen index on the CaseReopenID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseReopenID( _
	ByVal pCaseReopenID As Integer) As Integer


		' WITH (NOLOCK) reads without shared locks, so results may include uncommitted rows. Only
		' the key value is passed as a parameter.
		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseReopenID = @CaseReopenID"
		Dim cmd As DbCommand = _DB.GetCommand(sql)
		cmd.Parameters.Add(_DB.Param("@CaseReopenID", pCaseReopenID))
		Dim lRet As Integer = Load(cmd)
		cmd.Dispose()
		Return lRet
	End Function

	' loads a collection based on the IX_tblCaseReopen_CaseID_incl_ReopenDate_ReopenReason_ReopenCloseDate index on the CaseID column
	<IndexInfoItem("IX_tblCaseReopen_CaseID_incl_ReopenDate_ReopenReason_ReopenCloseDate", "", False, False, False, "tblCaseReopen", "CaseID")> _
	<Description("Load a collection based on the IX_tblCaseReopen_CaseID_incl_ReopenDate_ReopenReason_ReopenCloseDate index on the CaseID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID( _
	ByVal pCaseID As Integer) As Integer


		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
		Dim cmd As DbCommand = _DB.GetCommand(sql)
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		Dim lRet As Integer = Load(cmd)
		cmd.Dispose()
		Return lRet
	End Function

	' Gets an item from a collection based on the PK_tblCaseReopen index on the CaseReopenID column (PRIMARY KEY)
	<Description("Get an object in this collection based on the PK_tblCaseReopen index on the CaseReopenID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseReopenID( _
	ByVal pCaseReopenID As Integer) As cCaseReopen
		Return GetItemByFieldValue("CaseReopenID",pCaseReopenID)
	End Function

	' Gets an item from a collection based on the IX_tblCaseReopen_CaseID_incl_ReopenDate_ReopenReason_ReopenCloseDate index on the CaseID column
	<Description("Get an object in this collection based on the IX_tblCaseReopen_CaseID_incl_ReopenDate_ReopenReason_ReopenCloseDate index on the CaseID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID( _
	ByVal pCaseID As Integer) As cCaseReopen
		' Several reopen rows can share one CaseID, but this returns a single cCaseReopen. Use
		' LoadByCaseID to get them all.
		Return GetItemByFieldValue("CaseID",pCaseID)
	End Function

	'ForeignKeyParent - tblCaseReopen.CaseID -> tblCase.CaseID - FK_tblCaseReopen_tblCase 
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseReopen", "CaseID", "tblCaseReopen", "CaseID", ParentLink:=True, CascadeSave:=True)> _
	<Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As FENRIZA.Court.Business.cCase
		Get
			' This is Nothing unless a parent case set it when loading this collection as its
			' child.
			Return _FKP_Case
		End Get
		Set(ByVal value As FENRIZA.Court.Business.cCase)
			_FKP_Case = value
		End Set
	End Property

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Clearing the parent and global references after base disposal stops this collection from
		' keeping them alive.
		_FKP_Case = Nothing
		_GlobalClass = Nothing
	End Sub
End Class
