' Typed collection of cWebLink rows for tblWebLink. The constructors keep a database and global
' context only when they differ from the shared CourtDataLayer ones, as the row class does.
' LoadByWebLinkID fills the collection from the database by primary key, while GetByWebLinkID
' finds an item by its WebLinkID field through the base lookup.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo
''' <summary>
''' Collection of cWebLink objects for tblWebLink Table - (tblWebLink table has no MS_Description Extended Property)
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblWebLink", "(tblWebLink table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWebLink", CollectionClassName:="cWebLinks", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cWebLink objects for tblWebLink Table - (tblWebLink table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseWebLinks
    Inherits FENRIZABaseClassCollection(Of cWebLink)
#Region "GlobalsShared"
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Nothing means no private context was given or Dispose has cleared it, so
            ' GlobalsShared is returned.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

#Region "New and Init"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' Only a non-null database that is not the shared one replaces _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared Then
            If pDB IsNot Nothing Then
                _DB_ = pDB
            End If
        End If
        Call Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub


#End Region


#Region "Custom PK"

#Region "tblWebLink"

    <IndexInfoItem("PK_tblWebLink", "", True, True, True, "tblWebLink", "WebLinkID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblWebLink index on the WebLinkID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByWebLinkID(ByVal pWebLinkID As Int32) As Integer
        ' The column list and table name come from the base class. The key is passed as the
        ' @WebLinkID parameter rather than as text. NOLOCK reads without taking shared locks, so
        ' uncommitted rows can be returned.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE WebLinkID = @WebLinkID"
        Dim lcmd As Common.DbCommand = _DB.GetCommand(SQL)
        lcmd.Parameters.Add(_DB.Param("@WebLinkID", pWebLinkID))
        ' The count returned by Load becomes this function's result; the command is disposed after
        ' Load has returned.
        LoadByWebLinkID = Load(lcmd)
        lcmd.Dispose()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblWebLink index on the WebLinkID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByWebLinkID(ByVal pWebLinkID As Int32) As cWebLink
        ' Looks up the item by the WebLinkID column name through GetItemByFieldValue, instead of
        ' issuing a query as LoadByWebLinkID does.
        Return GetItemByFieldValue("WebLinkID", pWebLinkID)
    End Function


#End Region


#End Region


#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after base disposal so that GlobalClass falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub
#End Region


End Class
