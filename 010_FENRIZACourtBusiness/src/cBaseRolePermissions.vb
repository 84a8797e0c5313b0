Imports System
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Imports CourtConstants
Imports FENRIZA.PKILibrary.Core

''' <summary>
''' Abstract base collection of cRolePermission items for tblRolePermission, holding an optional
''' parent role and optional database and global overrides.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblRolePermission", "Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRolePermission", CollectionClassName:="cRolePermissions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cRolePermission objects for tblRolePermission Table - Links permissions to roles where permissions need to be controlled for basic CRUD operations (Create, Read, Update, Delete)")> _
Public MustInherit Class cBaseRolePermissions
    Inherits FENRIZABaseClassCollection(Of cRolePermission)

   
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Falls back to globalsShared whenever no override was stored, so callers always get a cGlobal
    ''' without checking for Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return globalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' An override is kept only when it differs from the shared instance, so passing Nothing or
        ' globalsShared leaves the collection on the shared settings.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot globalsShared Then
            Me._GlobalClass = pGlobal ' store a override global object, otherwise ignored!
        End If
        ' Same rule for the database: Nothing or DataBaseShared is not stored as an override.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB ' store a override global object, otherwise ignored!
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New() ' You would want this probably (if you want a standalone object not subclass - otherwise use the New(db as FENRIZADataBase))
        Me.Init()
    End Sub

#Region " PK_tblRolePermission - (PRIMARY KEY) "
    <IndexInfoItem("PK_tblRolePermission", "", True, True, True, "tblRolePermission", "RolePermissionID"), _
    Description("Load a collection based on the PK_tblRolePermission index on the RolePermissionID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByRolePermissionID(ByRef pRolePermissionID As Integer) As Integer
        ' Load based on a column index and value(s)
        ' Based on primary key (Creates Find_PK_tblRolePermission in DB and this function for VB)
        ' Table Indexes Columns (RolePermissionID)

        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE RolePermissionID = @RolePermissionID"

        ' The key is bound as the @RolePermissionID parameter rather than joined into the SQL
        ' text.
        Dim myCommand As DbCommand = _DB.GetCommand(strSQL)
        myCommand.Parameters.Add(_DB.Param("@RolePermissionID", pRolePermissionID))
        ' The function returns whatever Load reports for this command.
        LoadByRolePermissionID = Load(myCommand)
        myCommand.Dispose()

    End Function

    <Description("Get an object in this collection based on the PK_tblRolePermission index on the RolePermissionID column (PRIMARY KEY)")> _
    Public Overridable Function GetByRolePermissionID(ByRef pRolePermissionID As Integer) As cRolePermission
        ' Searches only items already in this collection; it does not query the database.
        GetByRolePermissionID = Me.GetItemByFieldValue("RolePermissionID", pRolePermissionID)
    End Function

#End Region

#Region " Foreign Key References - Parent "
    Protected _FKP_Role As cRole = Nothing
    <ForeignKeyTable("tblRolePermission", "RoleID", "tblRolePermission", "RoleID", ParentLink:=True, CascadeSave:=False), _
    Bindable(False), Browsable(False), ListBindable(False), _
    Description("Returns a Single cRole Item from tblRole (Stores information for the security roles defined for the application.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentRole() As cRole
        ' ********************** Property Override Modification Notes ****************************
        ' If you override this property do not forget to pass the (obj value) into this classes defined property using MyBase.
        ' This preserves the secure setting of the parent class to this child (ie. sets the parent to this class all handled at low level)

        Get
            ' Stays Nothing unless the collection was loaded as a child and the parent was set.
            Return _FKP_Role
        End Get
        Set(ByVal value As cRole)
            ' if you override this property, then pass the (obj value) into the parent classes property using MyBase.
            ' This preserves the secure setting of the parent class to this child.
            _FKP_Role = value
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' References are cleared after the base dispose runs.
        Me._FKP_Role = Nothing
        Me._GlobalClass = Nothing
    End Sub

End Class
