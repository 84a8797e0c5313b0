' Provides the base collection of party phone rows. It fills itself from the database through
' parameterized SELECT statements on the table's indexed columns. Callers can then pick single
' items out of what was loaded with in-memory LINQ lookups. Each load builds its statement from
' the column list and table name, binds the arguments as parameters, hands the command to Load,
' disposes the command and returns Load's integer. The Get functions search only items already in
' the collection, so a load has to run first for them to find anything. The globals object and the
' parent party are held in fields and cleared on dispose.
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblPartyPhone", "Links telephone numbers to parties.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyPhone", CollectionClassName:="cPartyPhones", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cPartyPhone objects for tblPartyPhone Table - Links telephone numbers to parties.")> _
Public MustInherit Class cBasePartyPhones
	Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cPartyPhone)

#Region "Declare"
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Falls back to the shared globals whenever no distinct instance was stored, so it returns
	''' Nothing only if the shared instance itself is Nothing.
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

#Region "Table Specific Declarations"
	''' <summary>
	''' The party this collection belongs to when it is loaded as a child; it stays Nothing
	''' otherwise.
	''' </summary>
	Protected _FKP_Party As cParty = Nothing 'Parent
#End Region

#End Region 'Declarations

#Region "Init IDisposable New"

	Public Sub New(ByVal pDB As Global.FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		_GlobalClass = Nothing
		_FKP_Party = Nothing
		' Only a globals object different from the shared one is kept; passing the shared instance
		' or Nothing leaves the field Nothing, so GlobalClass reads the shared instance.
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' The database is stored in _DB_ only when it is neither Nothing nor the shared database.
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		_GlobalClass = Nothing
		_FKP_Party = Nothing
		Init()
	End Sub

#End Region 'Init, IDisposable, New

#Region "Speical Index Loads"

	<IndexInfoItem("_dta_index_tblPartyPhone_20_745821769__K4_K2_K1_3", "", False, False, False, "tblPartyPhone", "PhoneType,PartyID,PartyPhoneID"), _
	Category("IndexBasedLoadBy"), Description("Load a collection based on the _dta_index_tblPartyPhone_20_745821769__K4_K2_K1_3 index on the PhoneType,PartyID,PartyPhoneID columns")> _
	Public Overridable Function LoadByPhoneTypePartyIDPartyPhoneID(ByVal pPhoneType As String, ByVal pPartyID As Integer, ByVal pPartyPhoneID As Integer) As Integer
		' WITH (NOLOCK) reads without taking shared locks, so rows from transactions that have not
		' yet committed can come back.
		Dim stmt As String = "SELECT " + Me.GetCSVListofDBFields() + " FROM " + Me.GetTableName + _
			" WITH (NOLOCK)" + _
			" WHERE PhoneType = @PhoneType AND PartyID = @PartyID AND PartyPhoneID = @PartyPhoneID"
		Dim mDBC As DbCommand = _DB.GetCommand(stmt)
		mDBC.Parameters.Add(_DB.Param("@PhoneType", pPhoneType))
		mDBC.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		mDBC.Parameters.Add(_DB.Param("@PartyPhoneID", pPartyPhoneID))
		' Load's integer result is passed back to the caller unchanged.
		Dim iRetVal As Integer = Load(mDBC)
		mDBC.Dispose()
		Return iRetVal
	End Function

	<IndexInfoItem("IX_tblPartyPhone_PartyID", "", False, False, False, "tblPartyPhone", "PartyID"), _
	Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblPartyPhone_PartyID index on the PartyID column")> _
	Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
		' A party can have several phone rows, so this load can bring many items into the
		' collection.
		Dim stmt As String = "SELECT " + Me.GetCSVListofDBFields() + " FROM " + Me.GetTableName + _
			" WITH (NOLOCK)" + _
			" WHERE PartyID = @PartyID"
		Dim mDBC As DbCommand = _DB.GetCommand(stmt)
		mDBC.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		Dim iRetVal As Integer = Load(mDBC)
		mDBC.Dispose()
		Return iRetVal
	End Function

	<IndexInfoItem("PK_tblPartyPhone", "", True, True, True, "tblPartyPhone", "PartyPhoneID"), _
	Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblPartyPhone index on the PartyPhoneID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByPartyPhoneID(ByVal pPartyPhoneID As Integer) As Integer
		Dim stmt As String = "SELECT " + Me.GetCSVListofDBFields() + " FROM " + Me.GetTableName + _
			" WITH (NOLOCK)" + _
			" WHERE PartyPhoneID = @PartyPhoneID"
		Dim mDBC As DbCommand = _DB.GetCommand(stmt)
		mDBC.Parameters.Add(_DB.Param("@PartyPhoneID", pPartyPhoneID))
		Dim iRetVal As Integer = Load(mDBC)
		mDBC.Dispose()
		Return iRetVal
	End Function

#End Region 'Speical Index Loads

#Region "Indexed Gets From Collection"

	<Description("Get an object in this collection based on the _dta_index_tblPartyPhone_20_745821769__K4_K2_K1_3 index on the PhoneType,PartyID,PartyPhoneID columns"), _
   Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPhoneTypePartyIDPartyPhoneID(ByVal pPhoneType As String, ByVal pPartyID As Integer, ByVal pPartyPhoneID As Integer) As cPartyPhone

		' All three values must match the same item; the result is Nothing when no loaded item
		' does.
		Return (From x In Me Where x.PhoneType = pPhoneType AndAlso x.PartyID = pPartyID AndAlso x.PartyPhoneID = pPartyPhoneID).FirstOrDefault
	End Function

	<Description("Get an object in this collection based on the IX_tblPartyPhone_PartyID index on the PartyID column"), _
   Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cPartyPhone

		' Returns only the first loaded item for that party in collection order; any other phones
		' for the same party are not returned here.
		Return (From x In Me Where x.PartyID = pPartyID).FirstOrDefault
	End Function

	<Description("Get an object in this collection based on the PK_tblPartyPhone index on the PartyPhoneID column (PRIMARY KEY)"), _
   Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyPhoneID(ByVal pPartyPhoneID As Integer) As cPartyPhone

		' This is a linear scan of the loaded items, not a database lookup, so a row that was
		' never loaded gives Nothing.
		Return (From x In Me Where x.PartyPhoneID = pPartyPhoneID).FirstOrDefault
	End Function


#End Region 'Indexed Gets From Collection

#Region "Parent Properties"

	<Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent"), ForeignKeyTable("tblPartyPhone", "PartyID", "tblPartyPhone", "PartyID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	Public Overridable Property ParentParty() As cParty
		Get
			' Plain field access with no lazy load; the value is whatever the code that loaded
			' this collection as a child assigned.
			Return _FKP_Party
		End Get
		Set(ByVal value As cParty)
			_FKP_Party = value
		End Set
	End Property

#End Region 'Parent Properties

#Region "Dispose"
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first; the parent and globals references are dropped afterwards.
		MyBase.Dispose(disposing)
		_FKP_Party = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region

End Class 'cBasePartyPhones
