Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection class for tblRenreTiaDetail rows, summarising activity by date of sale.
''' </summary>
<System.ComponentModel.Description("Summary of Date of Sale Activity - Collection of cRenreTiaDetail objects for tblRenreTiaDetail Table")> _
Public Class cRenreTiaDetails
    Inherits cBaseRenreTiaDetails


#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The Obsolete attribute has only a message, so a direct call compiles with a warning, not
    ''' an error.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


''' <summary>
''' Row class for tblRenreTiaDetail, summarising activity for a date of sale.
''' </summary>
<System.ComponentModel.Description("Summary of Date of Sale Activity - Individual Row Class for the tblRenreTiaDetail Table")> _
Public Class cRenreTiaDetail
    Inherits cBaseRenreTiaDetail

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
