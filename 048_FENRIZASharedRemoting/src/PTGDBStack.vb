Option Explicit On


Imports System.Data

''' <summary>
''' All pushes share one transaction and one connection. Nested pushes only add depth. Only the
''' pop that empties the stack commits or rolls back, then closes the connection.
''' </summary>
Public Class PTGDBStack
    Inherits Stack
    Implements IDisposable
#Region " Class Level Variables (or CLVs) "
    Protected _Transaction As IDbTransaction
    Protected _Rollback As Boolean = False
    Protected _TotalSpan As TimeSpan
    Protected _Connection As IDbConnection = Nothing
#End Region
#Region " Properties "
    Public Property Connection() As IDbConnection
        Get
            Return _Connection
        End Get
        Set(ByVal Value As IDbConnection)
            _Connection = Value
        End Set
    End Property
    Public Property Rollback() As Boolean
        Get
            Return _Rollback
        End Get
        Set(ByVal Value As Boolean)
            _Rollback = Value
        End Set
    End Property

    Public Property Transaction() As IDbTransaction
        Get
            Return _Transaction
        End Get
        Set(ByVal Value As IDbTransaction)
            _Transaction = Value
        End Set
    End Property

#End Region
#Region " Public Functions "

    Public Function PeekTrans() As PTGDBStackItem
        ' ASSERT: FENRIZAStackItems should be the only items on the stack
        Return CType(Peek(), PTGDBStackItem)
    End Function

    ''' <summary>
    ''' The new item stamps PushTime with the local time when it is constructed.
    ''' </summary>
    Public Sub PushTrans(ByVal sClassName As String)
        Dim newTrans As New PTGDBStackItem
        newTrans.CurrentActiveClassName = sClassName
        MyBase.Push(newTrans)
    End Sub

    ''' <summary>
    ''' On an empty stack nothing is popped and poppedItem stays Nothing, but the final-close
    ''' block below still runs.
    ''' </summary>
    Public Function PopTrans() As PTGDBStackItem
        ' ASSERT: FENRIZAStackItems should be the only items on the stack
        Dim poppedItem As PTGDBStackItem = Nothing
        ' there must be at least one item on the stack
        If Count > 0 Then

            ' pop the top item off the stack
            poppedItem = CType(Pop(), PTGDBStackItem)

        End If
        ' Inner pops leave the transaction open; only the outermost pop ends it.
        If Count = 0 Then
            Try
                If Not (_Transaction Is Nothing) Then
                    ' PopTime also defaults to construction time. Unless a caller set it, the span
                    ' is close to zero.
                    If poppedItem IsNot Nothing Then _TotalSpan = poppedItem.PopTime - poppedItem.PushTime
                    Try

                        ' A pending rollback wins over commit. The rollback itself only runs if
                        ' the connection is still open.
                        If Rollback AndAlso Not (_Transaction Is Nothing) AndAlso (_Transaction.Connection IsNot Nothing) Then
                            ' rollback; undo the SQL statement(s) executed within
                            ' the connection for this transaction
                            If _Transaction.Connection.State = ConnectionState.Open Then
                                _Transaction.Rollback()
                            End If
                            ' The flag resets even when no rollback ran, so the next transaction
                            ' commits by default.
                            Rollback = False
                        ElseIf Not (_Transaction Is Nothing) AndAlso (_Transaction.Connection IsNot Nothing) AndAlso _Transaction.Connection.State = ConnectionState.Open Then
                            ' commit; seal and save the executed SQL statments
                            _Transaction.Commit()
                        ElseIf Not _Transaction Is Nothing Then
                            Dim conx = _Transaction.Connection

                        End If
                    Catch vex As InvalidOperationException
                        ' ignore error; this may occur if the transaction was
                        ' ended by the user or if the connection was closed
                        ' before the transaction
                    End Try
                End If
            Finally
                ' Only InvalidOperationException is caught above. Any other exception still reaches
                ' this cleanup before it propagates.
                If Not _Connection Is Nothing Then
                    _Connection.Close()
                    _Connection.Dispose()
                    _Connection = Nothing
                End If
                ' After this, the next outermost push needs a new Connection and Transaction
                ' assigned.
                If Not (_Transaction Is Nothing) Then
                    _Transaction.Dispose()
                    _Transaction = Nothing
                End If
            End Try
        End If
        Return poppedItem
    End Function

    ''' <summary>
    ''' Sets Rollback so that the pop that empties the stack rolls back. If the stack is already
    ''' empty, nothing is popped and the transaction is left as it is.
    ''' </summary>
    Public Function RollBackNow() As PTGDBStackItem
        Dim poppedItem As PTGDBStackItem = Nothing
        Rollback = True
        Try
            While Count > 0
                poppedItem = PopTrans()
            End While
        Catch vex As Exception
        End Try

        Rollback = False
        ' Returns the last item popped, which is the outermost one, or Nothing if there was
        ' none.
        Return poppedItem
    End Function

#End Region


#Region " IDisposable Support "
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only drops the references. It neither closes the connection nor ends the transaction, so
    ''' the stack should be popped to empty first.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' release managed resources if needed
            _Transaction = Nothing
            _TotalSpan = New TimeSpan
            _Connection = Nothing
        End If
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region



End Class
'
' a single transaction item simply marks when this specific 
' transaction was started and when it was stopped
'
' ***NOTE:        Currently the transaction class does not track
'                 more than one concurrent update or insert; i.e.,
'                 you cannot start two transaction within the same
'                 stack and have one work and one rollback; in order
'                 to do so, each transactoin start is managed by the class
'                 itself (not external classes, like the Entity objects;
'                 do not use that transaction option.
'
Public Class PTGDBStackItem
    ' *** NOTE ***
    ' This class is currently only used to hold which class initiates
    ' the DB stack so no other class in the stack can mess with the data
    Private _ClassName As String
    Public Property CurrentActiveClassName() As String
        Get
            Return _ClassName
        End Get
        Set(ByVal Value As String)
            _ClassName = Value
        End Set
    End Property

    ''' <summary>
    ''' The stamp is local time, set when the item is constructed.
    ''' </summary>
    Private _PushTime As DateTime = Now
    Public ReadOnly Property PushTime() As DateTime
        Get
            Return _PushTime
        End Get
    End Property

    Private _PopTime As DateTime = Now
    Public Property PopTime() As DateTime
        Get
            Return _PopTime
        End Get
        Set(ByVal Value As DateTime)
            _PopTime = Value
        End Set
    End Property

End Class
