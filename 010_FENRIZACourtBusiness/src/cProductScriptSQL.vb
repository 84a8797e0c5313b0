Imports System.Data.SqlClient
''' <summary>
''' Inherited Class for caching a list of cProduct Objects.
''' </summary>
''' <remarks></remarks>
Partial Public Class cProducts
    Inherits cBaseProducts

    ''' <summary>
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        ' Both arguments pass straight to cBaseProducts, which stores pGlobal only when it is
        ' set and differs from the shared global.
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

End Class
