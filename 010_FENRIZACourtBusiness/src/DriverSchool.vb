''' <summary>
''' Records one driver school completion with its place, batch and record-added date; unset dates
''' read 1 January 1900.
''' </summary>
Public Class DriverSchool
    Public Property CompletionDate As Date = CDate("1/1/1900")
    Public Property County As String = ""
    Public Property State As String = ""
    Public Property BatchNumber As String = ""
    Public Property AddedToRecord As Date = CDate("1/1/1900")
    Public Property Description As String = ""
End Class 'DriverSchool
