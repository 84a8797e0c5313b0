Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

'// Table Collection Class
''' <summary>
''' Collection of cImageLocation objects for tblImageLocation Table - (tblImageLocation table has no MS_Description Extended Property)
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblImageLocation", "(tblImageLocation table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.TableBaseClass, FENRIZATableInfo.eCollectionOrItem.CollectionBaseClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cImageLocation", CollectionClassName:="cImageLocations", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cImageLocation objects for tblImageLocation Table - (tblImageLocation table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseImageLocations
    Inherits FENRIZABaseClassCollection(Of cImageLocation)

#Region "Class Fields"
    ''' <summary>
    ''' Stays Nothing unless a non-shared global was passed to the constructor. GlobalClass then
    ''' falls back to GlobalsShared().
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return GlobalsShared()
            End If
        End Get
    End Property
#End Region

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global leaves _GlobalClass empty, so GlobalClass resolves
        ' to GlobalsShared() on each read rather than holding a reference to it.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared() Then _GlobalClass = pGlobal
        ' A database is kept in _DB_ only when it is neither Nothing nor the shared database.
        If Not pDB Is DataBaseShared() AndAlso Not pDB Is Nothing Then _DB_ = pDB

        Init()

    End Sub

    Public Sub New()
        MyBase.New()

        Init()

    End Sub

#Region "Standard Index Based loading and retrieval methods"

    ' Note: Index based methods for loading individual items and collections, are based on the indexes
    '  defined on the tblImageLocation table

    ''' <summary>
    ''' Load a collection based on the PK_tblImageLocation index on the ImageLocationID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Integer Value indicating success (>0 rows were returned by the load function) or failure (0 rows were returned).</returns>
    <IndexInfoItem("PK_tblImageLocation", "", True, True, True, "tblImageLocation", "ImageLocationID"), _
     Description("Load a collection based on the PK_tblImageLocation index on the ImageLocationID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByImageLocationID(ByVal pImageLocationID As Int32) As Integer

        Dim sSQL As String
        Dim objCMD As DbCommand
        Dim ReturnVal As Integer

        ' The key travels as a parameter, never as SQL text. NOLOCK lets the read return rows from
        ' uncommitted transactions.
        sSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ImageLocationID = @ImageLocationID"
        objCMD = _DB.GetCommand(sSQL)

        objCMD.Parameters.Add(_DB.Param("@ImageLocationID", pImageLocationID))

        ' Per the summary, 0 means no row matched the key and a positive count means success.
        ReturnVal = Me.Load(objCMD)
        objCMD.Dispose()
        Return ReturnVal

    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblImageLocation index on the ImageLocationID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblImageLocation index on the ImageLocationID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByImageLocationID(ByVal pImageLocationID As Int32) As cImageLocation

        ' Builds no command, so only items already in the collection can match.
        Return Me.GetItemByFieldValue("ImageLocationID", pImageLocationID)

    End Function

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base disposal, so GlobalClass returns GlobalsShared() from then on.
        Me._GlobalClass = Nothing

    End Sub

End Class
