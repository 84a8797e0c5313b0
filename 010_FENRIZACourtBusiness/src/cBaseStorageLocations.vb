' Serves as the abstract base collection of storage-location rows, typed over cStorageLocation. It
' carries the same optional per-instance context and database as the row classes, falling back to
' the shared ones in CourtDataLayer. Rows are filled from the database by primary key with
' LoadByStorageLocationID, and GetByStorageLocationID then picks a row out of what is already in
' memory.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Serializable(),
FENRIZATableInfo("tblStorageLocation", "Stroes data about what top level storage locations are available in the county.", 0, 0, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageLocation", CollectionClassName:="cStorageLocations", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False),
Description("Collection of cStorageLocation objects for tblStorageLocation Table - Stroes data about what top level storage locations are available in the county.")> _
Public MustInherit Class cBaseStorageLocations
    Inherits FENRIZABaseClassCollection(Of cStorageLocation)

#Region "class properties"

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region 'class properites

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' As in the row class, only a context other than the shared one is stored.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub
#End Region 'Constructors

#Region "Loaders"
#Region "cStorageLocation LoadBy___ and GetBy___ IndexInfoItem Methods"

	<IndexInfoItem("PK_tblStorageLocation", "", True, True, True, "tblStorageLocation", "StorageLocationID"), _
	Description("Load a collection based on the PK_tblStorageLocation index on the StorageLocationID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByStorageLocationID(ByVal pStorageLocationID As Integer) As Integer
    ' The column list and table name come from the base class, and the ID goes in as a parameter.
    ' The NOLOCK table hint lets SQL Server read without taking shared locks, so uncommitted rows
    ' can be returned.
    Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StorageLocationID = @StorageLocationID"
    Dim objCommand As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
    objCommand.Parameters.Add(_DB.Param("@StorageLocationID", pStorageLocationID))
    ' The result is whatever Load returns for this command. The command is disposed only after
    ' Load has run.
    LoadByStorageLocationID = Me.Load(objCommand)
    objCommand.Dispose()
End Function

	<Description("Get an object in this collection based on the PK_tblStorageLocation index on the StorageLocationID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
Public Overridable Function GetByStorageLocationID(ByVal pStorageLocationID As Integer) As cStorageLocation
    'Just search through the current collection and return the one we want
    Return Me.Where(Function(x) x.StorageLocationID = pStorageLocationID).FirstOrDefault()
End Function


#End Region 'cStorageLocation LoadBy___ and GetBy___ IndexInfoItem Methods

#End Region 'Loaders

#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

#End Region 'Dispose

End Class 'cBaseStorageLocations
