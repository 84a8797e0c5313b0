' Two background workers each run one SQL Server stored procedure off the calling thread. One
' updates a drawdown transaction from a case fee, case, fee, fee type and user ID. The other voids
' a transaction from only the case fee and user ID. Each constructor stores its values and wires
' DoWork to the database call and RunWorkerCompleted to a handler that re-raises completion with
' the worker's GUID. GUID should be set before the run finishes, because it is read at that
' moment.
Imports FENRIZA.Home.Business
Imports FENRIZA.Utils
Public Class DrawDownTransactionworker
    Inherits ComponentModel.BackgroundWorker
    Implements IPTGBackGroundWorker
    ''' <summary>
    ''' Each instance holds its own copy of the procedure name, so it can be changed per worker
    ''' before the run starts.
    ''' </summary>
    Private StoredProcedure As String = "win_UpdateDrawDownTransaction_2_7"
    Private Property CurrentUserID As Integer = 0
    Private Property ConnectionString As String = String.Empty
    Private Property FeeID As Integer = 0
    Private Property FeeType As Integer = 0
    Private Property CaseID As Integer = 0
    Private Property CaseFeeID As Integer = 0

    Public Property Globals() As cGlobal Implements IPTGBackGroundWorker.Globals
    Public Property GUID As Guid Implements IPTGBackGroundWorker.GUID
    Public Event WorkIsCompleted As IPTGBackGroundWorker.WorkIsCompletedEventHandler Implements IPTGBackGroundWorker.WorkIsCompleted
    'Constructors
    Public Sub New(ByVal cfid As Integer, ByVal cid As Integer, ByVal fID As Integer, ByVal ft As Integer, ByVal userid As Integer, ByVal connstring As String)
        ' The argument order (cfid, cid, fID, ft, userid) differs from the property order. The
        ' properties are private, so these values are fixed for the life of the worker.
        CurrentUserID = userid
        FeeID = fID
        FeeType = ft
        CaseID = cid
        CaseFeeID = cfid
        ConnectionString = connstring
        ' RunWorkerAsync then runs UpdateTransaction on a thread-pool thread. The completion
        ' handler is raised afterward.
        AddHandler DoWork, AddressOf UpdateTransaction
        AddHandler RunWorkerCompleted, AddressOf HandleWorkCompleted
    End Sub
    Private Sub UpdateTransaction(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' There is no Try/Catch here. A failure in Open or ExecuteNonQuery leaves DoWork, and
        ' BackgroundWorker hands it to listeners as e.Error instead of letting it crash the
        ' caller.
        Using conn As New SqlClient.SqlConnection(ConnectionString)
            conn.Open()
            Using cmd As New SqlClient.SqlCommand(StoredProcedure, conn)
                ' With StoredProcedure, SqlClient binds parameters by name, so the order of the
                ' Add calls below does not matter.
                cmd.CommandType = CommandType.StoredProcedure
                Dim param As SqlClient.SqlParameter
                param = cmd.CreateParameter
                With param
                    .ParameterName = "@CaseFeeID"
                    ' Values go out as SQL int. A property left at its default is sent as 0, not
                    ' NULL.
                    .DbType = DbType.Int32
                    .Value = CaseFeeID
                End With
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = "@CaseID"
                    .DbType = DbType.Int32
                    .Value = CaseID
                End With
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = "@FeeID"
                    .DbType = DbType.Int32
                    .Value = FeeID
                End With
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = "@FeeType"
                    .DbType = DbType.Int32
                    .Value = FeeType
                End With
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = "@CurrentUserID"
                    .DbType = DbType.Int32
                    .Value = CurrentUserID
                End With
                cmd.Parameters.Add(param)

                ' The affected-row count is discarded and e.Result stays Nothing, so listeners
                ' learn only whether the call succeeded, threw, or was cancelled.
                cmd.ExecuteNonQuery()
            End Using
            ' The enclosing Using disposes the connection anyway, including when the call throws.
            conn.Close()
        End Using

    End Sub
    ''' <summary>
    ''' Fires after every run, including one that threw. GUID and the completion args are passed
    ''' on, so listeners can check e.Error and e.Cancelled.
    ''' </summary>
    Private Sub HandleWorkCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' When RunWorkerAsync was started from a thread with a synchronization context, such as a
        ' UI thread, this event is raised back on that thread.
        RaiseEvent WorkIsCompleted(GUID, e)
    End Sub

    ''' <summary>
    ''' Overloads hides the base Dispose() for callers using this type. Assigning Nothing to the
    ''' Guid structure resets it to Guid.Empty.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IPTGBackGroundWorker.Dispose
        Globals = Nothing
        GUID = Nothing
        MyBase.Dispose()
    End Sub

End Class
Public Class DrawDownVoidTransactionworker
    Inherits ComponentModel.BackgroundWorker
    Implements IPTGBackGroundWorker
    ''' <summary>
    ''' This worker runs the void procedure; the rest of the class mirrors the update worker.
    ''' </summary>
    Private StoredProcedure As String = "win_VoidDrawDownTransaction_2_7"
    Private Property CurrentUserID As Integer = 0
    Private Property ConnectionString As String = String.Empty
    Private Property FeeID As Integer = 0
    Private Property FeeType As Integer = 0
    Private Property CaseID As Integer = 0
    Private Property CaseFeeID As Integer = 0

    Public Property Globals() As cGlobal Implements IPTGBackGroundWorker.Globals
    Public Property GUID As Guid Implements IPTGBackGroundWorker.GUID
    Public Event WorkIsCompleted As IPTGBackGroundWorker.WorkIsCompletedEventHandler Implements IPTGBackGroundWorker.WorkIsCompleted
    'Constructors
    Public Sub New(ByVal cfid As Integer, ByVal userid As Integer, ByVal connstring As String)
        ' Only the case fee and user are supplied. FeeID, FeeType and CaseID stay 0 and are never
        ' sent to the procedure.
        CurrentUserID = userid
        CaseFeeID = cfid
        ConnectionString = connstring
        AddHandler DoWork, AddressOf UpdateTransaction
        AddHandler RunWorkerCompleted, AddressOf HandleWorkCompleted
    End Sub
    Private Sub UpdateTransaction(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Using conn As New SqlClient.SqlConnection(ConnectionString)
            conn.Open()
            ' Here the procedure receives just two parameters, @CaseFeeID and @CurrentUserID.
            Using cmd As New SqlClient.SqlCommand(StoredProcedure, conn)
                cmd.CommandType = CommandType.StoredProcedure
                Dim param As SqlClient.SqlParameter
                param = cmd.CreateParameter
                With param
                    .ParameterName = "@CaseFeeID"
                    .DbType = DbType.Int32
                    .Value = CaseFeeID
                End With
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = "@CurrentUserID"
                    .DbType = DbType.Int32
                    .Value = CurrentUserID
                End With
                cmd.Parameters.Add(param)

                ' As in the update worker, a failure surfaces through e.Error in the completion
                ' handler.
                cmd.ExecuteNonQuery()
            End Using
            conn.Close()
        End Using

    End Sub
    ''' <summary>
    ''' Raised whether the void succeeded or failed, and carries GUID and the completion args.
    ''' </summary>
    Private Sub HandleWorkCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RaiseEvent WorkIsCompleted(GUID, e)
    End Sub

    Public Overloads Sub Dispose() Implements IPTGBackGroundWorker.Dispose
        Globals = Nothing
        ' This resets the GUID to Guid.Empty, so it must not be read after disposal to identify
        ' the run.
        GUID = Nothing
        MyBase.Dispose()
    End Sub
End Class
