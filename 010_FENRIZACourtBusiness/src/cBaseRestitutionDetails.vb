' Serves as the abstract base for a collection of cRestitutionDetail items stored in
' tblRestitutionDetail. The constructors choose a database and global context, falling back to the
' shared ones from CourtDataLayer. Each LoadBy method builds a parameterized SELECT over all
' mapped fields with NOLOCK and passes it to the base Load, returning the number of rows read. The
' GetBy methods only search items already held in memory, so a LoadBy call must come first.
' ParentRestitution holds the owning cRestitution when this collection is a child, and Dispose
' clears it along with the global reference.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblRestitutionDetail", "Contains Details about Restitution (in tblRestitution)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRestitutionDetail", CollectionClassName:="cRestitutionDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of " & cRestitutionDetail.S_CLASS_NAME & " objects for tblRestitutionDetail Table - Contains Details about Restitution (in tblRestitution)")> _
Public MustInherit Class cBaseRestitutionDetails
    Inherits FENRIZABaseClassCollection(Of cRestitutionDetail)

    ''' <summary>
    ''' Stays Nothing when the caller passes no global or passes the shared one, so GlobalClass
    ''' falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is evaluated on every read, so an unset field always yields whatever
            ' CourtDataLayer.GlobalsShared is at that moment.
            Return If(_GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a distinct, non-null global is stored; passing the shared instance is treated the
        ' same as passing Nothing.
        If pGlobal IsNot Nothing AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' A Nothing or shared pDB leaves _DB_ as MyBase.New(pDB) left it; only a separate database
        ' is assigned here.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init is called last in both constructors, after the global and database choices have
        ' been made.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments _GlobalClass stays Nothing, so GlobalClass resolves to the shared globals.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblRestitutionDetail", "", True, True, True, "tblRestitutionDetail", "RestitutionDetailID")> _
    <Description("Load a collection based on the PK_tblRestitutionDetail index on the RestitutionDetailID column (PRIMARY KEY)")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRestitutionDetailID(ByVal pRestitutionDetailID As Int32 ) As Integer
        ' Load By Primary Key 
        Dim mstrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RestitutionDetailID = @RestitutionDetailID"
        Dim mobjDBCommand As DbCommand = _DB.GetCommand(mstrSQL)
        ' The key goes in as a command parameter rather than being concatenated into the SQL, and
        ' its name must match the @RestitutionDetailID placeholder.
        mobjDBCommand.Parameters.Add(_DB.Param("@RestitutionDetailID", pRestitutionDetailID))
        ' The base Load fills this collection from the command and reports how many records it
        ' read; that count is what the caller gets back.
        Dim lRecordsLoaded As Integer = MyBase.Load(mobjDBCommand)
        ' The command is disposed once the base Load has finished with it.
        mobjDBCommand.Dispose()
        Return lRecordsLoaded 
    End Function

    <IndexInfoItem("IX_tblRestitutionDetail_RestitutionID", "", False, False, False, "tblRestitutionDetail", "RestitutionID")> _
    <Description("Load a collection based on the IX_tblRestitutionDetail_RestitutionID index on the RestitutionID column")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRestitutionID(ByVal pRestitutionID As Int32 ) As Integer
        ' RestitutionID is not unique in this index, so one call can load many detail rows for the
        ' same restitution.
        Dim mstrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RestitutionID = @RestitutionID"
        Dim mobjDBCommand As DbCommand = _DB.GetCommand(mstrSQL)
        mobjDBCommand.Parameters.Add(_DB.Param("@RestitutionID", pRestitutionID))
        Dim lRecordsLoaded As Integer = MyBase.Load(mobjDBCommand)
        mobjDBCommand.Dispose()
        Return lRecordsLoaded 
    End Function

    <IndexInfoItem("IX_tblRestitutionDetail_PartyID", "", False, False, False, "tblRestitutionDetail", "PartyID")> _
    <Description("Load a collection based on the IX_tblRestitutionDetail_PartyID index on the PartyID column")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyID(ByVal pPartyID As Int32 ) As Integer
        ' Same pattern keyed on PartyID; a party may match zero or many rows.
        Dim mstrSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
        Dim mobjDBCommand As DbCommand = _DB.GetCommand(mstrSQL)
        mobjDBCommand.Parameters.Add(_DB.Param("@PartyID", pPartyID))
        Dim lRecordsLoaded As Integer = MyBase.Load(mobjDBCommand)
        mobjDBCommand.Dispose()
        Return lRecordsLoaded 
    End Function

    <Description("Get an object in this collection based on the PK_tblRestitutionDetail index on the RestitutionDetailID column (PRIMARY KEY)")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByRestitutionDetailID(ByVal pRestitutionDetailID As Int32) As cRestitutionDetail
        ' Looks only among items already in the collection and issues no query, so the matching
        ' LoadBy call must come first.
        Return Me.GetItemByFieldValue(tblRestitutionDetail.FIELD_RestitutionDetailID, pRestitutionDetailID)
    End Function

    <Description("Get an object in this collection based on the IX_tblRestitutionDetail_RestitutionID index on the RestitutionID column")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByRestitutionID(ByVal pRestitutionID As Int32) As cRestitutionDetail
        ' Returns a single cRestitutionDetail even though several loaded items can share a
        ' RestitutionID.
        Return Me.GetItemByFieldValue(tblRestitutionDetail.FIELD_RestitutionID, pRestitutionID)
    End Function

    <Description("Get an object in this collection based on the IX_tblRestitutionDetail_PartyID index on the PartyID column")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyID(ByVal pPartyID As Int32) As cRestitutionDetail
        Return Me.GetItemByFieldValue(tblRestitutionDetail.FIELD_PartyID, pPartyID)
    End Function

    '' FOREIGN KEY PARENT-Relationship Properties/Declarations
    Protected _FKP_Restitution As cRestitution = Nothing

    <ForeignKeyTable(tblRestitutionDetail.TABLE_NAME, tblRestitutionDetail.FIELD_RestitutionID, _
                     tblRestitutionDetail.TABLE_NAME, tblRestitutionDetail.FIELD_RestitutionID, _
                     ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cRestitution Item from tblRestitution (Keeps track of restitution (Money owed by defendants to victims)) " & _
    "based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False), Bindable(False), ListBindable(False), CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentRestitution() As cRestitution
        Get
            ' Stays Nothing until something assigns it, for example when this collection is loaded
            ' as a child of a restitution.
            Return Me._FKP_Restitution
        End Get
        Set(ByVal value As cRestitution)
            Me._FKP_Restitution = value
        End Set
    End Property

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first, then the parent and global references are dropped.
        MyBase.Dispose(disposing)
        Me._FKP_Restitution = Nothing
        Me._GlobalClass = Nothing
    End Sub

End Class
