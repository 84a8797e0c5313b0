' Concrete class for tblCourtTypeDocketCodeFee rows; both constructors pass straight to the base,
' which does all the work.
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting.Attributes

Partial Public Class cCourtTypeDocketCodeFee
    Inherits cBaseCourtTypeDocketCodeFee

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Object Methods"

#End Region

#Region "Object Events"

#End Region

End Class
