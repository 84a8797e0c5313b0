Imports FENRIZA.SharedRemoting

''' <summary>
''' Inherited Class for Individual instance or NEW Row for the TABLE: tblRecordingDocumentType
''' </summary>
''' <remarks></remarks>
Partial Public Class cRecordingDocumentType
    Inherits cBaseRecordingDocumentType

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Initialize Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' Base Init runs first. It is called from the base constructor, so additions here run
        ' before field initializers declared in this class.
        MyBase.Init()
        '==Place Any Additional Init calls here.


    End Sub

End Class
