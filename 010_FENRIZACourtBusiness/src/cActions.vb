' Wraps a collection of action rows and adds no behaviour of its own: each constructor only
' forwards to the base class, passing through the database and global objects it receives.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("Contains information about Actions that can be performed. - Collection of cAction objects for tblAction Table")> _
Public Class cActions
    Inherits cBaseActions

#Region "New Classes"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Calls the base constructor with no database or global object, and the Obsolete attribute
    ''' makes the compiler warn at every call site.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region


End Class
