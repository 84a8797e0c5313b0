Imports System.ComponentModel

<Description("(tblCaseRedemption table has no MS_Description Extended Property) - Collection of cCaseRedemption objects for tblCaseRedemption Table")> _
Public Class cCaseRedemptions
    Inherits cBaseCaseRedemptions


    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gives priorities 1 to n and saves the whole collection. An empty collection returns without
    ''' saving.
    ''' </summary>
    Public Sub SetPriorityForItems()


        If Me.Count = 0 Then Return

        'Redemptions for same case and same plaintiff can be sorted by 
        'the earliest lien's "Instrument Number" field (lower numbers first). 
        '(Remember this is a character not a numeric field). 

        Dim sorted = From r As cCaseRedemption In Me Order By If(r.GetEarliestLienCaseRecording Is Nothing OrElse String.IsNullOrEmpty(r.GetEarliestLienCaseRecording.InstrumentNumber), 2147483647L, r.GetEarliestLienCaseRecording.NumericInstrumentNumber)
        ' Redemptions with no lien or no instrument number sort at Int32.MaxValue, after lower
        ' numbers. The sort is stable, so ties keep their collection order.
        Dim redList = sorted.ToList

        For i As Integer = 0 To redList.Count - 1
            Dim item As cCaseRedemption = redList(i)
            item.Priority = i + 1
        Next

        Me.Save()


    End Sub


End Class
