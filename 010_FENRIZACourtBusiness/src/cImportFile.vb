Imports System.IO

Imports ElvaRo.Conversion

''' <summary>
''' Copies rows from a text file into the table named by the query's QueryKey, with the query's
''' fields mapping file columns to table columns.
''' </summary>
Public Class cImportFile
    Private _Query As cQuery
    Private _FileName As String
    Private _SQLFields As String = String.Empty
	Private _globalClass As cGlobal
	Private ReadOnly Property CourtGlobal As cGlobal
		Get
			Return _globalClass
		End Get
	End Property

#Region "Instructor"
	''' <summary>
	''' Sorts the caller's QueryFields in place by QueryFieldID, so the column list and the per-row
	''' values are built in the same order.
	''' </summary>
	Public Sub New(ByRef Query As cQuery, ByVal FileName As String, globalClass As cGlobal)
		_Query = Query
        _Query.QueryFields.Sort("QueryFieldID")
		_FileName = FileName
		_globalClass = globalClass
	End Sub
#End Region

#Region "Public Function"
	''' <summary>
	''' FieldLocation is "start,length" with a 1-based start; for example "5,3" on "ABCDEFGHIJ"
	''' gives Substring(4,3) = "EFG". Any failure, such as a missing comma or a range past the line
	''' end, returns an empty string.
	''' </summary>
	Public Shared Function FindFieldValue(ByVal FieldLocation As String, ByVal FileRecord As String) As String
        Dim sValue As String = String.Empty
        Dim sPart() As String = FieldLocation.Split(CChar(","))
        Try
            sValue = FileRecord.Substring(CIntFromObj(sPart(0)) - 1, CIntFromObj(sPart(1))).Trim
        Catch ex As Exception
        End Try
        Return sValue
    End Function
#End Region

#Region "Private Function"
    ''' <summary>
    ''' Built once and cached as ",[Q1],[Q2]" from the non-skip FieldQuestion values, for example
    ''' "Name","skip","Age" gives ",[Name],[Age]"; callers strip the leading comma. If no field
    ''' qualifies, the empty result is rebuilt on every read.
    ''' </summary>
    Private ReadOnly Property SQLFields() As String
		Get
            If _SQLFields = String.Empty Then
                _Query.QueryFields.Sort("QueryFieldID")
				For Each qf As cQueryField In _Query.QueryFields
                    If String.Compare(qf.FieldQuestion, "skip", True) <> 0 Then
						_SQLFields &= ",[" & qf.FieldQuestion & "]"
					End If
				Next
			End If
			Return _SQLFields
		End Get
	End Property
#End Region

#Region "Public Methods"
	''' <summary>
	''' When TruncateOnImport is set, the table is emptied first. Otherwise, if a FileName field
	''' exists and rows with this file name are already present, their count is returned and nothing
	''' is imported. A ProgramControl other than exactly "fixed" or "delimited" returns 0.
	''' </summary>
	Public Function ImportFile() As Integer
        Dim sSql As String = String.Empty
		Dim iProcessedCount As Integer = 0

		If _Query.TruncateOnImport = True Then
            sSql = "TRUNCATE TABLE " & _Query.QueryKey
            CourtGlobal.Database.ExecuteNonQuery(sSql)
        Else
            If _Query.QueryFields("FileName") IsNot Nothing Then
                sSql = "SELECT COUNT(*) FROM " & _Query.QueryKey & " WHERE FileName='" & _FileName.Replace("'", "''") & "'"
                iProcessedCount = CIntFromObj(CourtGlobal.Database.ExecuteScalar(sSql))
                If iProcessedCount > 0 Then
                    Return iProcessedCount
                End If
            End If
        End If

		Select Case _Query.ProgramControl
			Case "fixed"
				iProcessedCount = ImportFixedWidth()
			Case "delimited"
				iProcessedCount = ImportDelimited()
		End Select
		Return iProcessedCount
	End Function

	''' <summary>
	''' Each line after the skipped header rows becomes one INSERT. Returns the number of rows
	''' inserted, not the number of lines read.
	''' </summary>
	Public Function ImportFixedWidth() As Integer
		Dim sSql As String = String.Empty
		Dim sValueSql As String = String.Empty
		Dim sFileRecord As String = String.Empty
		Dim sPart() As String
		Dim sFieldName As String = String.Empty
		Dim sValue As String = String.Empty

		Dim iRecordsProcessed As Integer = 0
		Dim iRecordsInFile As Integer = 0

		Using sr As New StreamReader(_FileName)
			Do While Not sr.EndOfStream
                sFileRecord = sr.ReadLine
                ' The line counter starts at 0 and includes skipped lines, so SkipRowCount = 2
                ' skips the first two lines.
                If iRecordsInFile >= _Query.SkipRowCount Then
                    sValueSql = String.Empty

                    For Each qf As cQueryField In _Query.QueryFields
                        If String.Compare(qf.FieldQuestion, "skip", True) = 0 Then Continue For
                        ' FieldName has the form "Column:start,length". Only the part before ':'
                        ' is matched against the special names, and the part after it goes to
                        ' FindFieldValue.
                        sPart = qf.FieldName.Split(CChar(":"))
                        sFieldName = sPart(0)

                        Select Case sFieldName
                            Case "FileName"
                                sValue = _FileName
                            Case "ImportDate"
                                sValue = CourtGlobal.Database.GetCurrentDateTime.ToString
                            Case "ImportByUserID"
                                sValue = CourtGlobal.Database.CurrentUser.PartyID.ToString
                            Case Else
                                sValue = FindFieldValue(sPart(1), sFileRecord)
                        End Select
                        ' Values are added in the same sorted order and with the same skip test as
                        ' SQLFields, which keeps each value aligned with its column. Single quotes
                        ' are doubled inside the literal.
                        sValueSql &= ",'" & sValue.ToString.Replace("'", "''") & "'"
                    Next
                    ' A line produces no INSERT when there is no column list or no values.
                    If SQLFields <> String.Empty AndAlso sValueSql <> String.Empty Then
                        sSql = "INSERT INTO " & _Query.QueryKey & "(" & SQLFields.Substring(1) & ") VALUES (" & sValueSql.Substring(1) & ")"
                        CourtGlobal.Database.ExecuteNonQuery(sSql)
                        iRecordsProcessed += 1
                    End If
                End If
                iRecordsInFile += 1
            Loop
        End Using

		Return iRecordsProcessed
    End Function

    Public Function ImportDelimited() As Integer
		Dim sSql As String = String.Empty
		Dim sValueSql As String = String.Empty
		Dim sFileRecord As String = String.Empty
		Dim sDataPart As String = String.Empty
		Dim sValues() As String
		Dim sFieldName As String = String.Empty

		Dim iRecordsProcessed As Integer = 0
		Dim iRecordsInFile As Integer = 0

		Using sr As New StreamReader(_FileName)
			Do While Not sr.EndOfStream
                sFileRecord = sr.ReadLine
                If iRecordsInFile >= _Query.SkipRowCount Then
                    sValueSql = String.Empty
                    ' "tab", "pipe" and "|" are recognised without regard to case. Any other
                    ' setting is split on each of its characters, so ",;" splits on either a comma
                    ' or a semicolon.
                    Select Case _Query.DefaultDelimiter.ToLower
                        Case "tab"
                            sValues = sFileRecord.Split(CChar(vbTab))
                        Case "pipe", "|"
                            sValues = sFileRecord.Split(CChar("|"))
                        Case Else
                            sValues = sFileRecord.Split(_Query.DefaultDelimiter.ToCharArray())
                    End Select

                    ' The index advances for every query field, including skipped and special
                    ' ones. So with fields A, skip, B on "1,2,3", A gets "1" and B gets "3", while
                    ' missing trailing values become empty strings.
                    Dim iCurValueCount As Integer = 0
                    _Query.QueryFields.Sort("QueryFieldID")
					For Each QueryField As cQueryField In _Query.QueryFields
						If String.Compare(QueryField.FieldQuestion, "skip", True) <> 0 Then
							sFieldName = QueryField.FieldName
							' Unlike the fixed-width path, the whole FieldName is compared here,
							' with no ':' split.
							Select Case sFieldName
								Case "FileName"
                                    sDataPart = _FileName
                                Case "ImportDate"
                                    sDataPart = CourtGlobal.Database.GetCurrentDateTime.ToString
                                Case "ImportByUserID"
                                    sDataPart = CourtGlobal.Database.CurrentUser.PartyID.ToString
                                Case Else
                                    If iCurValueCount < sValues.Length Then
                                        sDataPart = sValues(iCurValueCount)
                                    Else
                                        sDataPart = String.Empty
                                    End If
							End Select
							sValueSql &= ",'" & sDataPart.ToString.Replace("'", "''") & "'"
						End If
						iCurValueCount += 1
                    Next
                    If SQLFields <> String.Empty AndAlso sValueSql <> String.Empty Then
                        sSql = "INSERT INTO " & _Query.QueryKey & "(" & SQLFields.Substring(1) & ") VALUES (" & sValueSql.Substring(1) & ")"
                        CourtGlobal.Database.ExecuteNonQuery(sSql)
                        iRecordsProcessed += 1
                    End If
                End If
                iRecordsInFile += 1
            Loop
        End Using

		Return iRecordsProcessed
    End Function
#End Region
End Class
