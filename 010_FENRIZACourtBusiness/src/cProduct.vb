Imports FENRIZA.SharedRemoting
''' <summary>
''' Inherited Class for Individual instance or NEW Row for the TABLE: tblProduct
''' </summary>
''' <remarks></remarks>
Partial Public Class cProduct
    Inherits FENRIZA.Court.Business.cBaseProduct

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Initialize Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' Base Init runs first so that additions below override its defaults. It is called
        ' from the base constructor, before any field initializers declared in this class.
        MyBase.Init()
        '==Place Any Additional Init calls here.


    End Sub

End Class
