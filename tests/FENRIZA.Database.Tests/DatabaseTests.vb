Imports System.Data.SqlClient
Imports FENRIZA.Database

Public Class DatabaseTests

    Public Class CaseRow
        Public Property CaseID As Integer
        Public Property CaseNumber As String
        Public Property Filed As Date
    End Class

    ''' <summary>
    ''' Two rows, and the second has a DBNull case number, which the mapping tests expect to come
    ''' out as Nothing and which DataReader.ReadString is expected to replace with its default.
    ''' </summary>
    Private Shared Function CaseTable() As DataTable
        Dim t As New DataTable("tblCase")
        t.Columns.Add("CaseID", GetType(Integer))
        t.Columns.Add("CaseNumber", GetType(String))
        t.Columns.Add("Filed", GetType(Date))
        t.Rows.Add(1, "2020-CF-1", New Date(2020, 1, 2))
        t.Rows.Add(2, DBNull.Value, New Date(2021, 3, 4))
        Return t
    End Function

    <Fact>
    Public Sub DataParameter_AddsTypedInputParameters()
        Using cmd As New SqlCommand()
            Dim p As New DataParameter(cmd)
            p.Int32Parameter("@CaseID", 12)
            ' A Nothing string is expected to be stored on the command as DBNull.Value, not left
            ' as a null reference.
            p.StringParameter("@CaseNumber", Nothing)
            p.DateTimeParameter("@SentDate", New Date(2024, 5, 6, 14, 30, 0))
            p.BoolParameter("@Assessed", True)
            Assert.Equal(4, cmd.Parameters.Count)
            Assert.Equal(DbType.Int32, cmd.Parameters("@CaseID").DbType)
            Assert.Equal(12, cmd.Parameters("@CaseID").Value)
            Assert.Same(DBNull.Value, cmd.Parameters("@CaseNumber").Value)
            Assert.Equal(New Date(2024, 5, 6, 14, 30, 0), cmd.Parameters("@SentDate").Value)
            Assert.Equal(ParameterDirection.Input, cmd.Parameters("@Assessed").Direction)
        End Using
    End Sub

    <Fact>
    Public Sub DataParameter_NeedsAName()
        Using cmd As New SqlCommand()
            Dim p As New DataParameter(cmd)
            ' An empty parameter name is expected to be refused with ArgumentException.
            Assert.Throws(Of ArgumentException)(Sub() p.Int32Parameter("", 1))
        End Using
    End Sub

    <Fact>
    Public Sub RootDataCommand_SqlServerRejectsOtherConnections()
        Dim conn As New TableConnection(CaseTable())
        ' A command typed as SqlServer is expected to refuse a connection that is not a
        ' SqlConnection, and the last assertion shows the TableConnection was never opened along
        ' the way.
        Assert.Throws(Of ArgumentException)(Function() New DataCommand("RenreTia_CasesToSend", conn, Enums.DatabaseType.SqlServer))
        Assert.Equal(ConnectionState.Closed, conn.State)
    End Sub

    <Fact>
    Public Sub CommandParametersAndScalar_ThroughSqlDataCommand()
        Using cmd As New SQL.DataCommand("SELECT CaseID FROM tblCase WHERE CaseNumber = @CaseNumber", New TableConnection(CaseTable()), CommandType.Text)
            cmd.NewParameter.StringParameter("@CaseNumber", "2020-CF-1")
            Assert.Equal("@CaseNumber", CType(cmd.Parameters(0), IDataParameter).ParameterName)
            ' TableCommand ignores both the text and the WHERE clause: ExecuteScalar returns the
            ' first cell of the first row, CaseID 1, so this checks the call path rather than any
            ' filtering.
            Assert.Equal(1, cmd.ExecuteScalarInt())
            cmd.SetCommandText("RenreTia_CaseFees")
            ' Setting a procedure name as the new text is expected to drop the earlier parameter
            ' and switch the command type to StoredProcedure.
            Assert.Equal(0, cmd.Parameters.Count)
            Assert.Equal(CommandType.StoredProcedure, cmd.CommandType)
            Assert.Throws(Of DataException)(Sub() cmd.SetCommandText(""))
        End Using
    End Sub

    <Fact>
    Public Sub SqlDataCommand_WithoutConnection_IsAStoredProcedureCommandTakingParameters()
        ' With no connection at all, the command still collects parameters and defaults to
        ' StoredProcedure.
        Using cmd As New SQL.DataCommand()
            cmd.NewParameter.Int32Parameter("@CaseID", 12)
            Assert.Null(cmd.Connection)
            Assert.Equal(CommandType.StoredProcedure, cmd.CommandType)
            Assert.Equal(12, CType(cmd.Parameters("@CaseID"), IDataParameter).Value)
        End Using
    End Sub

    ''' <summary>
    ''' Wraps the base class's Connection in a public property so the test can set it and read it
    ''' back.
    ''' </summary>
    Private Class CourtModule
        Inherits SQL.DataModuleCore
        Public Sub New()
            MyBase.New("Data Source=first;Initial Catalog=Court", False)
        End Sub
        Public Property Db As IDbConnection
            Get
                Return Connection
            End Get
            Set(value As IDbConnection)
                Connection = value
            End Set
        End Property
    End Class

    <Fact>
    Public Sub DataModuleCore_ConnectionTakesAProviderConnection()
        Using m As New CourtModule(), conn As New SqlConnection("Data Source=second;Initial Catalog=Archive")
            ' The module keeps the very connection object it was given, and because that
            ' connection was never opened the module reports Closed.
            m.Db = conn
            Assert.Same(conn, m.Db)
            Assert.Equal(ConnectionState.Closed, m.ConnectionState)
        End Using
    End Sub

    <Fact>
    Public Sub GetList_MapsColumnsToProperties()
        Using cmd As New SQL.DataCommand("RenreTia_CaseDockets", New TableConnection(CaseTable()))
            ' TableConnection answers any procedure name with the whole table, so both rows come
            ' back.
            Dim rows As Object() = cmd.GetList(GetType(CaseRow))
            Assert.Equal(2, rows.Length)
            Dim second As CaseRow = DirectCast(rows(1), CaseRow)
            Assert.Equal(2, second.CaseID)
            ' The DBNull case number maps to Nothing on the String property.
            Assert.Null(second.CaseNumber)
        End Using
    End Sub

    <Fact>
    Public Sub ReaderToCoreObjectCollection_BuildsEveryRow()
        Using cmd As New SQL.DataCommand("RenreTia_CaseDockets", New TableConnection(CaseTable()))
            ' The reader from ExecuteReader becomes a typed list with one CaseRow per table row,
            ' in table order.
            Dim list As List(Of CaseRow) = Utilities.ReaderToCoreObjectCollection(Of List(Of CaseRow), CaseRow)(cmd.ExecuteReader())
            Assert.Equal(2, list.Count)
            Assert.Equal("2020-CF-1", list(0).CaseNumber)
            Assert.Equal(New Date(2021, 3, 4), list(1).Filed)
        End Using
    End Sub

    <Fact>
    Public Sub ReaderToCoreObject_TakesFirstRow()
        Using cmd As New SQL.DataCommand("RenreTia_CaseDetails", New TableConnection(CaseTable()))
            ' Only the first row, CaseID 1, is expected back.
            Dim row As CaseRow = Utilities.ReaderToCoreObject(Of CaseRow)(cmd.ExecuteReader())
            Assert.Equal(1, row.CaseID)
        End Using
    End Sub

    <Fact>
    Public Sub DataReader_TypedReadsWithDefaults()
        Using cmd As New SQL.DataCommand("RenreTia_Cases", New TableConnection(CaseTable()))
            Dim reader As DataReader = cmd.ExecuteReader()
            ' Two Reads leave the reader on the second row, where CaseNumber is DBNull, so
            ' ReadString returns the default it is given.
            Assert.True(reader.Read())
            Assert.True(reader.Read())
            Assert.Equal("none", reader.ReadString("CaseNumber", "none"))
            ' ColumnExists checks the result's column names, so an absent name reports False
            ' instead of throwing.
            Assert.True(reader.ColumnExists("Filed"))
            Assert.False(reader.ColumnExists("Missing"))
            reader.Close()
        End Using
    End Sub

End Class
