Imports ElvaRo
Imports FENRIZA.Court.Business

''' <summary>
''' Access to a case (cCase.CanAccess) follows the user's right named after the case's court type
''' ("AccessCourtType_" and its code): a right without permission denies the case, while a court
''' type the role has no right for is not denied.
''' </summary>
Public Class CaseRightsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACourtTypeRightWithoutPermissionDeniesTheCase()
    Dim courtTypes = CourtTypeRows({5, "CF"}, {6, "CA"})
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    ' Other court tables (case types, fees, ...) have no rows.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblCourtType]", courtTypes}})
    g.Load("Court")
    Dim rights As New FENRIZARights()
    rights.Add(New FENRIZARight With {.RightName = "AccessCourtType_CF", .RightPermission = FENRIZARight.PermissionEnum.NoAccess})
    g.Database.CurrentUser.Rights = rights

    Dim felony As New cCase(g.Database, g)
    felony.CourtTypeID = 5
    Assert.Equal("AccessCourtType_CF", felony.GetRightName())
    Assert.False(felony.CanAccess())

    Dim civil As New cCase(g.Database, g)
    civil.CourtTypeID = 6
    Assert.True(civil.CanAccess())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
