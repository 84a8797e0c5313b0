' Members of cGlobal that the credit-card service (053) and the e-filing site (013) call: the vendor
' lookups by case and citation number (after checking the vendor's login), the
' case searches by name, by the digits of a citation, case or driver's licence number (optionally with
' the defendant's date of birth), and the case number checks.
Partial Public Class cGlobal

#Region " Vendor case lookups "

    ''' <summary>
    ''' True when the login and password belong to a user of the court: the same check as
    ''' CourtDataLayer.LoginUser (special users by their stored password, the others by the salted hash),
    ''' without making the vendor the session's current user.
    ''' </summary>
    Private Function IsValidVendorLogin(ByVal userName As String, ByVal password As String) As Boolean
        If String.IsNullOrWhiteSpace(userName) OrElse password Is Nothing Then Return False
        Using userpart As New cPartyUser(Database, Me)
            userpart.LoadByUserLogin(userName.Trim)
            If userpart.ID <= 0 Then Return False
            If userpart.UserGUID = 0 Then
                Return userpart.UserPassword IsNot Nothing AndAlso userpart.UserPassword.Trim = password.Trim
            End If
            Dim tPW As New FENRIZA.Shared.Utilities.Password(password, userpart.UserGUID)
            Return tPW.ComputeSaltedHash = userpart.UserPassword
        End Using
    End Function

    ''' <summary>The case with this case number for a vendor; Nothing when the login is not valid or no case has the number.</summary>
    Public Function GetCaseFromCaseNumber(ByVal userName As String, ByVal password As String, ByVal caseNumber As String) As cCase
        If Not IsValidVendorLogin(userName, password) Then Return Nothing
        Return GetCaseFromCaseNumber(caseNumber)
    End Function

    ''' <summary>The case of the citation with this number for a vendor; Nothing when the login is not valid or no case has the citation.</summary>
    Public Function GetCaseFromCitationNumber(ByVal userName As String, ByVal password As String, ByVal citationNumber As String) As cCase
        If Not IsValidVendorLogin(userName, password) Then Return Nothing
        If String.IsNullOrWhiteSpace(citationNumber) Then Return Nothing
        Return GetCaseFromCitationNumber(citationNumber.Trim)
    End Function

#End Region

#Region " Case ID searches "

    ''' <summary>The digits of the value, in order ("" for Nothing).</summary>
    Private Shared Function DigitsOnly(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return New String(value.Where(Function(c) Char.IsDigit(c)).ToArray())
    End Function

    ''' <summary>A LIKE pattern that matches every text holding these digits in this order.</summary>
    Private Shared Function DigitsLikePattern(ByVal digits As String) As String
        Return "%" & String.Join("%", digits.Select(Function(c) c.ToString())) & "%"
    End Function

    ''' <summary>
    ''' Runs the query (parameters as name/value pairs) and gives the distinct CaseIDs it returns; where
    ''' numberColumn is given, only the rows whose value in that column has exactly these digits.
    ''' </summary>
    Private Function ReadCaseIDs(ByVal sql As String, ByVal numberColumn As String, ByVal digits As String, ByVal ParamArray params As Object()) As List(Of Integer)
        Dim ids As New List(Of Integer)
        Dim cmd As DbCommand = Database.GetCommand(sql)
        For i As Integer = 0 To params.Length - 2 Step 2
            cmd.Parameters.Add(Database.Param(CStr(params(i)), params(i + 1)))
        Next
        Using reader As DbDataReader = Database.GetDataReader(cmd)
            While reader.Read()
                If numberColumn IsNot Nothing AndAlso DigitsOnly(Convert.ToString(reader(numberColumn))) <> digits Then Continue While
                Dim id As Integer = CIntFromObj(reader("CaseID"))
                If id > 0 AndAlso Not ids.Contains(id) Then ids.Add(id)
            End While
        End Using
        cmd.Dispose()
        Return ids
    End Function

    ''' <summary>
    ''' The cases whose first defendant has a name with this last name and a first name starting with
    ''' this first name (either may be left empty, not both).
    ''' </summary>
    Public Function GetCaseIDsForCreditCardNameSearch(ByVal firstName As String, ByVal lastName As String) As List(Of Integer)
        firstName = If(firstName, "").Trim
        lastName = If(lastName, "").Trim
        If firstName.Length = 0 AndAlso lastName.Length = 0 Then Return New List(Of Integer)
        Dim sql As String = "SELECT DISTINCT c.CaseID FROM tblCase c WITH(NOLOCK) INNER JOIN tblPartyName pn WITH(NOLOCK) ON pn.PartyID = c.FirstDefendantID WHERE c.CaseID > 0"
        If lastName.Length > 0 Then sql &= " AND pn.LastOrBusinessName = @LastName"
        If firstName.Length > 0 Then sql &= " AND pn.FirstName LIKE @FirstName"
        Return ReadCaseIDs(sql, Nothing, Nothing, "@LastName", lastName, "@FirstName", firstName.Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]") & "%")
    End Function

    ''' <summary>The cases with a citation whose number has these digits (tblCitation.CitationNumberNumeric).</summary>
    Public Function GetCaseIDsForNumericCitationNumber(ByVal citationNumber As String) As List(Of Integer)
        Dim digits As String = DigitsOnly(citationNumber)
        If digits.Length = 0 Then Return New List(Of Integer)
        Return ReadCaseIDs("SELECT DISTINCT CaseID FROM tblCitation WITH(NOLOCK) WHERE CaseID > 0 AND CitationNumberNumeric = @CitationNumberNumeric", Nothing, Nothing, "@CitationNumberNumeric", digits)
    End Function

    ''' <summary>As GetCaseIDsForNumericCitationNumber, where the case's first defendant was born on the date.</summary>
    Public Function GetCaseIDsForNumericCitationNumberAndDOB(ByVal citationNumber As String, ByVal dob As Date) As List(Of Integer)
        Dim digits As String = DigitsOnly(citationNumber)
        If digits.Length = 0 Then Return New List(Of Integer)
        Return ReadCaseIDs("SELECT DISTINCT cit.CaseID FROM tblCitation cit WITH(NOLOCK) INNER JOIN tblCase c WITH(NOLOCK) ON c.CaseID = cit.CaseID INNER JOIN tblParty p WITH(NOLOCK) ON p.PartyID = c.FirstDefendantID WHERE cit.CaseID > 0 AND cit.CitationNumberNumeric = @CitationNumberNumeric AND p.DOB >= @DOB AND p.DOB < @NextDay", Nothing, Nothing, "@CitationNumberNumeric", digits, "@DOB", dob.Date, "@NextDay", dob.Date.AddDays(1))
    End Function

    ''' <summary>The cases whose case number or uniform case number has exactly these digits.</summary>
    Public Function GetCaseIDsForNumericCaseNumber(ByVal caseNumber As String) As List(Of Integer)
        Dim digits As String = DigitsOnly(caseNumber)
        If digits.Length = 0 Then Return New List(Of Integer)
        Dim ids As List(Of Integer) = ReadCaseIDs("SELECT CaseID, CaseNumber FROM tblCase WITH(NOLOCK) WHERE CaseID > 0 AND CaseNumber LIKE @Pattern", "CaseNumber", digits, "@Pattern", DigitsLikePattern(digits))
        For Each id As Integer In ReadCaseIDs("SELECT CaseID, UniformCaseNumber FROM tblCase WITH(NOLOCK) WHERE CaseID > 0 AND UniformCaseNumber LIKE @Pattern", "UniformCaseNumber", digits, "@Pattern", DigitsLikePattern(digits))
            If Not ids.Contains(id) Then ids.Add(id)
        Next
        Return ids
    End Function

    ''' <summary>As GetCaseIDsForNumericCaseNumber, where the case's first defendant was born on the date.</summary>
    Public Function GetCaseIDsForNumericCaseNumberAndDOB(ByVal caseNumber As String, ByVal dob As Date) As List(Of Integer)
        Dim digits As String = DigitsOnly(caseNumber)
        If digits.Length = 0 Then Return New List(Of Integer)
        Const byDOB As String = " FROM tblCase c WITH(NOLOCK) INNER JOIN tblParty p WITH(NOLOCK) ON p.PartyID = c.FirstDefendantID WHERE c.CaseID > 0 AND p.DOB >= @DOB AND p.DOB < @NextDay"
        Dim ids As List(Of Integer) = ReadCaseIDs("SELECT c.CaseID, c.CaseNumber" & byDOB & " AND c.CaseNumber LIKE @Pattern", "CaseNumber", digits, "@Pattern", DigitsLikePattern(digits), "@DOB", dob.Date, "@NextDay", dob.Date.AddDays(1))
        For Each id As Integer In ReadCaseIDs("SELECT c.CaseID, c.UniformCaseNumber" & byDOB & " AND c.UniformCaseNumber LIKE @Pattern", "UniformCaseNumber", digits, "@Pattern", DigitsLikePattern(digits), "@DOB", dob.Date, "@NextDay", dob.Date.AddDays(1))
            If Not ids.Contains(id) Then ids.Add(id)
        Next
        Return ids
    End Function

    ''' <summary>The cases whose first defendant's driver's licence number has exactly these digits.</summary>
    Public Function GetCaseIDsForNumericDriversLicenseNumber(ByVal driversLicenseNumber As String) As List(Of Integer)
        Dim digits As String = DigitsOnly(driversLicenseNumber)
        If digits.Length = 0 Then Return New List(Of Integer)
        Return ReadCaseIDs("SELECT c.CaseID, p.DriversLicenseNumber FROM tblCase c WITH(NOLOCK) INNER JOIN tblParty p WITH(NOLOCK) ON p.PartyID = c.FirstDefendantID WHERE c.CaseID > 0 AND p.DriversLicenseNumber LIKE @Pattern", "DriversLicenseNumber", digits, "@Pattern", DigitsLikePattern(digits))
    End Function

#End Region

#Region " Case number checks "

    ''' <summary>True when a case has this case number.</summary>
    Public Function DoesCaseNumberExistsInDB(ByVal caseNumber As String) As Boolean
        If String.IsNullOrWhiteSpace(caseNumber) Then Return False
        Return ScalarCaseID("SELECT COUNT(*) FROM tblCase WITH(NOLOCK) WHERE CaseID > 0 AND CaseNumber = @CaseNumber", "@CaseNumber", caseNumber) > 0
    End Function

    ''' <summary>True when a case has this uniform case number.</summary>
    Public Function DoesUniformCaseNumberExistsInDB(ByVal ucn As String) As Boolean
        If String.IsNullOrWhiteSpace(ucn) Then Return False
        Return ScalarCaseID("SELECT COUNT(*) FROM tblCase WITH(NOLOCK) WHERE CaseID > 0 AND UniformCaseNumber = @UniformCaseNumber", "@UniformCaseNumber", ucn) > 0
    End Function

#End Region

End Class
