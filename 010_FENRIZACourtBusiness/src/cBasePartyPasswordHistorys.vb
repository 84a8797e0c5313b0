' Abstract base for a collection of password-history rows. It loads rows by primary key and looks
' them up by that key. A load builds a parameterized SELECT from the base class's field list and
' table name, passes the command to the base Load and disposes it afterwards. An instance can
' carry its own database and settings objects, but only when they differ from the shared ones.
' Otherwise GlobalClass and the base class fall back to the shared instances. The parent party
' reference holds only what a caller assigns, and Dispose clears it along with the settings
' reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), _
FENRIZATableInfo("tblPartyPasswordHistory", "(tblPartyPasswordHistory table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.BusinessObject, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyPasswordHistory", CollectionClassName:="cPartyPasswordHistorys", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cPartyPasswordHistory objects for tblPartyPasswordHistory Table - (tblPartyPasswordHistory table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePartyPasswordHistorys
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cPartyPasswordHistory)
	''' <summary>
	''' Stays Nothing unless the constructor received a settings object other than the shared one,
	''' in which case GlobalClass returns the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Filled only through the ParentParty setter; nothing else in this class assigns it.
	''' </summary>
	Protected _FKP_Party As cParty = Nothing


	<IndexInfoItem("PK_tblPartyPasswordHistory", "", True, True, True, "tblPartyPasswordHistory", "PartyPasswordHistoryID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblPartyPasswordHistory index on the PartyPasswordHistoryID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPartyPasswordHistoryID(ByVal pPartyPasswordHistoryID As Int32) As Integer
		' The field list and table name come from the base class, and the key travels as a
		' parameter rather than being concatenated into the text. WITH (NOLOCK) lets the read
		' proceed without taking shared locks, so it can see rows from uncommitted transactions.
		Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyPasswordHistoryID = @PartyPasswordHistoryID"
		Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCmd.Parameters.Add(_DB.Param("@PartyPasswordHistoryID", pPartyPasswordHistoryID))
		' The status from the base Load is returned unchanged, and the command is disposed only
		' after Load has returned.
		Dim lStatus As Integer = Load(lCmd)
		lCmd.Dispose()
		Return lStatus
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblPartyPasswordHistory index on the PartyPasswordHistoryID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyPasswordHistoryID(ByVal pPartyPasswordHistoryID As Int32) As cPartyPasswordHistory
		Return GetItemByFieldValue("PartyPasswordHistoryID", pPartyPasswordHistoryID)
	End Function

	<System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPartyPasswordHistory", "PartyID", "tblPartyPasswordHistory", "PartyID", ParentLink:=True, CascadeSave:=True), _
	System.ComponentModel.Bindable(False), _
	System.ComponentModel.ListBindable(False), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentParty() As cParty
		Get
			Return _FKP_Party
		End Get
		Set(Value As cParty)
			_FKP_Party = Value
		End Set
	End Property


#Region " Property Single Instance Loaders "
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared() 'returns the shared instance
			Else
				Return _GlobalClass 'returns it's own instance
			End If
		End Get
	End Property


#End Region

	''' <summary>
	''' Both arguments are compared by reference with the shared instances. Passing Nothing or the
	''' shared object leaves the per-instance field empty so the shared one is used. Init runs only
	''' after both have been resolved.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal 'only set it if not null and a different instance than the shared one.
		End If
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB 'only set it if not null and a different db than the shared one.

		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub


	''' <summary>
	''' Base disposal runs first, then both references are dropped so the collection no longer holds
	''' the parent party or the settings object.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Party = Nothing
		_GlobalClass = Nothing
	End Sub
End Class
