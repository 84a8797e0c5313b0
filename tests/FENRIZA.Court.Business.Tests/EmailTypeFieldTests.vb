Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>The ProgramControl field of an email type (varchar(50) in tblEmailType).</summary>
Public Class EmailTypeFieldTests

  <Fact>
  Public Sub AProgramControlLongerThanItsColumnIsRefused()
    Dim et As New cEmailType(Nothing, Nothing)
    ' 51 characters is one more than the varchar(50) column holds, so the setter throws
    ' MaxLengthExceededException.
    Assert.Throws(Of ElvaRo.MaxLengthExceededException)(Sub() et.ProgramControl = New String("X"c, 51))
  End Sub

  <Fact>
  Public Sub AProgramControlChangeIsNotReportedAsADescriptionChange()
    Dim et As New cEmailType(Nothing, Nothing)
    Dim descriptionChanges As Integer = 0
    AddHandler et.DescriptionChanged, Sub() descriptionChanges += 1
    et.ProgramControl = "NOTIFYCLERK"
    ' ToAddress is set as well, so a count of zero shows that neither field raises
    ' DescriptionChanged.
    et.ToAddress = "clerk@example.org"
    Assert.Equal(0, descriptionChanges)
  End Sub

End Class
