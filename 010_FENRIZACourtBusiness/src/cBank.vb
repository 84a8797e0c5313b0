' Row class that only passes construction on to cBaseBank and adds no members of its own.
Imports System.ComponentModel


<Description("Check accounts to Bank Link - Individual Row Class for the tblBank Table")> _
Public Class cBank
    Inherits cBaseBank

#Region "New/Dispose"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Without True as a second argument, Obsolete only raises a compiler warning, so calls to this
    ''' constructor still build.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Public Properties"


#End Region

#Region "Public Methods"

#End Region

End Class
