' Abstract collection base for cAutoAssignJudgeGroup rows of tblAutoAssignJudgeGroup.
' LoadByAutoAssignJudgeGroupID builds a parameterized SELECT over the mapped field list, hands the
' command to the inherited Load, and returns Load's result. GetByAutoAssignJudgeGroupID looks up
' an item in this collection by field value. Global and database resolution match the item class:
' shared instances apply unless distinct ones are passed in.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

'Table: tblAutoAssignJudgeGroup - (tblAutoAssignJudgeGroup table has no MS_Description Extended Property)

<FENRIZATableInfo("tblAutoAssignJudgeGroup", "(tblAutoAssignJudgeGroup table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Iterative, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoAssignJudgeGroup", CollectionClassName:="cAutoAssignJudgeGroups", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cAutoAssignJudgeGroup objects for tblAutoAssignJudgeGroup Table - " & "(tblAutoAssignJudgeGroup table has no MS_Description Extended Property)")> _
<Serializable()> _
Public MustInherit Class cBaseAutoAssignJudgeGroups
	Inherits FENRIZABaseClassCollection(OF cAutoAssignJudgeGroup)

	Protected _GlobalClass as cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			if Not _GlobalClass is nothing then return _GlobalClass
			return GlobalsShared
		End Get
	End Property

	#Region "Constructors"
	''' <summary>
	''' The database goes to the base constructor first, and is then also stored in _DB_ when it is
	''' neither shared nor Nothing.
	''' </summary>
	Public Sub New(pDB as FENRIZADataBase, pGlobal as cGlobal)
		MyBase.New(pDB)
		if not pGlobal is nothing AndAlso not pGlobal is GlobalsShared then _GlobalClass = pGlobal
		if not pDB is DataBaseShared AndAlso not pDB is nothing Then _DB_ = pDB

		Init()
	End Sub

	Public Sub New()
		Init()
	End Sub
	#End Region

	#Region "Iterative Class"
	<IndexInfoItem("PK_tblAutoAssignJudgeGroup", "", True, True, True, "tblAutoAssignJudgeGroup", "AutoAssignJudgeGroupID")> _
	<Description("Load a collection based on the PK_tblAutoAssignJudgeGroup index on the AutoAssignJudgeGroupID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAutoAssignJudgeGroupID(pAutoAssignJudgeGroupID As Int32) As Integer
		' The key is bound as @AutoAssignJudgeGroupID rather than concatenated. WITH (NOLOCK)
		' reads without shared locks, so uncommitted rows can be returned.
		Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AutoAssignJudgeGroupID = @AutoAssignJudgeGroupID"
		Dim myCommand as System.Data.Common.DbCommand = _DB.GetCommand(cSQL)
		
		myCommand.Parameters.Add(_DB.Param("@AutoAssignJudgeGroupID", pAutoAssignJudgeGroupID))
		' The count returned is whatever the inherited Load reports; the command is disposed only
		' after Load returns.
		Dim iResults As Integer = Load(myCommand)
		myCommand.Dispose()
		return iResults
	End Function

	<Description("Get an object in this collection based on the PK_tblAutoAssignJudgeGroup index on the AutoAssignJudgeGroupID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAutoAssignJudgeGroupID(pAutoAssignJudgeGroupID As Int32) As cAutoAssignJudgeGroup
		' Searches this collection's items by the AutoAssignJudgeGroupID field name rather than
		' querying the database.
		return Me.GetItemByFieldValue("AutoAssignJudgeGroupID", pAutoAssignJudgeGroupID)
	End Function

	#Region "Class Methods"
	''' <summary>
	''' After base disposal, _GlobalClass is cleared, so GlobalClass reverts to GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
	#End Region
	#End Region
End Class
