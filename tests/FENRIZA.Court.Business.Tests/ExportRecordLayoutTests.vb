Imports System.IO
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Record layouts of the state exports: fixed-width fields (FormatField) and the pipe-delimited
''' CCIS and TCATS records written to the export file. The exports read the run date from the
''' database clock, so each export is built over the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class ExportRecordLayoutTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase
  ''' <summary>
  ''' Each instance uses its own GUID-named folder, which Dispose deletes along with every file
  ''' written to it.
  ''' </summary>
  Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "exp8_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  Private Class CcisExport
    Inherits cExportCCIS
    Public Sub New(ByVal db As FENRIZADataBase, ByVal dir As String)
      MyBase.New(db, Nothing, "CCIS", "CCIS", dir, New Date(2024, 1, 1), New Date(2024, 1, 31))
      ' The output goes to a known file in the test folder so that the test can read back exactly
      ' what was written.
      msFileNameFullPath = dir & "ccis.txt"
    End Sub
    ''' <summary>
    ''' These Field wrappers reach the shared protected FormatField through each subclass. The tests
    ''' call it through both, so the CCIS and TCATS layouts use the same padding rules.
    ''' </summary>
    Public Shared Function Field(ByVal item As Object, ByVal len As Integer, ByVal dir As String, ByVal pad As String, ByVal fmt As String) As String
      Return FormatField(item, len, dir, pad, fmt)
    End Function
    Public Sub WriteCaseName(ByVal action As String, ByVal row As DataRow)
      OpenFile()
      ExportCCISCaseNameFileRecord(action, row)
      CloseFile()
    End Sub
  End Class

  Private Class TcatsExport
    Inherits cExportTCATS
    Public Sub New(ByVal db As FENRIZADataBase, ByVal dir As String)
      MyBase.New(db, Nothing, "TCATS", "TCATS", dir, New Date(2024, 1, 1), New Date(2024, 1, 31))
      msFileNameFullPath = dir & "tcats.txt"
    End Sub
    Public Shared Function Field(ByVal item As Object, ByVal len As Integer, ByVal dir As String, ByVal pad As String, ByVal fmt As String) As String
      Return FormatField(item, len, dir, pad, fmt)
    End Function
    ''' <summary>
    ''' This writes count stub records ("R1", "R2", and so on), each with its own line feed, through
    ''' WriteRecord, then the trailer for reportType. The trailer's count can then be compared with
    ''' the records written.
    ''' </summary>
    Public Sub WriteRecordsAndTrailer(ByVal reportType As String, ByVal count As Integer)
      OpenFile()
      For i As Integer = 1 To count
        msRecord = "R" & i.ToString & ControlChars.Lf
        WriteRecord()
      Next
      WriteTrailerRecord(reportType)
      CloseFile()
    End Sub
  End Class

  <Fact>
  Public Sub FixedWidthFieldsArePaddedFormattedAndCut()
    ' 12.5 is formatted with ###0.00 to "12.50", then direction L pads it on the left with "0" to
    ' 7 characters, giving "0012.50". Direction R pads on the right with spaces, and a value
    ' longer than the width is cut to its first characters.
    Assert.Equal("0012.50", TcatsExport.Field(12.5D, 7, "L", "0", "###0.00"))
    Assert.Equal("001234", TcatsExport.Field(1234, 6, "L", "0", "#####0"))
    Assert.Equal("AB  ", TcatsExport.Field("AB", 4, "R", " ", ""))
    Assert.Equal("ABC", CcisExport.Field("ABCDEF", 3, "R", " ", ""))
  End Sub

  <Fact>
  Public Sub CcisCaseNameRecordIsPipeDelimitedWithTheUpdateTypeAfterTheRecordType()
    Dim t As New DataTable()
    For i As Integer = 0 To 15
      t.Columns.Add("c" & i.ToString, GetType(String))
    Next
    ' The sixteen columns become sixteen pipe-terminated fields in order. The empty column 12 is
    ' written as an empty field, not dropped.
    Dim row = t.Rows.Add("21", "23", "01", "2024CF000123", "PIN1", "123456789", "SMITH, JOHN", "DEF", "01011980", "M", "W", "1 MAIN ST", "", "ORLANDO FL 32801", "0", "S123456789012")
    Dim export As New CcisExport(_db, _dir)
    export.WriteCaseName("UPDATE", row)
    ' "UPDATE" becomes U, placed right after record type 21 and before the remaining fields.
    Assert.Equal("21|U|23|01|2024CF000123|PIN1|123456789|SMITH, JOHN|DEF|01011980|M|W|1 MAIN ST||ORLANDO FL 32801|0|S123456789012|" & ControlChars.Lf,
                 File.ReadAllText(_dir & "ccis.txt"))
  End Sub

  <Fact>
  Public Sub TcatsD6TrailerCarriesTheZeroFilledRecordCount()
    Dim export As New TcatsExport(_db, _dir)
    ' With two records written, the trailer is EOF, then the count zero-filled to 11 digits, then
    ' two empty fields.
    export.WriteRecordsAndTrailer("TCATSD6", 2)
    Assert.Equal("R1" & ControlChars.Lf & "R2" & ControlChars.Lf & "EOF|00000000002||" & ControlChars.Lf, File.ReadAllText(_dir & "tcats.txt"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
    ' The folder exists only if an export opened a file in it, so the check keeps Dispose from
    ' failing after the fixed-width test.
    If Directory.Exists(_dir) Then Directory.Delete(_dir, True)
  End Sub

End Class
