''' <summary>
''' Log table for activity performed by external services supporting Benchmark - Collection of cServiceLog objects for tblServiceLog Table
''' </summary>
<ComponentModel.Description("Log table for activity performed by external services supporting Benchmark - Collection of cServiceLog objects for tblServiceLog Table")> _
Public Class cServiceLogs
    Inherits cBaseServiceLogs

    ''' <summary>
    ''' Standard constructor for this class
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Every member comes from cBaseServiceLogs; this constructor only passes the database and
        ' cGlobal to the base collection.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The Obsolete attribute makes each direct use of this constructor raise a compile warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
