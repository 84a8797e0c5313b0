Imports System.ComponentModel


' **********************************************************************************
' cBaseStorageItemTypePurgeDocumentations Class
' 
''' <summary>
''' Collection of cStorageItemTypePurgeDocumentation objects for tblStorageItemTypePurgeDocumentation Table - Stores info regarding what documentation is needed before an item can be purged.
''' </summary>
<Serializable(), SharedRemoting.Attributes.FENRIZATableInfo("tblStorageItemTypePurgeDocumentation", "Stores info regarding what documentation is needed before an item can be purged.", _
SharedRemoting.Attributes.FENRIZATableInfo.eClassType.IsItem, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.IsCollection, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cStorageItemTypePurgeDocumentation", CollectionClassName:="cStorageItemTypePurgeDocumentations", _
HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cStorageItemTypePurgeDocumentation objects for tblStorageItemTypePurgeDocumentation " & _
"Table - Stores info regarding what documentation is needed before an item can be purged.")> _
Public MustInherit Class cBaseStorageItemTypePurgeDocumentations
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cStorageItemTypePurgeDocumentation)

#Region "Class Variables"

    Protected _GlobalClass As cGlobal = Nothing

    ' Optional Centralized Parent references.
    Protected _FKP_StorageItemType As cStorageItemType = Nothing

#End Region

#Region "Class Property Declarations"

    ''' <summary>
    ''' Access to the Global Class for all shared functions
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing here means no custom global was supplied, so the shared global is used.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Class Constructor"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStorageItemTypePurgeDocumentations" /> class.
    ''' </summary>
    ''' <param name="pDB">The Database Utility.</param>
    ''' <param name="pGlobal">The Global Class.</param>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A custom global is stored only when it is non-null and not the shared instance.
        ' Otherwise _GlobalClass stays Nothing and GlobalClass reads
        ' CourtDataLayer.GlobalsShared on each access.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is replaced only by a non-null database other than
        ' CourtDataLayer.DataBaseShared.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB Is Nothing = False Then Me._DB_ = pDB
        ' Init runs last, so the global and database fields above are already assigned when it
        ' runs.
        Init()
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStorageItemTypePurgeDocumentations" /> class.
    ''' </summary>
    Public Sub New()
        ' No global is supplied here, so _GlobalClass stays Nothing and GlobalClass falls back
        ' to the shared global.
        Init()
    End Sub


#End Region

#Region "Load and Get Records By PK Index"

    ''' <summary>
    ''' Load a collection based on the PK_tblStorageItemTypePurgeDocumentation index on the StorageItemTypePurgeDocumentationID column (PRIMARY KEY)
    ''' </summary>
    <SharedRemoting.Attributes.IndexInfoItem("PK_tblStorageItemTypePurgeDocumentation", "", True, _
     True, True, "tblStorageItemTypePurgeDocumentation", "StorageItemTypePurgeDocumentationID"), _
    Description("Load a collection based on the PK_tblStorageItemTypePurgeDocumentation " & _
    "index on the StorageItemTypePurgeDocumentationID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStorageItemTypePurgeDocumentationID(pStorageItemTypePurgeDocumentationID As Integer) As Integer
        Dim l_SQL As String
        ' WITH (NOLOCK) reads without taking shared locks, so the result may include
        ' uncommitted rows. The ID goes in as a parameter, but the column list and table name
        ' are concatenated from GetCSVListofDBFields and GetTableName.
        l_SQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StorageItemTypePurgeDocumentationID = @StorageItemTypePurgeDocumentationID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(l_SQL)
        cmd.Parameters.Add(_DB.Param("@StorageItemTypePurgeDocumentationID", pStorageItemTypePurgeDocumentationID))
        LoadByStorageItemTypePurgeDocumentationID = Load(cmd)
        cmd.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblStorageItemTypePurgeDocumentation index on the StorageItemTypePurgeDocumentationID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblStorageItemTypePurgeDocumentation " & _
    "index on the StorageItemTypePurgeDocumentationID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStorageItemTypePurgeDocumentationID(pStorageItemTypePurgeDocumentationID As Integer) As cStorageItemTypePurgeDocumentation
        ' This searches only items already in this collection and never queries the database.
        ' Load the records first, for example with LoadByStorageItemTypePurgeDocumentationID.
        GetByStorageItemTypePurgeDocumentationID = GetItemByFieldValue("StorageItemTypePurgeDocumentationID", pStorageItemTypePurgeDocumentationID)
    End Function

#End Region

#Region "Parent Foreign Keys"

    ''' <summary>
    ''' Returns a Single cStorageItemType Item from tblStorageItemType (contains data regarding storage item types) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <SharedRemoting.Attributes.ForeignKeyTable("tblStorageItemTypePurgeDocumentation", "StorageItemTypeID", "tblStorageItemTypePurgeDocumentation", "StorageItemTypeID", ParentLink:=True, CascadeSave:=True), _
    Description("Returns a Single cStorageItemType Item from tblStorageItemType (contains data " & _
    "regarding storage item types) based on the parent loaded from this Collection, Will be nothing " & _
    "if not loaded as a child!"), Category("ForeignKeyParent"), Browsable(False), Bindable(False), ListBindable(False)> _
    Public Overridable Property ParentStorageItemType() As cStorageItemType
        Get
            ' This stays Nothing unless a caller assigns the parent. The setter stores the
            ' reference as given, with no check that its StorageItemTypeID matches the loaded
            ' rows.
            Return Me._FKP_StorageItemType
        End Get
        Set(value As cStorageItemType)
            Me._FKP_StorageItemType = value
        End Set
    End Property

#End Region


#Region "Dispose Method"

    ''' <summary>
    ''' Releases unmanaged and - optionally - managed resources
    ''' </summary>
    ''' <param name="disposing">
    '''   <c>true</c> to release both managed and unmanaged resources; <c>false</c> to release only unmanaged resources.
    ''' </param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The references are cleared after the base dispose so the collection no longer holds
        ' the parent. After this, GlobalClass returns the shared global.
        _FKP_StorageItemType = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
