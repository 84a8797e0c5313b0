' Treats a query definition as an export type that reads, inserts and updates rows of an export
' table keyed by case. The shared factory builds each instance from a cQuery and copies QueryKey
' into TableName. The data methods then build SQL against that table name, with the row key column
' named TableName plus "ID". Database and global context fall back to the shared instances when
' none is held. Whether the type is shown for a court type is decided from the global court-type
' query allocations.
Imports System.Data.Common
Public Class cExportType
    Protected _DB_ As FENRIZA.SharedRemoting.FENRIZADataBase = Nothing
    Protected _GlobalClass As cGlobal = Nothing

    Public Property TableName As String = ""
    Public Property Description As String = ""
    Public Property QueryID As Integer = 0

    Public Property QueryText As String = ""

    ''' <summary>
    ''' Stays Nothing until first read; setting it to Nothing makes the next read load it again.
    ''' </summary>
    Private _fieldDefaults As List(Of cFieldDefault) = Nothing
    Public Property FieldDefaults As List(Of cFieldDefault)
        Get
            If (_fieldDefaults Is Nothing) Then
                ' Loads the field defaults for TableName from the global context once, sorted by
                ' DisplayOrder, and caches the list.
                _fieldDefaults = GlobalClass.FieldDefaults_GetByTablename(TableName).OrderBy(Function(z As cFieldDefault) z.DisplayOrder).ToList
            End If
            Return _fieldDefaults
        End Get
        Set(ByVal value As List(Of cFieldDefault))
            _fieldDefaults = value
        End Set
    End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' A value is kept only when it is neither Nothing nor the shared instance, so the fields
        ' stay Nothing and the properties below return the shared objects instead.
        If Not (pGlobal Is Nothing = True OrElse pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        If Not (pDB Is DataBaseShared = True OrElse pDB Is Nothing = True) Then _DB_ = pDB
    End Sub

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If Not (_GlobalClass Is Nothing = True) Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

    Public ReadOnly Property _DB As FENRIZA.SharedRemoting.FENRIZADataBase
        Get
            ' Prefers the database passed in, then the database of GlobalClass, and Nothing only
            ' when both are missing.
            If (Not _DB_ Is Nothing) Then Return _DB_ Else If (Not GlobalClass Is Nothing) Then Return GlobalClass.Database Else Return Nothing
        End Get
    End Property

    Public Function GetExportDataTableForCaseID(ByVal caseId As Integer) As DataTable
        Dim dataTable As DataTable = Nothing

        Using command As DbCommand = _DB.GetCommand()
            command.Connection = _DB.GetConnection()
            ' QueryText is run as given with a single CaseID parameter.
            command.CommandText = QueryText
            command.CommandType = CommandType.Text

            Dim caseIdParam As IDbDataParameter = _DB.CreateParameter()
            caseIdParam.DbType = DbType.Int32
            caseIdParam.ParameterName = "CaseID"
            caseIdParam.Value = caseId
            command.Parameters.Add(caseIdParam)

            Using dataSet = _DB.GetDataSet(command, False)
                ' Only the first table of the result set is returned; the result is Nothing when
                ' Tables is Nothing.
                If (Not dataSet.Tables Is Nothing) Then
                    dataTable = dataSet.Tables(0)
                End If
            End Using
        End Using

        Return dataTable
    End Function

    Public Sub CreateNewExportDataRowForCaseID(ByVal caseId As Integer)
        Using command As DbCommand = _DB.GetCommand()
            command.Connection = _DB.GetConnection()
            ' Inserts a row that sets only the CASEID column of the export table.
            command.CommandText = String.Format("INSERT INTO {0} (CASEID) VALUES (@CaseID)", TableName)
            command.CommandType = CommandType.Text

            Dim caseIdParam As IDbDataParameter = _DB.CreateParameter()
            caseIdParam.DbType = DbType.Int32
            caseIdParam.ParameterName = "CaseID"
            caseIdParam.Value = caseId
            command.Parameters.Add(caseIdParam)

            _DB.ExecuteNonQuery(command)
        End Using
    End Sub

    Public Sub DeleteExportDataRow(ByVal tableId As Integer, ByVal caseId As Integer)
        ' Rather than removing the row, this stores the negated case id in its caseid column; for
        ' case 42 the value becomes "-42".
        UpdateExportRecord(tableId, "caseid", "-" & caseId.ToString)
    End Sub

    Public Sub UpdateExportRecord(ByVal tableId As Integer, ByVal columnName As String, ByVal columnValue As String)
        ' Ids of zero or below are ignored, so no update runs for rows that were never saved.
        If (tableId > 0) Then
            ' For TableName "Exp" and columnName "caseid" this gives "UPDATE Exp SET caseid =
            ' @caseid WHERE ExpID = @ExpID".
            Dim sql As String = String.Format("UPDATE {0} SET {1} = @{1} WHERE {0}ID = @{0}ID", TableName, columnName)
            Using command As DbCommand = _DB.GetCommand()
                command.Connection = _DB.GetConnection()
                command.CommandText = sql
                command.CommandType = CommandType.Text

                Dim idParam As IDbDataParameter = _DB.CreateParameter()
                idParam.DbType = DbType.Int32
                idParam.ParameterName = TableName & "ID"
                idParam.Value = tableId
                command.Parameters.Add(idParam)

                Dim columnParam As IDbDataParameter = _DB.CreateParameter()
                ' The value is always sent as a string, whatever type the column has.
                columnParam.DbType = DbType.String
                columnParam.ParameterName = columnName
                columnParam.Value = columnValue
                command.Parameters.Add(columnParam)

                _DB.ExecuteNonQuery(command)
            End Using
        End If
    End Sub

    Public Function ShowExportTypeForCourtTypeID(courtTypeID As Integer) As Boolean
        Dim show As Boolean = False
        Dim courtTypeAllocation As cCourtTypeQuery = GlobalClass.CourtTypeQueries.Where(Function(x) x.CourtTypeID = courtTypeID AndAlso x.QueryID = Me.QueryID).FirstOrDefault
        show = (courtTypeAllocation IsNot Nothing)
        ' With no allocation for this court type, the type is still shown if its query is
        ' allocated to no other court type. So a query with no allocations appears for every court
        ' type, while a query allocated only to court type 2 is hidden for court type 3.
        If Not show Then
            courtTypeAllocation = GlobalClass.CourtTypeQueries.Where(Function(x) x.CourtTypeID <> courtTypeID AndAlso x.QueryID = Me.QueryID).FirstOrDefault
            show = (courtTypeAllocation Is Nothing)
        End If
        Return show
    End Function

    Public Shared Function GetExportTypeForQuery(ByVal pQuery As cQuery) As cExportType
        Dim result As cExportType = Nothing
        If pQuery IsNot Nothing Then
            ' Uses the query's own global context and its database for the new export type.
            result = New cExportType(pQuery.GlobalClass.Database, pQuery.GlobalClass)
            With result
                ' The query key serves as the export table name for all SQL built later.
                .TableName = pQuery.QueryKey
                .Description = pQuery.Description
                .QueryID = pQuery.QueryID
                .QueryText = pQuery.QueryText
            End With
        End If
        Return result
    End Function
End Class
