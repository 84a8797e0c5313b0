Imports FENRIZA.SharedRemoting

'''<summary>Stores types of Process Actions and information about them.</summary>
'''<remarks>Collection of cProcessActionType objects for tblProcessActionType Table</remarks>
<System.ComponentModel.Description("Stores types of Process Actions and information about them. - Collection of cProcessActionType objects for tblProcessActionType Table")>
Public Class cProcessActionTypes
    Inherits cBaseProcessActionTypes

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Passing True to Obsolete turns any use into a compile error, so instances must come from the
    ''' database and globals constructor.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub
End Class
