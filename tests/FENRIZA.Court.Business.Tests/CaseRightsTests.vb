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
    ' tblCourtType as cBaseCourtType keeps it (its columns are its private fields).
    Dim courtTypes As New DataTable()
    For Each f In GetType(cBaseCourtType).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
      If f.IsPrivate AndAlso f.Name.StartsWith("_") AndAlso Not f.Name.StartsWith("_FKT_") AndAlso (f.FieldType.IsValueType OrElse f.FieldType Is GetType(String)) Then
        courtTypes.Columns.Add(f.Name.Substring(1), f.FieldType).DefaultValue = If(f.FieldType Is GetType(String), "", If(f.FieldType Is GetType(Date), CObj(New Date(2024, 1, 1)), Activator.CreateInstance(f.FieldType)))
      End If
    Next
    For Each ct In {New Object() {5, "CF"}, New Object() {6, "CA"}}
      Dim row As DataRow = courtTypes.NewRow()
      row("CourtTypeID") = ct(0) : row("CourtType") = ct(1)
      courtTypes.Rows.Add(row)
    Next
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
