' Concrete service collection and row classes that add only constructors to cBaseServices and
' cBaseService. Each class forwards a database and global object to its base through the
' parameterized constructor. Each also has a parameterless constructor marked Obsolete, which
' steers callers to the parameterized form.
Imports System

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Court.BusinessInterfaces

<System.ComponentModel.Description("Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services - Collection of cService objects for tblService Table")> _
Public Class cServices
    Inherits cBaseServices

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete without the error flag makes the compiler warn at each call site, but the
    ''' constructor still runs the base parameterless constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<System.ComponentModel.Description("Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services - Individual Row Class for the tblService Table")> _
Public Class cService
    Inherits cBaseService

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
