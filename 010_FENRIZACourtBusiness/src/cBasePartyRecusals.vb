Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>Collection of cPartyRecusal objects for tblPartyRecusal Table - Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's).</summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyRecusal", "Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's).", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyRecusal", CollectionClassName:="cPartyRecusals", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cPartyRecusal objects for tblPartyRecusal Table - Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's).")> _
Public MustInherit Class cBasePartyRecusals
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cPartyRecusal)
	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_Party As cParty = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' This is read on every access, so a collection without its own global follows
			' whatever GlobalsShared currently holds.
			if _GlobalClass is nothing then return CourtDataLayer.GlobalsShared
			return _GlobalClass
		End Get
	End Property

	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal as cGlobal)
		MyBase.New(pDB)
		' A Nothing or shared pGlobal leaves _GlobalClass empty, so GlobalClass keeps
		' resolving to CourtDataLayer.GlobalsShared on every read instead of holding its own
		' reference.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is overwritten only for a non-shared, non-Nothing database; otherwise it stays
		' as MyBase.New left it.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#Region "Custom Index Loading Methods (if indexes with custom fields exist)"

#Region "Index Based LoadBy Methods"

	'Only use methods from here if you know the actual database structure... otherwise
	'use the extended class version from the overriding custom class

	''' <summary>Load a collection based on the IX_tblPartyRecusal_JudgeID index on the JudgeID column</summary>
	<IndexInfoItem("IX_tblPartyRecusal_JudgeID", "", False, False, False, "tblPartyRecusal", "JudgeID")> _
	<Description("Load a collection based on the IX_tblPartyRecusal_JudgeID index on the JudgeID column")> _
	<Category("IndexBasedLoadBy")> _
	Public overridable Function LoadByJudgeID(ByVal pJudgeID As Int32) As Integer
		' WITH (NOLOCK) lets SQL Server return uncommitted rows, so a load can see rows that
		' are later rolled back. Only the field list and table name are concatenated; the key
		' value goes in as a parameter.
		Dim aSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(aSQL)
		Dim mRecordCount As Integer
		Try
			cmd.Parameters.Add(_DB.Param("@JudgeID",pJudgeID))
			mRecordCount = Load(cmd)
		Finally
			' The command is disposed only after Load finishes, because Load reads through it.
			cmd.dispose
		End Try
		return mRecordCount
	End Function

	''' <summary>Load a collection based on the IX_tblPartyRecusal_RecusalPartyID index on the RecusalPartyID column</summary>
	<IndexInfoItem("IX_tblPartyRecusal_RecusalPartyID", "", False, False, False, "tblPartyRecusal", "RecusalPartyID")> _
	<Description("Load a collection based on the IX_tblPartyRecusal_RecusalPartyID index on the RecusalPartyID column")> _
	<Category("IndexBasedLoadBy")> _
	Public overridable Function LoadByRecusalPartyID(ByVal pRecusalPartyID As Int32) As Integer
		Dim aSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RecusalPartyID = @RecusalPartyID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(aSQL)
		cmd.Parameters.Add(_DB.Param("@RecusalPartyID",pRecusalPartyID))
		Dim mRecordCount As Integer
		Try
			mRecordCount = Load(cmd)
		Finally
			cmd.dispose
		End Try
		return mRecordCount
	End Function

	''' <summary>Load a collection based on the PK_tblPartyRecusal index on the PartyRecusalID column (PRIMARY KEY)</summary>
	<IndexInfoItem("PK_tblPartyRecusal", "", True, True, True, "tblPartyRecusal", "PartyRecusalID")> _
	<Description("Load a collection based on the PK_tblPartyRecusal index on the PartyRecusalID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public overridable Function LoadByPartyRecusalID(ByVal pPartyRecusalID As Int32) As Integer
		Dim aSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PartyRecusalID = @PartyRecusalID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(aSQL)
		cmd.Parameters.Add(_DB.Param("@PartyRecusalID",pPartyRecusalID))
		Dim mRecordCount As Integer
		Try
			mRecordCount = Load(cmd)
		Finally
			cmd.dispose
		End Try
		return mRecordCount
	End Function

#End Region

#Region "Index Based GetBy Methods"

	''' <summary>Get an object in this collection based on the IX_tblPartyRecusal_JudgeID index on the JudgeID column</summary>
	<Description("Get an object in this collection based on the IX_tblPartyRecusal_JudgeID index on the JudgeID column")> _
	<Category("IndexBasedGetBy")> _
	Public overridable Function GetByJudgeID(ByVal pJudgeID As Int32) As cPartyRecusal
		' This searches only the items already loaded, not the database. If several loaded
		' rows share the JudgeID, only the first in collection order is returned. Nothing is
		' returned when none match.
		Return (From x In Me Where x.JudgeID = pJudgeID).FirstOrDefault
	End Function

	''' <summary>Get an object in this collection based on the IX_tblPartyRecusal_RecusalPartyID index on the RecusalPartyID column</summary>
	<Description("Get an object in this collection based on the IX_tblPartyRecusal_RecusalPartyID index on the RecusalPartyID column")> _
	<Category("IndexBasedGetBy")> _
	Public overridable Function GetByRecusalPartyID(ByVal pRecusalPartyID As Int32) As cPartyRecusal
		' As with GetByJudgeID, only the first loaded match is returned, or Nothing.
		Return (From x In Me Where x.RecusalPartyID = pRecusalPartyID).FirstOrDefault
	End Function

	''' <summary>Get an object in this collection based on the PK_tblPartyRecusal index on the PartyRecusalID column (PRIMARY KEY)</summary>
	<Description("Get an object in this collection based on the PK_tblPartyRecusal index on the PartyRecusalID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public overridable Function GetByPartyRecusalID(ByVal pPartyRecusalID As Int32) As cPartyRecusal
		' The key is the primary key, so at most one loaded row can match.
		Return (From x In Me Where x.PartyRecusalID = pPartyRecusalID).FirstOrDefault
	End Function

#End Region

	''' <summary>Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
	<Bindable(False), ListBindable(False)> _
	<Browsable(False)> _
	<Category("ForeignKeyParent")> _
	<Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblPartyRecusal", "JudgeID", "tblPartyRecusal", "PartyID", ParentLink:=True, CascadeSave:=True)> _
	Public overridable Property ParentParty() as cParty
		Get
			' This stays Nothing unless whoever loads the collection as a child sets it.
			Return _FKP_Party
		End Get
		Set(Value as cParty)
			_FKP_Party = Value
		End Set
	End Property

#End Region
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' These are cleared after the base dispose, so GlobalClass then falls back to
		' GlobalsShared.
		_FKP_Party = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
