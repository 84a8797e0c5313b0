''' <summary>
''' Collection counterpart of cBank that adds nothing to cBaseBanks; its parameterless constructor
''' is marked Obsolete as a warning only, so code calling it still compiles.
''' </summary>
<System.ComponentModel.Description("Check accounts to Bank Link - Collection of cBank objects for tblBank Table")> _
Public Class cBanks
    Inherits cBaseBanks


#Region "New/Dispose"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Public Methods"

#End Region

End Class
