' Defines the abstract base collection of cCourtTypeJudge rows from tblCourtTypeJudge, which links
' judges to court types. The constructor can bind the collection to its own database and cGlobal,
' and otherwise it relies on the shared ones in CourtDataLayer. The LoadBy functions query the
' database and fill the collection through the inherited Load. The GetBy functions search only the
' items already loaded.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


<Serializable(),  _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCourtTypeJudge","Links Judges to Court Types",FENRIZATableInfo.eClassType.Base,FENRIZATableInfo.eCollectionOrItem.Collection,ExcludeAudit:=False,ExcludeModify:=False,SingleClassName:="cCourtTypeJudge",CollectionClassName:="cCourtTypeJudges",HasGlobalPointer:=True,IsAdminClass:=True,IsSettingsClass:=False)> _
<Description("Collection of cCourtTypeJudge objects for tblCourtTypeJudge Table - Links Judges to Court Types")> _
Public MustInherit Class cBaseCourtTypeJudges
	Inherits FENRIZABaseClassCollection(Of cCourtTypeJudge)
	
	protected _GlobalClass as cGlobal = Nothing
	''' <summary>
	''' Falls back to CourtDataLayer.GlobalsShared whenever no instance-specific cGlobal is stored,
	''' so the shared object is read at access time rather than captured at construction.
	''' </summary>
	Public ReadOnly Property GlobalClass as cGlobal
		Get
			If Not _GlobalClass Is Nothing
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	Public Sub New(pDB as FENRIZADataBase, pGlobal as cGlobal)
		call MyBase.New(pDB)
		' A Nothing argument, or the shared cGlobal itself, leaves _GlobalClass as Nothing, so
		' GlobalClass keeps returning the shared instance.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is assigned only for a non-Nothing database that differs from the shared one, and
		' Init runs afterwards so it sees that assignment.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		Call Init
	End Sub

	Public Sub New
		Call MyBase.New
		Call Init
	End Sub
	
	<Description("Load a collection based on the IX_tblCourtTypeJudge_CourtTypeID index on the CourtTypeID column"),  _
	Category("IndexBasedLoadBy"),  _
	IndexInfoItem("IX_tblCourtTypeJudge_CourtTypeID","",False,False,False,"tblCourtTypeJudge","CourtTypeID")> _
	Public Overridable Function LoadByCourtTypeID(pCourtTypeID as Int32) as Integer
		' The column list and table name come from inherited helpers, and the ID is bound as a
		' parameter rather than concatenated. WITH (NOLOCK) reads without shared locks, so the
		' rows may include uncommitted changes.
		Dim vSQL As String = "SELECT " & GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
		Dim vCmd as DbCommand = _DB.GetCommand(vSQL)
		Call vCmd.Parameters.Add(_DB.Param("@CourtTypeID",pCourtTypeID))
		Dim vRC as Integer = Load(vCmd)
		Call vCmd.Dispose
		Return vRC
	End Function
	
	<Description("Load a collection based on the IX_tblCourtTypeJudge_JudgeID index on the JudgeID column"),  _
	Category("IndexBasedLoadBy"),  _
	IndexInfoItem("IX_tblCourtTypeJudge_JudgeID","",False,False,False,"tblCourtTypeJudge","JudgeID")> _
	Public Overridable Function LoadByJudgeID(pJudgeID as Int32) as Integer
		' A judge can be linked to several court types, so this load may return several rows.
		Dim vSQL As String = "SELECT " & GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
		Dim vCmd as DbCommand = _DB.GetCommand(vSQL)
		Call vCmd.Parameters.Add(_DB.Param("@JudgeID",pJudgeID))
		Dim vRC as Integer = Load(vCmd)
		Call vCmd.Dispose
		Return vRC
	End Function
	
	<Description("Load a collection based on the PK_tblCourtTypeJudge index on the CourtTypeJudgeID column (PRIMARY KEY)"),  _
	Category("IndexBasedLoadBy"),  _
	IndexInfoItem("PK_tblCourtTypeJudge","",True,True,True,"tblCourtTypeJudge","CourtTypeJudgeID")> _
	Public Overridable Function LoadByCourtTypeJudgeID(pCourtTypeJudgeID as Int32) as Integer
		' Filters on the primary key, so at most one row matches.
		Dim vSQL As String = "SELECT " & GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeJudgeID = @CourtTypeJudgeID"
		Dim vCmd as DbCommand = _DB.GetCommand(vSQL)
		Call vCmd.Parameters.Add(_DB.Param("@CourtTypeJudgeID",pCourtTypeJudgeID))
		Dim vRC as Integer = Load(vCmd)
		Call vCmd.Dispose
		Return vRC
	End Function
	
	<Description("Get an object in this collection based on the IX_tblCourtTypeJudge_CourtTypeID index on the CourtTypeID column"),  _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeID(pCourtTypeID as Int32) as cCourtTypeJudge
		' No query is made. After LoadByJudgeID(5), for example, this finds only judge 5's links.
		' With several matches it returns the first in collection order, and Nothing when none
		' match.
		Return Me.Where(Function(x) x.CourtTypeID = pCourtTypeID).FirstOrDefault
	End function
			
	<Description("Get an object in this collection based on the IX_tblCourtTypeJudge_JudgeID index on the JudgeID column"),  _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByJudgeID(pJudgeID as Int32) as cCourtTypeJudge
		Return Me.Where(Function(x) x.JudgeID = pJudgeID).FirstOrDefault
	End function
			
	<Description("Get an object in this collection based on the PK_tblCourtTypeJudge index on the CourtTypeJudgeID column (PRIMARY KEY)"),  _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeJudgeID(pCourtTypeJudgeID as Int32) as cCourtTypeJudge
		Return Me.Where(Function(x) x.CourtTypeJudgeID = pCourtTypeJudgeID).FirstOrDefault
	End function
			
	Protected Overrides Sub Dispose(disposing As Boolean)
		Call MyBase.Dispose(disposing)
		' Cleared after the base disposal, so any later GlobalClass read returns the shared
		' instance.
		_GlobalClass = Nothing
	End Sub
End Class
