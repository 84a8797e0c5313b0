' Defines an abstract, serializable collection of cStorageItemGroup rows from tblStorageItemGroup.
' The three LoadBy methods query the database, each filtering on one integer column, while the
' GetBy methods search only the items already loaded in memory, so a GetBy call needs a prior load
' to find anything. Each instance can hold its own global object and database in place of the
' shared CourtDataLayer ones, plus an optional parent cStorageItem. The constructors assign these
' overrides before calling Init, and Dispose clears the references again.
Imports System
Imports System.ComponentModel

Imports System.Data.Common
Imports System.Data.SqlClient

Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable()> _
<FENRIZATableInfo("tblStorageItemGroup", _
                 "Stores the group members of tblStorageItem records that have designated as groups.", _
                 FENRIZATableInfo.eClassType.TableClass, _
                 FENRIZATableInfo.eCollectionOrItem.CollectionOnly, _
                 ExcludeAudit:=False, ExcludeModify:=False, _
                 SingleClassName:="cStorageItemGroup", CollectionClassName:="cStorageItemGroups", _
                 HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cStorageItemGroup objects for tblStorageItemGroup Table" & _
" - Stores the group members of tblStorageItem records " & _
"that have designated as groups.")> _
Public MustInherit Class cBaseStorageItemGroups
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cStorageItemGroup)

#Region "Class Level Property Declarations"

  ''' <summary>
  ''' Stays Nothing unless a non-shared global object was passed in, so GlobalClass reads
  ''' CourtDataLayer.GlobalsShared at each call and follows any later change to it.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
      Get
          ' The per-instance override wins; with no override, the current shared global is
          ' returned, so the property does not return Nothing unless the shared value is Nothing.
          If _GlobalClass IsNot Nothing Then
              Return _GlobalClass
          Else
              Return CourtDataLayer.GlobalsShared
          End If
      End Get
  End Property

#End Region

#Region "Parent Properties for this class"

  Protected _FKP_StorageItem As cStorageItem = Nothing

#End Region

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' Passing the shared global, or Nothing, leaves the field empty on purpose, which gives the
      ' same result as the parameterless constructor.
      If pGlobal IsNot Nothing AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
      ' _DB_ is assigned only for a non-null database that is not the shared one; otherwise it
      ' keeps whatever value it had after the base constructor ran.
      If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
      ' Init runs last, after both override fields have been assigned.
      Init()
  End Sub

  ''' <summary>
  ''' Leaves both overrides unset, so this instance works against the shared global and whatever
  ''' database the base constructor supplies.
  ''' </summary>
  Public Sub New()
      MyBase.New()
      Init()
  End Sub

#End Region

#Region "Load By Methods"

  ''' <summary>
  ''' Load a collection based on the PK_tblStorageItemGroup index on the StorageItemGroupID column (PRIMARY KEY)
  ''' </summary>
  <System.ComponentModel.Description("Load a collection based on the PK_tblStorageItemGroup index on the StorageItemGroupID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblStorageItemGroup", "", True, True, True, "tblStorageItemGroup", "StorageItemGroupID")> _
  Public Overridable Function LoadByStorageItemGroupID(ByVal pStorageItemGroupID As Integer) As Integer
      ' The column list and table name come from the class itself, and the key value is bound as a
      ' parameter rather than joined into the text. The NOLOCK hint lets SQL Server read without
      ' taking shared locks, so rows still uncommitted in other transactions can appear.
      Dim strSql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StorageItemGroupID = @StorageItemGroupID"
      Dim cmd As DbCommand = _DB.GetCommand(strSql)
      cmd.Parameters.Add(_DB.Param("@StorageItemGroupID", pStorageItemGroupID))
      ' The value returned by Load is passed straight back to the caller, and the command is
      ' disposed once Load has finished with it.
      Dim ret As Integer = Load(cmd)
      cmd.Dispose()
      Return ret
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblStorageItemGroup_StorageItemID index on the StorageItemID column
  ''' </summary>
  <System.ComponentModel.Description("Load a collection based on the IX_tblStorageItemGroup_StorageItemID index on the StorageItemID column")> _
  <Category("IndexBasedLoadBy")> _
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblStorageItemGroup_StorageItemID", "", False, False, False, "tblStorageItemGroup", "StorageItemID")> _
  Public Overridable Function LoadByStorageItemID(ByVal pStorageItemID As Integer) As Integer
      ' This query follows the same pattern as the key lookup, but StorageItemID is not the
      ' primary key, so a single call can load several rows.
      Dim strSql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StorageItemID = @StorageItemID"
      Dim cmd As DbCommand = _DB.GetCommand(strSql)
      cmd.Parameters.Add(_DB.Param("@StorageItemID", pStorageItemID))
      Dim ret As Integer = Load(cmd)
      cmd.Dispose()
      Return ret
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblStorageItemGroup_MemberStorageItemID index on the MemberStorageItemID column
  ''' </summary>
  <System.ComponentModel.Description("Load a collection based on the IX_tblStorageItemGroup_MemberStorageItemID index on the MemberStorageItemID column")> _
  <Category("IndexBasedLoadBy")> _
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblStorageItemGroup_MemberStorageItemID", "", False, False, False, "tblStorageItemGroup", "MemberStorageItemID")> _
  Public Overridable Function LoadByMemberStorageItemID(ByVal pMemberStorageItemID As Integer) As Integer
      ' Several rows can share a MemberStorageItemID, so this call can also load more than one
      ' item.
      Dim strSql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE MemberStorageItemID = @MemberStorageItemID"
      Dim cmd As DbCommand = _DB.GetCommand(strSql)
      cmd.Parameters.Add(_DB.Param("@MemberStorageItemID", pMemberStorageItemID))
      Dim ret As Integer = Load(cmd)
      cmd.Dispose()
      Return ret
  End Function

#End Region

#Region "GetBy... Methods - Gets a single item from this collections Items Array based on the Index Value passed in"

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblStorageItemGroup index on the StorageItemGroupID column (PRIMARY KEY)
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblStorageItemGroup index on the StorageItemGroupID column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
Public Overridable Function GetByStorageItemGroupID(ByVal pStorageItemGroupID As Integer) As cStorageItemGroup
      ' This lookup searches the loaded items and does not query the database.
      Return Me.GetItemByFieldValue("StorageItemGroupID", pStorageItemGroupID)
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblStorageItemGroup_StorageItemID index on the StorageItemID column
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblStorageItemGroup_StorageItemID index on the StorageItemID column")> _
  <Category("IndexBasedGetBy")> _
Public Overridable Function GetByStorageItemID(ByVal pStorageItemID As Integer) As cStorageItemGroup
      ' Several loaded items can share a StorageItemID, and GetItemByFieldValue decides which one
      ' is returned.
      Return Me.GetItemByFieldValue("StorageItemID", pStorageItemID)
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblStorageItemGroup_MemberStorageItemID index on the MemberStorageItemID column
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblStorageItemGroup_MemberStorageItemID index on the MemberStorageItemID column")> _
  <Category("IndexBasedGetBy")> _
Public Overridable Function GetByMemberStorageItemID(ByVal pMemberStorageItemID As Integer) As cStorageItemGroup
      ' This is an in-memory match on MemberStorageItemID, and the same duplicate rule as
      ' GetByStorageItemID applies.
      Return Me.GetItemByFieldValue("MemberStorageItemID", pMemberStorageItemID)
  End Function

#End Region

#Region "Foreign Key Parent Properties and Methods"

  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Bindable(False)> _
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblStorageItemGroup", "StorageItemID", "tblStorageItemGroup", "StorageItemID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cStorageItem Item from tblStorageItem (Contains data about what items are/have been stored and where they reside.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Category("ForeignKeyParent")> _
Public Overridable Property ParentStorageItem() As cStorageItem
      Get
          ' Returns only what a caller assigned; nothing in this class fills it, so it is Nothing
          ' unless set.
          Return _FKP_StorageItem
      End Get
      Set(ByVal value As cStorageItem)
          _FKP_StorageItem = value
      End Set
  End Property

#End Region


#Region "Dispose Method - for Garbage Collection"

  ''' <summary>
  ''' The base dispose runs first, and then the parent and global references are dropped. After
  ''' that, GlobalClass falls back to the shared global.
  ''' </summary>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)

      _FKP_StorageItem = Nothing
      _GlobalClass = Nothing
  End Sub

#End Region

End Class
