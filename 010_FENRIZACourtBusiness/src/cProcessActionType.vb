Imports FENRIZA.SharedRemoting

'''<summary>Stores types of Process Actions and information about them.</summary>
'''<remarks>Individual Row Class for the tblProcessActionType Table</remarks>
<System.ComponentModel.Description("Stores types of Process Actions and information about them. - Individual Row Class for the tblProcessActionType Table")>
Public Class cProcessActionType
    Inherits cBaseProcessActionType

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True flag makes any call to this constructor a compile error. It would pass Nothing for
    ''' the database and globals.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

End Class
