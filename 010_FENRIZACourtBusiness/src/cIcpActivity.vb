' Declares the concrete collection and row types for activity records. Each type only forwards its
' two constructors to cBaseIcpActivitys or cBaseIcpActivity, which leaves these classes as the
' place for custom activity logic.
Imports System
Imports System.Data.SqlClient
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Utils


<System.ComponentModel.Description("(tblIcpActivity table has no MS_Description Extended Property) - Collection of cIcpActivity objects for tblIcpActivity Table")> _
Public Class cIcpActivitys
    Inherits cBaseIcpActivitys

    ''' <summary>
    ''' This is the constructor to use: the database and global object go straight to
    ''' cBaseIcpActivitys.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    ''' <summary>
    ''' The Obsolete attribute raises a compile-time warning but does not block the call, which
    ''' still reaches the base's parameterless constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
End Class

<System.ComponentModel.Description("(tblIcpActivity table has no MS_Description Extended Property) - Individual Row Class for the tblIcpActivity Table")> _
Public Class cIcpActivity
    Inherits cBaseIcpActivity

    ''' <summary>
    ''' Rows built this way pass the caller's database and global object to cBaseIcpActivity.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    ''' <summary>
    ''' Marked obsolete like the collection's empty constructor, so new code should use the
    ''' two-argument form.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
End Class
