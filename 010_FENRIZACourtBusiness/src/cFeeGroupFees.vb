' Collection and row classes for the links between fee groups and fees, adding only constructors
' over their base classes. The parameterless constructors are marked obsolete with the error flag
' set, so callers must pass the database and global objects.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Links multiple fees to a fee group. - Collection of cFeeGroupFee objects for tblFeeGroupFee Table")> _
Public Class cFeeGroupFees
    Inherits cBaseFeeGroupFees

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

End Class

#Region "cFeeGroupFee - row"
<System.ComponentModel.Description("Links multiple fees to a fee group. - Individual Row Class for the tblFeeGroupFee Table")> _
Public Class cFeeGroupFee
    Inherits cBaseFeeGroupFee

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        ' Marks the row as having no child table. Because of the error flag on the attribute, code
        ' that calls this constructor does not compile.
        Me._HasChildTable = False
    End Sub
End Class

#End Region
