Imports System.Data.Common
Imports System.Data
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports CourtFunctions

''' <summary>
''' Collection of cIcpPresentation objects for tblIcpPresentation Table - Stores information about how to display icp
''' </summary>
''' <remarks></remarks>
<Global.System.Serializable(), Global.System.ComponentModel.Description("Collection of cIcpPresentation objects for tblIcpPresentation Table - Stor" & _
    "es information about how to display icp"), Global.FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblIcpPresentation", "Stores information about how to display icp", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ParentTable, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpPresentation", CollectionClassName:="cIcpPresentations", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseIcpPresentations : Inherits FENRIZABaseClassCollection(Of cIcpPresentation)

#Region "Class Level Variables"
    ''' <summary>
    ''' Global object passed to the constructor, if any
    ''' </summary>
    ''' <remarks>Falls back to the shared global object through the GlobalClass property</remarks>
    Protected _GlobalClass As cGlobal = Nothing

#End Region
#Region "Global Class"
    ''' <summary>
    ''' The Global object used by this instance, or the shared one if none was passed
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' This is evaluated on every read, so clearing _GlobalClass switches the
            ' collection back to the shared global.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Creates a cIcpPresentation Collection object and specifies any optional parameters available
    ''' </summary>
    ''' <param name="pDB">Database Connection to be Used by the cIcpPresentations object [Database connection - default is the shared connection]</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A shared or Nothing global leaves _GlobalClass as Nothing; GlobalClass then returns
        ' GlobalsShared.
        If Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        ' A Nothing or shared pDB leaves _DB_ as the base constructor set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init is called after both fields are stored, so it can rely on them.
        Init()
    End Sub
    ''' <summary>
    ''' Creates a cIcpPresentation collection object 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' This path stores nothing, so the shared global and whatever connection the base
        ' chose are used.
        Init()
    End Sub
#End Region

#Region "IndexBasedLoadBy"
    ''' <summary>
    ''' <para>Load a collection based on the PK_tblIcpPresentation index on the IcpPresentationID column (type=System.Int32) (PRIMARY KEY)</para>
    ''' </summary>
    ''' <param name = "pIcpPresentationID">The Value of IcpPresentationID to use to Load the collection</param>
    ''' <returns>The Number of rows loaded</returns>
    ''' <remarks>Load a collection based on the PK_tblIcpPresentation index on the IcpPresentationID Column (PRIMARY KEY)</remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblIcpPresentation", "", True, True, True, "tblIcpPresentation", "IcpPresentationID"), Global.System.ComponentModel.Description("Load a collection based on the PK_tblIcpPresentation index on the IcpPresentationI" & _
    "D column (PRIMARY KEY)"), Global.System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByIcpPresentationID(pIcpPresentationID As Integer) As Integer
        ' The table name and column list come from the class and are concatenated into the
        ' text; only the key value is sent as a parameter. WITH (NOLOCK) lets the read return
        ' uncommitted rows and not wait on writers' locks.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE IcpPresentationID = @IcpPresentationID"
        Dim DBCmd As DbCommand = _DB.GetCommand(sSQL)
        DBCmd.Parameters.Add(_DB.Param("@IcpPresentationID", pIcpPresentationID))
        ' This returns the number of rows loaded: 0 when no row has that key, and at most 1
        ' because the column is the primary key.
        Dim val As Integer = Me.Load(DBCmd)
        DBCmd.Dispose()
        Return val
    End Function
#End Region
#Region "IndexBasedGetBy"
    ''' <summary>
    ''' <para>Get an object in this collection based on the PK_tblIcpPresentation index on the IcpPresentationID column (type=System.Int32) (PRIMARY KEY)</para>
    ''' </summary>
    ''' <param name = "pIcpPresentationID">The Value of IcpPresentationID to use to Get the collection</param>
    ''' <returns>Returns the cIcpPresentation if found, otherwise Nothing</returns>
    ''' <remarks>Get an Object in this collection based on the PK_tblIcpPresentation index on the IcpPresentationID Column (PRIMARY KEY)</remarks>
    <Global.System.ComponentModel.Description("Get an object in this collection based on the PK_tblIcpPresentation index on the IcpPresentation" & _
      "ID column (PRIMARY KEY)"), Global.System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByIcpPresentationID(pIcpPresentationID As Integer) As cIcpPresentation
      ' This searches only the items already in this collection, not the database. It returns
      ' Nothing when no item matches, and the first match if several items share the key.
      Return Me.Where(Function(x) x.IcpPresentationID = pIcpPresentationID).FirstOrDefault()
    End Function


#End Region
#Region "Method Branches"
#Region "IDisposable Support"
    ''' <summary>
    ''' Destroy the object when garbage collection is run
    ''' - Can be called manually by setting the object to Nothing: Dim x as New cIcpPresentations : x = Nothing
    ''' - Should always be called directly or indirectly from any overriding class Dispose procedure
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' This is cleared after base disposal; GlobalClass then returns the shared global.
        _GlobalClass = Nothing
    End Sub
#End Region
#End Region
End Class
