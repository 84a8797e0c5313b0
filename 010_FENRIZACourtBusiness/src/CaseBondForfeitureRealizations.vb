Imports System.Collections.Generic



''' <summary> Holds information about bond forfeiture realizations. - Collection of cCaseBondForfeitureRealization objects for tblCaseBondForfeitureRealization Table </summary>
<System.ComponentModel.Description("Holds information about bond forfeiture realizations. - Collection of cCaseBondForfeitureRealization objects for tblCaseBondForfeitureRealization Table")> _
Public Class cCaseBondForfeitureRealizations
    Inherits cBaseCasebondForfeitureRealizations

    ''' <summary> creates a new class object cCaseBondForfeitureRealizations</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Works backwards from the highest Sequence, taking realizations until their amounts add
    ''' up to amounttosetaside. A processed row that is fully covered is zeroed and gets its
    ''' TransactionID negated. The row where the total is reached keeps the rest as
    ''' ScheduledAmount and is reposted. With an amount of zero or less the loop exits at once,
    ''' and only Save runs.
    ''' </summary>
    Public Sub AdjustRealizationsForMotionToSetAside(ByVal amounttosetaside As Decimal)

        'need to get all the realizations that have been processed(have a transaction id associated with them)
        'and mark them as reversed (meaning their transaction id set to -1 * transactionID)
        'mark the scheduled amount on those realizations to zero and the actual amount to zero
        'need to make new realizations for any that have been reversed plus one for the balance ( say we set aside 200 but I have a realization for 300, 
        'we need to create a new realization for 100 and mark the 300 as paid .. in the case of reduced amount the 300 realization would be reversed and a new
        'realization at 200 created...

        Sort("Sequence ASC")

        Dim lBondRealization As cCaseBondForfeitureRealization = Nothing
        Dim lcurrentamount As Decimal = 0
        Dim lrealtodaysdate As DateTime = _DB.GetCurrentDateTime
        Dim lamountleftover As Decimal = 0
        Dim lnewbondrealizationlist As New List(Of cCaseBondForfeitureRealization)
        Dim lreversedrealizations As New List(Of Integer)
        For I As Integer = Me.Count - 1 To 0 Step -1

            'this represents amounts left on realizations unpaid, the new amount set aside, is represented by  AmountToSetAside
            'so take realizations iterateing backwards from most recent untill the Amount to setaside is reached

            If lcurrentamount >= amounttosetaside Then
                Exit For
            End If

            lBondRealization = Me.Items(I)

            If lBondRealization.TransactionID > 0 Then  'since it has been processed I will want to reverse the transaction as well and adjust realizations

                ' For processed rows the posted ActualAmount, not ScheduledAmount, counts
                ' toward the total.
                If lBondRealization.ActualAmount + lcurrentamount <= amounttosetaside Then 'This realization is for an amount less than the new amount set aside, so I need to effectively reverse this

                    ' The positive ID is captured here, before the row's TransactionID is
                    ' negated or zeroed below, so the later loop can still load the posted
                    ' transaction.
                    lreversedrealizations.Add(lBondRealization.TransactionID)

                    lcurrentamount = lcurrentamount + lBondRealization.ActualAmount

                    lBondRealization.ActualAmount = 0
                    lBondRealization.ActualDate = Nothing
                    lBondRealization.ScheduledAmount = 0  'no more can be deducted 
                    ' A negative TransactionID marks the row as reversed.
                    ' AdjustRealizationsForUNDOMotionToSetAside looks for it, and the
                    ' TransactionID > 0 test above skips it on later runs.
                    lBondRealization.TransactionID = -1 * lBondRealization.TransactionID

                Else
                    'I have a 300 realization, but only have 200 new amount set aside,
                    'so I will reduce the realization by the remaining amount and leave it as not processed

                    lreversedrealizations.Add(lBondRealization.TransactionID)

                    ' Example: setting aside 200 with nothing taken yet, against a processed
                    ' row scheduled and paid at 300. The leftover is 200 and ScheduledAmount
                    ' goes from 300 to 100. lcurrentamount reaches 200, so the loop ends on
                    ' the next pass.
                    lamountleftover = amounttosetaside - lcurrentamount
                    lcurrentamount = lcurrentamount + lamountleftover

                    'reduce the original realization and leave it as not processed.

                    With lBondRealization
                        .ScheduledAmount = .ScheduledAmount - lamountleftover
                        ' Zeroing TransactionID returns the row to unprocessed, so
                        ' ProcessForfeitureRealization below posts the reduced amount.
                        .TransactionID = 0
                        .ActualAmount = 0
                        .ActualDate = Nothing
                    End With
                    lnewbondrealizationlist.Add(lBondRealization)

                End If
            Else

                ' Rows with a TransactionID of zero or below land here. Rows reversed earlier
                ' by this method carry ScheduledAmount 0 and add nothing.
                If lcurrentamount + lBondRealization.ScheduledAmount <= amounttosetaside Then

                    lcurrentamount = lcurrentamount + lBondRealization.ScheduledAmount
                    lBondRealization.ScheduledAmount = 0

                Else

                    lamountleftover = amounttosetaside - lcurrentamount
                    lcurrentamount = lcurrentamount + lamountleftover
                    'reduce the original realization and leave it as not processed.

                    With lBondRealization
                        .ScheduledAmount = .ScheduledAmount - lamountleftover

                    End With


                End If

            End If

        Next


        ' Reversals run after the loop and before reposting, so old postings are undone before
        ' the reduced amounts are posted. All of them are dated with the single database time
        ' read at the start.
        For Each lid As Integer In lreversedrealizations

            Dim laccount As New cTransaction(_DB_, GlobalClass)
            laccount.Load(lid)
            laccount.ReverseTransaction(lrealtodaysdate, _DB.CurrentUser.PartyID, False)
            laccount.Dispose()
            laccount = Nothing

        Next

        ' Only a processed row that was partly reduced is reposted. Fully covered rows stay at
        ' zero.
        For Each lbondbond As cCaseBondForfeitureRealization In lnewbondrealizationlist
            ParentCaseBond.ProcessForfeitureRealization(lbondbond)
        Next

        ' One Save at the end persists every row changed above.
        Me.Save()

    End Sub


    ''' <summary>
    ''' Restores every row's ScheduledAmount to its RealizationAmount and reposts rows whose
    ''' posting no longer matches. amounttosetaside is only checked for zero, and a zero amount
    ''' returns before Sort and Save.
    ''' </summary>
    Public Sub AdjustRealizationsForUNDOMotionToSetAside(ByVal amounttosetaside As Decimal)

        If amounttosetaside = 0 Then
            Exit Sub
        End If

        Sort("Sequence ASC")

        Dim lBondRealization As cCaseBondForfeitureRealization = Nothing
        Dim lcurrentamount As Decimal = 0
        Dim lrealtodaysdate As DateTime = _DB.GetCurrentDateTime
        Dim lamountleftover As Decimal = 0
        Dim lnewbondrealizationlist As New List(Of cCaseBondForfeitureRealization)
        Dim lreversedrealizations As New List(Of Integer)

        For I As Integer = 0 To Me.Count - 1

            lBondRealization = Me.Items(I)

            If lBondRealization.TransactionID > 0 Then  'since it has been processed I will want to reverse the transaction as well and adjust realizations 


                ' A processed row whose ScheduledAmount still equals RealizationAmount keeps
                ' its transaction. Only a reduced row is reversed and reposted.
                If lBondRealization.ScheduledAmount <> lBondRealization.RealizationAmount Then

                    lreversedrealizations.Add(lBondRealization.TransactionID)

                    lBondRealization.ActualAmount = 0
                    lBondRealization.ScheduledAmount = lBondRealization.RealizationAmount
                    lBondRealization.ActualDate = Nothing
                    lBondRealization.TransactionID = 0

                    lnewbondrealizationlist.Add(lBondRealization)

                End If

            ElseIf lBondRealization.TransactionID < 0 Then

                ' A negative TransactionID was already reversed by the set-aside, so it is not
                ' added to the reversal list. The row is only reset and reposted.
                lBondRealization.TransactionID = 0
                lBondRealization.ActualAmount = 0
                lBondRealization.ActualDate = Nothing
                lBondRealization.ScheduledAmount = lBondRealization.RealizationAmount

                lnewbondrealizationlist.Add(lBondRealization)

            Else

                lBondRealization.ScheduledAmount = lBondRealization.RealizationAmount

            End If

        Next

        ' Reversing before reposting keeps the same order as the set-aside.
        For Each lid As Integer In lreversedrealizations

            Dim laccount As New cTransaction(_DB_, GlobalClass)
            laccount.Load(lid)
            laccount.ReverseTransaction(lrealtodaysdate, _DB.CurrentUser.PartyID, False)
            laccount.Dispose()
            laccount = Nothing

        Next

        For Each lbondbond As cCaseBondForfeitureRealization In lnewbondrealizationlist
            ParentCaseBond.ProcessForfeitureRealization(lbondbond)
        Next

        Me.Save()

    End Sub


End Class

''' <summary> Holds information about bond forfeiture realizations. - Individual Row Class for the tblCaseBondForfeitureRealization Table </summary>
<System.ComponentModel.Description("Holds information about bond forfeiture realizations. - Individual Row Class for the tblCaseBondForfeitureRealization Table")> _
Public Class cCaseBondForfeitureRealization
    Inherits cBaseCasebondForfeitureRealization

    ''' <summary> creates a new class object cCaseBondForfeitureRealization</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Reverses the transaction this row points to, as the current user. It changes neither
    ''' TransactionID nor the amounts on this row.
    ''' </summary>
    Public Sub ReverseTransaction(ByVal pdate As DateTime)

        Dim laccount As New cTransaction(_DB_, GlobalClass)
        laccount.Load(Me.TransactionID)
        laccount.ReverseTransaction(pdate, GlobalClass.Database.CurrentUser.PartyID, False)
        laccount.Dispose()
        laccount = Nothing


    End Sub

End Class
