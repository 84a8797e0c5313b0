' Provides the base collection of party address records, each a cEFilePartyAddress.
' LoadByEFilePartyAddressID fills the collection from the database by primary key, and
' GetByEFilePartyAddressID then searches the items already loaded. Each instance can carry its own
' database and global pointer, falling back to the shared ones, plus an optional parent party
' link. Dispose clears both references.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region " tblEFilePartyAddress Object "
<Serializable()> _
<FENRIZATableInfo("tblEFilePartyAddress", "(tblEFilePartyAddress table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
      SingleClassName:="cEFilePartyAddress", CollectionClassName:="cEFilePartyAddresss", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cEFilePartyAddress objects for tblEFilePartyAddress Table - (tblEFilePartyAddress table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseEFilePartyAddresss
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cEFilePartyAddress)

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global object other than GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing   ' pointer to Global Class!
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance's own global pointer when one was set, otherwise the shared
            ' one.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            End If
            Return GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-null global that differs from the shared one is stored, so GlobalClass falls
        ' back to GlobalsShared in every other case.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' check to see if _DataBase is not the same as Global! If so, then use our connection!
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            ' A private connection is kept only when a non-null database other than DataBaseShared
            ' is passed.
            _DB_ = pDB
        End If
        ' Init runs after the database and global fields are settled, as it does in the
        ' parameterless constructor.
        Init()
    End Sub
    Public Sub New()
        Init()
    End Sub
    <IndexInfoItem("PK_tblEFilePartyAddress", "", True, True, True, "tblEFilePartyAddress", "EFilePartyAddressID")> _
    <Description("Load a collection based on the PK_tblEFilePartyAddress index on the EFilePartyAddressID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEFilePartyAddressID(ByVal pEFilePartyAddressID As Integer) As Integer
        ' The ID is passed as the @EFilePartyAddressID parameter, while the column list and table
        ' name come from the class itself.
        Dim sSQL As String = String.Concat("SELECT ", GetCSVListofDBFields(), " FROM ", GetTableName, " WITH (NOLOCK) WHERE EFilePartyAddressID = @EFilePartyAddressID")
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@EFilePartyAddressID", pEFilePartyAddressID))
        ' Assigning the function name returns whatever count Load reports for the command.
        LoadByEFilePartyAddressID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Get an object in this collection based on the PK_tblEFilePartyAddress index on the EFilePartyAddressID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEFilePartyAddressID(ByVal pEFilePartyAddressID As Integer) As cEFilePartyAddress
        ' Only searches items already in memory and returns Nothing when none match.
        Return (From Item As cEFilePartyAddress In Me _
                Where _
                Item.EFilePartyAddressID = pEFilePartyAddressID _
                ).FirstOrDefault
    End Function
    <Description("Returns a Single cEfileParty Item from tblEfileParty (Stores Efile Information linked to specific Party record on case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <ForeignKeyTable("tblEFilePartyAddress", "EFilePartyID", "tblEFilePartyAddress", "EfilePartyID", ParentLink:=True, CascadeSave:=True)>
    <ComponentModel.Bindable(False)> <ComponentModel.ListBindable(False)> <ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentEfileParty() As cEfileParty
        Get
            Return _FKP_EfileParty
        End Get
        Set(ByVal value As cEfileParty)
            _FKP_EfileParty = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing unless the collection was loaded as a child of a party.
    ''' </summary>
    Protected _FKP_EfileParty As cEfileParty = Nothing
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first, then the parent and global references are released.
        MyBase.Dispose(disposing)
        _FKP_EfileParty = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
#End Region
