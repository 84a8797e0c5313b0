Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblPurge", "Stores info regarding purging of data/items.", FENRIZATableInfo.eClassType.DBTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPurge", CollectionClassName:="cPurges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of " & "cPurge" & " objects for " & "tblPurge" & " Table - " & "Stores info regarding purging of data/items.")> _
Public MustInherit Class cBasePurges
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cPurge)

#Region "Class/Collection Object Level items"

    'IsNothing(_GlobalClass) then we use the shared global class (CourtDataLayer.GlobalsShared),
    'otherwise we use the global class that was passed in.
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (_GlobalClass IsNot Nothing) Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region 'Class/Collection Object Level items

#Region "Class/Collection Creation/Destruction Code"

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        'set private global to bring it into scope
        If ((pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared)) Then _
            _GlobalClass = pGlobal

        'This sets the DB Reference that is used when we want to SAVE a single item in this collection
        If ((pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing)) Then _DB_ = pDB
        Init()

    End Sub

    Public Sub New()
        Init()
    End Sub

#Region "Dispose Functionality"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Once cleared, GlobalClass falls back to the shared globals rather than returning
        ' Nothing.
        _GlobalClass = Nothing
    End Sub

#End Region 'Dispose Functionality

#End Region 'Class/Collection Creation/Destruction Code

#Region "Index Based Loads"

#Region "PK_tblPurge"

    <IndexInfoItem("PK_tblPurge", "", True, True, True, "tblPurge", "PurgeID")> _
    <Description("Load a collection based on the " & "PK_tblPurge" & _
     " index on the " & "PurgeID" & " column (PRIMARY KEY)")> <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPurgeID(ByVal pPurgeID As Integer) As Integer

        Dim lSql As String
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned.
        lSql = "SELECT " & Me.GetCSVListofDBFields() & " " & _
               "FROM " & GetTableName() & " WITH (NOLOCK) " & _
        "WHERE PurgeID = @PurgeID"

        Dim lCmd As DbCommand = _DB.GetCommand(lSql)
        ' Only the key value goes in as a parameter; the field list and table name come from the
        ' class itself.
        lCmd.Parameters.Add(_DB.Param("@PurgeID", pPurgeID))


        LoadByPurgeID = Me.Load(lCmd)
        lCmd.Dispose()
    End Function
#End Region

#End Region 'Index Based Loads

#Region "Index Based Gets"

#Region "PK_tblPurge"

    <Description("Get an object in this collection based on the " & "PK_tblPurge" & _
   " index on the " & "PurgeID" & " column (PRIMARY KEY)")> <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPurgeID(ByVal pPurgeID As Integer) As cPurge
        ' Searches only items already loaded into this collection and never queries the database.
        ' Returns Nothing when no loaded item has this PurgeID; if several match, the first in
        ' collection order wins.
        Return (From c As cPurge In Me Where c.PurgeID = pPurgeID).FirstOrDefault
    End Function
#End Region

#End Region 'Index Based Gets

End Class  'cBasePurges 
