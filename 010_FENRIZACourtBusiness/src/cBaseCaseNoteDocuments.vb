' Defines an abstract, serializable collection of cCaseNoteDocument items mapped to
' tblCaseNoteDocument. Each instance can carry its own database and cGlobal references, and
' otherwise falls back to the shared CourtDataLayer ones. LoadByCaseNoteDocumentID fills the
' collection from the database with a parameterized query. GetByCaseNoteDocumentID then searches
' only the items already held in memory. ParentCaseNote holds an optional parent note, and Dispose
' releases it together with the globals reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#Region "CourtData cCaseNoteDocuments"
''' <summary>
''' Collection of cCaseNoteDocument objects for tblCaseNoteDocument Table - (tblCaseNoteDocument table has no MS_Description Extended Property)
''' </summary>
''' <remarks></remarks>
<Serializable(), _
SharedRemoting.Attributes.FENRIZATableInfo("tblCaseNoteDocument", _
"(tblCaseNoteDocument table has no MS_Description Extended Property)", _
SharedRemoting.Attributes.FENRIZATableInfo.eClassType.fenrizaTable, _
SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseNoteDocument", CollectionClassName:="cCaseNoteDocuments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCaseNoteDocument objects for tblCaseNoteDocument Table - (tblCaseNoteDocument table has no MS_Description Extended Property)"), _
Diagnostics.CodeAnalysis.SuppressMessage("naming", "CA1726")> _
Public MustInherit Class cBaseCaseNoteDocuments
    Inherits FENRIZABaseClassCollection(Of cCaseNoteDocument)

#Region "Shared Variables (Dummy Global References)"
#End Region

    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal that differs from the shared one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' With no instance-specific globals, the shared CourtDataLayer.GlobalsShared is read
            ' on each access, so any later change to it is seen here.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Backing field for ParentCaseNote, holding the parent note when this collection was loaded as
    ''' its child. It is Nothing otherwise.
    ''' </summary>
    Protected _FKP_CaseNote As cCaseNote = Nothing

    ''' <summary>
    ''' Base New Constructor.  Normally you would provide the BMD datalayer and cGlobals instance.
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance leaves _GlobalClass as Nothing, so GlobalClass
        ' keeps falling back to the shared reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is assigned only for a non-null pDB that is
        ' not the shared one, after the base constructor has already been given pDB.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Both constructors call Init only after the base constructor has run.
        Me.Init()
    End Sub
    ''' <summary>
    ''' New Constructor with no parameters will use the default CourtDataLayer Database and Global References (if available)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#Region "IndexBasedLoadBy and GetBy Functions for All Unique Indexes"
    <Description("Load a collection based on the PK_tblCaseNoteDocument index on the CaseNoteDocumentID column (PRIMARY KEY)"), _
        SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseNoteDocument", "", True, True, True, "tblCaseNoteDocument", "CaseNoteDocumentID"), _
        Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseNoteDocumentID(pCaseNoteDocumentID As Integer) As Integer
        ' The column list comes from GetCSVListofDBFields and the table name from GetTableName.
        ' The ID is bound as a parameter rather than concatenated into the SQL. WITH (NOLOCK) is a
        ' SQL Server hint that reads without taking shared locks.
        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseNoteDocumentID = @CaseNoteDocumentID"
        Dim Cmd As Common.DbCommand = _DB.GetCommand(sSql)
        Cmd.Parameters.Add(_DB.Param("@CaseNoteDocumentID", pCaseNoteDocumentID))
        ' The command is passed to Load, and Load's integer result is returned unchanged.
        Dim Ret As Integer = Load(Cmd)
        Cmd.Dispose()
        Return Ret
    End Function
    <Description("Get an object in this collection based on the PK_tblCaseNoteDocument index on the CaseNoteDocumentID column (PRIMARY KEY)"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseNoteDocumentID(pCaseNoteDocumentID As Integer) As cCaseNoteDocument
        ' Searches only the items already in the collection and returns Nothing when no ID
        ' matches. For example, after loading ID 5, asking for ID 7 gives Nothing.
        Return (From x In Me Where x.CaseNoteDocumentID = pCaseNoteDocumentID).FirstOrDefault
    End Function
#End Region

#Region "ForeignKeyParent Class Variables, CreateChild Functions and Properties"
    <Description("Returns a Single cCaseNote Item from tblCaseNote (Stores notes (with permissions to view) per case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
        SharedRemoting.Attributes.ForeignKeyTable("tblCaseNoteDocument", "CaseNoteID", "tblCaseNoteDocument", "CaseNoteID", ParentLink:=True, CascadeSave:=True), _
        Browsable(False), _
        ComponentModel.Bindable(False), _
        ComponentModel.ListBindable(False), _
        Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseNote As cCaseNote
        Get
            ' Nothing unless a caller assigned a parent.
            Return _FKP_CaseNote
        End Get
        Set(value As cCaseNote)
            _FKP_CaseNote = value
        End Set
    End Property
#End Region

#Region "Required ToString Override for Foreign Key Cascading Updates to work"
#End Region

#Region "Overrides for Clear, Dispose and Finalize"
    'Not Required if this class has no Object Conversions
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first, then the parent and globals references are dropped so the
        ' disposed collection no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_CaseNote = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region


End Class
#End Region
