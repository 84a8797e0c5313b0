Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' (tblCheckAccount table has no MS_Description Extended Property) - Collection of cCheckAccount objects for tblCheckAccount Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCheckAccount table has no MS_Description Extended Property) - Collection of cCheckAccount objects for tblCheckAccount Table")> _
Public Class cCheckAccounts
    Inherits cBaseCheckAccounts
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Public Function GetByGLID(ByVal glid As Integer) As cCheckAccount
        Dim result As cCheckAccount = Nothing
        ' Scans InnerList in order and returns the first account whose MasterGLID matches.
        ' Returns Nothing when none does; later accounts sharing the GLID are never returned.
        For Each item As cCheckAccount In InnerList
            If item.MasterGLID = glid Then
                result = item
                Exit For
            End If
        Next

        Return result
    End Function

End Class
