' Holds a collection of case holding account rows, loading them from the table by primary key and
' finding loaded items by that key in memory. The constructor stores a passed database or global
' only when it differs from the shared one; otherwise the shared ones are used.
' LoadByCaseHoldingAccountID fills the collection through the base Load, and
' GetByCaseHoldingAccountID then searches only what was loaded. ParentCase holds the case this
' collection was loaded under, if any, and Dispose clears it along with the global reference.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
'''  Collection of cCaseHoldingAccount objects for tblCaseHoldingAccount Table - Stores information regarding cases and monetary amounts that are in holding status. 
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseHoldingAccount", "Stores information regarding cases and monetary amounts that are in holding status.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseHoldingAccount", CollectionClassName:="cCaseHoldingAccounts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseHoldingAccount objects for tblCaseHoldingAccount Table - Stores information regarding cases and monetary amounts that are in holding status.")> _
Public MustInherit Class cBaseCaseHoldingAccounts
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseHoldingAccount)

#Region "Parent Global Property"
    ''' <summary>
    ''' Marked NonSerialized, so it is not carried when the collection is serialized; after
    ''' deserialization it is Nothing and GlobalClass falls back to the shared global.
    ''' </summary>
    <NonSerialized()> Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Pointer to the Global cGlobal class
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing here means either no global was passed or the shared one was passed, since
            ' the constructor stores only a distinct instance.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Set only through ParentCase and not serialized, so it stays Nothing unless a caller assigns
    ''' it.
    ''' </summary>
    <NonSerialized()> Protected _FKP_Case As cCase = Nothing

#Region "Constructors"
    ''' <summary>
    ''' Main constructor Passes in Collection Reference pointer
    ''' </summary>
    ''' <param name="pDB">Database Reference pointer</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The empty Then branch is deliberate: a null or shared global is left unstored so
        ' GlobalClass returns the shared instance.
        If pGlobal Is Nothing OrElse pGlobal Is GlobalsShared Then
        Else
            _GlobalClass = pGlobal
        End If

        ' The same rule applies to the database: only a non-null connection that differs from the
        ' shared one is assigned to _DB_.
        If pDB Is DataBaseShared OrElse pDB Is Nothing Then
        Else
            _DB_ = pDB
        End If
        ' Init runs after the global and database fields are set, so any use of them inside Init
        ' sees the passed values.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Load By Methods"
#Region "Index Based"

#Region "PK_tblCaseHoldingAccount"
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseHoldingAccount index on the CaseHoldingAccountID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseHoldingAccountID">NOT NULL Integer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseHoldingAccount", "", True, True, True, "tblCaseHoldingAccount", "CaseHoldingAccountID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseHoldingAccount index on the CaseHoldingAccountID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseHoldingAccountID(ByVal pCaseHoldingAccountID As Integer) As Integer
        ' The column list and table name come from base methods; WITH (NOLOCK) reads without
        ' shared locks, so uncommitted rows may be returned. The ID is bound as a parameter rather
        ' than concatenated into the SQL.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseHoldingAccountID = @CaseHoldingAccountID"
        Dim cm As DbCommand = _DB.GetCommand(strSQL)
        cm.Parameters.Add(_DB.Param("@CaseHoldingAccountID", pCaseHoldingAccountID))
        Try
            ' Returns whatever Integer Load produces; the Finally disposes the command even when
            ' Load throws.
            Return Load(cm)
        Finally
            cm.Dispose()
        End Try
    End Function
#End Region
#End Region

#End Region

#Region "Get By Methods"
#Region "Index Based"

#Region "PK_tblCaseHoldingAccount"
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseHoldingAccount index on the CaseHoldingAccountID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseHoldingAccountID">NOT NULL Integer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseHoldingAccount index on the CaseHoldingAccountID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseHoldingAccountID(ByVal pCaseHoldingAccountID As Integer) As cCaseHoldingAccount
        ' A linear scan of items already in memory, with no database query; for example, searching
        ' for 7 after loading only ID 5 returns Nothing.
        Return (From lItem In Me Where lItem.CaseHoldingAccountID = pCaseHoldingAccountID).FirstOrDefault
    End Function
#End Region

#End Region

#End Region

#Region "Foreign Key Parent"
    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseHoldingAccount", "CaseID", "tblCaseHoldingAccount", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
#End Region

#Region "Dispose Code"
    ''' <summary>
    ''' Base disposal runs first, then both references are cleared so the parent case and global
    ''' object are no longer held.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
