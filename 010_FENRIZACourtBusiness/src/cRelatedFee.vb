' Row type linking a fee or payment type to a further fee. Both constructors forward the database
' and globals to the base class, and the parameterless one passes Nothing for each.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used. - Individual Row Class for the tblRelatedFee Table")>
Public Class cRelatedFee
    Inherits cBaseRelatedFee
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Stored as Short; a child fee's calculation is one of these three values, with 0 as the
    ''' default.
    ''' </summary>
    Enum ChildFeeCalculationMethod As Short
        DefaultCalculation = 0
        NoCalculation = 1
        DisburseFromParent = 2
    End Enum
End Class
