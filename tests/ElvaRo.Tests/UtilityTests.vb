Imports System.IO
Imports System.Text
Imports ElvaRo

Public Class UtilityTests

    <Fact>
    Public Sub EscapeSQL_DoublesSingleQuotes()
        ' Each single quote becomes two, so a name with two quotes gains two characters.
        Assert.Equal("O''Brien''s", StringUtils.EscapeSQL("O'Brien's"))
    End Sub

    <Fact>
    Public Sub StrGetToken_KeepsDelimiterInsideQuotes_AndShortensSource()
        Dim line As String = """Smith, John"",42"
        ' The comma between the quotes doesn't end the token. line is passed by reference and is
        ' cut down to what follows the delimiter.
        Dim token As String = StringUtils.StrGetToken(line, ",", """", True)
        ' The surrounding quotes are stripped from the returned token.
        Assert.Equal("Smith, John", token)
        Assert.Equal("42", line)
    End Sub

    <Fact>
    Public Sub GetOrdinalSuffix_TeensAreTh()
        Assert.Equal("st", StringUtils.GetOrdinalSuffix(21))
        ' 11, 12 and 13 take "th" even though their last digit would otherwise give "st", "nd" or
        ' "rd"; 21 does not.
        Assert.Equal("th", StringUtils.GetOrdinalSuffix(11))
        ' Zero gets no suffix at all.
        Assert.Equal("", StringUtils.GetOrdinalSuffix(0))
    End Sub

    <Fact>
    Public Sub CBoolFromObj_ReadsWordsAndNumbers()
        Assert.True(Conversion.CBoolFromObj("Yes"))
        ' "-1" counts as True, matching the integer value Visual Basic gives True.
        Assert.True(Conversion.CBoolFromObj("-1"))
        Assert.False(Conversion.CBoolFromObj("no"))
        ' DBNull gives False instead of raising a conversion error.
        Assert.False(Conversion.CBoolFromObj(DBNull.Value))
    End Sub

    <Fact>
    Public Sub CIntFromObj_NonNumericGivesZero()
        ' Text that isn't a number gives 0 instead of throwing.
        Assert.Equal(0, Conversion.CIntFromObj("abc"))
        Assert.Equal(17, Conversion.CIntFromObj("17"))
    End Sub

    <Fact>
    Public Sub NumberToRoman_UsesSubtractiveForms()
        ' 1994 = 1000 + 900 + 90 + 4, written M, CM, XC and IV.
        Assert.Equal("MCMXCIV", Numbers.NumberToRoman(1994))
    End Sub

    <Fact>
    Public Sub Crc32_MatchesStandardCheckValue()
        ' CRC-32 (PKZip) of "123456789" is CBF43926.
        Assert.Equal(CInt(&HCBF43926), New CRC32().GetCrc32("123456789"))
    End Sub

    <Fact>
    Public Sub BoyerMoore_FindsEveryOverlappingMatch()
        Dim search As New FastBinaryIxlanixMooreSearch("aba")
        Dim result As ArrayList = search.IxlanixMooreMatch("xabababa")
        ' In "xabababa", "aba" starts at indices 1, 3 and 5; the matches share their end and start
        ' letters, and each one is reported. The results are boxed Integers in an ArrayList.
        Assert.Equal(New Object() {1, 3, 5}, result.ToArray())
        ' No match gives an empty list, not Nothing.
        Assert.Empty(search.IxlanixMooreMatch("xxxx"))
    End Sub

    <Fact>
    Public Sub BoyerMoore_StartsAtGivenIndex()
        Dim search As New FastBinaryIxlanixMooreSearch(Encoding.ASCII.GetBytes("ab"))
        ' Starting at index 1 skips the match at 0. The match found at 4 is still reported as an
        ' index into the whole input.
        Assert.Equal(New Object() {4}, search.IxlanixMooreMatch("ab__ab", 1).ToArray())
    End Sub

    <Fact>
    Public Sub Csv2DataTable_SplitsQuotedFields()
        Dim csv As String = "1,""Doe, Jane"",FL" & vbCrLf & "2,Roe,GA" & vbCrLf
        ' With a double quote as the quote text, the comma inside "Doe, Jane" stays in the field.
        ' With no header line, columns get generated names counted from zero, so the second column
        ' is Col001.
        Dim table As DataTable = ImportExport.CSV2DataTable(New MemoryStream(Encoding.ASCII.GetBytes(csv)), ",", """")
        Assert.Equal(3, table.Columns.Count)
        Assert.Equal("Col001", table.Columns(1).ColumnName)
        Assert.Equal(2, table.Rows.Count)
        Assert.Equal("Doe, Jane", table.Rows(0)(1))
        Assert.Equal("GA", table.Rows(1)(2))
    End Sub

    <Fact>
    Public Sub Csv2DataTable_LongerLineFailsWithLineInMessage()
        Dim csv As String = "1,2" & vbCrLf & "3,4,5" & vbCrLf
        ' The first line sets two columns, so the three-field second line fails, and the message
        ' quotes that line.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() ImportExport.CSV2DataTable(New MemoryStream(Encoding.ASCII.GetBytes(csv))))
        Assert.Contains("3,4,5", ex.Message)
    End Sub

    <Fact>
    Public Sub Serialization_ObjectRoundTrip()
        Dim original As New clsField("tblCase_CaseNumber", "2020-CF-000123")
        Dim xml As String = Serialization.SerializeObjectToText(original)
        ' SerializeObjectToText writes no XML declaration, and DeserializeObject still reads the
        ' text back when given the target type.
        Assert.DoesNotContain("<?xml", xml)
        Dim copy As clsField = DirectCast(Serialization.DeserializeObject(xml, GetType(clsField)), clsField)
        Assert.Equal("tblCase_CaseNumber", copy.FieldName)
        Assert.Equal("2020-CF-000123", copy.FieldValue)
    End Sub

    <Fact>
    Public Sub Serialization_DataSetRoundTrip()
        Dim ds As New DataSet("Cases")
        Dim t As DataTable = ds.Tables.Add("tblCase")
        t.Columns.Add("CaseID", GetType(Integer))
        t.Columns.Add("CaseNumber", GetType(String))
        t.Rows.Add(7, "2021-TR-9")
        Dim copy As DataSet = Serialization.DeserializeDataset(Serialization.SerializeDataset(ds))
        Assert.Equal("2021-TR-9", copy.Tables("tblCase").Rows(0)("CaseNumber"))
    End Sub

    <Fact>
    Public Sub FenrizaVersion_ParsesAndRejectsText()
        Dim v As New fenrizaVersion()
        v.Parse("4.12.3")
        ' The missing fourth part is shown as 0.
        Assert.Equal("4.12.3.0", v.ToString())
        Assert.Throws(Of FormatException)(Sub() v.Parse("4.x"))
        ' The failed parse leaves the earlier value unchanged.
        Assert.Equal("4.12.3.0", v.ToString())
    End Sub

    <Fact>
    Public Sub MaxLengthExceeded_MessageNamesFieldAndLimit()
        ' The 60-character value exceeds the limit of 50. The message joins the table name with
        ' the setter name minus its "set_" prefix.
        Dim ex As New MaxLengthExceededException(New String("x"c, 60), 50, "tblCase", "set_CaseStyle")
        Assert.Contains("tblCase.CaseStyle", ex.Message)
        Assert.Contains("60", ex.Message)
        Assert.Contains("50", ex.Message)
    End Sub

    <Fact>
    Public Sub PdfFieldShortName_DropsOnlyACheckboxSuffix()
        Assert.Equal("CaseNumber", PDFUtils.PdfFieldShortName("vledoc.CaseNumber"))
        ' Text up to the last dot is dropped, and the "_cb" ending is removed as well.
        Assert.Equal("Appeared", PDFUtils.PdfFieldShortName("vdoc.Appeared_cb"))
        ' The clsField overload gives the same result from the field's name.
        Assert.Equal("Fee", PDFUtils.PdfFieldShortName(New clsField("vledoc.Fee", "")))
    End Sub

    Public Enum TestCaseStatus
        Open
        Closed
    End Enum

    ''' <summary>
    ''' Each property type exercises one conversion in FieldByName: an enum, a nullable Date and a
    ''' byte array.
    ''' </summary>
    Public Class TestCaseRow
        Public Property Status As TestCaseStatus
        Public Property FiledDate As Date?
        Public Property FileContent As Byte()
    End Class

    <Fact>
    Public Sub FieldByName_ConvertsTheValueIntoTheEnumOrNullableProperty()
        Dim row As New TestCaseRow()
        ' The string "Closed" is turned into the enum member of the same name.
        [Shared].FieldByName(row, "Status") = "Closed"
        [Shared].FieldByName(row, "FiledDate") = New Date(2021, 3, 4)
        Assert.Equal(TestCaseStatus.Closed, row.Status)
        Assert.Equal(New Date?(New Date(2021, 3, 4)), row.FiledDate)
    End Sub

    <Fact>
    Public Sub GetLastName_NameWithoutCommaIsTheLastName()
        ' Without a comma the trimmed name is the last name; with a comma it is the part before
        ' the comma.
        Assert.Equal("Smith", StringUtils.GetLastName(" Smith "))
        Assert.Equal("Doe", StringUtils.GetLastName("Doe, Jane"))
    End Sub

    <Fact>
    Public Sub FieldByName_SetsNothingIntoAByteArrayOrNullableProperty()
        Dim row As New TestCaseRow With {.FiledDate = New Date(2021, 3, 4), .FileContent = New Byte() {1}}
        [Shared].FieldByName(row, "FileContent") = [Shared].FilterDBNull(GetType(Byte()), Nothing)
        ' Nothing reaches the nullable property as null, not as a default Date.
        [Shared].FieldByName(row, "FiledDate") = Nothing
        Assert.Null(row.FileContent)
        Assert.Null(row.FiledDate)
    End Sub

End Class
