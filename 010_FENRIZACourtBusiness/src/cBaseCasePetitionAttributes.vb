' Supplies a base collection of cCasePetitionAttribute items for the tblCasePetitionAttribute
' table, filled from the database and searched in memory. Each LoadBy method builds a
' parameterized SELECT on one column and passes it to the inherited Load. Each GetBy method only
' scans items already held, so it finds something only after a matching load or other additions.
' The constructor keeps the database and global instances only when they differ from the shared
' ones, and GlobalClass falls back to the shared global otherwise.
#Region "Option Statements"

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region "Imports Statements"

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#End Region

#Region "cCasePetitionAttributes Class - Collection of cCasePetitionAttribute"
<Serializable()> _
<FENRIZATableInfo("tblCasePetitionAttribute", "(tblCasePetitionAttribute table has no MS_Description Extended Property)", _
    FENRIZATableInfo.eClassType.DataTable, _
    FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cCasePetitionAttribute", _
    CollectionClassName:="cCasePetitionAttributes", _
    HasGlobalPointer:=True, _
    IsAdminClass:=False, _
    IsSettingsClass:=False)> _
<Description("Collection of cCasePetitionAttribute objects for tblCasePetitionAttribute Table - (tblCasePetitionAttribute table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCasePetitionAttributes
    Inherits FENRIZABaseClassCollection(Of cCasePetitionAttribute)

    ''' <summary>
    ''' Returns the per-instance global when one was stored, otherwise GlobalsShared, so callers
    ''' never get Nothing from it unless GlobalsShared is Nothing.
    ''' </summary>
    Public Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

#Region "Constructors"

    ''' <summary>
    ''' Passes pDB to the base constructor, then keeps its own database and global only when they
    ''' are not Nothing and not the shared instances; Init runs last so both fields are already
    ''' assigned when it executes.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Nothing or DataBaseShared leaves _DB_ as it stood after the base constructor.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region "Load Methods"

    <IndexInfoItem("IX_tblCasePetitionAttribute_CasePartyID", "", False, False, False, "tblCasePetitionAttribute", "CasePartyID")> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tblCasePetitionAttribute_CasePartyID index on the CasePartyID column")> _
    Public Overridable Function LoadByCasePartyID(pCasePartyID As Integer) As Integer
        ' Selects every mapped field from this collection's table with NOLOCK, so the read does
        ' not wait on locks and may see uncommitted rows; the key is sent as a parameter, not as
        ' SQL text, and the WHERE may match no rows or many.
        Dim vSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(vSQL)
        cmd.Parameters.Add(_DB.Param("@CasePartyID", pCasePartyID))
        ' Load's return value is handed back unchanged, and the command is disposed only after
        ' Load has finished with it.
        Dim vResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return vResult
    End Function

    <IndexInfoItem("IX_tblCasePetitionAttribute_CasePetitionID", "", False, False, False, "tblCasePetitionAttribute", "CasePetitionID")> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tblCasePetitionAttribute_CasePetitionID index on the CasePetitionID column")> _
    Public Overridable Function LoadByCasePetitionID(pCasePetitionID As Integer) As Integer
        Dim vSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CasePetitionID = @CasePetitionID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(vSQL)
        cmd.Parameters.Add(_DB.Param("@CasePetitionID", pCasePetitionID))
        Dim vResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return vResult
    End Function

    <IndexInfoItem("IX_tblCasePetitionAttribute_FileByCasePartyID", "", False, False, False, "tblCasePetitionAttribute", "FiledByCasePartyID")> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tblCasePetitionAttribute_FileByCasePartyID index on the FiledByCasePartyID column")> _
    Public Overridable Function LoadByFiledByCasePartyID(pFiledByCasePartyID As Integer) As Integer
        Dim vSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE FiledByCasePartyID = @FiledByCasePartyID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(vSQL)
        cmd.Parameters.Add(_DB.Param("@FiledByCasePartyID", pFiledByCasePartyID))
        Dim vResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return vResult
    End Function

    <IndexInfoItem("PK_tblCasePetitionAttribute", "", _
        True, True, True, "tblCasePetitionAttribute", "CasePetitionAttributeID")> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the PK_tblCasePetitionAttribute index on the CasePetitionAttributeID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCasePetitionAttributeID(pCasePetitionAttributeID As Integer) As Integer
        ' Same pattern as the other loads, filtering on the column the attributes mark as the
        ' primary key, so at most one row can match.
        Dim vSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CasePetitionAttributeID = @CasePetitionAttributeID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(vSQL)
        cmd.Parameters.Add(_DB.Param("@CasePetitionAttributeID", pCasePetitionAttributeID))
        Dim vResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return vResult
    End Function

#End Region

#Region "GetBy Functions"

    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tblCasePetitionAttribute_CasePartyID index on the CasePartyID column")> _
    Public Overridable Function GetByCasePartyID(pCasePartyID As Integer) As cCasePetitionAttribute
        ' Scans the in-memory items in enumeration order and returns the first whose CasePartyID
        ' matches, or Nothing; no query is run. With items whose CasePartyID values are 7, 9 and
        ' 7, asking for 7 returns the first of the two, and asking for 5 returns Nothing.
        Dim vResult As cCasePetitionAttribute
        ' The Linq syntax below will test each item in the colletion, looking for the one with the matching key.
        vResult = (From p As cCasePetitionAttribute In Me Where p.CasePartyID = pCasePartyID).FirstOrDefault
        Return vResult
    End Function

    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tblCasePetitionAttribute_CasePetitionID index on the CasePetitionID column")> _
    Public Overridable Function GetByCasePetitionID(pCasePetitionID As Integer) As cCasePetitionAttribute
        ' If several loaded items share this CasePetitionID, only the first in enumeration order
        ' is returned.
        Dim vResult As cCasePetitionAttribute
        ' The Linq syntax below will test each item in the colletion, looking for the one with the matching key.
        vResult = (From p As cCasePetitionAttribute In Me Where p.CasePetitionID = pCasePetitionID).FirstOrDefault
        Return vResult
    End Function

    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tblCasePetitionAttribute_FileByCasePartyID index on the FiledByCasePartyID column")> _
    Public Overridable Function GetByFiledByCasePartyID(pFiledByCasePartyID As Integer) As cCasePetitionAttribute
        Dim vResult As cCasePetitionAttribute
        ' The Linq syntax below will test each item in the colletion, looking for the one with the matching key.
        vResult = (From p As cCasePetitionAttribute In Me Where p.FiledByCasePartyID = pFiledByCasePartyID).FirstOrDefault
        Return vResult
    End Function

    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the PK_tblCasePetitionAttribute index on the CasePetitionAttributeID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCasePetitionAttributeID(pCasePetitionAttributeID As Integer) As cCasePetitionAttribute
        ' Returns Nothing when the item was never loaded or added, even if the row exists in the
        ' table.
        Dim vResult As cCasePetitionAttribute
        ' The Linq syntax below will test each item in the colletion, looking for the one with the matching key.
        vResult = (From p As cCasePetitionAttribute In Me Where p.CasePetitionAttributeID = pCasePetitionAttributeID).FirstOrDefault
        Return vResult
    End Function

#End Region

#Region "Parent Properties"
    ''' <summary>
    ''' Only a stored reference: the getter and setter touch nothing but _FKP_CasePetition, so it
    ''' stays Nothing until a caller assigns it, and assigning it neither reloads nor filters the
    ''' items.
    ''' </summary>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <ForeignKeyTable("tblCasePetitionAttribute", "CasePetitionID", _
                     "tblCasePetitionAttribute", "CasePetitionID", _
                     ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cCasePetition Item from tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentCasePetition() As cCasePetition
        Get
            Return _FKP_CasePetition
        End Get
        Set(ByVal value As cCasePetition)
            _FKP_CasePetition = value
        End Set
    End Property
    Protected _FKP_CasePetition As cCasePetition = Nothing

#End Region

#Region "System Functions"

    ''' <summary>
    ''' Lets the base class dispose first, then drops the parent and global references this object
    ''' holds; the shared global is untouched because it is never stored here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CasePetition = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

#Region "DataMembers"
    ''' <summary>
    ''' Holds only a non-shared global; Nothing makes GlobalClass use GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

End Class
#End Region
