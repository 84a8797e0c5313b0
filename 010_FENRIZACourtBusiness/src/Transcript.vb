''' <summary>
''' Holds one driver's transcript as plain data: identity, addresses, status and dates for the
''' license, CDL, ID card and permits, plus history collections. The constructor gives each scalar a
''' default and creates every list and sub-object empty, so a new instance can be filled piece by
''' piece. The two addresses are the exception and stay Nothing until set. No logic lives here; the
''' class only carries values between the code that populates it and the code that reads it.
''' </summary>
Public Class Transcript

    Public Sub New()

        DriverLicenseNumber = ""
        ' The string is implicitly converted to a Date. Because day and month are both 1, a
        ' month-first or day-first reading gives the same value, 1 January 1900. That date is the
        ' "unset" marker for every Date property here, so callers must compare against it rather
        ' than against Date.MinValue.
        TranscriptDate = "1/1/1900"
        FirstName = ""
        MiddleName = ""
        LastName = ""
        NameSuffix = ""
        BirthDate = "1/1/1900"
        Sex = ""
        Height = ""
        Race = ""
        DeceasedInd = False
        ' Only the addresses start as Nothing, so readers must null-check MailingAddress and
        ' ResidentialAddress before using them.
        MailingAddress = Nothing
        ResidentialAddress = Nothing
        CurrentLicenseType = ""
        CurrentLicenseTypeDescription = ""
        PriorLicenseNumber = ""
        PriorState = ""
        OriginalLicenseIssuedDate = "1/1/1900"
        OriginalCDLIssuedDate = "1/1/1900"
        LicenseIssueDate = "1/1/1900"
        LicenseExpireDate = "1/1/1900"
        NonCommercialStatus = ""
        CDLIssueDate = "1/1/1900"
        CDLExpireDate = "1/1/1900"
        CommercialStatus = ""
        CDLLicenseClass = ""
        IDCardIssueDate = "1/1/1900"
        IDCardExpireDate = "1/1/1900"
        IDStatus = ""
        ' False is the default for each Boolean flag, so an unfilled transcript reads as not
        ' permanent, not deceased and not also covering motorcycles.
        IsIDCardPermanent = False
        TemporaryPermitIssueDate = "1/1/1900"
        TemporaryPermitExpireDate = "1/1/1900"
        NonCommercialPermitStatus = ""
        TemporaryPermitMotorcycleAlso = False
        CDLTemporaryPermitIssueDate = "1/1/1900"
        CDLTemporaryPermitExpireDate = "1/1/1900"
        CommercialPermitStatus = ""
        CDLTempPermitLicenseClass = ""
        CLPIssueDate = "1/1/1900"
        CLPExpireDate = "1/1/1900"
        CLPStatus = ""

        ' The collections start empty, so consumers can Add to them or loop over them on a fresh
        ' instance, and a loop over an empty list simply does nothing.
        IssuanceHistory = New List(Of Issuance)
        Me.Exams = New Exams()
        Me.CdlExams = New CdlExams()
        Restrictions = New List(Of Restriction)
        Endorsements = New List(Of Endorsement)
        SpecialDriverInformation = New List(Of Description)
        Sanctions = New List(Of Sanction)
        Violations = New List(Of Violation)
        Crashes = New List(Of Crash)
        DriverSchools = New List(Of DriverSchool)
        Correspondences = New List(Of Correspondence)
        Me.CdlMedicalInformation = New CdlMedicalInformation

    End Sub

    Property DriverLicenseNumber As String
    Property TranscriptDate As Date
    Property FirstName As String
    Property MiddleName As String
    Property LastName As String
    Property NameSuffix As String
    Property BirthDate As Date
    Property Sex As String
    Property Height As String
    Property Race As String
    Property DeceasedInd As Boolean
    Property MailingAddress As Address
    Property ResidentialAddress As Address
    Property CurrentLicenseType As String
    Property CurrentLicenseTypeDescription As String
    Property PriorLicenseNumber As String
    Property PriorState As String
    Property OriginalLicenseIssuedDate As Date
    Property OriginalCDLIssuedDate As Date
    Property LicenseIssueDate As Date
    Property LicenseExpireDate As Date
    Property NonCommercialStatus As String
    Property CDLIssueDate As Date
    Property CDLExpireDate As Date
    Property CommercialStatus As String
    Property CDLLicenseClass As String

    Property IDCardIssueDate As Date
    Property IDCardExpireDate As Date
    Property IDStatus As String
    Property IsIDCardPermanent As Boolean

    Property TemporaryPermitIssueDate As Date
    Property TemporaryPermitExpireDate As Date
    Property NonCommercialPermitStatus As String
    Property TemporaryPermitMotorcycleAlso As Boolean
    Property CDLTemporaryPermitIssueDate As Date
    Property CDLTemporaryPermitExpireDate As Date
    Property CommercialPermitStatus As String
    Property CDLTempPermitLicenseClass As String

    Property CLPIssueDate As Date
    Property CLPExpireDate As Date
    Property CLPStatus As String

    Property IssuanceHistory As List(Of Issuance)
    Property Exams As Exams
    Property CdlExams As CdlExams
    Property Restrictions As List(Of Restriction)
    Property Endorsements As List(Of Endorsement)
    Property SpecialDriverInformation As List(Of Description)
    Property Sanctions As List(Of Sanction)
    Property Violations As List(Of Violation)
    Property Crashes As List(Of Crash)
    Property DriverSchools As List(Of DriverSchool)
    Property Correspondences As List(Of Correspondence)
    ''' <summary>
    ''' The constructor also instantiates this, Exams and CdlExams, so they are non-null unless a
    ''' caller later assigns Nothing.
    ''' </summary>
    Property CdlMedicalInformation As CdlMedicalInformation

End Class
