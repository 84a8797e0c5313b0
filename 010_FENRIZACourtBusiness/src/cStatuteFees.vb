Imports FENRIZA.SharedRemoting

'''<summary>Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered.</summary>
'''<remarks>Collection of cStatuteFee objects for tblStatuteFee Table</remarks>
<System.ComponentModel.Description("Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered. - Collection of cStatuteFee objects for tblStatuteFee Table")>
Public Class cStatuteFees
    Inherits cBaseStatuteFees

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Linear scan of the loaded rows. It returns the first row with this FeeID, or Nothing, so
    ''' later rows for the same fee are never returned.
    ''' </summary>
    Public Function GetStatuteFeeByFeeID(ByVal pFeeID As Integer) As cStatuteFee
        For Each smt As cStatuteFee In Me
            If smt.FeeID = pFeeID Then
                Return smt
            End If
        Next
        Return Nothing
    End Function
End Class
