Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business

''' <summary>
''' cCitation.ValidateTCATS: the CustomTCATSValidation setting picks the configurable rules
''' (tblValidationRule) or the classic checks; the classic checks write one "Field: message" line
''' with a navigation link per failure into TCATSErrors. Rows come from the FakeSqlServer.
''' </summary>
Public Class CitationTcatsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  ''' <summary>Citation 7 as stored (number "12-4", check digit "5", no case, agency or jurisdiction), loaded by a court whose CustomTCATSValidation setting is given and which has no validation rules.</summary>
  Private Function StoredCitation(ByVal customValidation As String) As cCitation
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {{"CustomTCATSValidation", customValidation}})
    _srv.AddResult("FROM tblCitation WITH(NOLOCK) WHERE CitationID = 7", TableOf(GetType(cCitation), New Dictionary(Of String, Object) From {
      {"CitationID", 7}, {"CitationNumber", "12-4"}, {"CheckDigit", "5"}}))
    _srv.AddResult("FROM [tblValidationRule]", TableOf(GetType(cValidationRule), Nothing))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim c As New cCitation(g.Database, g)
    Assert.Equal(1, c.Load(7))
    Return c
  End Function

  ''' <summary>The columns a row class loads (named by its properties) and, when values are given, one row: plain values but for the given ones.</summary>
  Private Shared Function TableOf(ByVal rowType As Type, ByVal values As Dictionary(Of String, Object)) As DataTable
    Dim t As New DataTable()
    Dim row As New List(Of Object)
    For Each p As PropertyInfo In rowType.GetProperties()
      ' Attribute.GetCustomAttribute also finds the attribute of an overriding property.
      If Attribute.GetCustomAttribute(p, GetType(DBColumn), True) Is Nothing OrElse t.Columns.Contains(p.Name) Then Continue For
      t.Columns.Add(p.Name, p.PropertyType)
      Dim v As Object = Nothing
      If values Is Nothing OrElse Not values.TryGetValue(p.Name, v) Then
        v = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(p.PropertyType)))
      End If
      row.Add(v)
    Next
    If values IsNot Nothing Then t.Rows.Add(row.ToArray())
    Return t
  End Function

  <Fact>
  Public Sub ClassicChecksListEachFailureOfACitationWithoutACase()
    Dim c As cCitation = StoredCitation("False")

    c.ValidateTCATS()

    Assert.True(c.TCATSHasErrors)
    Dim lines = c.TCATSErrors.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    ' Each line ends in the link the client opens on the field; citation links keep "***" before
    ' the field name.
    Assert.Contains("CitationNumber: should be 7 characters long~frmCaseInformation(0).ucCharges(0).ucChargeDetails.citations.***CitationNumber", lines)
    Assert.Contains(lines, Function(l) l.StartsWith("CitationNumber: cannot contain hyphens"))
    Assert.Contains(lines, Function(l) l.StartsWith("CitationNumber: the first four characters must be numeric"))
    Assert.Contains(lines, Function(l) l.StartsWith("CheckDigit: does not equal computed value of " & cCitation.GetCalculatedCheckDigit("12-4") & "~"))
    Assert.Contains("Jurisdiction: must be selected~frmCaseInformation(0).General", lines)
    Assert.Contains(lines, Function(l) l.StartsWith("Agency: must be selected"))
    Assert.Equal("Defendant: there is no case associated with this citation, cannot get defendant name.", lines.Last())
  End Sub

  <Fact>
  Public Sub CustomValidationWithNoRulesClearsEarlierErrors()
    Dim c As cCitation = StoredCitation("True")
    c.TCATSErrors = "CitationNumber: old"
    c.TCATSHasErrors = True

    c.ValidateTCATS()

    Assert.Equal("", c.TCATSErrors)
    Assert.False(c.TCATSHasErrors)
    Assert.Contains(_srv.Calls, Function(q) q.Text.Contains("FROM [tblValidationRule]"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
