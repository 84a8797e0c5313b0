' Represents the collection of cRenreTiaDetail items for the tblRenreTiaDetail table. Constructors
' keep a database or cGlobal only when it differs from the shared one in CourtDataLayer, and
' GlobalClass falls back to the shared global. LoadByRenreTiaDetailID fills the collection by
' primary key, while GetByRenreTiaDetailID only searches items already held, so a load must come
' first.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<FENRIZATableInfo("tblRenreTiaDetail", "Summary of Date of Sale Activity", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRenreTiaDetail", CollectionClassName:="cRenreTiaDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Serializable()> _
<Description("Collection of cRenreTiaDetail objects for tblRenreTiaDetail Table - Summary of Date of Sale Activity")>  _
Public MustInherit Class cBaseRenreTiaDetails
    Inherits FENRIZABaseClassCollection(Of cRenreTiaDetail)

    ''' <summary>
    ''' Used for when this class is used without an underlying dependency on Global
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A null field means the shared global is in use, so it is looked up on each read
            ' rather than cached.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Storing only a non-shared global keeps _GlobalClass null, so the property above
            ' follows the shared instance.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' A null or shared database leaves _DB_ as the base constructor set it.
        If pDB IsNot CourtDataLayer.DataBaseShared Then
            If pDB IsNot Nothing Then
                _DB_ = pDB
            End If
        End If

        ' Init runs only after any override fields have been assigned.
        Init()

    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
    ''' <summary>
    '''Load a collection based on the PK_tblRenreTiaDetail index on the RenreTiaDetailID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblRenreTiaDetail", "", True, True, True, "tblRenreTiaDetail", "RenreTiaDetailID")> _
    <Description("Load a collection based on the PK_tblRenreTiaDetail index on the RenreTiaDetailID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRenreTiaDetailID(ByVal pRenreTiaDetailID As Integer) As Integer
        ' The ID is passed as the @RenreTiaDetailID parameter rather than placed in the SQL text,
        ' and WITH (NOLOCK) reads without taking shared locks.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RenreTiaDetailID = @RenreTiaDetailID"
        Dim cmd As System.Data.Common.DbCommand
        cmd = _DB.GetCommand(sql)
        cmd.Parameters.Add(_DB.Param("@RenreTiaDetailID", pRenreTiaDetailID))
        ' The count that Load reports for this command becomes the method's result.
        Dim cnt As Integer = Load(cmd)
        cmd.Dispose()
        Return cnt
    End Function
    ''' <summary>
    '''Get an object in this collection based on the PK_tblRenreTiaDetail index on the RenreTiaDetailID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblRenreTiaDetail index on the RenreTiaDetailID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRenreTiaDetailID(ByVal pRenreTiaDetailID As Integer) As cRenreTiaDetail
        ' Returns Nothing when no loaded item has the ID, for example asking for 5 after loading
        ' only ID 7.
        Return (From x In Me Where x.RenreTiaDetailID = pRenreTiaDetailID Select x).FirstOrDefault
    End Function
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the field after base disposal makes GlobalClass fall back to the shared global.
        _GlobalClass = Nothing
    End Sub

End Class
