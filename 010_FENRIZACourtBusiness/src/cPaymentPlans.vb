' Wraps the base classes for the payment plan table. The collection adds two things: a sum of the
' outstanding amount across its plans, and a shared check for whether a plan exists.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion


<Description("(tblPaymentPlan table has no MS_Description Extended Property) - Collection of cPaymentPlan objects for tblPaymentPlan Table")> _
Public Class cPaymentPlans
    Inherits cBasePaymentPlans

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Public ReadOnly Property TotalOutstandingOnAllPlans As Decimal
        Get
            Dim amountOutstanding As Decimal = 0
            ' The total covers only the plans already loaded into this collection. An empty
            ' collection gives 0.
            For Each paymentPlan As cPaymentPlan In Me
                amountOutstanding += paymentPlan.AmountOutstanding
            Next
            Return amountOutstanding
        End Get
    End Property

    Public Shared Function PaymentPlanExists(ByVal paymentPlanId As Int32) As Int32
        ' The method is Shared, so it uses the shared database of the data layer rather than an
        ' instance connection. The stored procedure's scalar result is converted to an Int32 by
        ' CIntFromObj.
        Return CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_PaymentPlanExists_2_4", "@PaymentPlanID", paymentPlanId))
    End Function
End Class
