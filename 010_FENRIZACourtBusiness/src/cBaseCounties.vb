' Holds a loadable list of county items for tblCounty and offers two ways to find one by CountyID.
' LoadByCountyID queries the database through Load, while GetByCountyID searches only the items
' already in the list. Construction keeps non-shared database and global overrides and then calls
' Init, and GlobalClass falls back to GlobalsShared when no override is held.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO

'*** WARNING: The DataLayerBuilder may overwrite this file if it exists.
'***          If you will add any code in this file, rename it so that
'***          it will not be hit by code regeneration. 

<FENRIZATableInfo("tblCounty", "County Table, a list of all counties in the state.", _
    FENRIZATableInfo.eClassType.AdminClass, FENRIZATableInfo.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cCounty", CollectionClassName:="cCounties", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Serializable()> _
<Description("Collection of cCounty objects for tblCounty Table - County Table, a list of all counties in the state.")> _
Public MustInherit Class cBaseCounties
#Region "Class Member"
    Inherits FENRIZABaseClassCollection(Of cCounty)

#End Region

#Region "Constructors, Initialization and Global Variables (pointers)"


    ''' <summary>
    ''' A null or shared global argument leaves _GlobalClass unset, so the shared instance stays in
    ''' effect through GlobalClass.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Protected _GlobalClass As cGlobal
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Class Properties"


#End Region

#Region "Index Based Loader"

    <IndexInfoItem("PK_tblCounty", "", True, True, True, "tblCounty", "CountyID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblCounty index on the CountyID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCountyID(ByVal pCountyID As Integer) As Integer
        ' The column list comes from GetCSVListofDBFields, and the ID is bound as the @CountyID
        ' parameter rather than concatenated into the text. WITH (NOLOCK) reads without taking
        ' shared locks, so uncommitted rows can be returned.
        Dim tscmd As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CountyID = @CountyID"
        Dim mycmd As DbCommand = _DB.GetCommand(tscmd)
        mycmd.Parameters.Add(_DB.Param("@CountyID", pCountyID))
        ' This returns whatever Load reports for the command, and the command is disposed only
        ' after Load has completed.
        Dim rval As Integer = Load(mycmd)
        mycmd.Dispose()
        Return rval
    End Function

#End Region

#Region "Index Based Getter"

    <Description("Get an object in this collection based on the PK_tblCounty index on the CountyID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCountyID(ByVal pCountyID As Integer) As cCounty
        ' Only the in-memory items are searched. The result is the first match, or Nothing when
        ' the ID has not been loaded, so a loader such as LoadByCountyID must run first.
        Return Me.Where(Function(x) x.CountyID = pCountyID).FirstOrDefault
    End Function

#End Region

#Region "Destructor"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After this, GlobalClass falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
