''' <summary>
''' Domain class to manage medical information for a driver’s license.
''' </summary>
Public Class CdlMedicalInformation
    ''' <summary>
    ''' Defaults to 0, and every string property below defaults to an empty string, so a new
    ''' instance holds no Nothing values in them.
    ''' </summary>
    Public Property MedicalSelfCertificationCategory As Integer = 0
    Public Property MedicalCertificationStatusCode As String = ""
    ''' <summary>
    ''' Every date property starts at 1 January 1900, so an unset date reads as that day rather than
    ''' as Date.MinValue.
    ''' </summary>
    Public Property MedicalCertificationIssueDate As Date = CDate("1/1/1900")
    Public Property MedicalCertificationExpireDate As Date = CDate("1/1/1900")
    ''' <summary>
    ''' Each instance gets its own empty list, so callers can Add restrictions without checking for
    ''' Nothing.
    ''' </summary>
    Public Property Restrictions As New List(Of Restriction)
    Public Property WaiverEffectiveDate As Date = CDate("1/1/1900")
    Public Property WaiverExpireDate As Date = CDate("1/1/1900")
    Public Property SkillPerformanceEffectiveDate As Date = CDate("1/1/1900")
    Public Property SkillPerformanceExpireDate As Date = CDate("1/1/1900")
    Public Property ExaminerName As String = ""
    Public Property ExaminerSpecialityCode As String = ""
    Public Property ExaminerLicenseNumber As String = ""
    Public Property ExaminerRegistryNumber As String = ""
    Public Property ExaminerState As String = ""
    Public Property ExaminerPhoneNumber As String = ""
End Class
