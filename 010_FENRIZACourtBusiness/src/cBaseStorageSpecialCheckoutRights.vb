' An abstract base collection of cStorageSpecialCheckoutRight objects that fills itself from the
' table through parameterized SELECTs on indexed columns and searches items already loaded. The
' constructors fix the database and global context first, falling back to the shared ones when
' none or the shared instance is given. Each LoadBy method builds its SQL from
' GetCSVListofDBFields and GetTableName, binds the key values as parameters, hands the command to
' Load and disposes it. The GetBy methods only search items already held, so a LoadBy call must
' come first for them to find anything.
Imports System
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cStorageSpecialCheckoutRight objects for tblStorageSpecialCheckoutRight Table - Stores the rights needed to access storage locations/containers/items.
''' </summary>
<Serializable(), FENRIZATableInfo("tblStorageSpecialCheckoutRight", "Stores the rights needed to access storage locations/containers/items.", FENRIZATableInfo.eClassType.IsRealBase, FENRIZATableInfo.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cStorageSpecialCheckoutRight", CollectionClassName:="cStorageSpecialCheckoutRights", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cStorageSpecialCheckoutRight objects for tblStorageSpecialCheckoutRight Table - Stores the rights needed to access storage locations/containers/items.")> _
Public MustInherit Class cBaseStorageSpecialCheckoutRights
  Inherits FENRIZABaseClassCollection(Of cStorageSpecialCheckoutRight)
  ''' <summary>
  ''' Stays Nothing unless a non-shared global context was passed to the constructor, which makes
  ''' GlobalClass follow GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A private context wins; otherwise the shared one is returned, even when it was passed in
      ' explicitly.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' The shared global is deliberately not stored, so an instance built with it behaves exactly
    ' like one built with Nothing.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' A private database is stored only when it differs from DataBaseShared; in every other case
    ' the base constructor's handling of pDB stands.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs only after both context fields are settled, in both constructors.
    Init()
  End Sub
  ''' <summary>
  ''' Parameterless form leaves _GlobalClass at Nothing, so GlobalClass returns GlobalsShared.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub
#Region "Index Based Collection Load By - Generated from the Table Indexes"
  ''' <summary>
  ''' Load a collection based on the PK_tblStorageSpecialCheckoutRight index on the StorageSpecialCheckoutRightID column (PRIMARY KEY)
  ''' </summary>
  <IndexInfoItem("PK_tblStorageSpecialCheckoutRight", "", True, True, True, "tblStorageSpecialCheckoutRight", "StorageSpecialCheckoutRightID")> _
  <Description("Load a collection based on the PK_tblStorageSpecialCheckoutRight index on the StorageSpecialCheckoutRightID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByStorageSpecialCheckoutRightID(ByVal pStorageSpecialCheckoutRightID As Integer) As Integer
    ' Only the column list and table name are concatenated; the key value travels as a parameter.
    ' The NOLOCK hint lets SQL Server read without taking shared locks, so uncommitted rows may be
    ' returned.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StorageSpecialCheckoutRightID = @StorageSpecialCheckoutRightID"
    Dim dbCmd As DbCommand = _DB.GetCommand(sql)
    dbCmd.Parameters.Add(_DB.Param("@StorageSpecialCheckoutRightID", pStorageSpecialCheckoutRightID))
    ' The function's result is whatever Load returns for this command, assigned through the
    ' function name so that Dispose can still run afterwards.
    LoadByStorageSpecialCheckoutRightID = Load(dbCmd)
    dbCmd.Dispose()
  End Function
  ''' <summary>
  ''' Load a collection based on the IX_tblStorageSpecialCheckoutRight_StorageType_StorageID index on the StorageType,StorageID columns
  ''' </summary>
  <IndexInfoItem("IX_tblStorageSpecialCheckoutRight_StorageType_StorageID", "", False, False, False, "tblStorageSpecialCheckoutRight", "StorageType,StorageID")> _
  <Description("Load a collection based on the IX_tblStorageSpecialCheckoutRight_StorageType_StorageID index on the StorageType,StorageID columns")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByStorageTypeStorageID(ByVal pStorageType As Int16, ByVal pStorageID As Integer) As Integer
    ' Both columns must match, mirroring the two-column index; StorageType is bound as an Int16.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StorageType = @StorageType AND StorageID = @StorageID"
    Dim dbCmd As DbCommand = _DB.GetCommand(sql)
    dbCmd.Parameters.Add(_DB.Param("@StorageType", pStorageType))
    dbCmd.Parameters.Add(_DB.Param("@StorageID", pStorageID))
    LoadByStorageTypeStorageID = Load(dbCmd)
    dbCmd.Dispose()
  End Function
  ''' <summary>
  ''' Load a collection based on the IX_tblStorageSpecialCheckoutRight_ParentStorageType_ParentStorageID index on the ParentStorageType,ParentStorageID columns
  ''' </summary>
  <IndexInfoItem("IX_tblStorageSpecialCheckoutRight_ParentStorageType_ParentStorageID", "", False, False, False, "tblStorageSpecialCheckoutRight", "ParentStorageType,ParentStorageID")> _
  <Description("Load a collection based on the IX_tblStorageSpecialCheckoutRight_ParentStorageType_ParentStorageID index on the ParentStorageType,ParentStorageID columns")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByParentStorageTypeParentStorageID(ByVal pParentStorageType As Int16, ByVal pParentStorageID As Integer) As Integer
    ' Same pattern as the storage lookup, but filtered on the parent storage pair.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ParentStorageType = @ParentStorageType AND ParentStorageID = @ParentStorageID"
    Dim dbCmd As DbCommand = _DB.GetCommand(sql)
    dbCmd.Parameters.Add(_DB.Param("@ParentStorageType", pParentStorageType))
    dbCmd.Parameters.Add(_DB.Param("@ParentStorageID", pParentStorageID))
    LoadByParentStorageTypeParentStorageID = Load(dbCmd)
    dbCmd.Dispose()
  End Function
  ''' <summary>
  ''' Load a collection based on the IX_tblStorageSpecialCheckoutRight_RightName index on the RightID column
  ''' </summary>
  <IndexInfoItem("IX_tblStorageSpecialCheckoutRight_RightName", "", False, False, False, "tblStorageSpecialCheckoutRight", "RightID")> _
  <Description("Load a collection based on the IX_tblStorageSpecialCheckoutRight_RightName index on the RightID column")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByRightID(ByVal pRightID As Integer) As Integer
    ' Filters on the RightID column, which the index named after RightName covers.
    Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RightID = @RightID"
    Dim dbCmd As DbCommand = _DB.GetCommand(sql)
    dbCmd.Parameters.Add(_DB.Param("@RightID", pRightID))
    LoadByRightID = Load(dbCmd)
    dbCmd.Dispose()
  End Function
#End Region
#Region "Index Based Collection Get By - Generated from the Table Indexes"
  ''' <summary>
  ''' Get an object in this collection based on the PK_tblStorageSpecialCheckoutRight index on the StorageSpecialCheckoutRightID column (PRIMARY KEY)
  ''' </summary>
  <Description("Get an object in this collection based on the PK_tblStorageSpecialCheckoutRight index on the StorageSpecialCheckoutRightID column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByStorageSpecialCheckoutRightID(ByVal pStorageSpecialCheckoutRightID As Integer) As cStorageSpecialCheckoutRight
    ' Searches the items already in memory, not the database; the result when nothing matches is
    ' whatever GetItemByFieldValue returns.
    Return GetItemByFieldValue("StorageSpecialCheckoutRightID", pStorageSpecialCheckoutRightID)
  End Function
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_StorageType_StorageID index on the StorageType,StorageID columns
  ''' </summary>
  <Description("Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_StorageType_StorageID index on the StorageType,StorageID columns")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByStorageTypeStorageID(ByVal pStorageType As Int16, ByVal pStorageID As Integer) As cStorageSpecialCheckoutRight
    ' Small collections are scanned directly; for example, 10 items are looped over, while 25 or
    ' more go to the base field-value search.
    If (Me.Count < 25) Then
      ' Use a basic loop if there is a small number of objects
      For Each found As cStorageSpecialCheckoutRight In Me
        ' The first match in enumeration order is returned, so later items with the same pair are
        ' never reached.
        If (found.StorageType = pStorageType) AndAlso (found.StorageID = pStorageID) Then
          Return found
        End If
      Next
    Else
      ' The field names must match the property names used by the base lookup, and the values are
      ' boxed in the same order as the names.
      Return MyBase.GetItemByFieldsValues(New String() {"StorageType", "StorageID"}, New Object() {pStorageType, pStorageID})
    End If
    ' Reached only when the loop found no match; the larger-collection branch has already
    ' returned.
    Return Nothing
  End Function
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_ParentStorageType_ParentStorageID index on the ParentStorageType,ParentStorageID columns
  ''' </summary>
  <Description("Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_ParentStorageType_ParentStorageID index on the ParentStorageType,ParentStorageID columns")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByParentStorageTypeParentStorageID(ByVal pParentStorageType As Int16, ByVal pParentStorageID As Integer) As cStorageSpecialCheckoutRight
    ' Uses the same 25-item threshold as GetByStorageTypeStorageID.
    If (Me.Count < 25) Then
      ' Use a basic loop if there is a small number of objects
      For Each found As cStorageSpecialCheckoutRight In Me
        If (found.ParentStorageType = pParentStorageType) AndAlso (found.ParentStorageID = pParentStorageID) Then
          Return found
        End If
      Next
    Else
      ' Parent type and ID are passed to the base search as a name/value pair in matching order.
      Return MyBase.GetItemByFieldsValues(New String() {"ParentStorageType", "ParentStorageID"}, New Object() {pParentStorageType, pParentStorageID})
    End If
    Return Nothing
  End Function
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_RightName index on the RightID column
  ''' </summary>
  <Description("Get an object in this collection based on the IX_tblStorageSpecialCheckoutRight_RightName index on the RightID column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByRightID(ByVal pRightID As Integer) As cStorageSpecialCheckoutRight
    ' A single-field lookup goes straight to the base search, with no small-collection loop.
    Return GetItemByFieldValue("RightID", pRightID)
  End Function
#End Region
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base class is disposed first and the global reference is cleared afterwards. Any later
    ' read of GlobalClass then falls back to GlobalsShared.
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
End Class
