Imports System.IO
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business

''' <summary>
''' cCaseDocket.RepackageRecordingData, as the eRecord service calls it for a redacted docket: the eRecord's
''' package is built again (OnCore, the court's RecordingSystem setting) from the tbleRecord row, the names and
''' the docket's current images on disk (the court reads its images from the file share, not the image web service), and stored into tbleRecord.PackageSubmitted on the FakeSqlServer.
''' </summary>
Public Class RepackageRecordingDataTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "Repackage." & Guid.NewGuid().ToString("N"))
  Private ReadOnly _g As cGlobal

  Public Sub New()
    Directory.CreateDirectory(_folder)
    Dim settings As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {
      {"RecordingSystem", "OnCore"}, {"CountyName", "Travis"}, {"ERecordStateCode", "TX"}, {"DesktopUseImageWebService", "False"}, {"WebUseImageWebService", "False"}})
    _g = SettingRows.DataLayer(_srv).Globals
    _g.Load("Court")

    Dim er As DataTable = TableOf(GetType(ceRecord))
    er.Rows.Add(RowOf(er, New Dictionary(Of String, Object) From {{"eRecordID", 7}, {"UserName", "agent"}, {"Password", "secret"}, {"DocumentTypeCode", "JUDG"}}))
    _srv.AddResult("FROM tbleRecord", er)
  End Sub

  ''' <summary>tblDocument rows of eRecord 7 (pages of docket 55), each page's bytes in a file of the test's folder.</summary>
  Private Sub AddPages(ParamArray ByVal pages As Byte()())
    Dim docs As DataTable = TableOf(GetType(cDocument))
    For i As Integer = 0 To pages.Length - 1
      File.WriteAllBytes(Path.Combine(_folder, "p" & i & ".tif"), pages(i))
      ' stored in reverse page order: the package takes them in page order
      docs.Rows.InsertAt(RowOf(docs, New Dictionary(Of String, Object) From {{"DocumentID", 300 + i}, {"eRecordID", 7}, {"SourceTableName", "tblCaseDocket"},
        {"SourceTableID", 55}, {"DocumentSequence", 0}, {"PageSequence", i + 1}, {"DocumentExtension", "tif"},
        {"DocumentShare", _folder & Path.DirectorySeparatorChar}, {"DocumentPath", "p" & i & ".tif"}}), 0)
    Next
    _srv.AddResult("FROM tblDocument", docs)
  End Sub

  Private Function Docket() As cCaseDocket
    Dim cd As New cCaseDocket(_g.Database, _g)
    cd.CaseDocketID = 55
    cd.DocketDate = New Date(2024, 2, 28)
    Return cd
  End Function

  <Fact>
  Public Sub TheRedactedPagesAreRepackagedWithTheStoredNamesAndSavedAsThePackageToSubmit()
    Dim pageOne As Byte() = Tiff(&H0), pageTwo As Byte() = Tiff(&H80)
    AddPages(pageOne, pageTwo)

    Assert.True(Docket().RepackageRecordingData(Nothing, New List(Of String) From {"Grantor, Ann B"}, New List(Of String) From {"Acme Title LLC"}, 7))

    Dim update = _srv.Calls.Single(Function(c) c.Text.StartsWith("UPDATE tbleRecord SET PackageSubmitted"))
    Assert.EndsWith("WHERE eRecordID = @eRecordID", update.Text)
    Assert.Equal(7, update.Values("@eRecordID"))
    Dim xml As New Xml.XmlDocument()
    xml.LoadXml(CStr(update.Values("@PackageSubmitted")))
    Assert.Equal("ONCORE_ERECORD", xml.DocumentElement.LocalName)
    Dim ns As New Xml.XmlNamespaceManager(xml.NameTable)
    ns.AddNamespace("p", "http://pria.org")
    Dim doc As Xml.XmlElement = CType(xml.SelectSingleNode("//p:PRIA_DOCUMENT", ns), Xml.XmlElement)
    ' No code given (the package's parser found none): the row's DocumentTypeCode.
    Assert.Equal("JUDG", doc.GetAttribute("_Code"))
    Dim grantor As Xml.XmlElement = CType(doc.SelectSingleNode("p:GRANTOR", ns), Xml.XmlElement)
    Assert.Equal("Grantor, Ann B", grantor.GetAttribute("_UnparsedName"))
    Assert.Equal("Ann", grantor.GetAttribute("_FirstName"))
    Assert.Equal("N", grantor.GetAttribute("_NonPersonEntityIndicator"))
    Dim grantee As Xml.XmlElement = CType(doc.SelectSingleNode("p:GRANTEE", ns), Xml.XmlElement)
    Assert.Equal("Acme Title LLC", grantee.GetAttribute("_UnparsedName"))
    Assert.Equal("Y", grantee.GetAttribute("_NonPersonEntityIndicator"))
    Dim execution As Xml.XmlElement = CType(doc.SelectSingleNode("p:EXECUTION", ns), Xml.XmlElement)
    Assert.Equal("Travis", execution.GetAttribute("_County"))
    Assert.Equal("2024-02-28", execution.GetAttribute("_Date"))
    Dim files = doc.SelectNodes("p:EMBEDDED_FILE", ns).Cast(Of Xml.XmlElement)().Select(Function(f) Convert.FromBase64String(f.InnerText.Trim())).ToList()
    Assert.Equal({pageOne, pageTwo}, files)
    Assert.Contains("_AgentKey=""agent""", xml.OuterXml)
  End Sub

  <Fact>
  Public Sub WithoutAnImageToRecordNothingIsStored()
    AddPages()
    Assert.False(Docket().RepackageRecordingData("DEED", New List(Of String) From {"Grantor, Ann B"}, New List(Of String), 7))
    Assert.DoesNotContain(_srv.Calls, Function(c) c.Text.StartsWith("UPDATE tbleRecord"))
  End Sub

  ''' <summary>A one-pixel black-and-white TIFF page whose pixel row is the given byte.</summary>
  Private Shared Function Tiff(ByVal pixels As Byte) As Byte()
    Using ms As New MemoryStream(), w As New BinaryWriter(ms)
      Dim entries As Integer()() = {New Integer() {256, 3, 1}, New Integer() {257, 3, 1}, New Integer() {258, 3, 1}, New Integer() {259, 3, 1},
        New Integer() {262, 3, 0}, New Integer() {273, 4, 8 + 2 + 8 * 12 + 4}, New Integer() {278, 3, 1}, New Integer() {279, 4, 1}}
      w.Write(New Byte() {&H49, &H49, 42, 0}) : w.Write(8)
      w.Write(CShort(entries.Length))
      For Each e In entries
        w.Write(CShort(e(0))) : w.Write(CShort(e(1))) : w.Write(1)
        If e(1) = 3 Then w.Write(CShort(e(2))) : w.Write(CShort(0)) Else w.Write(e(2))
      Next
      w.Write(0)
      w.Write(pixels)
      w.Flush()
      Return ms.ToArray()
    End Using
  End Function

  ''' <summary>A table with the columns the class declares (DBColumn), as the fake server answers a SELECT of them.</summary>
  Private Shared Function TableOf(ByVal rowClass As Type) As DataTable
    Dim t As New DataTable()
    For Each p As PropertyInfo In rowClass.GetProperties()
      Dim col As DBColumn = CType(Attribute.GetCustomAttribute(p, GetType(DBColumn), True), DBColumn)
      If col IsNot Nothing AndAlso Not t.Columns.Contains(col.ColumnName) Then
        t.Columns.Add(col.ColumnName, p.PropertyType).DefaultValue = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(p.PropertyType)))
      End If
    Next
    Return t
  End Function

  Private Shared Function RowOf(ByVal t As DataTable, ByVal values As Dictionary(Of String, Object)) As DataRow
    Dim row As DataRow = t.NewRow()
    For Each kv In values
      row(kv.Key) = kv.Value
    Next
    Return row
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
    Try
      Directory.Delete(_folder, True)
    Catch ex As IOException
    End Try
  End Sub

End Class
