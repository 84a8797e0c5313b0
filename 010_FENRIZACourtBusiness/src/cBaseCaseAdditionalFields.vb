' Abstract collection base for tblCaseAdditionalField rows that loads items from the database with
' parameterized SELECTs on the CaseID or CaseAdditionalFieldID column, and looks up already-held
' items by the same columns. The first constructor keeps the database and global objects only when
' they differ from the shared defaults, so GlobalClass falls back to the shared globals when no
' distinct one was given. ParentCase holds a parent cCase reference that is set from outside, and
' Dispose drops it and the local global reference after the base cleanup.
Option Strict On
Option Explicit On
Option Infer Off

<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseAdditionalField", "Additional fields available to be customized for tracking additional case information.", _
                                          FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.FENRIZAStandardClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAdditionalField", CollectionClassName:="cCaseAdditionalFields", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseAdditionalField objects for tblCaseAdditionalField Table - Additional fields available to be customized for tracking additional case information.")> _
Public MustInherit Class cBaseCaseAdditionalFields
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseAdditionalField)

#Region "VB Expanded/Hidden Code"

    ''' <summary>
    ''' Used to allow a local copy of the Globals Reference.
    ''' </summary>
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal

    ''' <summary>
    ''' read-only access to the global class object
    ''' </summary>
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' A local global object exists only when the constructor received one distinct from
            ' GlobalsShared, so in every other case the shared CourtDataLayer globals are
            ' returned.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Used to allow for a local Copy of the Parent Class for Foreign Key Linking
    ''' </summary>
    Protected _FKP_Case As cCase


#End Region

    ''' <summary>
    ''' default constructor, setting up with DB, Global and Database connection
    ''' </summary>
    ''' <param name="pDB">Database Object that this object should use</param>
    ''' <param name="pGlobal">Global Class Object that this object will use</param>
    ''' <remarks>This is the preferred Method for Classes that are created by the Global Class Object</remarks>
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Passing Nothing or the shared instance itself leaves _GlobalClass as Nothing, so
            ' GlobalClass keeps reading the shared globals rather than pinning a second reference
            ' to them.
            If pGlobal Is GlobalsShared = False Then
                _GlobalClass = pGlobal
            End If
        End If
        ' As with the global object, _DB_ is assigned only for a non-null database that is not the
        ' shared one; the shared or missing case relies on whatever MyBase.New did with pDB.
        If pDB Is DataBaseShared = False AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the optional fields above are set, so it can already see a distinct
        ' global or database; the empty constructor calls it too.
        Init()
    End Sub

    ''' <summary>
    ''' default empty constructor to allow for serialization
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseAdditionalField_CaseID", "", False, False, False, "tblCaseAdditionalField", "CaseID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseAdditionalField_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Integer
        ' Column list and table name come from this class, and CaseID is bound as a parameter
        ' rather than concatenated into the text; WITH (NOLOCK) lets SQL Server read without
        ' taking shared locks, including uncommitted rows.
        Dim _WithClauseStr As String = "SELECT " + Me.GetCSVListofDBFields + " FROM " + Me.GetTableName + " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim _Cmd As Common.DbCommand = MyBase._DB.GetCommand(_WithClauseStr)
        _Cmd.Parameters.Add(MyBase._DB.Param("@CaseID", pCaseID))
        Try
            ' The result is whatever the base Load returns for this command, and the Finally block
            ' disposes the command even when Load throws.
            LoadByCaseID = MyBase.Load(_Cmd)
        Finally
            _Cmd.Dispose()
        End Try
    End Function

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseAdditionalField", "", True, True, True, "tblCaseAdditionalField", "CaseAdditionalFieldID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseAdditionalField index on the CaseAdditionalFieldID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseAdditionalFieldID(ByVal pCaseAdditionalFieldID As Int32) As Integer
        ' Same pattern as LoadByCaseID, but on the primary key, so at most one row can match.
        Dim _WithClauseStr As String = "SELECT " + Me.GetCSVListofDBFields + " FROM " + Me.GetTableName + " WITH (NOLOCK) WHERE CaseAdditionalFieldID = @CaseAdditionalFieldID"
        Dim _Cmd As Common.DbCommand = MyBase._DB.GetCommand(_WithClauseStr)
        _Cmd.Parameters.Add(MyBase._DB.Param("@CaseAdditionalFieldID", pCaseAdditionalFieldID))
        Try
            LoadByCaseAdditionalFieldID = MyBase.Load(_Cmd)
        Finally
            _Cmd.Dispose()
        End Try
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseAdditionalField_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cCaseAdditionalField
        ' Searches items already in this collection, not the database. After LoadByCaseID several
        ' items can share one CaseID, yet only a single item is returned.
        Return Me.GetItemByFieldValue("CaseID", pCaseID)
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseAdditionalField index on the CaseAdditionalFieldID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseAdditionalFieldID(ByVal pCaseAdditionalFieldID As Int32) As cCaseAdditionalField
        ' Primary key values are unique, so at most one loaded item can match here.
        Return Me.GetItemByFieldValue("CaseAdditionalFieldID", pCaseAdditionalFieldID)
    End Function

    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseAdditionalField", "CaseID", "tblCaseAdditionalField", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' Stays Nothing unless a caller assigned it, as happens when this collection is loaded
            ' as a child of a case.
            Return _FKP_Case
        End Get
        Set(value As cCase)
            _FKP_Case = value
        End Set
    End Property

#Region "Dispose Method for the class"


    ''' <summary>
    ''' Used to cleanup any objects or disposable objects within this object.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base disposal runs first, then the parent and global references are released so this
        ' object no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region
End Class
