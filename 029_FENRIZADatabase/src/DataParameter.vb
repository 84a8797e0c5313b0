Option Strict On

Imports System.Data

''' <summary>
''' Adds typed input parameters to a command: each call creates one parameter through the command
''' (so it is of the command's provider) and appends it to the command's Parameters.
''' A DataCommand hands out one DataParameter bound to its command (DataCommand.NewParameter).
''' </summary>
Public Class DataParameter

    Private ReadOnly m_command As IDbCommand

    ''' <param name="command">The command the parameters are added to.</param>
    Public Sub New(ByVal command As IDbCommand)
        If command Is Nothing Then Throw New ArgumentNullException("command")
        m_command = command
    End Sub

    ''' <summary>A string parameter; Nothing is sent as a database NULL.</summary>
    Public Sub StringParameter(ByVal parameterName As String, ByVal parameter As String)
        AddInput(parameterName, DbType.String, If(parameter Is Nothing, CObj(DBNull.Value), parameter))
    End Sub

    ''' <summary>An Int32 parameter.</summary>
    Public Sub Int32Parameter(ByVal parameterName As String, ByVal parameter As Integer)
        AddInput(parameterName, DbType.Int32, parameter)
    End Sub

    ''' <summary>A date and time parameter, sent with its time of day.</summary>
    Public Sub DateTimeParameter(ByVal parameterName As String, ByVal parameter As DateTime)
        AddInput(parameterName, DbType.DateTime, parameter)
    End Sub

    ''' <summary>A Boolean (bit) parameter.</summary>
    Public Sub BoolParameter(ByVal parameterName As String, ByVal parameter As Boolean)
        AddInput(parameterName, DbType.Boolean, parameter)
    End Sub

    Private Sub AddInput(ByVal parameterName As String, ByVal type As DbType, ByVal value As Object)
        If String.IsNullOrEmpty(parameterName) Then Throw New ArgumentException("A parameter needs a name.", "parameterName")
        Try
            Dim p As IDbDataParameter = m_command.CreateParameter()
            p.ParameterName = parameterName
            p.DbType = type
            p.Direction = ParameterDirection.Input
            p.Value = value
            m_command.Parameters.Add(p)
        Catch ex As Exception
            Throw New DataException("DataCommand.NewParameter: unable to create parameter " & parameterName & ": " & ex.Message, ex)
        End Try
    End Sub

End Class
