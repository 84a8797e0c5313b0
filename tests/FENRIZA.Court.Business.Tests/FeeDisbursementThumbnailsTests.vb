Imports System.Globalization
Imports System.Threading
Imports FENRIZA.Court.Business

''' <summary>
''' A disbursement's pro-rata share (cFeeDisbursementThumbnails.DivideWithCommonSense) does not
''' depend on the culture the cashier station runs under.
''' </summary>
Public Class FeeDisbursementThumbnailsTests

  <Fact>
  Public Sub AShareIsTheSameUnderACommaDecimalCulture()
    Dim before As CultureInfo = Thread.CurrentThread.CurrentCulture
    Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
    Try
      Using disbs As New cFeeDisbursementThumbnails(1, 1)
        ' 100 owed out of 300, paying 50: 16.666... is cut to 16.66
        Assert.Equal(16.66D, disbs.DivideWithCommonSense(100D / 300D, 1D / 50D))
      End Using
    Finally
      Thread.CurrentThread.CurrentCulture = before
    End Try
  End Sub

End Class
