' Defines an abstract collection of party-address records read from tblPartyAddress, plus
' shortcuts to the party and court that own a loaded set. Each LoadBy function builds a SELECT
' whose column list and table name are filled in by String.Format, binds the search values as
' parameters, passes the command to the inherited Load, returns Load's integer result and disposes
' the command. Each GetBy function touches no database: it scans the items already in the
' collection and returns the first match, or Nothing. The constructors choose the database and
' global object before Init runs, and Dispose clears the held references.
Imports FENRIZA.Court.BusinessInterface
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblPartyAddress", "Contains Street/Mailing address information for parties.  One Party may have many addresses.", FENRIZATableInfo.eClassType.tblInfo, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyAddress", CollectionClassName:="cPartyAddresses", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cPartyAddress objects for tblPartyAddress Table - Contains Street/Mailing address information for parties.  One Party may have many addresses.")> _
Public MustInherit Class cBasePartyAddresses
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cPartyAddress)

#Region " Base Constructors "

	''' <summary>
	''' Holds a global only when it differs from CourtDataLayer.GlobalsShared; left as Nothing, the
	''' shared global is used instead.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the global class used to create this class.  Will be the one defined in the cGlobals Class.  Users can replace that global if necessary
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The shared global is read again on every call, so a collection built with it sees
			' any later replacement of CourtDataLayer.GlobalsShared.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Both arguments may be Nothing. The base constructor always receives pDB, whatever checks
	''' follow.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it is non-null and not the shared instance, which keeps
		' GlobalClass following the shared global in every other case.
		If pGlobal Is Nothing = False Then
			If pGlobal Is CourtDataLayer.GlobalsShared = False Then
				_GlobalClass = pGlobal
			End If
		End If
		' The inherited _DB_ field is set only for a non-null database other than
		' CourtDataLayer.DataBaseShared.
		If pDB Is CourtDataLayer.DataBaseShared = False Then
			If pDB Is Nothing = False Then
				_DB_ = pDB
			End If
		End If
		' Init runs last so that it sees the global and database chosen above.
		Call Init()
	End Sub

	''' <summary>
	''' With no arguments _GlobalClass stays Nothing, so GlobalClass always returns the shared
	''' global.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Call Init()
	End Sub

	''' <summary>
	''' The base class is disposed first, then the parent and global references are dropped. The
	''' referenced objects themselves are not disposed here.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Party = Nothing
		_FKP_Court = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region

#Region " Loader Functions "

	<System.ComponentModel.Description("Load a collection based on the _dta_index_tblPartyAddress_17_1614993180__K1_K4_K5_K6_K8_K7 index on the PartyAddressID,Address1,Address2,City,Zip,State columns")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("_dta_index_tblPartyAddress_17_1614993180__K1_K4_K5_K6_K8_K7", "", False, False, False, "tblPartyAddress", "PartyAddressID,Address1,Address2,City,Zip,State")> _
	Public Overridable Function LoadByPartyAddressIDAddress1Address2CityZipState(ByVal pPartyAddressID As Integer, ByVal pAddress1 As String, ByVal pAddress2 As String, ByVal pCity As String, ByVal pZip As String, ByVal pState As String) As Integer
		' Placeholders {0} and {1} take the field list and table name, while every search value is
		' bound as a parameter, so values never become SQL text. WITH (NOLOCK) is a SQL Server
		' hint that reads without shared locks and can return uncommitted rows.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE PartyAddressID = @PartyAddressID AND Address1 = @Address1 AND Address2 = @Address2 AND City = @City AND Zip = @Zip AND State = @State"
		' String.Format runs before the command is made, so the SQL text sent to the database
		' already holds the real column list and table name.
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@PartyAddressID", pPartyAddressID))
		cmd.Parameters.Add(_DB.Param("@Address1", pAddress1))
		cmd.Parameters.Add(_DB.Param("@Address2", pAddress2))
		cmd.Parameters.Add(_DB.Param("@City", pCity))
		cmd.Parameters.Add(_DB.Param("@Zip", pZip))
		cmd.Parameters.Add(_DB.Param("@State", pState))

		' The result is assigned to the function name rather than returned, so that the command
		' can still be disposed on the next line.
		LoadByPartyAddressIDAddress1Address2CityZipState = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the _dta_index_tblPartyAddress_17_1614993180__K2_K1_K4_5_6_7_8 index on the PartyID,PartyAddressID,Address1 columns")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("_dta_index_tblPartyAddress_17_1614993180__K2_K1_K4_5_6_7_8", "", False, False, False, "tblPartyAddress", "PartyID,PartyAddressID,Address1")> _
	Public Overridable Function LoadByPartyIDPartyAddressIDAddress1(ByVal pPartyID As Integer, ByVal pPartyAddressID As Integer, ByVal pAddress1 As String) As Integer
		' All three columns must match. Because PartyAddressID is also compared, a party's address
		' is found only when its key and first address line are both known.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE PartyID = @PartyID AND PartyAddressID = @PartyAddressID AND Address1 = @Address1"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		cmd.Parameters.Add(_DB.Param("@PartyAddressID", pPartyAddressID))
		cmd.Parameters.Add(_DB.Param("@Address1", pAddress1))

		LoadByPartyIDPartyAddressIDAddress1 = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the _dta_index_tblPartyAddress_17_1614993180__K2_K4_K5_K6_K8_K7_K10_1 index on the PartyID,Address1,Address2,City,Zip,State,Active columns")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("_dta_index_tblPartyAddress_17_1614993180__K2_K4_K5_K6_K8_K7_K10_1", "", False, False, False, "tblPartyAddress", "PartyID,Address1,Address2,City,Zip,State,Active")> _
	Public Overridable Function LoadByPartyIDAddress1Address2CityZipStateActive(ByVal pPartyID As Integer, ByVal pAddress1 As String, ByVal pAddress2 As String, ByVal pCity As String, ByVal pZip As String, ByVal pState As String, ByVal pActive As Boolean) As Integer
		' Same pattern with seven conditions. Active is a bit column matched against the Boolean
		' pActive, so a call selects either active or inactive rows, never both.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE PartyID = @PartyID AND Address1 = @Address1 AND Address2 = @Address2 AND City = @City AND Zip = @Zip AND State = @State AND Active = @Active"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		cmd.Parameters.Add(_DB.Param("@Address1", pAddress1))
		cmd.Parameters.Add(_DB.Param("@Address2", pAddress2))
		cmd.Parameters.Add(_DB.Param("@City", pCity))
		cmd.Parameters.Add(_DB.Param("@Zip", pZip))
		cmd.Parameters.Add(_DB.Param("@State", pState))
		cmd.Parameters.Add(_DB.Param("@Active", pActive))

		LoadByPartyIDAddress1Address2CityZipStateActive = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the _dta_index_tblPartyAddress_20_249312198__K3_K2_K1_4_5_6_7_8 index on the AddressType,PartyID,PartyAddressID columns")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("_dta_index_tblPartyAddress_20_249312198__K3_K2_K1_4_5_6_7_8", "", False, False, False, "tblPartyAddress", "AddressType,PartyID,PartyAddressID")> _
	Public Overridable Function LoadByAddressTypePartyIDPartyAddressID(ByVal pAddressType As String, ByVal pPartyID As Integer, ByVal pPartyAddressID As Integer) As Integer
		' AddressType is compared as an exact string alongside the party and address keys.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE AddressType = @AddressType AND PartyID = @PartyID AND PartyAddressID = @PartyAddressID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@AddressType", pAddressType))
		cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
		cmd.Parameters.Add(_DB.Param("@PartyAddressID", pPartyAddressID))

		LoadByAddressTypePartyIDPartyAddressID = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the IX_tblPartyAddress_CourtID index on the CourtID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("IX_tblPartyAddress_CourtID", "", False, False, False, "tblPartyAddress", "CourtID")> _
	Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
		' One court can own many address rows, so this loads every address for pCourtID.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE CourtID = @CourtID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))

		LoadByCourtID = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the IX_tblPartyAddress_PartyID index on the PartyID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("IX_tblPartyAddress_PartyID", "", False, False, False, "tblPartyAddress", "PartyID")> _
	Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
		' Loads all addresses of one party. A party may have many, so the collection can hold
		' several items after this call.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE PartyID = @PartyID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))

		LoadByPartyID = Load(cmd)
		cmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the PK_tblPartyAddress index on the PartyAddressID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	<IndexInfoItem("PK_tblPartyAddress", "", True, True, True, "tblPartyAddress", "PartyAddressID")> _
	Public Overridable Function LoadByPartyAddressID(ByVal pPartyAddressID As Integer) As Integer
		' PartyAddressID is the primary key, so this loads at most one row.
		Dim strSQL As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE PartyAddressID = @PartyAddressID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(String.Format(strSQL, GetCSVListofDBFields(), GetTableName()))

		cmd.Parameters.Add(_DB.Param("@PartyAddressID", pPartyAddressID))

		LoadByPartyAddressID = Load(cmd)
		cmd.Dispose()
	End Function

#End Region

#Region " Object Retrieval Functions "

	<System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblPartyAddress_17_1614993180__K1_K4_K5_K6_K8_K7 index on the PartyAddressID,Address1,Address2,City,Zip,State columns")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyAddressIDAddress1Address2CityZipState(ByVal pPartyAddressID As Integer, ByVal pAddress1 As String, ByVal pAddress2 As String, ByVal pCity As String, ByVal pZip As String, ByVal pState As String) As cPartyAddress
		' Searches only what the collection already holds, by a linear scan in collection order.
		' The string tests use Visual Basic's = operator, which treats Nothing and an empty string
		' as equal and follows the project's Option Compare setting. For example, an item whose
		' Address2 is Nothing matches a pAddress2 of "".
		Return Me.Where(Function(x) x.PartyAddressID = pPartyAddressID AndAlso x.Address1 = pAddress1 AndAlso x.Address2 = pAddress2 AndAlso x.City = pCity AndAlso x.Zip = pZip AndAlso x.State = pState).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblPartyAddress_17_1614993180__K2_K1_K4_5_6_7_8 index on the PartyID,PartyAddressID,Address1 columns")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyIDPartyAddressIDAddress1(ByVal pPartyID As Integer, ByVal pPartyAddressID As Integer, ByVal pAddress1 As String) As cPartyAddress
		' Nothing is returned when no loaded item matches, so callers must check for it before
		' use.
		Return Me.Where(Function(x) x.PartyID = pPartyID AndAlso x.PartyAddressID = pPartyAddressID AndAlso x.Address1 = pAddress1).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblPartyAddress_17_1614993180__K2_K4_K5_K6_K8_K7_K10_1 index on the PartyID,Address1,Address2,City,Zip,State,Active columns")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyIDAddress1Address2CityZipStateActive(ByVal pPartyID As Integer, ByVal pAddress1 As String, ByVal pAddress2 As String, ByVal pCity As String, ByVal pZip As String, ByVal pState As String, ByVal pActive As Boolean) As cPartyAddress
		' Active is compared as a Boolean. An otherwise identical item with the opposite Active
		' flag does not match.
		Return Me.Where(Function(x) x.PartyID = pPartyID AndAlso x.Address1 = pAddress1 AndAlso x.Address2 = pAddress2 AndAlso x.City = pCity AndAlso x.Zip = pZip AndAlso x.State = pState AndAlso x.Active = pActive).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the _dta_index_tblPartyAddress_20_249312198__K3_K2_K1_4_5_6_7_8 index on the AddressType,PartyID,PartyAddressID columns")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAddressTypePartyIDPartyAddressID(ByVal pAddressType As String, ByVal pPartyID As Integer, ByVal pPartyAddressID As Integer) As cPartyAddress
		' The first item in collection order that matches all three values is returned.
		Return Me.Where(Function(x) x.AddressType = pAddressType AndAlso x.PartyID = pPartyID AndAlso x.PartyAddressID = pPartyAddressID).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblPartyAddress_CourtID index on the CourtID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtID(ByVal pCourtID As Integer) As cPartyAddress
		' Several loaded items can share a CourtID, and only the first in collection order is
		' returned. For example, after LoadByCourtID(5) returns three rows, this yields the first
		' of them.
		Return Me.Where(Function(x) x.CourtID = pCourtID).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblPartyAddress_PartyID index on the PartyID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cPartyAddress
		' Likewise returns only the first of a party's addresses held in the collection.
		Return Me.Where(Function(x) x.PartyID = pPartyID).FirstOrDefault()
	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblPartyAddress index on the PartyAddressID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyAddressID(ByVal pPartyAddressID As Integer) As cPartyAddress
		' PartyAddressID is the primary key, so at most one loaded item should match unless the
		' same row was added twice.
		Return Me.Where(Function(x) x.PartyAddressID = pPartyAddressID).FirstOrDefault()
	End Function


#End Region

#Region " Foreign Key Properties "

	''' <summary>
	''' Filled only through ParentParty. This class never loads it from the database, so it stays
	''' Nothing unless a caller assigns it.
	''' </summary>
	Protected _FKP_Party As cParty = Nothing

	<System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblPartyAddress", "PartyID", "tblPartyAddress", "PartyID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Bindable(False)> _
	Public Overridable Property ParentParty() As cParty
		Get
			' Returns the stored reference as is. No lookup by PartyID happens here.
			Return _FKP_Party
		End Get
		Set(ByVal value As cParty)
			_FKP_Party = value
		End Set
	End Property

	''' <summary>
	''' Filled only through ParentCourt and cleared by Dispose, like _FKP_Party.
	''' </summary>
	Protected _FKP_Court As cCourt = Nothing

	<System.ComponentModel.Description("Returns a Single cCourt Item from tblCourt ((tblCourt table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblPartyAddress", "CourtID", "tblPartyAddress", "CourtID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	<System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Bindable(False)> _
	Public Overridable Property ParentCourt() As cCourt
		Get
			' Returns the stored reference as is. Nothing is read from the database by CourtID
			' here.
			Return _FKP_Court
		End Get
		Set(ByVal value As cCourt)
			_FKP_Court = value
		End Set
	End Property


#End Region

End Class
