Imports FENRIZA.Court.Business

''' <summary>
''' The age of a case party (cCaseParty.CurrentAge): whole years from the party's date of birth to
''' the database's current date, so a birthday counts from its own day.
''' </summary>
Public Class CasePartyAgeTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub APartyIsAYearOlderOnItsBirthday()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    _srv.AddResult("win_PartyByID_2_4", RowOf(GetType(cParty), New Dictionary(Of String, Object) From {{"PartyID", 7}, {"DOB", New Date(2022, 6, 10)}}))
    Dim today As New DataTable()
    today.Columns.Add("Now", GetType(String))
    today.Rows.Add("2023-06-10 09:30:00")
    _srv.AddResult("win_CurrentDateTime_2_4", today)

    Dim cp As New cCaseParty(g.Database, g)
    cp.PartyID = 7
    ' 365 days after the date of birth, with no leap day between: the first birthday.
    Assert.Equal(1, cp.CurrentAge)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
