Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business

''' <summary>
''' The jail import's staging-table provider (JailPullFromStagingTable, the IBMJailInterface of
''' the court): a tblJailBooking row and its charges, read through the court data layer over the
''' FakeSqlServer on 127.0.0.1, become a SydeRen BookingDTO with its inmate and charges.
''' </summary>
<Collection("Shared court globals")>
Public Class JailImportTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _dl As CourtDataLayer

  Public Sub New()
    _srv.AddResult("DBVersion FROM tblVersion", OneValue("DBVersion", "2.8.0.0"))
    _srv.AddResult("AppName FROM tblVersion", OneValue("AppName", "Court"))
    ' The anonymous role of a new data layer has no rights rows here.
    Dim noRights As New DataTable()
    noRights.Columns.Add("RightID", GetType(Integer))
    _srv.AddResult("win_LoadUserRoleRights_2_4", noRights)
    _dl = New CourtDataLayer(True, _srv.ConnectionString, False)
  End Sub

  Private Shared Function OneValue(ByVal name As String, ByVal value As String) As DataTable
    Dim t As New DataTable()
    t.Columns.Add(name, GetType(String))
    t.Rows.Add(value)
    Return t
  End Function

  ''' <summary>A table with the columns of the row class and, when values are given, one row: every column at a plain value, then the given ones.</summary>
  Private Shared Function RowOf(ByVal rowType As Type, ByVal values As Dictionary(Of String, Object)) As DataTable
    Dim t As New DataTable()
    Dim row As New List(Of Object)
    For Each p As PropertyInfo In rowType.GetProperties()
      Dim col As DBColumn = CType(p.GetCustomAttributes(GetType(DBColumn), True).FirstOrDefault(), DBColumn)
      If col Is Nothing OrElse t.Columns.Contains(col.ColumnName) Then Continue For
      t.Columns.Add(col.ColumnName, p.PropertyType)
      Dim v As Object = Nothing
      If values Is Nothing OrElse Not values.TryGetValue(col.ColumnName, v) Then
        v = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(p.PropertyType)))
      End If
      row.Add(v)
    Next
    If values IsNot Nothing Then t.Rows.Add(row.ToArray())
    Return t
  End Function

  <Fact>
  Public Sub AStagedBookingBecomesABookingWithItsInmateAndCharges()
    _srv.AddResult("from tblJailBooking Where", RowOf(GetType(cJailBooking), New Dictionary(Of String, Object) From {
      {"JailBookingID", 5}, {"BookingNumber", "B-100"}, {"LastName", "SMITH"}, {"FirstName", "JOHN"},
      {"DriversLicenseNumber", "S530123456789"}, {"DriversLicenseExpYear", "2027"}, {"DateTimeIn", New Date(2024, 3, 2, 14, 30, 0)}}))
    _srv.AddResult("FROM tblJailBookingCharge", RowOf(GetType(cJailBookingCharge), New Dictionary(Of String, Object) From {
      {"JailBookingChargeID", 9}, {"JailBookingID", 5}, {"Statute", "316.193"}, {"OffenseDescription", "DUI"}}))

    _srv.AddResult("FROM tblJailBookingDocument", RowOf(GetType(cJailBookingDocument), Nothing))
    _srv.AddResult("FROM tblJailBookingPartyImage", RowOf(GetType(cJailBookingPartyImage), Nothing))

    Dim booking As SydeRen.BookingDTO = New JailPullFromStagingTable().GetJailDataFromBookingNumber("B-100")

    Assert.Contains(_srv.Calls, Function(c) c.Text.Contains("bookingnumber = 'B-100'"))
    Assert.Equal(5, booking.JailImportID)
    Assert.Equal(New Date(2024, 3, 2, 14, 30, 0), booking.DateTimeIn)
    Assert.Equal("SMITH", booking.Inmate.LastName)
    Assert.Equal("S530123456789", booking.Inmate.DriversLicenseNumber)
    Assert.Equal(2027, booking.Inmate.DriversLicenseExpirationYear)
    Dim charge = Assert.Single(booking.Charges)
    Assert.Equal(9, charge.ChargeImportID)
    Assert.Equal("316.193", charge.Statute)
  End Sub

  <Fact>
  Public Sub AnUnknownBookingNumberGivesNoBookingAndNoParties()
    Dim provider As BMJailInterface.IBMJailInterface = New JailPullFromStagingTable()
    Assert.Null(provider.GetJailDataFromBookingNumber("NONE"))
    Assert.Empty(provider.GetPartiesByBookingNumber("NONE"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
