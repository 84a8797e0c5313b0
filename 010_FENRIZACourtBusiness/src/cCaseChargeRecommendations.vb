' Collection of case-charge recommendations. It can return the active recommendation, creating and
' saving a new active one when none exists, and it can expose its items as IMultiSelectChildren.
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' (tblCaseChargeRecommendation table has no MS_Description Extended Property) - Collection of cCaseChargeRecommendation objects for tblCaseChargeRecommendation Table
''' </summary>
<System.ComponentModel.Description("(tblCaseChargeRecommendation table has no MS_Description Extended Property) - Collection of cCaseChargeRecommendation objects for tblCaseChargeRecommendation Table")>
Public Class cCaseChargeRecommendations
    Inherits cBaseCaseChargeRecommendations

#Region "New"


    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub


#End Region

#Region "Functions"

    Public Function GetCurrentRecommendation() As cCaseChargeRecommendation
        ' Returns the first Active item in enumeration order; any later active items are ignored.
        For Each recommendation As cCaseChargeRecommendation In Me
            If recommendation.Active Then Return recommendation
        Next
        ' Reached only when no item is active, which includes an empty collection. The new row is
        ' saved at once, so this getter writes to the database.
        Dim newRecc As cCaseChargeRecommendation = CreateNew()
        With newRecc
            ' Without a parent case charge, CaseChargeID keeps whatever value CreateNew gave it.
            If ParentCaseCharge IsNot Nothing Then .CaseChargeID = ParentCaseCharge.ID
            .Active = True
            .Save()
        End With
        Return newRecc
    End Function

    Public Function ToIMultiSelectChildrenList() As List(Of IMultiSelectChildren)
        ' Each item is added as an IMultiSelectChildren in collection order, so an empty
        ' collection gives an empty list.
        ToIMultiSelectChildrenList = New List(Of IMultiSelectChildren)
        For Each item As cCaseChargeRecommendation In Me
            ToIMultiSelectChildrenList.Add(item)
        Next
    End Function

#End Region


End Class
