Option Strict On

Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' The command that DataModuleCore.NewCommand / NewSqlCommand return: a SQL.DataCommand made for one
''' kind of database server, checked against the connection it is given.
''' </summary>
Public Class DataCommand
    Inherits SQL.DataCommand

    Private ReadOnly m_databaseType As Enums.DatabaseType

    ''' <summary>A stored-procedure command on the connection, with no transaction.</summary>
    Public Sub New(ByVal procedureName As String, ByVal connection As IDbConnection, ByVal databaseType As Enums.DatabaseType)
        Me.New(procedureName, connection, Nothing, CommandType.StoredProcedure, databaseType)
    End Sub

    ''' <summary>A command of the given type on the connection, inside the transaction (which may be Nothing).</summary>
    Public Sub New(ByVal commandText As String, ByVal connection As IDbConnection, ByVal transaction As IDbTransaction, ByVal type As CommandType, ByVal databaseType As Enums.DatabaseType)
        MyBase.New(commandText, CheckConnection(connection, databaseType), transaction, type)
        m_databaseType = databaseType
    End Sub

    ''' <summary>The kind of server this command was made for.</summary>
    Public ReadOnly Property DatabaseType As Enums.DatabaseType
        Get
            Return m_databaseType
        End Get
    End Property

    Private Shared Function CheckConnection(ByVal connection As IDbConnection, ByVal databaseType As Enums.DatabaseType) As IDbConnection
        If connection Is Nothing Then Throw New ArgumentNullException("connection")
        Select Case databaseType
            Case Enums.DatabaseType.SqlServer
                If Not TypeOf connection Is SqlConnection Then
                    Throw New ArgumentException("A SqlServer command needs a SqlConnection, not " & connection.GetType().Name & ".", "connection")
                End If
            Case Else
                Throw New ArgumentOutOfRangeException("databaseType", databaseType, "Unknown database type.")
        End Select
        Return connection
    End Function

End Class
