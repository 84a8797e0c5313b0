Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
''' <summary>
''' Inherited Class for caching a list of cRecordingDocumentType Objects.
''' </summary>
''' <remarks></remarks>
Partial Public Class cRecordingDocumentTypes
    Inherits cBaseRecordingDocumentTypes

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments pass to cBaseRecordingDocumentTypes, which keeps pGlobal only when it
        ' differs from the shared global.
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

End Class
