' Declares the concrete collection and row classes for tblEFilePartyPhone. Each class only
' forwards its constructors to cBaseEFilePartyPhones or cBaseEFilePartyPhone and holds no members
' of its own.
Imports System
Imports ElvaRo
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Description("(tblEFilePartyPhone table has no MS_Description Extended Property) - Collection of cEFilePartyPhone objects for tblEFilePartyPhone Table")> _
Public Class cEFilePartyPhones
    Inherits cBaseEFilePartyPhones

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <summary>
    ''' Marked Obsolete so the compiler warns callers; it reaches the base parameterless
    ''' constructor, which gets no database or global object.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub

End Class


<Description("(tblEFilePartyPhone table has no MS_Description Extended Property) - Individual Row Class for the tblEFilePartyPhone Table")> _
Public Class cEFilePartyPhone
    Inherits cBaseEFilePartyPhone


    ''' <summary>
    ''' Passes both arguments unchanged to cBaseEFilePartyPhone, where the row's setup happens.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
