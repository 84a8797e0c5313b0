' Declares the collection and row classes for the case reopen charge table; the collection only
' forwards its constructors, and the row adds a single in-memory flag.
Imports System.ComponentModel

<Description("(tblCaseReopenCaseCharge table has no MS_Description Extended Property) - Collection of cCaseReopenCaseCharge objects for tblCaseReopenCaseCharge Table")> _
Public Class cCaseReopenCaseCharges
    Inherits cBaseCaseReopenCaseCharges

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.new
    End Sub

End Class


<Description("(tblCaseReopenCaseCharge table has no MS_Description Extended Property) - Individual Row Class for the tblCaseReopenCaseCharge Table")> _
Public Class cCaseReopenCaseCharge
    Inherits cBaseCaseReopenCaseCharge

#Region "Properties"
    ''' <summary>
    ''' A plain field of this class that starts False for each new instance; nothing shown here
    ''' loads it or writes it back.
    ''' </summary>
    Private _isNeeded As Boolean = False
    Public Property IsNeeded As Boolean
        Get
            Return Me._isNeeded
        End Get
        Set(ByVal value As Boolean)
            Me._isNeeded = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
End Class
