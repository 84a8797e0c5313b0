Imports System.ComponentModel

<Description("Actions that have performed on payment plans. - Collection of cPaymentPlanActionTaken objects for tblPaymentPlanActionTaken Table")> _
Public Class cPaymentPlanActionTakens
    Inherits cBasePaymentPlanActionTakens

#Region "Methods"
    ''' <summary>
    ''' Returns the latest action taken, by ActionDate, for the given plan action whose UndoDate
    ''' equals Nothing. Returns Nothing when none is found.
    ''' </summary>
    Public Function FindActionToUndo(ppaction As cPaymentPlanAction) As cPaymentPlanActionTaken
        ' This sorts the collection in place, so later enumeration by other callers sees the
        ' descending ActionDate order.
        Me.Sort("ActionDate DESC")
        For Each oact As cPaymentPlanActionTaken In Me
            If oact.PaymentPlanActionID = ppaction.PaymentPlanActionID AndAlso oact.UndoDate = Nothing Then
                Return oact
            End If
        Next
        Return Nothing
    End Function
#End Region

#Region " Constructors "
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New
    End Sub
#End Region
End Class
''' <summary>
''' One action taken on a payment plan. Build it with the database and global objects.
''' </summary>
<Description("Actions that have performed on payment plans. - Individual Row Class for the tblPaymentPlanActionTaken Table")> _
Public Class cPaymentPlanActionTaken
    Inherits cBasePaymentPlanActionTaken

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New
    End Sub
#End Region

End Class
