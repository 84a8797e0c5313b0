' Declares the concrete collection and row classes for tblEFilePartyAddress. Both add nothing to
' their bases cBaseEFilePartyAddresss and cBaseEFilePartyAddress and only forward constructors, so
' edits to behavior go in those classes.
Imports System
Imports ElvaRo
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Description("(tblEFilePartyAddress table has no MS_Description Extended Property) - Collection of cEFilePartyAddress objects for tblEFilePartyAddress Table")> _
Public Class cEFilePartyAddresss
    Inherits cBaseEFilePartyAddresss

    ''' <summary>
    ''' The database and global object pass straight through to the base collection constructor.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <summary>
    ''' Calling this produces a compiler warning because of Obsolete, and the base constructor it
    ''' reaches gets no database or global object.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub

End Class


<Description("(tblEFilePartyAddress table has no MS_Description Extended Property) - Individual Row Class for the tblEFilePartyAddress Table")> _
Public Class cEFilePartyAddress
    Inherits cBaseEFilePartyAddress


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
