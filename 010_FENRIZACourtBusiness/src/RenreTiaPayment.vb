Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection class for tblRenreTiaPayment rows, payments for sales of renretia
''' properties.
''' </summary>
<System.ComponentModel.Description("Payment Information for sales of RenreTia properties - Collection of cRenreTiaPayment objects for tblRenreTiaPayment Table")> _
Public Class cRenreTiaPayments
    Inherits cBaseRenreTiaPayments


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
''' Row class for tblRenreTiaPayment, a payment for the sale of one renretia property.
''' </summary>
<System.ComponentModel.Description("Payment Information for sales of RenreTia properties - Individual Row Class for the tblRenreTiaPayment Table")> _
Public Class cRenreTiaPayment
    Inherits cBaseRenreTiaPayment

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
