' Represents one top-level storage location and the tree of storage containers beneath it.
' StorageContainers lazily loads only the containers attached directly to the location, and
' FindContainer, AssignChildStorageContainer, Delete and EditRights all work through that cached
' collection. FindContainer first follows a path returned by a stored procedure from the location
' down through nested child containers, and falls back to a recursive search when that path does
' not end at the requested ID. Special checkout rights are loaded once into a private cache,
' pushed down to every top-level container by EditRights, and released in Dispose.
Imports System.Data.SqlClient
Imports FENRIZA.Court
Imports CalroVik

''' <summary>  Stroes data about what top level storage locations are available in the county. - Individual Row Class for the tblStorageLocation Table
''' </summary>
<System.ComponentModel.Description("Stroes data about what top level storage locations are available in the county. - Individual Row Class for the tblStorageLocation Table")>
Public Class cStorageLocation
    Inherits cBaseStorageLocation

    Implements IStorage
    ''' <summary>
    ''' Cache for SpecialCheckoutRights; filled on first read and disposed in Dispose.
    ''' </summary>
    Private _specialCheckoutRights As cStorageSpecialCheckoutRights = Nothing

#Region "initializtion"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Public Function FindContainer(pID As Integer) As cStorageContainer
        Dim container As cStorageContainer = Nothing
        Dim ds As DataSet = Nothing
        Using conn = New SqlConnection(GlobalClass.Database.GetConnectionStringFull)
            conn.Open()
            Using cmdGetContainerPath = New SqlCommand("win_PathToContainer_2_6", conn)
                cmdGetContainerPath.CommandType = CommandType.StoredProcedure

                Dim paramContainerId As SqlParameter = cmdGetContainerPath.CreateParameter
                With paramContainerId
                    .ParameterName = "StorageContainerID"
                    .SqlDbType = SqlDbType.Int
                    .Value = pID
                End With
                cmdGetContainerPath.Parameters.Add(paramContainerId)
                paramContainerId = Nothing
                ds = GlobalClass.Database.ExecuteDataSet(cmdGetContainerPath)
            End Using
        End Using

        ' The path rows are read in order. Row 0 must describe the location itself, with a
        ' StorageContainerID of -1 and a StorageLocationID equal to this location's ID. Row 1
        ' names a top-level container of this location. Each later row must match the Container
        ' reached through the previous container's ChildContainers, using the previous row's
        ' ChildContainerID. Any mismatch stops the walk early.
        Dim row As DataRow = Nothing
        Dim currentID As Integer = 0
        Dim currentParentID As Integer = 0
        Dim currentLocation As cStorageLocation = Nothing
        If ds IsNot Nothing Then
            If ds.Tables(0) IsNot Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        row = ds.Tables(0).Rows(i)
                        currentID = ElvaRo.Conversion.CIntFromObj(row("StorageContainerID"))
                        If i = 0 Then
                            ' If the first row is already a container rather than the location
                            ' marker -1, the path is not anchored here, so the walk is abandoned
                            ' and container stays Nothing.
                            If currentID <> -1 Then
                                Exit For
                            End If
                            currentID = ElvaRo.Conversion.CIntFromObj(row("StorageLocationID"))
                            If (Me.ID = currentID) Then
                                currentLocation = Me
                            End If
                            If (currentLocation Is Nothing) Then : Exit For : End If

                        ElseIf i = 1 Then
                            container = currentLocation.StorageContainers.GetByStorageContainerID(currentID)
                            If container Is Nothing Then : Exit For : End If
                            currentParentID = ElvaRo.Conversion.CIntFromObj(row("ChildContainerID"))
                        Else
                            ' Example: with this location's ID 5, the rows (-1, location 5), (10,
                            ' child 7), (42, ...) give container 10 at row 1. At row 2 they give
                            ' ChildContainers(7).Container, which must have ID 42 or the walk
                            ' stops.
                            container = container.ChildContainers(currentParentID).Container

                            If container Is Nothing OrElse container.ID <> currentID Then : Exit For : End If
                            currentParentID = ElvaRo.Conversion.CIntFromObj(row("ChildContainerID"))
                        End If
                    Next
                    row = Nothing
                    ds.Dispose()
                    ds = Nothing
                    currentLocation = Nothing
                End If
            End If
        End If

        ' The path result is used only if its last container is exactly pID. Otherwise, including
        ' when the procedure returns no rows or a path into another location, each top-level
        ' container is searched recursively and the first hit is returned.
        If container IsNot Nothing AndAlso container.ID = pID Then
            Return container
        End If

        For Each sc As cStorageContainer In StorageContainers
            container = sc.FindContainer(pID)
            If container IsNot Nothing Then
                Return container
            End If
        Next

        Return Nothing

    End Function
    Public Sub SetHomeLocations()
        ' Home locations for the whole container tree are set from this location's trimmed
        ' description.
        StorageContainers.SetHomeLocations(Description.Trim())
    End Sub


    Public Sub AssignChildStorageContainers(pnodes As List(Of Windows.Forms.TreeNode))
        Dim containers As New List(Of cStorageContainer)
        Dim newContainer As cStorageContainer = Nothing
        For Each n As Windows.Forms.TreeNode In pnodes
            ' Nodes whose Tag is not a cStorageContainer are skipped, and a container tagged on
            ' several nodes is moved only once.
            newContainer = TryCast(n.Tag, cStorageContainer)
            If newContainer IsNot Nothing AndAlso Not containers.Contains(newContainer) Then
                containers.Add(newContainer)
            End If
        Next
        AssignChildStorageContainers(containers)

    End Sub

    Public Sub AssignChildStorageContainers(pcontainers As List(Of cStorageContainer))
        For Each container In pcontainers : AssignChildStorageContainer(container) : Next
    End Sub

    Public Sub AssignChildStorageContainer(pcontainer As cStorageContainer)
        Dim oldCC As cChildContainer = Nothing
        ' Inherited rights are collected and removed while the container still hangs under its old
        ' parent, so they are gone before it is re-parented.
        Dim rightsToRemove = pcontainer.SpecialCheckoutRights.GetInheritedRights

        pcontainer.RemoveInheritedRights(rightsToRemove)

        ' Detach step. A container nested under another container is linked by a cChildContainer
        ' row, which is removed from the collection, unlinked and deleted. A top-level container
        ' of some location is removed from that location's list. A container with neither kind of
        ' parent is left as is.
        If TypeOf (pcontainer.ParentCollection) Is cChildContainers Then
            oldCC = DirectCast(pcontainer.ParentCollection, cChildContainers).GetBySubContainerID(pcontainer.StorageContainerID)
            pcontainer.ParentCollection.Remove(oldCC.ID)
            pcontainer.ParentCollection = Nothing
            oldCC.StorageContainerID = 0
            oldCC.SetContainer(Nothing)
            oldCC.Delete()
        ElseIf TypeOf (pcontainer.ParentCollection) Is cStorageContainers Then
            pcontainer.ParentStorageContainers.Remove(pcontainer)
            pcontainer.ParentCollection = Nothing
            pcontainer.StorageLocationID = 0
        Else
            'lowest level container
        End If
        ' The container is attached to this location and then saved, so the new StorageLocationID
        ' is written. AddInheritedRights runs only after the new parent collection is in place.
        pcontainer.StorageLocationID = Me.StorageLocationID
        pcontainer.ParentCollection = Me.StorageContainers
        StorageContainers.Add(pcontainer)
        pcontainer.Save()
        pcontainer.AddInheritedRights()
    End Sub

    Public Overrides ReadOnly Property StorageContainers As cStorageContainers
        Get
            If _FKT_StorageContainers Is Nothing Then
                _FKT_StorageContainers = New cStorageContainers(_DB_, _GlobalClass)
                ' An unsaved location (ID 0 or less) skips the query and gets an empty collection
                ' that is still wired to this location.
                If ID > 0 Then
                    Dim sql As String = _
                        "SELECT " & _FKT_StorageContainers.GetCSVListofDBFields & _
                        " FROM " & _FKT_StorageContainers.GetTableName() & " AS a WITH (NOLOCK)" & _
                        " WHERE a.StorageLocationID = @StorageLocationID" & _
                        " AND 0 >= (SELECT COUNT(*) FROM tblChildContainer WHERE SubContainerID = a.StorageContainerID)"
                    Dim cmd As Common.DbCommand = _DB.GetCommand(sql)
                    cmd.Parameters.Add(_DB.Param("@StorageLocationID", StorageLocationID))
                    Try
                        _FKT_StorageContainers.Load(cmd)
                    Catch
                        ' Clearing the cache before rethrowing means the next read retries the
                        ' load instead of returning a partly loaded collection.
                        _FKT_StorageContainers = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                _FKT_StorageContainers.ParentItem = Me
                _FKT_StorageContainers.ParentStorageLocation = Me
                InitChildClass(_FKT_StorageContainers)
            End If
            Return _FKT_StorageContainers
        End Get
    End Property

''' <summary>
''' Calls the base save directly, the same call the Save override makes.
''' </summary>
Public Sub SaveJustMe() Implements IStorage.SaveJustMe
  MyBase.Save()
End Sub


#Region "IStorage"

Public Overrides Property Description() As String Implements IStorage.Description
  Get
    Return MyBase.Description
  End Get
  Set(value As String)
    MyBase.Description = value
  End Set
End Property

Public ReadOnly Property DisplayType As enumStorageDisplayType Implements IStorage.DisplayType
  Get
    Return enumStorageDisplayType.Location
  End Get
End Property

Public ReadOnly Property HomePath As String Implements IStorage.HomePath
  Get
    Return Description
  End Get
End Property

Public Overrides Function Save() As Integer Implements IStorage.Save
  Return MyBase.Save()
End Function

Public ReadOnly Property StorageDescription As String Implements IStorage.StorageDescription
  Get
    ' A location described "Vault A" reports "LOCATION: Vault A".
    Return String.Format("LOCATION: {0}", Description)
  End Get
End Property

    ''' <summary>
    ''' Each top-level container is deleted with bSave False and the collection is then saved once.
    ''' Only after that is the location itself deleted, so container rows go before the location
    ''' row.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        For Each container As cStorageContainer In StorageContainers
            container.Delete(False)
        Next
        StorageContainers.Save()
        MyBase.Delete(bSave)
    End Sub

    Public ReadOnly Property SpecialCheckoutRights As cStorageSpecialCheckoutRights Implements IStorage.SpecialCheckoutRights
        Get
            If _specialCheckoutRights Is Nothing Then
                Using cmd = _DB.GetCommand()
                    ' StorageType is found by parsing this row's table name as an enumStorageType
                    ' member name, so the enum must contain a member spelled like the table name
                    ' or Enum.Parse throws. StorageID is this location's ID.
                    cmd.CommandText = String.Format("SELECT * FROM tblStorageSpecialCheckoutRight WHERE StorageType = {0} AND StorageID = {1}", CInt([Enum].Parse(GetType(enumStorageType), GetTableName)), ID)
                    _specialCheckoutRights = New cStorageSpecialCheckoutRights(_DB_, GlobalClass)
                    _specialCheckoutRights.Load(cmd)
                End Using
                _specialCheckoutRights.ParentItem = Me
                InitChildClass(_specialCheckoutRights.ToIPTGBaseCollection)
            End If
            Return _specialCheckoutRights
        End Get
    End Property

    Public Event RightsEdited As IStorage.RightsEditedEventHandler Implements IStorage.RightsEdited
    Public Sub EditRights(newrights As List(Of Integer), ParentStorageObject As FENRIZA.SharedRemoting.FENRIZABaseClassItem) Implements IStorage.EditRights
        SpecialCheckoutRights.EditRights(newrights, ParentStorageObject)
        ' The location's own rights are edited with the parent as given. Then, if no parent was
        ' given, this location is passed as ParentStorageObject to each of its top-level
        ' containers.
        If ParentStorageObject Is Nothing Then ParentStorageObject = Me.ToBaseItem

        For Each container As cStorageContainer In StorageContainers
            container.EditRights(newrights, ParentStorageObject)
        Next
    End Sub

#End Region

    Public Overrides Sub Dispose()
        ' The rights cache is disposed only if it was ever loaded, then the base object is
        ' disposed.
        If _specialCheckoutRights IsNot Nothing Then
            _specialCheckoutRights.Dispose()
        End If
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Both this member and RemoveInheritedRights have empty bodies, so IStorage callers that add
    ''' or remove inherited rights on a location change nothing here.
    ''' </summary>
    Public Sub AddInheritedRight(pscr As cStorageSpecialCheckoutRight, pParentDescription As String) Implements IStorage.AddInheritedRight

    End Sub
    Public Sub RemoveInheritedRights(rightstoremove As List(Of cStorageSpecialCheckoutRight)) Implements IStorage.RemoveInheritedRights
    End Sub
End Class
