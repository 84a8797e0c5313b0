' Serves as the abstract base for a collection of cPartyMarriage items mapped to tblPartyMarriage,
' inheriting storage and the Load machinery from FENRIZABaseClassCollection. Rows are brought in
' by building a parameterised SELECT and handing the command to Load. GetByPartyMarriageID then
' searches only what is already held in memory. A cGlobal and database passed at construction
' replace the shared defaults only when they differ, and a parent cParty can be attached.
Option Explicit On
Option Strict On
Imports System.Data.Common

Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Utilities.ExtensionFunctions
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Serializable> _
<FENRIZATableInfo("tblPartyMarriage", "Stores information regarding marriage(s) of a party.",  FENRIZATableInfo.eClassType.[Class] , FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cPartyMarriage", CollectionClassName:="cPartyMarriages", ExcludeAudit:=False, ExcludeModify:=False, HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cPartyMarriage objects for tblPartyMarriage Table - Stores information regarding marriage(s) of a party.")> _
Public MustInherit Class cBasePartyMarriages
    Inherits FENRIZABaseClassCollection(Of cPartyMarriage)
#Region "Global Declarations "
    ''' <summary>
    ''' Stays Nothing unless a non-shared cGlobal is supplied, so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property
    Protected _FKP_Party As cParty = Nothing
#End Region
#Region "Constructor / Bullet Proofer / Destructor "
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a non-null database other than DataBaseShared; otherwise whatever
        ' the base constructor set is kept.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region
#Region "Load/Getby index"

    <IndexInfoItem("PK_tblPartyMarriage", "", True, True, True, "tblPartyMarriage", "PartyMarriageID")> _
    <Description("Load a collection based on the PK_tblPartyMarriage index on the PartyMarriageID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
        Public Overridable Function LoadByPartyMarriageID(pPartyMarriageID As Integer) As Integer
        ' The field list and table name come from the base class, and the ID is bound as a
        ' parameter rather than concatenated into the SQL.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PartyMarriageID = @PartyMarriageID"
        Dim sqlComm As DbCommand = _DB.GetCommand(strSQL)
        sqlComm.Parameters.Add(_DB.Param("@PartyMarriageID", pPartyMarriageID))
        ' Load's count is returned unchanged, and the command is disposed only after Load has
        ' finished with it.
        Dim RetVal As Integer = Load(sqlComm)
        sqlComm.Dispose()
        Return RetVal

    End Function
    <Description("Get an object in this collection based on the PK_tblPartyMarriage index on the PartyMarriageID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
        Public Overridable Function GetByPartyMarriageID(pPartyMarriageID As Integer) As cPartyMarriage
        ' Returns Nothing unless an earlier load already brought in a row with this ID.
        Return Me.Where(Function(x) x.PartyMarriageID = pPartyMarriageID).FirstOrDefault()
    End Function

#End Region
#Region "Parent Table Properties "
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblPartyMarriage", "PartyID", "tblPartyMarriage", "PartyID", CascadeSave:=True, ParentLink:=True)> _
    <Browsable(False), ListBindable(False), Bindable(False)> _
    Public Overridable Property ParentParty() As cParty
        Get
            Return _FKP_Party
        End Get
        Set(pValue As cParty)
            _FKP_Party = pValue
        End Set
    End Property
#End Region
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Parent and global references are cleared only after the base class has disposed.
        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
