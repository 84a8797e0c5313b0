''' <summary>
''' Log table for activity performed by external services supporting Benchmark - Individual Row Class for the tblServiceLog Table
''' </summary>
<ComponentModel.Description("Log table for activity performed by external services supporting Benchmark - Individual Row Class for the tblServiceLog Table")> _
Public Class cServiceLog
    Inherits cBaseServiceLog

    ''' <summary>
    ''' Standard constructor for this class.
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Every member comes from cBaseServiceLog; this constructor only hands the database and
        ' cGlobal to the base.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The Obsolete attribute turns any direct call into a compile warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
