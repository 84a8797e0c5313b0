Imports System.Windows.Forms
Imports FENRIZA.Court.Business

''' <summary>
''' The order of a charge's dates (offense, arrest, filing, decisions, sentence): clearing a date
''' that a later one still needs is answered with the dates to clear first and a Yes/No prompt.
''' </summary>
Public Class ChargeDateRulesTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ClearingADateALaterOneNeedsAsksToClearTheLaterOneFirst()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim charge As New cCaseCharge(g.Database, g)
    charge.OffenseDate = New Date(2024, 1, 5)
    charge.ArrestDate = New Date(2024, 1, 6)
    Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
    Dim message = cCaseCharge.ChargeDateIsOK("OffenseDate", charge, DateTime.MinValue, buttons)
    Assert.Equal(MessageBoxButtons.YesNo, buttons)
    Assert.StartsWith("ArrestDate will need to be cleared before OffenseDate can be cleared.", message)
    Assert.DoesNotContain("ProsecutorFileDate", message)
    Assert.Contains("Click YES to clear these dependant dates.", message)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
