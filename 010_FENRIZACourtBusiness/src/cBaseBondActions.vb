' Holds bond action records from tblBondAction and loads them by primary key. An instance may
' carry its own global context, and otherwise reads the shared one on each access. Both
' constructors set the stored context before calling Init. LoadByBondActionID fills the collection
' from the database, while GetByBondActionID only searches items already loaded.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.SharedRemoting

<FENRIZATableInfo("tblBondAction", "Holds data for bond actions that may be performed on a casebond.", FENRIZATableInfo.eClassType.DataAccessTable, FENRIZATableInfo.eCollectionOrItem.BaseClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondAction", CollectionClassName:="cBondActions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cBondAction objects for tblBondAction Table - Holds data for bond actions that may be performed on a casebond.")> _
<Serializable()> _
Public MustInherit Class cBaseBondActions
	Inherits FENRIZABaseClassCollection(Of cBondAction)


	Protected _GlobalClass As cGlobal = Nothing


	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to the shared globals whenever no instance-specific context was stored.
			If (Not (_GlobalClass) Is Nothing) Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		_GlobalClass = Nothing

		' The shared context is deliberately not stored, so GlobalClass keeps reading the current
		' shared value instead of a fixed copy.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init runs only after the context and database fields are set.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		_GlobalClass = Nothing
		Init()
	End Sub
	' DO NOT DELETE THE FOLLOWING REGION TAGS
	' <region> IndexBasedLoadBy
	'  Generation Date: 6/10/2014 2:26:22 PM
	'   tblBondAction.PK_tblBondAction_1 BondActionID 

	<IndexInfoItem("PK_tblBondAction_1", "", True, True, True, "tblBondAction", "BondActionID")> _
	<Description("Load a collection based on the PK_tblBondAction_1 index on the BondActionID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByBondActionID(ByVal pBondActionID As Integer) As Integer
		' The id is passed as the @BondActionID parameter, not joined into the SQL text; NOLOCK
		' reads without taking shared locks and may see uncommitted rows.
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BondActionID = @BondActionID"
		Dim lDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		Try
			lDBCommand.Parameters.Add(_DB.Param("@BondActionID", pBondActionID))
			' Returns whatever Load reports; the Finally block disposes the command even if Load
			' throws.
			LoadByBondActionID = Load(lDBCommand)
		Finally
			lDBCommand.Dispose()
		End Try
	End Function

	' </region>

	' <region> IndexBasedGetByField
	' 
	'  Generation Date: 6/10/2014 2:26:22 PM
	'  tblBondAction.PK_tblBondAction_1 BondActionID
	' 

	<Description("Get an object in this collection based on the PK_tblBondAction_1 index on the BondActionID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByBondActionID(ByVal pBondActionID As Integer) As cBondAction
		' Searches only in memory with no query, so it finds nothing unless the collection was
		' loaded first.
		GetByBondActionID = GetItemByFieldValue("BondActionID", pBondActionID)
	End Function

	' </region>

	' <region> Finalization
	' 
	'  Generation Date: 5/4/2012 8:59:09 PM
	' 
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
	' </region>
End Class
