' Declares the concrete collection and row classes for tblEFileParcel; neither adds members of its
' own, and each only forwards its two constructors to cBaseEFileParcels or cBaseEFileParcel, so
' any change in behavior belongs in those base classes.
Imports System
Imports ElvaRo
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Description("(tblEFileParcel table has no MS_Description Extended Property) - Collection of cEFileParcel objects for tblEFileParcel Table")> _
Public Class cEFileParcels
    Inherits cBaseEFileParcels

    ''' <summary>
    ''' Both arguments are handed to the base constructor unchanged; this is the overload callers
    ''' are expected to use.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <summary>
    ''' Obsolete makes the compiler warn at every call site; this overload passes no database or
    ''' global object down, so the base class receives neither.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub

End Class


<Description("(tblEFileParcel table has no MS_Description Extended Property) - Individual Row Class for the tblEFileParcel Table")> _
Public Class cEFileParcel
    Inherits cBaseEFileParcel


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
