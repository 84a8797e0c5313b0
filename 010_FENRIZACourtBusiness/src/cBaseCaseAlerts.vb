' Holds case alert rows from tblCaseAlert as a MustInherit collection built on
' FENRIZABaseClassCollection. Construction keeps its own database and global settings object only
' when they differ from the shared CourtDataLayer instances, and then runs Init. LoadByCaseID and
' LoadByCaseAlertID fill the collection from the database with parameterised SELECT statements.
' GetByCaseID and GetByCaseAlertID only search items already loaded. ParentCase holds the owning
' case when the collection is used as a child, and Dispose clears both held references after the
' base cleanup.
Imports FENRIZA.SharedRemoting.Serializer
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Interfaces
Imports System.ComponentModel
'*************************
'This class cannot be modified for can be rebuilt at any time using a code generator  
'*************************
''' <summary>
''' Collection of cCaseAlert objects for tblCaseAlert Table - Stores alert information per case.
''' </summary>
''' <remarks>Base Functionality is contained in the FENRIZABaseClassCollection base class</remarks>
<SharedRemoting.Attributes.FENRIZATableInfo("tblCaseAlert", "Stores alert information per case.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAlert", CollectionClassName:="cCaseAlerts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> <Serializable()> <System.ComponentModel.Description("Collection of cCaseAlert objects for tblCaseAlert Table - Stores alert information per case.")> Public MustInherit Class cBaseCaseAlerts
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCaseAlert)
    ''' <summary>
    ''' Set only when the constructor receives a global object other than the shared one; while it
    ''' is Nothing, GlobalClass returns CourtDataLayer.GlobalsShared instead.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for ParentCase; it stays Nothing unless a caller assigns the parent case.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Only distinct instances are stored, so passing Nothing or the shared objects leaves this
        ' collection using the shared globals and database.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB

        ' Both constructors end in Init, so setup placed there runs whichever constructor is used.
        Init()
    End Sub
    ''' <summary>
    ''' This constructor should NOT be used, use the constructor the includes db and global as parameters
    ''' </summary>
    ''' <remarks>Included for backwards compatibility with regenerated code</remarks>
    Public Sub New()
        MyBase.New()

        Init()
    End Sub
    Private Sub Init()
        '---- Code that is placed in the new function needs to be placed in the Init routine
    End Sub

#Region " Child and Parent Classes collections for related Tables "

#Region " Load By Index - For each Unique key In the table create a pair of Load By/Get By functions "
    <IndexInfoItem("IX_tblCaseAlert_CaseID", "", False, False, False, "tblCaseAlert", "CaseID")> <Description("Load a collection based on the IX_tblCaseAlert_CaseID index on the CaseID column")> <Category("IndexBasedLoadBy")> Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer

        ' Field list and table name come from the base class, and CaseID goes in as the @CaseID
        ' parameter rather than being joined into the text. WITH (NOLOCK) is a SQL Server hint
        ' that reads without shared locks, so rows from uncommitted transactions can appear.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        ' Load runs the command and yields the number of records read; that count is returned once
        ' the command has been disposed.
        Dim iRecCount As Integer = Load(cmd)
        cmd.Dispose()
        Return iRecCount
    End Function
    <IndexInfoItem("PK_tblCaseAlert", "", True, True, True, "tblCaseAlert", "CaseAlertID")> <Description("Load a collection based on the PK_tblCaseAlert index on the CaseAlertID column (PRIMARY KEY)")> <Category("IndexBasedLoadBy")> Public Overridable Function LoadByCaseAlertID(ByVal pCaseAlertID As Integer) As Integer

        ' Same steps as LoadByCaseID, but filtered on the primary key column CaseAlertID.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseAlertID = @CaseAlertID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CaseAlertID", pCaseAlertID))

        Dim iRecCount As Integer = Load(cmd)
        cmd.Dispose()
        Return iRecCount
    End Function
#End Region

#Region " Get By Index - For each Unique key In the table create a pair of Load By/Get By functions "
    <Description("Get an object in this collection based on the IX_tblCaseAlert_CaseID index on the CaseID column")> <Category("IndexBasedGetBy")> Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseAlert

        ' Searches only items already in memory and returns the first match in collection order.
        ' It returns Nothing when nothing matches or nothing was loaded, and it never queries the
        ' database.
        Return Me.Where(Function(x) x.CaseID = pCaseID).FirstOrDefault
    End Function
    <Description("Get an object in this collection based on the PK_tblCaseAlert index on the CaseAlertID column (PRIMARY KEY)")> <Category("IndexBasedGetBy")> Public Overridable Function GetByCaseAlertID(ByVal pCaseAlertID As Integer) As cCaseAlert

        Return Me.Where(Function(x) x.CaseAlertID = pCaseAlertID).FirstOrDefault
    End Function
#End Region

#Region " Related Item properties "
    <ForeignKeyTable("tblCaseAlert", "CaseID", "tblCaseAlert", "CaseID", ParentLink:=True, CascadeSave:=True)> <Browsable(False)> <Bindable(False)> <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> <ListBindable(False)> <Category("ForeignKeyParent")> Public Overridable Property ParentCase As cCase
        Get
            Return _FKP_Case
        End Get
        Set(value As cCase)
            _FKP_Case = value
        End Set
    End Property
#End Region
#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base disposal runs first, and then the parent case and private global references are
        ' dropped.
        MyBase.Dispose(disposing)
        '- dispose child and parent related collections
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
