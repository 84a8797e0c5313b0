Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants


''' <summary>
''' stores info about casecharge sentence statuses
''' - Collection of cCaseChargeSentenceStatus objects for tblCaseChargeSentenceStatus Table
''' </summary>
''' <remarks></remarks>
<Description("stores info about casecharge sentence statuses - Collection of cCaseChargeSentenceStatus objects for tblCaseChargeSentenceStatus Table")> _
Public Class cCaseChargeSentenceStatuses
    Inherits cBaseCaseChargeSentenceStatuses
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Runs only the parameterless base constructor, with no database or global context;
        ' kept solely so the ORM can create the collection.
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Constructor for use in code; the database and global context are passed unchanged to the
    ''' base class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
''' <summary>
''' stores info about casecharge sentence statuses
''' - Individual Row Class for the tblCaseChargeSentenceStatus Table
''' </summary>
''' <remarks></remarks>
<Description("stores info about casecharge sentence statuses - Individual Row Class for the tblCaseChargeSentenceStatus Table")> _
Public Class cCaseChargeSentenceStatus
    Inherits cBaseCaseChargeSentenceStatus
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Row constructor for use in code; like the collection, it passes the database and global
    ''' context to the base class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
