''' <summary>
''' Base collection for tblPackageCaseDocket rows. It loads rows by package with sign and review
''' flags or by primary key, finds items already loaded, and holds optional links to the parent
''' docket, package and work queue type.
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblPackageCaseDocket", "Contains an entry for each Case Docket that is included in the package for routing ", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPackageCaseDocket", CollectionClassName:="cPackageCaseDockets", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cPackageCaseDocket objects for tblPackageCaseDocket Table - Contains an entry for each Case Docket that is included in the package for routing ")> _
Public MustInherit Class cBasePackageCaseDockets
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cPackageCaseDocket)
#Region "Public Accessors"
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Accesses the Instance of cGlobal, normally the Shared Instance
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance global takes precedence; otherwise the shared instance is returned.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass

            Return GlobalsShared
        End Get
    End Property
#End Region ' Public Accessors
#Region "Constructor"
    ''' <summary>
    ''' Creates a new instance of the specified class, associates it to the database connection
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global equal to the shared instance is not stored, so _GlobalClass stays Nothing and
        ' GlobalClass falls back to GlobalsShared. A separate instance is kept only when one is
        ' passed in.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Only a connection other than the shared one is stored in _DB_; a shared or Nothing
        ' connection leaves _DB_ unchanged.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the instance global and connection are stored, so anything it reads from
        ' them already sees these values.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region 'Constructor
#Region "Loading Method(s)"
    ''' <summary>Load a collection based on the IX_tblPackageCaseDocket_Web_Packages index on the PackageID,Sign,Review columns</summary>
    ''' <returns>Integer - count of records found and loaded into the collection</returns>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblPackageCaseDocket_Web_Packages", "", False, False, False, "tblPackageCaseDocket", "PackageID,Sign,Review")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblPackageCaseDocket_Web_Packages index on the PackageID,Sign,Review columns")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByPackageIDSignReview(ByVal pPackageID As Integer, ByVal pSign As Boolean, ByVal pReview As Boolean) As Integer
        ' Only the field list and table name are concatenated; the three values go in as
        ' parameters. NOLOCK reads without shared locks, so rows from uncommitted transactions can
        ' be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PackageID = @PackageID AND Sign = @Sign AND Review = @Review"

        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@PackageID", pPackageID))
        oCmd.Parameters.Add(_DB.Param("@Sign", pSign))
        oCmd.Parameters.Add(_DB.Param("@Review", pReview))

        ' The count returned is the number of rows Load put into the collection; zero means no
        ' match.
        LoadByPackageIDSignReview = Load(oCmd)
        oCmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the PK_tblPackageCaseDocket index on the PackageCaseDocketID column (PRIMARY KEY)</summary>
    ''' <returns>Integer - count of records found and loaded into the collection</returns>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblPackageCaseDocket", "", True, True, True, "tblPackageCaseDocket", "PackageCaseDocketID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblPackageCaseDocket index on the PackageCaseDocketID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByPackageCaseDocketID(ByVal pPackageCaseDocketID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PackageCaseDocketID = @PackageCaseDocketID"

        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@PackageCaseDocketID", pPackageCaseDocketID))

        LoadByPackageCaseDocketID = Load(oCmd)
        oCmd.Dispose()
    End Function
#End Region 'Loading Method(s)
#Region "Get Method(s) - (One, Exists)"
    ''' <summary>Get an object in this collection based on the IX_tblPackageCaseDocket_Web_Packages index on the PackageID,Sign,Review columns</summary>
    ''' <returns>cPackageCaseDocket object if found, otherwise Nothing</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblPackageCaseDocket_Web_Packages index on the PackageID,Sign,Review columns")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Overloads Function GetByPackageIDSignReview(ByVal pPackageID As Integer, ByVal pSign As Boolean, ByVal pReview As Boolean) As cPackageCaseDocket
        ' This searches only items already in the collection and never queries the database. The
        ' index is not unique, so several items can match; the first in collection order is
        ' returned, or Nothing if none match.
        Return (From x In Me Where x.PackageID = pPackageID AndAlso x.Sign = pSign AndAlso x.Review = pReview).FirstOrDefault
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblPackageCaseDocket index on the PackageCaseDocketID column (PRIMARY KEY)</summary>
    ''' <returns>cPackageCaseDocket object if found, otherwise Nothing</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblPackageCaseDocket index on the PackageCaseDocketID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Overloads Function GetByPackageCaseDocketID(ByVal pPackageCaseDocketID As Integer) As cPackageCaseDocket
        ' This searches loaded items only. The key is unique in the table, so at most one loaded
        ' row should match; Nothing is returned when the row has not been loaded.
        Return (From x In Me Where x.PackageCaseDocketID = pPackageCaseDocketID).FirstOrDefault
    End Function
#End Region 'Get Method(s)
#Region "Related Collection, Items and Parents Helpers (Get Functions)"
    ''' <summary>
    ''' Returns a Single cCaseDocket Item from 
    ''' tblCaseDocket (Links dockets to cases and stores other docket information.)
    ''' based on the parent loaded from this Collection,
    ''' Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPackageCaseDocket", "CaseDocketID", "tblPackageCaseDocket", "CaseDocketID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseDocket() As cCaseDocket
        Get
            ' This is set only when the collection is loaded as a child of a docket; otherwise it
            ' is Nothing.
            Return _FKP_CaseDocket
        End Get
        Set(ByVal value As cCaseDocket)
            _FKP_CaseDocket = value
        End Set
    End Property
    Protected _FKP_CaseDocket As cCaseDocket = Nothing
    ''' <summary>
    ''' Returns a Single cPackage Item from 
    ''' tblPackage (Contains the primary information for the group of documents being sent to a party, i.e. document routing)
    ''' based on the parent loaded from this Collection,
    ''' Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cPackage Item from tblPackage (Contains the primary information for the group of documents being sent to a party, i.e. document routing) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPackageCaseDocket", "PackageID", "tblPackageCaseDocket", "PackageID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentPackage() As cPackage
        Get
            ' This is set only when the collection is loaded as a child of a package; otherwise it
            ' is Nothing.
            Return _FKP_Package
        End Get
        Set(ByVal value As cPackage)
            _FKP_Package = value
        End Set
    End Property
    Protected _FKP_Package As cPackage = Nothing
    ''' <summary>
    ''' Returns a Single cWorkQueueType Item from 
    ''' tblWorkQueueType ( tblWorkQueueType table has no MS_Description Extended Property )
    ''' based on the parent loaded from this Collection,
    ''' Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cWorkQueueType Item from tblWorkQueueType ((tblWorkQueueType table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPackageCaseDocket", "WorkQueueTypeID", "tblPackageCaseDocket", "WorkQueueTypeID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentWorkQueueType() As cWorkQueueType
        Get
            ' This is set only when the collection is loaded as a child of a work queue type;
            ' otherwise it is Nothing.
            Return _FKP_WorkQueueType
        End Get
        Set(ByVal value As cWorkQueueType)
            _FKP_WorkQueueType = value
        End Set
    End Property
    Protected _FKP_WorkQueueType As cWorkQueueType = Nothing
#End Region 'Related Collection, Items and Parents Helpers (Get Functions)
#Region "Disposers"
    ''' <summary>Cleans up the object when it is being Disposed</summary>
    ''' <param name="disposing">A boolean value that determines whether this call is from the Dispose method(True) or from the Finialize method(False)</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and then the parent and global references are cleared.
        ' This releases them even if this collection object stays reachable.
        MyBase.Dispose(disposing)

        _FKP_CaseDocket = Nothing

        _FKP_Package = Nothing

        _FKP_WorkQueueType = Nothing

        ' After this, GlobalClass returns the shared instance again.
        _GlobalClass = Nothing
    End Sub

#End Region 'Disposers
End Class 'cBasePackageCaseDockets
