' Serializable abstract collection of cCourt items backed by the tblCourt table, keeping optional
' references to a global context and to three foreign-key parents (one county and two parties).
' The constructors keep a global or database only when it differs from the shared instance, so
' GlobalClass falls back to GlobalsShared otherwise, and both constructors then call Init.
' LoadByCourtID builds a parameterized SELECT over the table's field list and passes the command
' to Load, while GetByCourtID only searches items already held in memory. Dispose runs the base
' disposal and then drops every held reference.
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports FENRIZA.SharedRemoting.Extensions

<Serializable(),
 FENRIZATableInfo("tblCourt", "Court Agencies", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection,
              SingleClassName:="cCourt", CollectionClassName:="cCourts", HasGlobalPointer:=True, IsAdminClass:=True),
 System.ComponentModel.Description("Collection of cCourt objects for tblCourt Table - Court Agencies")>
Public MustInherit Class cBaseCourts
    Inherits FENRIZABaseClassCollection(Of cCourt)


    'DOOR TO PARENTS!
    Protected _GlobalClass As cGlobal = Nothing

    'DOOR TO FOREIGN KEY PARENTS!
    Protected _FKP_County As cCounty = Nothing
    Protected _FKP_PartyFromChiefJudgeID As cParty = Nothing
    Protected _FKP_PartyFromClerkID As cParty = Nothing


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A collection built with pGlobal as Nothing or GlobalsShared leaves _GlobalClass
            ' Nothing, so this still resolves to the shared global.
            Return If(Me._GlobalClass IsNot Nothing, Me._GlobalClass, _
                      GlobalsShared)
        End Get
    End Property

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing only a non-shared global keeps _GlobalClass Nothing in the shared case, so
        ' GlobalClass follows GlobalsShared.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Passing DataBaseShared or Nothing leaves _DB_ as it was; only a distinct database is
        ' assigned here.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init is called last, after the global and database fields have been assigned.
        Init()
    End Sub
    ''' <summary>
    ''' Neither field is assigned here, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region


#Region " ** Start of Indexes for Table tblCourt. ** "

    <IndexInfoItem("PK_tblCourt", "", True, True, True, "tblCourt", "CourtID"), _
     System.ComponentModel.Description("Load a collection based on the PK_tblCourt index on the CourtID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        ' The column list comes from GetCSVListofDBFields. NOLOCK reads without taking shared
        ' locks and may return uncommitted rows. The ID goes in through the @CourtID parameter
        ' rather than being joined into the text.
        Dim sSQL As String = "SELECT " + Me.GetCSVListofDBFields() + " FROM " + Me.GetTableName + " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        Try
            ' The count returned by Load becomes this function's result; the Finally block
            ' disposes the command even when Load throws.
            LoadByCourtID = Load(cmd)
        Finally
            cmd.Dispose()
        End Try
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourt index on the CourtID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCourtID(ByVal pCourtID As Integer) As cCourt
        ' Only already loaded items are searched. For example, if LoadByCourtID(5) found no row,
        ' GetByCourtID(5) returns Nothing. If several items share an ID, the first one in
        ' collection order wins.
        GetByCourtID = (From x As cCourt In Me Where x.CourtID = pCourtID).FirstOrDefault
    End Function

#End Region    '* End of Indexing *


#Region "ONE to ONE Foreign Key Parent Loaded as child to this object"





#End Region

#Region "Foreign Key Parents Loaded as child to this object"


    <System.ComponentModel.Description("Returns a Single cCounty Item from tblCounty (County Table, a list of all counties in the state.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCourt", "CountyID", "tblCourt", "CountyID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCounty() As cCounty
        Get
            ' Holds only what was assigned through the setter; it stays Nothing until a caller
            ' sets it.
            Return _FKP_County
        End Get
        Set(ByVal value As cCounty)
            _FKP_County = value
        End Set
    End Property
    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCourt", "ChiefJudgeID", "tblCourt", "PartyID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentPartyFromChiefJudgeID() As cParty
        Get
            ' Same plain field store, for the party linked through ChiefJudgeID.
            Return _FKP_PartyFromChiefJudgeID
        End Get
        Set(ByVal value As cParty)
            _FKP_PartyFromChiefJudgeID = value
        End Set
    End Property
    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCourt", "ClerkID", "tblCourt", "PartyID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentPartyFromClerkID() As cParty
        Get
            ' Same plain field store, for the party linked through ClerkID.
            Return _FKP_PartyFromClerkID
        End Get
        Set(ByVal value As cParty)
            _FKP_PartyFromClerkID = value
        End Set
    End Property

#End Region


#Region " ********** QUICK FOREIGN KEY PARENT GETTER AND LOADER PROPERTIES ********* "


#End Region


#Region " Disposing "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, and the parent and global references are cleared
        ' afterwards.
        MyBase.Dispose(disposing)

        _FKP_County = Nothing
        _FKP_PartyFromChiefJudgeID = Nothing
        _FKP_PartyFromClerkID = Nothing

        _GlobalClass = Nothing
    End Sub
#End Region

End Class
