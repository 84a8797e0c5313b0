''' <summary>
''' One status row for a court type process action type, looked up by action type ID and status
''' code.
''' </summary>
<System.ComponentModel.Description("(tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeProcessActionTypeStatus Table")>
Public Class cCourtTypeProcessActionTypeStatus
    Inherits cBaseCourtTypeProcessActionTypeStatus

#Region "Constructors"

    ''' <summary>
    ''' Hands the database handle and global object directly to the base class, as the obsolete
    ''' attribute on the other constructor advises.
    ''' </summary>
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Calls the base constructor with no database or global object, so compiler warnings steer
    ''' callers to the parameterized form.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
    ''' <summary>
    ''' Runs the named stored procedure with the action type ID and status code bound as parameters,
    ''' and returns the base method's integer result unchanged.
    ''' </summary>
    Public Function GetCourtTypeProcessActionTypeStatus(processActionType As Integer, statusCode As String) As Integer
        Return (MyBase.LoadProcedureWithParams(
                                    "win_GetCourtTypeProcessActionTypeStatusByProcessActionTypeAndStatusCode_2_5",
                                    New KeyValuePair(Of String, Object)() {New KeyValuePair(Of String, Object)("@ProcessActionTypeID", processActionType),
                                                                           New KeyValuePair(Of String, Object)("@StatusCode", statusCode)}))
    End Function


End Class
