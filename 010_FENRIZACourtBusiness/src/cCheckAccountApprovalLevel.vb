Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' Check accounts to CheckAccountApprovalLevel Link - Collection of cCheckAccountApprovalLevel objects for tblCheckAccountApprovalLevel Table
''' </summary>
''' <remarks>This table is maintained in an automated way, with code.  There is very little database knowledge required for a developer to work with this table from the application layer.  It has been flagged as an admin table so it is exposed at the client side directly via the System Setup tool.  Because of that the commands in code should be used as people from the various administrative interfaces can create new types of actions etc.  It is vital that this table be maintained.  At the client side you can give the user the option to maintain this table, or do not allow it, and only allow users to work with application level code that interacts with this table, it all depends on your needs.</remarks>
<Description("Check accounts to CheckAccountApprovalLevel Link - Collection of cCheckAccountApprovalLevel objects for tblCheckAccountApprovalLevel Table")> _
Public Class cCheckAccountApprovalLevels
    Inherits cBaseCheckAccountApprovalLevels

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <param name="pDB">Valid database connection</param>
    ''' <param name="pGlobal">Global object instance which exposes this collection.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The database and global objects go to the base class unchanged. This class adds no
        ' state of its own, so all row handling comes from the inherited collection.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.


    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form passes no database or global object to the base class. Code outside
        ' collection loading should use the two-argument constructor, as the Obsolete message
        ' warns.
        MyBase.new() 'to suppress the warning
    End Sub

End Class

''' <summary>
''' Check accounts to CheckAccountApprovalLevel Link - Individual Row Class for the tblCheckAccountApprovalLevel Table
''' </summary>
''' <remarks>This table is maintained in an automated way, with code.  There is very little database knowledge required for a developer to work with this table from the application layer.  It has been flagged as an admin table so it is exposed at the client side directly via the System Setup tool.  Because of that the commands in code should be used as people from the various administrative interfaces can create new types of actions etc.  It is vital that this table be maintained.  At the client side you can give the user the option to maintain this table, or do not allow it, and only allow users to work with application level code that interacts with this table, it all depends on your needs.</remarks>
<Description("Check accounts to CheckAccountApprovalLevel Link - Individual Row Class for the tblCheckAccountApprovalLevel Table")> _
Public Class cCheckAccountApprovalLevel
    Inherits cBaseCheckAccountApprovalLevel

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments go to the base row class unchanged. This class adds no fields, so any
        ' saved value lives in the inherited row.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.
    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form supplies no database or global object. It exists for collection loading;
        ' other callers should use the two-argument form named in the Obsolete message.
        MyBase.new() 'to suppress the warning
    End Sub

End Class
