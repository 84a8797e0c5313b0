' Row type for one user preference. Both constructors set _HasChildTable to False.
' CashierLocationMachineName applies only to "DefaultCashierLocation" rows: it returns the text
' before the first "|" in ElementData.
Imports FENRIZA.SharedRemoting

'''<summary>User Preferences (Mostly Screen Positions)</summary>
'''<remarks>Individual Row Class for the tblUserPreference Table</remarks>
<System.ComponentModel.Description("User Preferences (Mostly Screen Positions) - Individual Row Class for the tblUserPreference Table")>
Public Class cUserPreference
    Inherits cBaseUserPreference

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _HasChildTable = False
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
        _HasChildTable = False
    End Sub
    Public ReadOnly Property CashierLocationMachineName As String
        Get
            ' The name match ignores case. Other rows, or rows with no ElementData, give an empty
            ' string.
            If String.Compare(Me.ElementName, "DefaultCashierLocation", True) = 0 AndAlso Me.ElementData IsNot Nothing Then
                Dim arr() As String = Me.ElementData.Split("|"c)
                If arr IsNot Nothing AndAlso arr.Length > 0 Then
                    ' Split always returns at least one element, so for "PC01|3" this returns
                    ' "PC01".
                    Return arr(0)
                End If
            End If
            Return String.Empty
        End Get
    End Property
End Class
