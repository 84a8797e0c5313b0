' Concrete collection of court-type docket code redact rows; its constructors forward to the base,
' which handles global and database selection.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

Partial Public Class cCourtTypeDocketCodeRedacts
    Inherits cBaseCourtTypeDocketCodeRedacts

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Collection Methods"

#End Region

#Region "Collection Events"

#End Region

End Class
