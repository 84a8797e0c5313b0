Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Math
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


'''<summary>
'''Collection of cStorageContainer objects for tblStorageContainer Table - Stroes data about storage containers.
'''</summary>
<Serializable(), _
FENRIZATableInfo("tblStorageContainer", "Stroes data about storage containers.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cStorageContainer", CollectionClassName:="cStorageContainers", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cStorageContainer objects for tblStorageContainer Table - Stroes data about storage containers.")>  _
Public MustInherit Class cBaseStorageContainers
  Inherits FENRIZABaseClassCollection(Of cStorageContainer)

#Region " Class Level Variables "

  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Stays Nothing unless ParentStorageLocation is assigned.
  ''' </summary>
  Protected _FKP_StorageLocation As cStorageLocation = Nothing

#End Region

#Region " PreDefined Code For All Collections (private void Init(), Constructor(s), EndEdit() ) "

  ''' <summary>
  ''' Reads CourtDataLayer.GlobalsShared on each call when no private globals were given.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' Only a database other than the shared one replaces _DB_. MyBase.New has already received
    ' pDB.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    Init()
  End Sub

  Public Sub New()
    Init()
  End Sub

#End Region

#Region " Collection LoadBy and GetItemBy Methods "

  ''' <summary>
  ''' Load a collection based on the PK_tblContainer index on the StorageContainerID column (PRIMARY KEY)
  ''' </summary>
  ''' <returns>Number of records loaded into the collection.</returns> 
  ''' <remarks>Note: this method does NOT automatically change the IsNew value on this object.</remarks>
<IndexInfoItem("PK_tblContainer", "", True, True, True, "tblStorageContainer", "StorageContainerID"), _
 Description("Load a collection based on the PK_tblContainer index on the StorageContainerID column (PRIMARY KEY)"), _
 Category("IndexBasedLoadBy")>  _
Public Overridable Function LoadByStorageContainerID(ByVal pStorageContainerID As Integer) As Integer

    ' Only the key is a parameter. NOLOCK may return rows from uncommitted transactions.
    Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StorageContainerID = @StorageContainerID"
    Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
    lCMD.Parameters.Add(_DB.Param("@StorageContainerID", pStorageContainerID))
    ' Returns the row count, zero when the key is absent.
    Dim lReturnValue As Integer = Load(lCMD)
    lCMD.Dispose()
    Return lReturnValue
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblContainer index on the StorageContainerID column (PRIMARY KEY)
  ''' </summary>
  ''' <returns>Object of requested type, Nothing if not found. Note: if this object is found within the recycle bin, it will be removed from the recycle bin.</returns> 
<Description("Get an object in this collection based on the PK_tblContainer index on the StorageContainerID column (PRIMARY KEY)"), _
 Category("IndexBasedGetBy")>  _
 Public Overridable Function GetByStorageContainerID(ByVal pStorageContainerID As Integer) As cStorageContainer

    ' Searches only loaded items. It runs no query and returns Nothing when absent.
    Return GetItemByFieldValue("StorageContainerID", pStorageContainerID)

  End Function

#End Region

#Region " Parent Objects (cStorageLocation) "

  '''<summary>
  '''Returns a Single cStorageLocation Item from tblStorageLocation (Stroes data about what top level storage locations are available in the county.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  '''</summary>
  ''' <value>cStorageLocation</value>
  ''' <returns>cStorageLocation</returns>
<ForeignKeyTable("tblStorageContainer", "StorageLocationID", "tblStorageContainer", "StorageLocationID", ParentLink:=True, _
   CascadeSave:=True), _
 Description("Returns a Single cStorageLocation Item from tblStorageLocation (Stroes data about what top level storage locations are available in the county.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
 Bindable(False), ListBindable(False), Browsable(False), _
 Category("ForeignKeyParent")>  _
 Public Overridable Property ParentStorageLocation() As cStorageLocation
    Get
      Return _FKP_StorageLocation
    End Get
    Set(value As cStorageLocation)
      ' Stores the reference as given, with no check, event or change record. Assigning Nothing
      ' clears the link.
      _FKP_StorageLocation = value
    End Set
  End Property

#End Region

#Region " cBaseStorageContainers Clean Up Code "

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' Cleared after base disposal. ParentStorageLocation then returns Nothing and GlobalClass
    ' the shared globals.
    _FKP_StorageLocation = Nothing
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
