Imports System.Text
Imports FENRIZA.SharedRemoting.FENRIZADataBase

Public Class InsertGenerate

    ''' <summary>
    ''' Result's Database
    ''' </summary>
    Public ResultDBType As FENRIZADataBase.PTGDBPlatform = PTGDBPlatform.dbPlatformMSSQL

    ''' <summary>
    ''' Source Datatable
    ''' </summary>
    Public SourceTable As DataTable = Nothing
    ''' <summary>
    ''' Collection.Contains looks up keys, so excluded column names must be added to this collection
    ''' as keys.
    ''' </summary>
    Public ColumnExcludeList As Collection = Nothing

    ''' <summary>
    ''' Target Table Name
    ''' </summary>
    Public TableName As String

    ''' <summary>
    ''' This Field will generate [IF NOT EXISTS] Clause if available
    ''' </summary>
    Public Property ExistsField As String = ""

    ''' <summary>
    ''' SourceTable it's the DataTable to generate the Text
    ''' </summary>
    Public Sub New(ByVal pResultDBtype As FENRIZADataBase.PTGDBPlatform, ByVal pSourceTable As DataTable, ByVal psTableName As String, Optional ByVal pColumnExcludeList As Collection = Nothing)

        ResultDBType = pResultDBtype
        SourceTable = pSourceTable
        TableName = psTableName
        ColumnExcludeList = pColumnExcludeList

    End Sub

    ''' <summary>
    ''' Generate Function
    ''' </summary>
    Public Function Generate() As String

        ' Declared outside the Try so that statements built before a failure are still returned,
        ' followed by the exception text.
        Dim strResult As New StringBuilder

        Try

            Dim insertText1 As StringBuilder = New StringBuilder
            Dim insertText2 As StringBuilder = New StringBuilder
            Dim icont As Integer = 0

            'RECUPERA EL NOMBRE DE LAS COLUMNAS
            Dim dc As DataColumn
            Dim IsFirst As Boolean = True
            Dim dr As DataRow

            ' The column list is built once and reused for every row. It must skip the same
            ' columns as the value loop so names and values stay aligned.
            insertText1.Append("INSERT INTO " & TableName & " (")
            For Each dc In SourceTable.Columns

                If ColumnExcludeList Is Nothing OrElse ColumnExcludeList.Contains(dc.ColumnName) = False Then
                    If IsFirst = False Then
                        insertText1.Append(",")
                    Else
                        IsFirst = False
                    End If
                    insertText1.Append(dc.ColumnName)
                End If

            Next
            insertText1.Append(")")

            'RECORRE EL DATATABLE Y GENERA LOS INSERT INTO
            For Each dr In SourceTable.Rows

                icont += 1
                'RECORRE LAS COLUMNAS
                IsFirst = True
                ' Cleared for each row so the previous row's values are not repeated.
                insertText2.Length = 0
                insertText2.Append(" VALUES (")

                For Each dc In SourceTable.Columns

                    ' Same exclusion test as the column list, keeping values in column order.
                    If ColumnExcludeList Is Nothing OrElse ColumnExcludeList.Contains(dc.ColumnName) = False Then
                        If IsFirst = False Then
                            insertText2.Append(",")
                        Else
                            IsFirst = False
                        End If
                        insertText2.Append(GetValueForTableInsertStatement(dc.DataType.ToString, dr(dc.ColumnName)))
                    End If

                Next
                insertText2.Append(")")


                'BEGIN ES POSIBLE AGREGAR UN IF EXISTS, SI ASI LO DESEAMOS EN LA TABLA DE CONTROL
                If ExistsField <> "" Then
                    strResult.Append("IF NOT EXISTS(SELECT [" & ExistsField & "] FROM [" & TableName & "] WHERE [" & ExistsField & "] = ")
                    ' ExistsField must name a column of SourceTable. It is looked up even when
                    ' that column is excluded from the insert list. A missing name fails here, and
                    ' the catch puts the error text into the script.
                    dc = SourceTable.Columns(ExistsField)
                    strResult.Append(GetValueForTableInsertStatement(dc.DataType.ToString, dr(dc.ColumnName)))
                    strResult.Append(")")
                    strResult.Append(vbCrLf)
                    strResult.Append("BEGIN")
                    ' Indents the insert inside BEGIN/END.
                    strResult.Append(vbCrLf & "  ")
                End If
                'END ES POSIBLE AGREGAR UN IF EXISTS, SI ASI LO DESEAMOS EN LA TABLA DE CONTROL

                strResult.Append(insertText1)
                strResult.Append(insertText2)
                strResult.Append(vbCrLf)

                'BEGIN ES POSIBLE AGREGAR UN IF EXISTS, SI ASI LO DESEAMOS EN LA TABLA DE CONTROL
                If ExistsField <> "" Then
                    strResult.Append("END")
                    strResult.Append(vbCrLf)
                End If
                'END ES POSIBLE AGREGAR UN IF EXISTS, SI ASI LO DESEAMOS EN LA TABLA DE CONTROL

                If icont Mod 100 = 0 Then
                    strResult.Append("GO")
                    strResult.Append(vbCrLf)
                End If

            Next

        Catch ex As Exception
            'NO SE PUEDE TIRAR UNA EXCEPCIÓN HACIA AFUERA
            strResult.Append(ex.ToString)
        End Try

        Return strResult.ToString

    End Function

    ''' <summary>
    ''' Returns the value for a SQL Parameter or TextBuilder Insert Clause
    ''' </summary>
    Public Shared Function GetParameterValueForTableInsertStatement(ByVal DataTypeName As String, ByVal Value As Object) As Object

        ' DBNull is returned as-is for parameters, where the text version returns the literal
        ' NULL.
        If Value Is DBNull.Value Then
            Return DBNull.Value
        End If

        If DataTypeName.StartsWith("System.") Then
            ' Strips the 7-character "System." prefix so .NET type names match the SQL names
            ' below, e.g. "System.Int32" becomes "Int32" and then "int32".
            DataTypeName = Strings.Right(DataTypeName, DataTypeName.Length - 7)
        End If

        Select Case DataTypeName.ToLower
            Case "int", "int32", "int16", "int64", "decimal", "real", "bigint", "smallint", "tinyint", "float", "money", "numeric", "smallmoney", "varbinary", "binary", "double", "single", "byte", "sbyte", "uint16", "uint32", "uint64"
                Return Value
            Case "nvarchar", "varchar", "char", "nchar", "uniqueidentifier", "string", "guid"
                Return Value
            Case "ntext"
                Return "NULL"
            Case "datetime", "smalldatetime", "timestamp"
                Dim tmpDate As Date = CDate(Value)
                ' hh is a 12-hour clock and needs tt. For example, 14:05 becomes "02:05:00 PM".
                Return tmpDate.ToString("yyyy/MM/dd hh:mm:ss tt")
            Case "bit", "boolean"
                Return Value.ToString.Replace("True", "1").Replace("False", "0")
            Case Else
                ' Unsupported types produce marker text instead of an exception.
                Return "DataTypeNOTSUPPORTED:" & DataTypeName
        End Select

    End Function

    ''' <summary>
    ''' Returns the value for a SQL Parameter or TextBuilder Insert Clause
    ''' </summary>
    Public Shared Function GetValueForTableInsertStatement(ByVal DataTypeName As String, ByVal Value As Object) As String

        If Value Is DBNull.Value Then
            Return "NULL"
        End If

        If DataTypeName.StartsWith("System.") Then
            DataTypeName = Strings.Right(DataTypeName, DataTypeName.Length - 7)
        End If

        Select Case DataTypeName.ToLower
            Case "int", "int32", "int16", "int64", "decimal", "real", "bigint", "smallint", "tinyint", "float", "money", "numeric", "smallmoney", "varbinary", "binary", "double", "single", "byte", "sbyte", "uint16", "uint32", "uint64"
                Return Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture)
            Case "nvarchar", "varchar", "char", "nchar", "uniqueidentifier", "string", "guid"
                Return "'" & ElvaRo.StringUtils.EscapeSQL(Value.ToString) & "'"
            Case "ntext"
                Return "NULL"
            Case "datetime", "smalldatetime", "timestamp"
                Dim tmpDate As Date = CDate(Value)
                Return "'" & tmpDate.ToString("yyyy/MM/dd hh:mm:ss tt") & "'"
            Case "bit", "boolean"
                Return Value.ToString.Replace("True", "1").Replace("False", "0")
            Case Else
                Return "DataTypeNOTSUPPORTED:" & DataTypeName
        End Select

    End Function

End Class
