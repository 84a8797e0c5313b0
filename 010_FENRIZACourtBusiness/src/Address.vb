''' <summary>
''' Holds a postal address as string fields, each initialized to an empty string rather than
''' Nothing.
''' </summary>
Public Class Address
    Public Property StreeAddress As String = ""
    Public Property ApartmentNumber As String = ""
    Public Property City As String = ""
    Public Property StateCode As String = ""
    Public Property ZipCode As String = ""
    Public Property ZipPlus As String = ""
    Public Property ForeignPostalCode As String = ""
    Public Property County As String = ""
End Class
