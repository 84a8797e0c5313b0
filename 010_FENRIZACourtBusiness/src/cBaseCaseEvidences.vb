Imports FENRIZA.Court
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.Court.Utility
Imports FENRIZA.DataLayer
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZADataType
Imports System
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing

''' <summary>
''' Collection of cCaseEvidence objects for tblCaseEvidence Table - Relates evidence to cases and stores the exhibit information.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseEvidence", "Relates evidence to cases and stores the exhibit information.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEvidence", CollectionClassName:="cCaseEvidences", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cCaseEvidence objects for tblCaseEvidence Table - Relates evidence to cases and stores the exhibit information.")> _
Public MustInherit Class cBaseCaseEvidences
    Inherits FENRIZABaseClassCollection(Of cCaseEvidence)


    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' No instance-specific global was stored, so the shared one is used. This includes the
            ' period after Dispose has cleared the field.
            If _GlobalClass Is Nothing Then Return GlobalsShared
            Return _GlobalClass
        End Get
    End Property

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The passed global is kept only when it differs from GlobalsShared. When it is the shared
        ' instance, _GlobalClass stays Nothing and the getter falls back to GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal Is GlobalsShared = False Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a database other than DataBaseShared. Passing Nothing or the
        ' shared database leaves it untouched.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both fields are assigned, so it sees the instance-specific global and
        ' database.
        Call Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

#Region " Collection Item Load Methods "

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseEvidence index on the CaseEvidenceID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Number of records loaded</returns>
    <IndexInfoItem("PK_tblCaseEvidence", "", True, True, True, "tblCaseEvidence", "CaseEvidenceID")> _
    <Description("Load a collection based on the PK_tblCaseEvidence index on the CaseEvidenceID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseEvidenceID(ByVal pCaseEvidenceID As Integer) As Integer

        ' Call Load which returns a collection and pass in a DbCommand that returns the collection using the index
        Dim strSelect As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseEvidenceID = @CaseEvidenceID"
        ' The key is bound as a parameter, never concatenated into the SQL text. WITH (NOLOCK)
        ' lets SQL Server return rows from uncommitted transactions.
        Dim DBComm As DbCommand = _DB.GetCommand(strSelect)
        DBComm.Parameters.Add(_DB.Param("@CaseEvidenceID", pCaseEvidenceID))
        ' The function's result is the record count returned by Load.
        LoadByCaseEvidenceID = Load(DBComm)
        DBComm.Dispose()
        DBComm = Nothing

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseEvidence_EvidenceID index on the EvidenceID column
    ''' </summary>
    ''' <returns>Number of records loaded</returns>
    <IndexInfoItem("IX_tblCaseEvidence_EvidenceID", "", False, False, False, "tblCaseEvidence", "EvidenceID")> _
    <Description("Load a collection based on the IX_tblCaseEvidence_EvidenceID index on the EvidenceID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEvidenceID(ByVal pEvidenceID As Integer) As Integer

        ' Call Load which returns a collection and pass in a DbCommand that returns the collection using the index
        Dim strSelect As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EvidenceID = @EvidenceID"
        ' EvidenceID is not a unique index, so this can load several links for one piece of
        ' evidence.
        Dim DBComm As DbCommand = _DB.GetCommand(strSelect)
        DBComm.Parameters.Add(_DB.Param("@EvidenceID", pEvidenceID))
        LoadByEvidenceID = Load(DBComm)
        DBComm.Dispose()
        DBComm = Nothing

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseEvidence_CaseID index on the CaseID column
    ''' </summary>
    ''' <returns>Number of records loaded</returns>
    <IndexInfoItem("IX_tblCaseEvidence_CaseID", "", False, False, False, "tblCaseEvidence", "CaseID")> _
    <Description("Load a collection based on the IX_tblCaseEvidence_CaseID index on the CaseID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer

        ' Call Load which returns a collection and pass in a DbCommand that returns the collection using the index
        Dim strSelect As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        ' CaseID is not a unique index, so this normally loads every evidence link of the case.
        Dim DBComm As DbCommand = _DB.GetCommand(strSelect)
        DBComm.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        LoadByCaseID = Load(DBComm)
        DBComm.Dispose()
        DBComm = Nothing

    End Function

#End Region

#Region " Collection Item Get Methods "

    ' try to get current item without accessing database
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseEvidence index on the CaseEvidenceID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Item Found or Nothing</returns>
    <Description("Get an object in this collection based on the PK_tblCaseEvidence index on the CaseEvidenceID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseEvidenceID(ByVal pCaseEvidenceID As Integer) As cCaseEvidence

        ' This searches only items already in the collection. A link that exists in the table but
        ' was not loaded returns Nothing.
        Return GetItemByFieldValue("CaseEvidenceID", pCaseEvidenceID)
    End Function

    ' try to get current item without accessing database
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseEvidence_EvidenceID index on the EvidenceID column
    ''' </summary>
    ''' <returns>Item Found or Nothing</returns>
    <Description("Get an object in this collection based on the IX_tblCaseEvidence_EvidenceID index on the EvidenceID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEvidenceID(ByVal pEvidenceID As Integer) As cCaseEvidence

        ' Several loaded links can share an EvidenceID, yet only one item or Nothing comes back.
        ' Use LoadByEvidenceID and iterate when all of them are needed.
        Return GetItemByFieldValue("EvidenceID", pEvidenceID)
    End Function

    ' try to get current item without accessing database
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseEvidence_CaseID index on the CaseID column
    ''' </summary>
    ''' <returns>Item Found or Nothing</returns>
    <Description("Get an object in this collection based on the IX_tblCaseEvidence_CaseID index on the CaseID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseEvidence

        ' Several loaded links can share a CaseID, yet only one item or Nothing comes back.
        Return GetItemByFieldValue("CaseID", pCaseID)
    End Function

#End Region

#Region " Parent Object Methods and Properties (Foreign Keys - cBase... only, do not change in subclass) "

    Protected _FKP_Case As cCase = Nothing
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseEvidence", "CaseID", "tblCaseEvidence", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' This is Nothing unless the code that loaded this collection as a child assigned it.
            Return _FKP_Case
        End Get
        Set(pvalue As cCase)
            ' The setter does not check the case against the CaseID of the loaded items.
            _FKP_Case = pvalue
        End Set
    End Property

    Protected _FKP_Evidence As cEvidence = Nothing
    <Description("Returns a Single cEvidence Item from tblEvidence (Stores info about evidence that has been presented in court.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseEvidence", "EvidenceID", "tblCaseEvidence", "EvidenceID", ParentLink:=True, CascadeSave:=True)> _
    <Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentEvidence() As cEvidence
        Get
            Return _FKP_Evidence
        End Get
        Set(pvalue As cEvidence)
            ' The setter does not check the evidence against the EvidenceID of the loaded items.
            _FKP_Evidence = pvalue
        End Set
    End Property

#End Region

#Region " IDisposable Support "

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base cleanup runs first, then the parent and global references are dropped. The
        ' references are cleared whether disposing is True or False.
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _FKP_Evidence = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
