' Row type for a prosecutor final action. Both constructors hand the database and globals to the
' base class. Summary joins the prosecutor code and description, and ToString returns that same
' text.
Imports FENRIZA.SharedRemoting

'''<summary>Describes the final action of the prosecutor.  Which phase, dispositions, etc.</summary>
'''<remarks>Individual Row Class for the tblProsecutorFinalAction Table</remarks>
<System.ComponentModel.Description("Describes the final action of the prosecutor.  Which phase, dispositions, etc. - Individual Row Class for the tblProsecutorFinalAction Table")>
Public Class cProsecutorFinalAction
    Inherits cBaseProsecutorFinalAction

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True argument makes any use of this constructor a compile error, not a warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    '''<summary>Returns: ProsecutorCode + Description</summary>
    Public ReadOnly Property Summary() As String
        Get
            ' For example, ProsecutorCode "D1" and Description "Dismissed" give "D1 - Dismissed".
            Return String.Format("{0} - {1}", Me.ProsecutorCode, Me.Description)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Summary()
    End Function
End Class
