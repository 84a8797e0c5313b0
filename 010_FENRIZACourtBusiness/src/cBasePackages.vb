' Base collection for package rows, giving loading by primary key from the database, lookup by
' PackageID among rows already loaded, and a global context that falls back to shared instances.
' The two-argument constructor keeps a supplied global and database only when they differ from the
' shared ones. GlobalClass then returns the kept global or GlobalsShared. Loading builds a
' parameterised SELECT from the base class's column list and table name and hands it to the base
' Load. Dispose runs the base cleanup and then drops the global reference.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.BM
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Common
<Serializable()> _
<FENRIZATableInfo("tblPackage", "Contains the primary information for the group of documents being sent to a party, i.e. document routing", FENRIZATableInfo.eClassType.DataBase, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, _
    ExcludeModify:=False, SingleClassName:="cPackage", CollectionClassName:="cPackages", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cPackage objects for tblPackage Table - Contains the primary information for the group of documents being sent to a party, i.e. document routing")> _
Public MustInherit Class cBasePackages
    Inherits FENRIZABaseClassCollection(Of cPackage)

    ''' <summary>
    ''' Holds a non-shared global only; while it is Nothing the GlobalClass property answers with
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing leaves the field Nothing, so the property keeps
        ' following the shared instance.
        If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then
            Me._GlobalClass = pGlobal
        End If
        ' _DB_ is overwritten only with a database that is neither Nothing nor the shared one.
        If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs last, after both fields above have been assigned.
        Me.Init()
    End Sub


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not Me._GlobalClass Is Nothing Then Return Me._GlobalClass
            Return GlobalsShared
        End Get
    End Property


#Region " ----Load,Get,Clear,Add,New--------------------------------------------------------------"

    <IndexInfoItem("PK_tblPackage", "", True, True, True, "tblPackage", "PackageID")> _
    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the PK_tblPackage index on the PackageID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByPackageID( _
                               ByVal pPackageID As Integer) _
                               As Integer
        ' The key is bound as @PackageID rather than concatenated into the text; the SQL Server
        ' NOLOCK hint reads without taking shared locks, so uncommitted rows can be seen.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PackageID = @PackageID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@PackageID", pPackageID))
        ' Load returns the number of rows read, which for a primary key is 0 or 1.
        Dim icnt As Integer = Me.Load(dbcmd)
        dbcmd.Dispose()
        Return icnt
    End Function

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the PK_tblPackage index on the PackageID column (PRIMARY KEY)")> _
    Public Overridable Function GetByPackageID( _
                               ByVal pPackageID As Integer) _
                               As cPackage
        ' Searches only items already in this collection and does not query the database.
        Return Me.GetItemByFieldValue("PackageID", pPackageID)

    End Function
#End Region

#Region " -- Dispose --------------------------------------------------------------"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base is disposed first, then the global reference is released.
        Me._GlobalClass = Nothing
    End Sub


#End Region

End Class
