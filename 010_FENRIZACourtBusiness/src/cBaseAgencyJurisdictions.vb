' Holds a collection of agency-jurisdiction rows and the queries that fill it. Each LoadBy method
' runs a parameterized SELECT on one column and passes the command to the inherited Load. Each
' GetBy method searches only the items already loaded. The database given to the constructor
' decides where these queries run. Parent court, jurisdiction and party references sit beside the
' items as plain fields and are cleared on dispose, along with the optional global context.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

	
<Serializable()> _
 <Attributes.FENRIZATableInfoAttribute("tblAgencyJurisdiction", "TblAgencyJurisdiction stores jurisdictions available to be selected once a Jurisdiciton has been selected on criminal and infraction cases.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfoAttribute.eClassType.NormalClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfoAttribute.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAgencyJurisdiction", CollectionClassName:="cAgencyJurisdictions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
 <ComponentModel.Description("Collection of cAgencyJurisdiction objects for tblAgencyJurisdiction Table - TblAgencyJurisdiction stores jurisdictions available to be selected once a Jurisdiciton has been selected on criminal and infraction cases.")> _
 Public MustInherit Class cBaseAgencyJurisdictions
    Inherits FENRIZABaseClassCollection(Of cAgencyJurisdiction)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a non-null global that is not GlobalsShared,
    ''' so a Nothing value means "use the shared global".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
      Get
        ' Falls back to GlobalsShared when no instance-specific global was supplied, so callers
        ' never need their own null check for the default case.
        If _GlobalClass IsNot Nothing Then
          Return _GlobalClass
        Else
          Return GlobalsShared
        End If
      End Get
    End Property


		#Region " Constructors for the cBaseAgencyJurisdictions Class "
		''' <summary>
		''' Stores the global and database before calling Init, so anything Init does already sees
		''' the instance-specific values rather than the shared ones.
		''' </summary>
		Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
      MyBase.New(pDB)
      If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
      ' _DB_ is left unchanged when pDB is Nothing or is the shared database, so only a distinct
      ' database replaces the default.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
      Init()
    End Sub

    ''' <summary>
    ''' With no arguments nothing is stored, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Init()
    End Sub

#End Region

#Region " Loading Methods for the cBaseAgencyJurisdictions Class "

    <Attributes.IndexInfoItemAttribute("IX_tblAgencyJurisdiction_AgencyID", "", False, False, False, "tblAgencyJurisdiction", "AgencyID")> _
		<ComponentModel.Description("Load a collection based on the IX_tblAgencyJurisdiction_AgencyID index on the AgencyID column"), _
		ComponentModel.Category("IndexBasedLoadBy")> _
		Public Overridable Function LoadByAgencyID( ByVal pAgencyID As System.Int32 ) As Integer

      ' The column list and table name come from the class, and the key value travels as the
      ' @AgencyID parameter rather than being concatenated into the SQL. The SQL Server NOLOCK
      ' hint reads without shared locks, so rows from uncommitted transactions can appear. The
      ' attribute marks this index as non-unique, so several rows may load.
      Dim mStrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE AgencyID = @AgencyID"
      Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(mStrSQL)
      dbCmd.Parameters.Add(_DB.Param("@AgencyID", pAgencyID))
      ' The function returns whatever count Load reports, and the command is disposed only after
      ' Load has finished with it.
      LoadByAgencyID = Load(dbCmd)
      dbCmd.Dispose()

    End Function

    <Attributes.IndexInfoItemAttribute("IX_tblAgencyJurisdiction_CourtID", "", False, False, False, "tblAgencyJurisdiction", "CourtID")> _
		<ComponentModel.Description("Load a collection based on the IX_tblAgencyJurisdiction_CourtID index on the CourtID column"), _
		ComponentModel.Category("IndexBasedLoadBy")> _
		Public Overridable Function LoadByCourtID( ByVal pCourtID As System.Int32 ) As Integer

      ' Same pattern as LoadByAgencyID, filtered on CourtID, so every agency-jurisdiction row for
      ' one court can load.
      Dim mStrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE CourtID = @CourtID"
      Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(mStrSQL)
      dbCmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
      LoadByCourtID = Load(dbCmd)
      dbCmd.Dispose()

    End Function

    <Attributes.IndexInfoItemAttribute("IX_tblAgencyJurisdiction_JurisdictionID", "", False, False, False, "tblAgencyJurisdiction", "JurisdictionID")> _
		<ComponentModel.Description("Load a collection based on the IX_tblAgencyJurisdiction_JurisdictionID index on the JurisdictionID column"), _
		ComponentModel.Category("IndexBasedLoadBy")> _
		Public Overridable Function LoadByJurisdictionID( ByVal pJurisdictionID As System.Int32 ) As Integer

      ' Same pattern, filtered on JurisdictionID through the @JurisdictionID parameter.
      Dim mStrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE JurisdictionID = @JurisdictionID"
      Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(mStrSQL)
      dbCmd.Parameters.Add(_DB.Param("@JurisdictionID", pJurisdictionID))
      LoadByJurisdictionID = Load(dbCmd)
      dbCmd.Dispose()

    End Function

    <Attributes.IndexInfoItemAttribute("PK_tblAgencyJurisdiction", "", True, True, True, "tblAgencyJurisdiction", "AgencyJurisdictionID")> _
		<ComponentModel.Description("Load a collection based on the PK_tblAgencyJurisdiction index on the AgencyJurisdictionID column (PRIMARY KEY)"), _
		ComponentModel.Category("IndexBasedLoadBy")> _
		Public Overridable Function LoadByAgencyJurisdictionID( ByVal pAgencyJurisdictionID As System.Int32 ) As Integer

      ' Filters on the primary key, so at most one row matches and the collection holds zero or
      ' one new item.
      Dim mStrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE AgencyJurisdictionID = @AgencyJurisdictionID"
      Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(mStrSQL)
      dbCmd.Parameters.Add(_DB.Param("@AgencyJurisdictionID", pAgencyJurisdictionID))
      LoadByAgencyJurisdictionID = Load(dbCmd)
      dbCmd.Dispose()
      
    End Function

#End Region

#Region " Get Methods for the "

    <ComponentModel.Description("Get an object in this collection based on the IX_tblAgencyJurisdiction_AgencyID index on the AgencyID column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAgencyID( ByVal pAgencyID As System.Int32 ) As cAgencyJurisdiction
      ' Searches only items already in memory and never queries the database, so it returns
      ' Nothing until a Load call has filled the collection. With duplicates the first in
      ' collection order wins. For example, items with AgencyID 5, 7, 5 asked for 5 return the
      ' first of the two.
      Return (From Agencyjurisdictions In Me Where Agencyjurisdictions.AgencyID = pAgencyID).FirstOrDefault
    End Function

    <ComponentModel.Description("Get an object in this collection based on the IX_tblAgencyJurisdiction_CourtID index on the CourtID column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtID( ByVal pCourtID As System.Int32 ) As cAgencyJurisdiction
      ' In-memory search by CourtID. It returns Nothing when no loaded item matches, and the first
      ' match when several share the court.
      Return (From Agencyjurisdictions In Me Where Agencyjurisdictions.CourtID = pCourtID).FirstOrDefault
    End Function

    <ComponentModel.Description("Get an object in this collection based on the IX_tblAgencyJurisdiction_JurisdictionID index on the JurisdictionID column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByJurisdictionID( ByVal pJurisdictionID As System.Int32 ) As cAgencyJurisdiction
      ' In-memory search by JurisdictionID, with the same first-match and Nothing-on-miss rules.
      Return (From Agencyjurisdictions In Me Where Agencyjurisdictions.JurisdictionID = pJurisdictionID).FirstOrDefault
    End Function

    <ComponentModel.Description("Get an object in this collection based on the PK_tblAgencyJurisdiction index on the AgencyJurisdictionID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAgencyJurisdictionID( ByVal pAgencyJurisdictionID As System.Int32 ) As cAgencyJurisdiction
      ' Keys on the primary key, so among rows loaded from the table at most one item should
      ' match.
      Return (From Agencyjurisdictions In Me Where Agencyjurisdictions.AgencyJurisdictionID = pAgencyJurisdictionID).FirstOrDefault
    End Function

#End Region

#Region " ForeignKeyLoadingMethods for the cBaseAgencyJurisdictions Class "

    ''' <summary>
    ''' Nothing in this class fills this field. It stays Nothing unless a caller sets ParentCourt,
    ''' so code reading it must handle Nothing.
    ''' </summary>
    Protected _FKP_Court As cCourt = Nothing
    <ComponentModel.Description("Returns a Single cCourt Item from tblCourt ((tblCourt table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ComponentModel.Category("ForeignKeyParent"), _
		ComponentModel.Bindable(False), _
		ComponentModel.Browsable(False), _
		ComponentModel.ListBindable(False), _
		Attributes.ForeignKeyTable("tblAgencyJurisdiction", "CourtID", "tblAgencyJurisdiction", "CourtID", ParentLink:=True, CascadeSave:=True)> _
		Public Overridable Property ParentCourt() As cCourt
      Get
        Return _FKP_Court
      End Get
      Set(ByVal value As cCourt)
        _FKP_Court = value
      End Set
    End Property

    ''' <summary>
    ''' Set only through ParentJurisdiction, and Nothing until a caller assigns it.
    ''' </summary>
    Protected _FKP_Jurisdiction As cJurisdiction = Nothing
    <ComponentModel.Description("Returns a Single cJurisdiction Item from tblJurisdiction (Stores jurisdiction information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ComponentModel.Category("ForeignKeyParent"), _
		ComponentModel.Bindable(False), _
		ComponentModel.Browsable(False), _
		ComponentModel.ListBindable(False), _
		Attributes.ForeignKeyTable("tblAgencyJurisdiction", "JurisdictionID", "tblAgencyJurisdiction", "JurisdictionID", ParentLink:=True, CascadeSave:=True)> _
		Public Overridable Property ParentJurisdiction() As cJurisdiction
      Get
        Return _FKP_Jurisdiction
      End Get
      Set(ByVal value As cJurisdiction)
        _FKP_Jurisdiction = value
      End Set
    End Property

    ''' <summary>
    ''' The ForeignKeyTable attribute on this property pairs the AgencyID column with PartyID, so
    ''' the agency side of each row is represented as a cParty.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing
    <ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ComponentModel.Category("ForeignKeyParent"), _
		ComponentModel.Bindable(False), _
		ComponentModel.Browsable(False), _
		ComponentModel.ListBindable(False), _
		Attributes.ForeignKeyTable("tblAgencyJurisdiction", "AgencyID", "tblAgencyJurisdiction", "PartyID", ParentLink:=True, CascadeSave:=True)> _
		Public Overridable Property ParentParty() As cParty
      Get
        Return _FKP_Party
      End Get
      Set(ByVal value As cParty)
        _FKP_Party = value
      End Set
    End Property

#End Region

#Region " Dispose Methods for the cBaseAgencyJurisdictions Class "

    ''' <summary>
    ''' The base collection is disposed first, and then the parent and global references are dropped
    ''' so this object no longer keeps them reachable.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)

      _FKP_Court = Nothing
      _FKP_Jurisdiction = Nothing
      _FKP_Party = Nothing
      _GlobalClass = Nothing
    End Sub

#End Region

End Class
