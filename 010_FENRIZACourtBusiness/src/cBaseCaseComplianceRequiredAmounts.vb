Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eDatabaseType
Imports FENRIZA.SharedRemoting.Attributes.FieldInfo.eFieldType
Imports FENRIZA.SharedRemoting.Attributes.IndexInfoItem.eLastAction
Imports FENRIZA.SharedRemoting.Attributes.IndexInfoItem.eIndexType
Imports System.Data.Common


''' <summary>
''' Collection of cCaseComplianceRequiredAmount objects for tblCaseComplianceRequiredAmount Table - (tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseComplianceRequiredAmount", "(tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)", eClassType.Collection, eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseComplianceRequiredAmount", CollectionClassName:="cCaseComplianceRequiredAmounts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseComplianceRequiredAmount objects for tblCaseComplianceRequiredAmount Table - (tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseComplianceRequiredAmounts
    Inherits FENRIZABaseClassCollection(Of cCaseComplianceRequiredAmount)

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the Global Class used by this collection.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
#Region "GlobalClass"
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Nothing means no override was given, or the collection was disposed; either way the
            ' shared global is used.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
    ' No Set - Read Only
#End Region

    '---------------
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A null global, or the shared one itself, leaves _GlobalClass as Nothing, so GlobalClass
        ' keeps following GlobalsShared instead of holding its own reference.
        If (Not (pGlobal Is Nothing)) AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Only a non-null database other than DataBaseShared replaces _DB_; null or the shared
        ' database leaves whatever the base constructor set up.
        If (Not pDB Is DataBaseShared) AndAlso Not (pDB Is Nothing) Then
            ' Override Underlying Database with NON-Default Database
            _DB_ = pDB
        End If

        ' Init runs last so it sees the database and global overrides already in place.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments nothing is overridden, so GlobalClass always resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub
    '---------------

    '---------------
    Protected _FKP_CaseCompliance As cCaseCompliance = Nothing
    '---------------

    '---------------
    '========================================
    ' Index(Load) - Based on PK_tblCaseComplianceRequiredAmount index on CaseComplianceRequiredAmountID column of tblCaseComplianceRequiredAmount table.
    '========================================
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseComplianceRequiredAmount index on the CaseComplianceRequiredAmountID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseComplianceRequiredAmountID"></param>
    ''' <returns>Loads the Collection and Returns Integer Result</returns>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblCaseComplianceRequiredAmount", "", True, True, True, "tblCaseComplianceRequiredAmount", "CaseComplianceRequiredAmountID")> _
    <Description("Load a collection based on the PK_tblCaseComplianceRequiredAmount index on the CaseComplianceRequiredAmountID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseComplianceRequiredAmountID(ByVal pCaseComplianceRequiredAmountID As Int32) As Integer
        ' Pass Params to Fill
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseComplianceRequiredAmountID = @CaseComplianceRequiredAmountID"
        ' The ID is sent as a command parameter rather than joined into the SQL text.
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CaseComplianceRequiredAmountID", pCaseComplianceRequiredAmountID))
        ' Load runs the command, and its result is returned unchanged to the caller.
        Dim tResults As Integer = Load(cmd)
        cmd.Dispose()

        Return tResults
    End Function

    '========================================
    ' Get(GetItem) - Based on PK_tblCaseComplianceRequiredAmount index on CaseComplianceRequiredAmountID column of tblCaseComplianceRequiredAmount table.
    '========================================
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseComplianceRequiredAmount index on the CaseComplianceRequiredAmountID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseComplianceRequiredAmountID"></param>
    ''' <returns>Returns the Item (if exists) from a previously loaded collection</returns>
    ''' <remarks>Does not search the database, only the already loaded Collection!</remarks>
    <Description("Get an object in this collection based on the PK_tblCaseComplianceRequiredAmount index on the CaseComplianceRequiredAmountID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseComplianceRequiredAmountID(ByVal pCaseComplianceRequiredAmountID As Integer) As cCaseComplianceRequiredAmount
        ' This searches only items already loaded, so call LoadByCaseComplianceRequiredAmountID
        ' first. The field name must match the column name exactly.
        Return GetItemByFieldValue("CaseComplianceRequiredAmountID", pCaseComplianceRequiredAmountID)
    End Function

    ' FKP - Normal ForeignKeyParent Object Based on column CaseComplianceID in Table tblCaseComplianceRequiredAmount with 1 to 1 relationship to Parent Table tblCaseCompliance (on FKP_tblCaseComplianceRequiredAmount_CaseCompliance)
    ''' <summary>
    ''' Returns a Single cCaseCompliance Item from tblCaseCompliance (Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cCaseCompliance Item from tblCaseCompliance (Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseComplianceRequiredAmount", "CaseComplianceID", "tblCaseComplianceRequiredAmount", "CaseComplianceID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseCompliance As cCaseCompliance
        Get
            ' This stays Nothing until the setter assigns a parent; nothing in this class fills it
            ' from the database.
            Return _FKP_CaseCompliance
        End Get
        Set(value As cCaseCompliance)
            _FKP_CaseCompliance = value
        End Set
    End Property

    '---------------

#Region " Disposable Implementation "

    ''' <summary>
    ''' The base class is disposed first, then the parent and global references are dropped. After
    ''' this GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_CaseCompliance = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region


End Class
