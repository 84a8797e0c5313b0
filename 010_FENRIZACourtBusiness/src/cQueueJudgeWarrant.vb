' Collection and row classes for tblQueueJudgeWarrant rows. Both are built with the database and
' global class; the parameterless constructors are marked obsolete. The row class keeps a private
' cache for its related docket, case process action, query, creating party and case. Each is
' loaded on first access from the matching ID column and reused afterwards. Dispose releases
' whatever was cached, in a fixed order, before the base dispose.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("Link a Queue Query between a Judge and a Case Process Action (aka Warrant) - Collection of cQueueJudgeWarrant objects for tblQueueJudgeWarrant Table")> _
Public Class cQueueJudgeWarrants
    Inherits cBaseQueueJudgeWarrants
#Region "Constructor"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
End Class
<Description("Link a Queue Query between a Judge and a Case Process Action (aka Warrant) - Individual Row Class for the tblQueueJudgeWarrant Table")> _
Public Class cQueueJudgeWarrant
    Inherits cBaseQueueJudgeWarrant
#Region " Member Variables "
    Private _caseDocket As cCaseDocket
    Private _caseProcessAction As cCaseProcessAction
    Private _query As cQuery
    Private _createdBy As cParty
    Private _case As cCase
    ''' <summary>
    ''' Created once per instance, so gID tells in-memory objects apart and not rows: loading the
    ''' same row twice gives two different values.
    ''' </summary>
    Private _guid As String = Guid.NewGuid().ToString()
#End Region
#Region "Constructor"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
    Public ReadOnly Property gID() As String
        Get
            Return Me._guid
        End Get
    End Property
    ''' <summary>
    ''' Loaded from DocketID on first read only; changing DocketID afterwards does not reload the
    ''' cached docket.
    ''' </summary>
    Public ReadOnly Property CaseDocket() As cCaseDocket
        Get
            If Me._caseDocket Is Nothing Then
                Me._caseDocket = New cCaseDocket(Me._DB_, Me._GlobalClass)
                Me._caseDocket.Load(Me.DocketID)
            End If
            Return Me._caseDocket
        End Get
    End Property
    Public ReadOnly Property Documents As cDocuments
        Get
            ' Reading this loads the docket if it is not cached yet, then returns the docket's
            ' Documents collection at index 0.
            Return Me.CaseDocket.Documents(0)
        End Get
    End Property

    ''' <summary>
    ''' The same lazy pattern is used for the process action, query and creator below; CreatedBy
    ''' loads a cParty from CreateByUserID.
    ''' </summary>
    Public ReadOnly Property CaseProcessAction() As cCaseProcessAction
        Get
            If Me._caseProcessAction Is Nothing Then
                Me._caseProcessAction = New cCaseProcessAction(Me._DB_, Me._GlobalClass)
                Me._caseProcessAction.Load(Me.CaseProcessActionID)
            End If
            Return Me._caseProcessAction
        End Get
    End Property
    Public ReadOnly Property Query() As cQuery
        Get
            If Me._query Is Nothing Then
                Me._query = New cQuery(Me._DB_, Me._GlobalClass)
                Me._query.Load(Me.QueryID)
            End If
            Return Me._query
        End Get
    End Property
    Public ReadOnly Property CreatedBy() As cParty
        Get
            If Me._createdBy Is Nothing Then
                Me._createdBy = New cParty(Me._DB_, Me._GlobalClass)
                Me._createdBy.Load(Me.CreateByUserID)
            End If
            Return Me._createdBy
        End Get
    End Property
    Public ReadOnly Property CaseFile() As cCase
        Get
            If Me._case Is Nothing Then
                ' The case is opened through the parent collection's global class, so the parent
                ' collection must be set before this is read.
                Me._case = ParentQueueJudgeWarrants.GlobalClass.OpenGlobalCase(Me.CaseID)

            End If
            Return Me._case
        End Get
    End Property

    ''' <summary>
    ''' The case came from OpenGlobalCase, so it is handed back with CloseGlobalCase(…, False)
    ''' instead of being disposed. Each field is set to Nothing so a second Dispose call skips it.
    ''' </summary>
    Public Overrides Sub Dispose()
        If Not Me._case Is Nothing Then
            Me.GlobalClass.CloseGlobalCase(Me._case, False)
            Me._case = Nothing
        End If
        If Not Me._caseProcessAction Is Nothing Then
            Me._caseProcessAction.Dispose()
            Me._caseProcessAction = Nothing
        End If
        If Not Me._caseDocket Is Nothing Then
            Me._caseDocket.Dispose()
            Me._caseDocket = Nothing
        End If
        If Not Me._query Is Nothing Then
            Me._query.Dispose()
            Me._query = Nothing
        End If
        If Not Me._createdBy Is Nothing Then
            Me._createdBy.Dispose()
            Me._createdBy = Nothing
        End If
        MyBase.Dispose()
    End Sub

End Class
