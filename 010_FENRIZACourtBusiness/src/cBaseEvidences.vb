#Region " Imports "

Imports System
Imports System.Data.SqlTypes
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Utilities

Imports FENRIZA.Court.Business.cCFConversions

#End Region

#Region " cBaseEvidences Collection Base Class: Generated 5/27/2011 9:39:15 PM "

<FENRIZATableInfo("tblEvidence", "Stores info about evidence that has been presented in court.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEvidence", CollectionClassName:="cEvidences", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<Serializable()>
<Description("Collection of cEvidence objects for tblEvidence Table - Stores info about evidence that has been presented in court.")>
Public MustInherit Class cBaseEvidences
	Inherits FENRIZABaseClassCollection(Of cEvidence)
	'''****************************************************************************************************************

	Protected _GlobalClass As cGlobal = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The instance global is used only when a distinct one was passed to the
			' constructor. Otherwise this falls back to GlobalsShared.
			If Not (_GlobalClass Is Nothing) Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	'''****************************************************************************************************************
	Protected _FKP_Purge As cPurge = Nothing 'Foreign Key Parent class 
	'''****************************************************************************************************************

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not (pGlobal Is Nothing) Then
			' The shared global is never stored here, which leaves _GlobalClass Nothing so the
			' property reads GlobalsShared.
			If Not (pGlobal Is GlobalsShared) Then
				_GlobalClass = pGlobal
			End If
		End If
		' _DB_ is replaced only when a non-null database other than DataBaseShared is passed.
		' Nothing or the shared database keeps the default.
		If Not (pDB Is DataBaseShared) Then
			If Not (pDB Is Nothing) Then
				_DB_ = pDB 'Someone created this table on the fly with a passed database object
			End If
		End If
		' Init runs last so it sees the per-instance global and database set above.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' **********************************************************************************************
	''' <summary> 
	'''     Load a collection based on the PK_tblEvidence index on the EvidenceID column (PRIMARY KEY)
	''' </summary>
	<IndexInfoItem("PK_tblEvidence", "", True, True, True, "tblEvidence", "EvidenceID")>
	<Description("Load a collection based on the PK_tblEvidence index on the EvidenceID column (PRIMARY KEY)")>
	<Category("IndexBasedLoadBy")>
	Public Overridable Function LoadByEvidenceID(ByVal pEvidenceID As Integer) As Integer
		' WITH (NOLOCK) reads without shared locks, so a load can return rows from uncommitted
		' transactions. The id is passed as @EvidenceID rather than concatenated into the SQL
		' text.
		Dim strSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EvidenceID = @EvidenceID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQl)
		cmd.Parameters.Add(_DB.Param("@EvidenceID", pEvidenceID))
		Try
			LoadByEvidenceID = Me.Load(cmd)
		Finally
			cmd.Dispose()
		End Try
	End Function

	''' **********************************************************************************************
	''' <summary> 
	'''     Get an object in this collection based on the PK_tblEvidence index on the EvidenceID column (PRIMARY KEY)
	''' </summary>
	<Description("Get an object in this collection based on the PK_tblEvidence index on the EvidenceID column (PRIMARY KEY)")>
	<Category("IndexBasedGetBy")>
	Public Overridable Function GetByEvidenceID(ByVal pEvidenceID As Integer) As cEvidence
		Return GetItemByFieldValue("EvidenceID", pEvidenceID)
	End Function

	''' **********************************************************************************************
	''' <summary> 
	'''     Returns a Single cPurge Item from tblPurge (Stores info regarding purging of data/items.) based on the parent 
	'''     loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<ForeignKeyTable("tblEvidence", "PurgeID", "tblEvidence", "PurgeID", ParentLink:=True, CascadeSave:=True)>
	<Description("Returns a Single cPurge Item from tblPurge (Stores info regarding purging of data/items.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<Bindable(False)>
	<ListBindable(False)>
	<Browsable(False)>
	<Category("ForeignKeyParent")>
	Public Overridable Property ParentPurge() As cPurge
		Get
			' Nothing unless a caller assigned the parent, as when this collection is loaded
			' as a child of a cPurge.
			Return _FKP_Purge
		End Get
		Set(ByVal value As cPurge)
			_FKP_Purge = value
		End Set
	End Property

	''' **********************************************************************************************
	''' <summary> 
	'''     Dispose override for cleanup of this class and freeing up of memory!
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Dropping these references stops this collection from keeping the parent purge and
		' global objects alive.
		_FKP_Purge = Nothing
		_GlobalClass = Nothing
	End Sub
End Class 'END class definition cBaseEvidences 

#End Region
