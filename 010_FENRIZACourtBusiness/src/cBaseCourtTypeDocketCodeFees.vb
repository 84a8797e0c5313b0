Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.Utilities
Imports System.Runtime.Serialization.Formatters.Binary
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of tblCourtTypeDocketCodeFee rows. LoadByCourtTypeDocketCodeFeeID queries the
''' database, while GetByCourtTypeDocketCodeFeeID searches only loaded rows.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCourtTypeDocketCodeFee", "(tblCourtTypeDocketCodeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.eTable, FENRIZATableInfo.eCollectionOrItem.eCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeDocketCodeFee", CollectionClassName:="cCourtTypeDocketCodeFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCourtTypeDocketCodeFee objects for tblCourtTypeDocketCodeFee Table - (tblCourtTypeDocketCodeFee table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCourtTypeDocketCodeFees
    Inherits FENRIZABaseClassCollection(Of cCourtTypeDocketCodeFee)

#Region "VB CodeGen - Protected Variables for GlobalPointer, FK Parent Pointers (if any)"

    ' **** These are Protected variables and Properties that should be ok in most usual CodeGens,
    ' but THEY MAY HAVE TO BE EDITED OR RE-ENTERED to match any manual changes

    ' jjjjj GlobalPointer 
    Protected _GlobalClass As cGlobal = Nothing

    ' kkkkk GlobalShared or CallContext Style (for SharedRemoting)
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared after Dispose and whenever no
            ' non-shared global was passed to the constructor.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "VB CodeGen - Sub New() - Includes extra Properties only for SharedRemoting"


    ' Used as the New() constructor for the collection
    ' iiiii Collection Constructor for JUST the collection
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing or the shared global leaves _GlobalClass empty, so GlobalClass follows the
        ' shared value.
        If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' Nothing or the shared database leaves _DB_ as the base constructor set it.
        If Not (pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
        ' Init runs after both assignments, so an override sees them.
        Init()
    End Sub

    ' Used for SharedRemoting in the ServerManagers and WebGateways
    ' iiiii Collection Constructor for JUST the collection
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region "Code for LoadBys on Primary Key (unless IsDeleted) and Is Primary Key"

    ' Code for the Primary Key columns of the table EXCEPT the IsDeleted Flagged column (usually a unique single record, but possibly a collection)
    ' kkkkk Load By Primary Key Column(s) 
    ' Returns a count of how many rows were loaded (hopefully 0 or 1, but possibly more if data is corrupt!)
    <IndexInfoItem("PK_tblCourtTypeDocketCodeFee", "", True, True, True, "tblCourtTypeDocketCodeFee", "CourtTypeDocketCodeFeeID"), Description("Load a collection based on the PK_tblCourtTypeDocketCodeFee index on the CourtTypeDocketCodeFeeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeDocketCodeFeeID(ByVal pCourtTypeDocketCodeFeeID As Int32) As Int32
        ' The ID is bound as a parameter. WITH (NOLOCK) reads without shared locks, so
        ' uncommitted rows can be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeDocketCodeFeeID = @CourtTypeDocketCodeFeeID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
        cmd.Parameters.Add(MyBase._DB.Param("@CourtTypeDocketCodeFeeID", pCourtTypeDocketCodeFeeID))
        ' Row count is 0 when the ID is absent, and above 1 only if the key is not unique in
        ' the data.
        Dim iCount As Int32 = Load(cmd)
        cmd.Dispose()
        Return iCount
    End Function

#End Region

#Region "Code for ParentChildCollection (or _FKP_) Properties for Child Collections - for CascadeSave=True ForeignKeys"
    ' This UI Class has NO Parent Child Collections with CascadeSave=True
#End Region

'Custom Code Section

#Region "VB CodeGen - Get By Primary Key - If only one column"

    'ITEMGETBY - Single Primary Key
    ' kkkkk Primary Key - GetBy 
    <Description("Get an object in this collection based on the PK_tblCourtTypeDocketCodeFee index on the CourtTypeDocketCodeFeeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeDocketCodeFeeID(ByVal pCourtTypeDocketCodeFeeID As Int32) As cCourtTypeDocketCodeFee
        ' No database query. Returns Nothing when no loaded item matches, and the first match
        ' if the ID repeats.
        Return Me.Where(Function(x) x.CourtTypeDocketCodeFeeID = pCourtTypeDocketCodeFeeID).FirstOrDefault()
    End Function

#End Region

#Region "VB CodeGen - Code for Dispose() - Make sure all 'Parent' type Items and Disposable GlobalPointers and Disposable pointers are set to Nothing in the Dispose code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first, then the global reference is dropped.
        MyBase.Dispose(disposing)

        ' kkkkk Dispose Global Pointer 
        _GlobalClass = Nothing

    End Sub
#End Region


End Class
