Imports FENRIZA.Linq.Extensions
Imports FENRIZA.SharedRemoting
Imports System.Text.RegularExpressions

Partial Public Class cGlobal
    Implements IDisposable

#Region "Pseudo Properties"

    Private Sub _preloadBGW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _preloadBGW.DoWork
        PreLoadSelectedGlobalProperties()
    End Sub

#End Region

#Region "pseudo methods"

    Public Function GetMatchingParty(ByVal firstName As String, ByRef lastName As String, ByVal fdleNumber As String _
                                     , ByVal docNumber As String, ByVal inmateNumber As String, ByVal fbiNumber As String, ByVal ssn As String _
                                     , ByVal license As String, ByVal race As String, ByVal gender As String _
                                     , ByVal dob As DateTime) As cParty
        Try
            Dim partyID As Integer = 0
            firstName = (firstName & "").Trim
            lastName = (lastName & "").Trim
            fdleNumber = (fdleNumber & "").Trim
            docNumber = (docNumber & "").Trim
            inmateNumber = (inmateNumber & "").Trim
            fbiNumber = (fbiNumber & "").Trim
            ssn = (ssn & "").Trim
            license = (license & "").Trim
            race = (race & "").Trim
            gender = (gender & "").Trim
            dob = CDate(dob.ToString("MM/dd/yyyy") & " 00:00:00.000")

            Dim strSQL = "select dbo.fnGetMatchingParty("
            strSQL &= "'" & firstName.Replace("'", "''") & "'"
            strSQL &= ",'" & lastName.Replace("'", "''") & "'"
            strSQL &= ",'" & fdleNumber.Replace("'", "''") & "'"
            strSQL &= ",'" & docNumber.Replace("'", "''") & "'"
            strSQL &= ",'" & inmateNumber.Replace("'", "''") & "'"
            strSQL &= ",'" & fbiNumber.Replace("'", "''") & "'"
            strSQL &= ",'" & ssn.Replace("'", "''") & "'"
            strSQL &= ",'" & license.Replace("'", "''") & "'"
            strSQL &= ",'" & race.Replace("'", "''") & "'"
            strSQL &= ",'" & gender.Replace("'", "''") & "'"
            strSQL &= ",'" & dob & "'"
            strSQL &= ")"

            Using dr = DataBaseShared.GetDataReader(strSQL)
                Do While dr.Read

                    partyID = dr.GetInt32(0)

                Loop

                dr.Close()
            End Using

            If partyID = 0 Then
                Return Nothing
            End If

            Dim party As New cParty(Database, Me)
            party.Load(partyID)

            If party.PartyID = 0 Then
                Return Nothing
            End If

            Return party
        Catch ex As Exception
            Throw New ApplicationException("Error Getting Matching Party: " & ex.Message, ex)
        End Try
    End Function

#Region "Case Case Type/Case Number"

    Public Function GetCaseCaseStyle(ByVal caseID As Integer) As String
        If caseID > 0 Then
            Using c As New cCase(Database, Me)
                If c.Load(caseID) > 0 Then
                    Return c.CaseStyle
                End If
            End Using
        End If
        Return String.Empty
    End Function

    Public Function GetListCaseIDs(ByVal [data] As String, Optional ByVal ordered As Boolean = False) As List(Of String)
        Dim Data2 As String = [data]
        ' output
        Dim caseIDs As New List(Of String)

        caseIDs = cCase.CaseIDs(Data2, Database, False, ordered)

        Return caseIDs
    End Function

    ''' <summary>
    ''' This function truly formats a case number to be used as the CaseNumber parameter to a GetCase method or a LIKE clause in a WHERE table.caseNumber LIKE...
    ''' </summary>
    ''' <param name="data">
    '''	The data to format, allow string.empty
    ''' </param>
    ''' <param name="restrictStatus">
    '''	If restricted status is False, the count includes closed cases.  If True it does not.
    ''' </param>
    ''' <returns>
    ''' If no match for the casenumber is made, this returns the original value of [data].
    ''' This can return an empty string if caseID can not be found based on the given parameter
    ''' </returns>
    ''' <remarks>
    ''' This function can detect and format both  casenumbers and incomplete cases numbers.  If numeric characters do not exist in the [data] parameter, 
    ''' then we will get the matching CaseNumbers that meets the criteria and return the first value. 
    ''' 
    ''' 1. If the generated value returns a single casenumber from the database, then an actual casenumber is returned.
    ''' 2. If the generated value does not return a single match, then FormatCaseNumber will return a value using LIKE to collect all casenumbers 
    '''		that meets the criteria. That value after generated, will be used for further processing to retrieve the Case ID for the Case. 
    ''' 
    ''' GetCaseID(data) if called, will do the reverse essentially and will use the value returned from FormatCaseNumber to see if it generates
    ''' an exact match for a record in our system.
    ''' </remarks>
    Public Function FormatCaseNumber(ByVal data As String, Optional ByVal restrictStatus As Boolean = False _
                                     , Optional ByVal allowMultiple As Boolean = False _
                                     , Optional ByVal ucnSearch As Boolean = False _
                                     , Optional ByVal eFileSearch As Boolean = False) As String
        Dim extra As String = String.Empty
        If String.IsNullOrEmpty(data) Then
            Return data
        ElseIf data.Length > 2 AndAlso data.Substring(0, 1) = "\" Then
            Return data.Substring(1)
        Else
            Dim output As String = String.Empty
            Dim yearPart As String = String.Empty
            Dim seqPart As String = String.Empty
            Dim caseCount As Integer = 0
            Dim posCT As Integer = -1
            Dim posYR As Integer = -1
            Dim posYRe As Integer = -1
            Dim posSQ As Integer = -1
            Dim posSQe As Integer = -1
            Dim seqFormat As String = String.Empty
            Dim yearFormat As String = String.Empty
            Dim yearLen As Integer = 0
            Dim seqLen As Integer = 0

            caseCount = cCase.CaseNumberExactMatch(data, Database, restrictStatus)
            If caseCount = 1 Then
                output = data
                Return output
            Else
                If ucnSearch Then
                    Dim ndx As Integer = data.IndexOf("%")
                    Dim ucn As String = data
                    If ndx > 0 Then ucn = ucn.Substring(Math.Max(0, ndx - 12), Math.Min(ndx, 12))
                    If eFileSearch Then
                        caseCount = cCase.CaseNumberCountEfile(ucn, Database, restrictStatus)
                    Else
                        caseCount = cCase.CaseNumberCount(ucn, Database, restrictStatus)
                    End If
                    If caseCount = 1 Then
                        If eFileSearch Then
                            output = cCase.CaseNumberByUcnEfile(ucn, Database, restrictStatus)
                        Else
                            output = cCase.CaseNumberByUcn(ucn, Database, restrictStatus)
                        End If
                        Return output
                    ElseIf caseCount > 1 Then
                        output = "duplicate"
                        Return output
                    Else
                        Return output
                    End If
                Else
                    Dim courtType As cCourtType = GetFormat(data, extra, ucnSearch)
                    If courtType Is Nothing Then
                        Return data
                    Else
                        Dim courtTypeCode As String = courtType.CourtType.Trim()
                        Dim fieldCount As Integer = 0
                        posCT = courtType.CaseNumberFormat.ToUpper().IndexOf("CourtTypeCode".ToUpper())
                        posYR = courtType.CaseNumberFormat.ToUpper().IndexOf("CaseOpenYearDate.ToString(".ToUpper())
                        posYRe = courtType.CaseNumberFormat.ToUpper().IndexOf(")".ToUpper(), If(posYR < 0, 0, posYR))
                        posSQ = courtType.CaseNumberFormat.ToUpper().IndexOf("CaseSequenceNumber.ToString(".ToUpper())
                        posSQe = courtType.CaseNumberFormat.ToUpper().IndexOf(")".ToUpper(), If(posSQ < 0, 0, posSQ))
                        If posCT = -1 Or posYR = -1 Or posYRe = -1 Or posSQ = -1 Or posSQe = -1 Then
                            Return data
                        Else
                            seqFormat = courtType.CaseNumberFormat.Substring(posSQ + "CaseSequenceNumber.ToString(".Length, posSQe - (posSQ + "CaseSequenceNumber.ToString(".Length)).Replace("""", "")
                            yearFormat = courtType.CaseNumberFormat.Substring(posYR + "CaseOpenYearDate.ToString(".Length, posYRe - (posYR + "CaseOpenYearDate.ToString(".Length)).Replace("""", "")
                            seqLen = seqFormat.Length
                            yearLen = yearFormat.Length
                            If yearLen = 0 Or seqLen = 0 Then
                                Return data
                            Else
                                Dim caseNumberValues(3) As String
                                Dim appended As String = AppendCorrectYearDigitsToCaseNumber(data, caseNumberValues, allowMultiple)
                                fieldCount = cCase.CaseNumberCount(courtType.CourtTypeID, ElvaRo.Conversion.CIntFromObj(caseNumberValues(1)), ElvaRo.Conversion.CIntFromObj(caseNumberValues(2)), Database, restrictStatus)
                                If eFileSearch AndAlso fieldCount = 0 Then
                                    fieldCount = cCase.CaseNumberWildcardCount(data, Database, restrictStatus)
                                    If fieldCount = 1 Then
                                        output = cCase.CaseNumberByCaseNumWild(data, Database, restrictStatus)
                                        Return output
                                    End If
                                End If
                                If allowMultiple AndAlso fieldCount > 1 Then
                                    Return appended
                                ElseIf fieldCount = 1 Then
                                    output = cCase.CaseNumberByCaseNumberFields(courtType.CourtTypeID, ElvaRo.Conversion.CIntFromObj(caseNumberValues(1)), ElvaRo.Conversion.CIntFromObj(caseNumberValues(2)), Database, restrictStatus)
                                    Return output
                                Else
                                    Dim nums As String = GetNums(appended)
                                    If nums.Length < yearLen + 1 Then
                                        Return data
                                    Else
                                        If posYR < posSQ Then
                                            yearPart = nums.Substring(0, yearLen)
                                            seqPart = nums.Substring(yearLen)
                                        Else
                                            yearPart = nums.Substring(nums.Length - yearLen, yearLen)
                                            seqPart = nums.Substring(0, nums.Length - yearLen)
                                        End If
                                        output = courtType.CaseNumberFormat.Trim()
                                        Dim posOpen As Integer = -1
                                        Dim posClose As Integer = -1
                                        Dim before As String = ""
                                        Dim after As String = ""
                                        Dim token As String = ""
                                        posOpen = output.IndexOf("{{")
                                        If posOpen > -1 Then posClose = output.IndexOf("}}", posOpen)
                                        If extra.Trim() = "" Then
                                            Dim hasDefendant As Boolean = courtType.CaseNumberFormat.ToUpper().IndexOf("DefendantIdentifier".ToUpper()) > -1
                                            Dim hasBranch As Boolean = courtType.CaseNumberFormat.ToUpper().IndexOf("CountyBranchCode".ToUpper()) > -1
                                            If hasDefendant Or hasBranch Then
                                                If hasBranch Then
                                                    If Not courtType.UseBranch Then
                                                        extra = "M"
                                                    Else
                                                        If CountyBranches.Items.Count > 1 Then
                                                            extra = "%"
                                                        ElseIf CountyBranches.Items.Count = 1 Then
                                                            extra = CountyBranches.Items(0).CountyBranchCode
                                                        Else
                                                            extra = "M"
                                                        End If
                                                    End If
                                                End If
                                                If hasDefendant Then
                                                    If Not extra.EndsWith("%") Then extra &= "%"
                                                End If
                                            End If
                                        End If
                                        While posOpen > -1 And posClose > -1
                                            If posOpen = 0 Then
                                                before = ""
                                            Else
                                                before = output.Substring(0, posOpen)
                                            End If
                                            If posClose - posOpen = 2 Then
                                                token = ""
                                            Else
                                                token = output.Substring(posOpen + 2, posClose - posOpen - 2)
                                            End If
                                            If output.Length > posClose + 2 Then
                                                after = output.Substring(posClose + 2)
                                            Else
                                                after = ""
                                            End If
                                            If token.ToUpper().IndexOf("CaseOpenYearDate".ToUpper()) > -1 Then token = yearPart
                                            If token.ToUpper().IndexOf("CaseSequenceNumber".ToUpper()) > -1 Then token = seqPart.PadLeft(seqLen, "0"c)
                                            If token.ToUpper().IndexOf("CourtTypeCode".ToUpper()) > -1 Then token = courtTypeCode
                                            If token.ToUpper().IndexOf("CountyBranchCode".ToUpper()) > -1 Then
                                                token = extra
                                                extra = ""
                                            End If
                                            If token.ToUpper().IndexOf("DefendantIdentifier".ToUpper()) > -1 Then
                                                token = extra
                                                extra = ""
                                            End If
                                            If token.ToUpper().IndexOf("CaseTypeCode".ToUpper()) > -1 Then
                                                If extra.Trim() = "" Then extra = "%"
                                                token = extra
                                                extra = ""
                                            End If
                                            output = before & token & after
                                            posOpen = output.IndexOf("{{")
                                            posClose = -1
                                            If posOpen > -1 Then posClose = output.IndexOf("}}", posOpen)
                                        End While
                                        output &= extra
                                        Do Until output.IndexOf("  ") < 0
                                            output = output.Replace("  ", " ")
                                        Loop
                                        Do Until output.IndexOf(" %") < 0
                                            output = output.Replace(" %", "%")
                                        Loop
                                        If output.Trim() = "" And Not ucnSearch Then
                                            Return FormatCaseNumber(data, restrictStatus, allowMultiple, True, False)
                                        Else
                                            Return output
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' This function will build the 
    ''' year and number being 3 or 4 characters in length. By inserting the correct number of 0's to the year to make sure that the return
    ''' search criteria covers any possible way that we have them stored.
    ''' 
    ''' The Number is padded to fill in the length to else if the correct number.
    ''' Our problem is at the end of the 20th century.  How do we know if the case number of 068 is 2006 or a 1966r case or 1906 case?
    ''' Leading numbers will not be stripped from multiple character case numbers.  If there are HJD cases numbered 00111.. 00555, the correct numbers 
    ''' exist and are not 11..555
    ''' </summary>
    ''' <param name="data">
    '''  The Original Case Number that was passed into the FormatCaseNumber function.
    ''' </param>
    ''' <param name="CaseNumberValues">
    '''  This is an array of values which will be populated with the Court Type Code, Case Year Open and Sequence Number
    ''' </param>
    ''' <returns>
    ''' Returns a number formatted like the UI field for entering case/party/charge inserted data.
    ''' </returns>
    ''' <remarks>
    '''  CaseNumberValues[0] = CourtTypeCode
    '''  CaseNumberValues[1] = CaseYearOpen
    '''  CaseNumberValues[2] = CaseSequenceNumber
    ''' </remarks>
    Private Function FormatCaseNumberWithCaseTypeAtStartOrEnd(ByVal dataSpaceless As String, ByVal yearNseq As String _
                                                              , ByVal index As Integer _
                                                              , ByVal typelow As Integer, ByVal typehigh As Integer _
                                                              , ByVal yearlow As Integer _
                                                              , ByVal seqlow As Integer, ByVal seqhigh As Integer _
                                                              , ByVal tFormat As String _
                                                              , ByRef CaseNumberValues() As String _
                                                              , Optional ByVal yearLeading As Boolean = False _
                                                              , Optional ByVal calcBackwards As Boolean = False _
                                                              , Optional ByVal calcForwards As Boolean = False) As String

        '''yearLeading = True ==> 01mmc0001 
        '''yearLeading = True ==> 01mmc999999 
        '''yearLeading = False ==>  8mm22477
        '''yearLeading = False ==>  9mm999999                               

        Dim sql As String = String.Empty
        Dim Ccount As Integer = 0
        If index < 3 Then Return Nothing
        Dim tDateValue As Date
        If index = 3 Then
            '' 8HJD1234 or 8HJD1234 or 8HJD12345 or 8HJD123456 
            '' 88HJD12345 or 89HJD12345 
            tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 2, 0), 2))

            Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 2, 0), 1), Ccount)
            '' Grab the Court Type capture from the data string.
            CaseNumberValues(0) = dataSpaceless.Substring(typelow, 2)
            CaseNumberValues(1) = String.Format("{0:yyyy}", tDateValue)
            CaseNumberValues(2) = Ccount.ToString
        ElseIf index = 4 Then
            '' 88HJD1234 or 88HJD123456 
            '' 08HJD1234 or 08HJD123456
            tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 2, 0), 2))
            Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 2, 0), 2), Ccount)
            '' Grab the Court Type capture from the data string.
            CaseNumberValues(0) = dataSpaceless.Substring(typelow, 2)
            CaseNumberValues(1) = String.Format("{0:yyyy}", tDateValue)
            CaseNumberValues(2) = Ccount.ToString
        Else
            '    8888HJD123456 (3 or 4 year) up to 6 digit sequence numbers with 8's or 9's for year.
            '    9999HJD123456 (3 or 4 year) up to 6 digit sequence numbers with 9's for year.

            '    88HJD999999 (2 year) up to 6 digit sequence numbers with 8's for year.
            '    99HJD999999 (2 year) up to 6 digit sequence numbers with 9's for year.

            If yearLeading AndAlso yearNseq(0) = "0"c Then

                tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow, 2))
                Integer.TryParse(yearNseq.Substring(2, index - 2), Ccount)
                CaseNumberValues(0) = dataSpaceless.Substring(typelow, 2)
                CaseNumberValues(1) = String.Format("{0:yyyy}", tDateValue)
                CaseNumberValues(2) = Ccount.ToString
            Else
                '  In the case of yearNseq = = "8888HJD12345" then Try to validate the 8888 4 digit year first. If no records are found. We then default to the less then 100 year case number of "88HJD12345"

                '  In the case of yearNseq = = "9988HJD123456" then Try to validate the 2 digit year first. If no records are found. We then default to the less then 100 year case number of "99HJD123456"
                Dim c1 As Integer = 0
                Dim c2 As Integer = 0
                Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 2, 0), seqhigh - 2), Ccount)
                sql = "SELECT COUNT(CaseID) FROM tblCase WHERE CaseNumber LIKE '" & String.Format(tFormat, dataSpaceless.Substring(typelow, typehigh), Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 2, 0), 2)), Ccount).Replace("'", "''") & "'"
                sql = Convert.ToString(Database.ExecuteScalar(sql))
                Integer.TryParse(If(String.IsNullOrEmpty(sql), "0", sql), c1)
                tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 4, 0), 4))
                Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 4, 0), seqhigh - 4), Ccount)
                If tDateValue.Year >= (Database.GetCurrentDateTime.Year - 100) Then

                    sql = "SELECT COUNT(CaseID) FROM tblCase WHERE CaseNumber LIKE '" & String.Format(tFormat, dataSpaceless.Substring(typelow, typehigh), tDateValue, Ccount).Replace("'", "''") & "'"

                    sql = Convert.ToString(Database.ExecuteScalar(sql))
                    Integer.TryParse(If(String.IsNullOrEmpty(sql), "0", sql), c2)
                End If
                If Not (c1 <> 0 OrElse c2 <> 0) OrElse c1 = c2 Then Return Nothing
                If c1 = 0 AndAlso c2 > 0 OrElse c2 > 0 AndAlso c1 > c2 Then
                    tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 4, 0), 4))
                    Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 4, 0), seqhigh - 4), Ccount)
                    '' Grab the Court Type capture from the data string.
                    CaseNumberValues(0) = dataSpaceless.Substring(typelow, 2)
                    CaseNumberValues(1) = String.Format("{0:yyyy}", tDateValue)
                    CaseNumberValues(2) = Ccount.ToString
                ElseIf c2 = 0 AndAlso c1 > 0 OrElse c1 > 0 AndAlso c2 > c1 Then
                    tDateValue = Convert.ToDateTime("1/1/" & yearNseq.Substring(yearlow - If(calcBackwards, 2, 0), 2))
                    Integer.TryParse(yearNseq.Substring(seqlow + If(calcForwards, 2, 0), seqhigh - 2), Ccount)
                    '' Grab the Court Type capture from the data string.
                    CaseNumberValues(0) = dataSpaceless.Substring(typelow, 2)
                    CaseNumberValues(1) = String.Format("{0:yyyy}", tDateValue)
                    CaseNumberValues(2) = Ccount.ToString
                End If
            End If
        End If
        Return String.Format(tFormat, CaseNumberValues(0), tDateValue, Ccount)
    End Function

    ''' <summary>
    ''' This function will build padded case sequence numbers of the length defined by seqsize number
    ''' of characters, filling any additional characters with leading zero's to total  up to seqsize length.
    ''' </summary>
    ''' <param name="data">
    '''  The Original Case Number that was passed into the FormatCaseNumber function.
    ''' </param>
    ''' <returns>
    ''' Returns a number formatted like the UI field for entering case/party/charge inserted data.
    ''' </returns>
    ''' <remarks>
    '''  CaseNumberValues(0) = CourtTypeCode
    '''  CaseNumberValues(1) = CaseYearOpen
    '''  CaseNumberValues(2) = CaseSequenceNumber
    ''' </remarks>
    Private Function AppendCorrectYearDigitsToCaseNumber(ByVal data As String, ByRef CaseNumberValues() As String, ByVal allowMultiple As Boolean) As String
        Try

            Dim tCourtType0 As String = String.Empty
            Dim tFormat0 As cCourtType = GetFormat(data, tCourtType0)

            If (tFormat0 Is Nothing) Then
                Return data
            End If
            Dim year0 As String = String.Empty
            Dim seq0 As String = String.Empty
            Dim ct0 As String = tFormat0.CourtType.Trim
            Dim posCT0 As Integer = -1
            Dim posYR0 As Integer = -1
            Dim posYRe0 As Integer = -1
            Dim posSQ0 As Integer = -1
            Dim posSQe0 As Integer = -1
            Dim y0 As String = String.Empty
            Dim s0 As String = String.Empty
            Dim y0Len As Integer = 0
            Dim s0Len As Integer = 0
            Dim alterOutput As String = String.Empty
            posCT0 = tFormat0.CaseNumberFormat.ToUpper().IndexOf("CourtTypeCode".ToUpper())
            posYR0 = tFormat0.CaseNumberFormat.ToUpper().IndexOf("CaseOpenYearDate.ToString(".ToUpper())
            posYRe0 = tFormat0.CaseNumberFormat.ToUpper().IndexOf(")".ToUpper(), posYR0)
            posSQ0 = tFormat0.CaseNumberFormat.ToUpper().IndexOf("CaseSequenceNumber.ToString(".ToUpper())
            posSQe0 = tFormat0.CaseNumberFormat.ToUpper().IndexOf(")".ToUpper(), posSQ0)
            If ((posCT0 = -1) Or (posYR0 = -1) Or (posYRe0 = -1) Or (posSQ0 = -1) Or (posSQe0 = -1)) Then
                Return data
            End If
            y0 = tFormat0.CaseNumberFormat.Substring(posSQ0 + "CaseSequenceNumber.ToString(".Length, posSQe0 - (posSQ0 + "CaseSequenceNumber.ToString(".Length)).Replace("""", "")
            s0 = tFormat0.CaseNumberFormat.Substring(posYR0 + "CaseOpenYearDate.ToString(".Length, posYRe0 - (posYR0 + "CaseOpenYearDate.ToString(".Length)).Replace("""", "")
            s0Len = y0.Length
            y0Len = s0.Length
            If ((y0Len = 0) Or (s0Len = 0)) Then
                Return data
            End If

            Dim typeyear As Boolean = posCT0 > posYR0 And posCT0 < posSQ0
            Dim yeartype As Boolean = posCT0 < posYR0 And posCT0 > posSQ0

            '' select the quantifier based on which is in the fdl output
            If Not (typeyear OrElse yeartype) Then
                '' 06/29/12  case 5564
                '' Format cases like "10 hjd 223" or "hjd 223 10" correctly,
                '' For case types with variable number of letters.
                Dim ind As Integer = 0
                Dim len As Integer = 0
                Dim cnumber As String = data.Trim.Replace(" ", String.Empty)
                Dim pattern As String = "(?<casetype>[a-zA-Z]+)"
                Dim casetypeRegex As New Regex(pattern)
                Dim casetypeMatch As Match = casetypeRegex.Match(cnumber)
                If casetypeMatch.Success Then
                    len = casetypeMatch.Groups.Count - 1
                    For c As Integer = 0 To len
                        If casetypeRegex.GroupNameFromNumber(c).ToLower.Equals("casetype") Then
                            If (posCT0 < posYR0) AndAlso (posCT0 < posSQ0) Then
                                cnumber = casetypeMatch.Groups(c).Value & cnumber.Remove(casetypeMatch.Groups(c).Index, casetypeMatch.Groups(c).Value.Length)
                            Else
                                cnumber = cnumber.Remove(casetypeMatch.Groups(c).Index, casetypeMatch.Groups(c).Value.Length) & casetypeMatch.Groups(c).Value
                            End If
                        End If
                    Next
                End If
                len = 0
                ind = 0
                Dim d2 As String = cnumber
                Dim nOs As String = cnumber
                If (posCT0 < posYR0) AndAlso (posCT0 < posSQ0) Then
                    len = nOs.Length - 1
                    For ind = len To 0 Step -1
                        If Not IsNumeric(nOs(ind)) Then Exit For
                    Next
                    len = s0Len + y0Len
                    ind = ind + 1
                    nOs = nOs.Substring(ind, nOs.Length - ind)
                    If posYR0 < posSQ0 Then
                        alterOutput = FormatCaseNumberWithCaseTypeAtStartOrEnd(d2, nOs, ind, 0, ind, ind, ind, d2.Length - ind, "{0}%{1:" & s0 & "}{2:" & y0 & "}", CaseNumberValues, False, False, True)
                        If Not (alterOutput Is Nothing) Then
                            cnumber = alterOutput
                        End If
                    Else
                        alterOutput = FormatCaseNumberWithCaseTypeAtStartOrEnd(d2, nOs, ind, 0, ind, d2.Length, ind, d2.Length - ind, "{0}%{2:" & y0 & "}{1:" & s0 & "}", CaseNumberValues, False, True, False)
                        If Not (alterOutput Is Nothing) Then
                            cnumber = alterOutput
                        End If
                    End If
                Else
                    len = nOs.Length - 1
                    For ind = 0 To len
                        If Not IsNumeric(nOs(ind)) Then Exit For
                    Next
                    len = s0Len + y0Len
                    nOs = nOs.Substring(0, ind)
                    If posYR0 < posSQ0 Then
                        alterOutput = FormatCaseNumberWithCaseTypeAtStartOrEnd(d2, nOs, ind, ind, d2.Length - ind, 0, 0, ind, "{1:" & s0 & "}{2:" & y0 & "}{0}%", CaseNumberValues, True, False, True)
                        If Not (alterOutput Is Nothing) Then
                            cnumber = alterOutput
                        End If
                    Else
                        alterOutput = FormatCaseNumberWithCaseTypeAtStartOrEnd(d2, nOs, ind, ind, d2.Length - ind, ind, 0, ind, "{2:" & y0 & "}{1:" & s0 & "}{0}%", CaseNumberValues, False, True, False)
                        If Not (alterOutput Is Nothing) Then
                            cnumber = alterOutput
                        End If
                    End If
                End If
                Return If(allowMultiple, cnumber, cnumber.Replace("%", ""))
            Else
                '' select the quantifier based on which is in the fdl output
                Dim q As String = If(typeyear, "(?<year>((\d\d)|((19|20)\d\d)))[ \t]*?(?<casetype>[a-zA-Z]+)[ \t]*?(?<seq>\d{1," & s0Len.ToString() & "})", If(yeartype, "(?<seq>\d{1," & s0Len.ToString() & "})[ \t]*?(?<casetype>[a-zA-Z]+)[ \t]*?(?<year>((\d\d)|((19|20)\d\d)))", String.Empty))
                If String.IsNullOrEmpty(q) Then Return data
                Dim casenumberRegex As New Regex(q)
                Dim casenumberMatch As Match = casenumberRegex.Match(data)
                If casenumberMatch.Success Then
                    Dim yearNumber As String = String.Empty
                    Dim _indO As Integer = -1
                    Dim _indN As Integer = -1
                    Dim _indS As Integer = -1
                    Dim length As Integer = casenumberMatch.Groups.Count - 1

                    For c As Integer = 0 To length
                        If casenumberRegex.GroupNameFromNumber(c).ToLower.Equals("year") Then
                            year0 = casenumberMatch.Groups(c).Value
                            _indO = casenumberMatch.Groups(c).Index
                            Dim yy As Date = Convert.ToDateTime("1/1/" & year0)
                            yearNumber = String.Format("{0:" & s0.ToLower.ToString() & "}", yy)
                        ElseIf casenumberRegex.GroupNameFromNumber(c).ToLower.Equals("seq") Then
                            seq0 = casenumberMatch.Groups(c).Value
                            _indN = casenumberMatch.Groups(c).Index
                        ElseIf casenumberRegex.GroupNameFromNumber(c).ToLower.Equals("casetype") Then
                            ct0 = casenumberMatch.Groups(c).Value
                            _indS = casenumberMatch.Groups(c).Index
                        End If
                    Next

                    CaseNumberValues(0) = ct0
                    CaseNumberValues(1) = yearNumber
                    CaseNumberValues(2) = seq0

                    If allowMultiple Then
                        Dim dummyDate As Date
                        Dim dummyInt As Integer = 0
                        If DateTime.TryParse("1/1/" & year0, dummyDate) AndAlso Integer.TryParse(seq0, dummyInt) Then
                            If yeartype Then
                                Return String.Format("{2:" & y0 & "}%{0}%{1:" & s0 & "}", ct0, dummyDate, dummyInt)
                            ElseIf typeyear Then
                                Return String.Format("{1:" & s0 & "}%{0}%{2:" & y0 & "}", ct0, dummyDate, dummyInt)
                            End If
                        End If
                    Else
                        If typeyear Then
                            Return yearNumber & data.Substring(_indO + year0.Length)
                        ElseIf yeartype Then
                            Return data.Substring(0, _indO) & yearNumber & If((_indO + year0.Length) < data.Length, data.Substring(_indO + year0.Length), "")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
        Return data
    End Function

    ''' <summary>
    '''   This method will obtain the  leading or trailing alphas from the data.
    ''' </summary>
    ''' <param name="data">
    ''' The data being formatted.
    ''' </param>
    ''' <param name="extra">
    ''' The ByRef variable that will be used in FormatCaseNumber to assign any named extra characters. 
    ''' </param>
    ''' <returns>
    '''   The CourtType as the return value along with any extra parsed data.
    ''' </returns>
    Private Function GetFormat(ByVal data As String, ByRef extra As String, Optional ByVal ucn As Boolean = False) As cCourtType
        data = GetAlphas(data)
        extra = String.Empty
        If (ucn) Then
            Dim ndx As Integer = data.IndexOf("%")
            If ndx > 0 Then
                data = data.Substring(0, ndx)
            End If
        End If

        For Each ct As cCourtType In CourtTypes
            If ct.CourtType.Trim.ToLower = data.Trim.ToLower Then
                Return ct
            End If
        Next

        For Each ct As cCourtType In CourtTypes
            If ct.CourtType.Trim.Length < data.Trim.Length Then
                If ct.CourtType.Trim.ToLower = data.Trim.ToLower.Substring(0, ct.CourtType.Trim.Length) Then
                    extra = data.Trim.ToUpper.Substring(ct.CourtType.Trim.Length)
                    Return ct
                End If
            End If
        Next

        For Each ct As cCourtType In CourtTypes
            If ct.CourtType.Trim.Length >= data.Trim.Length Then
                If ct.CourtType.Trim.ToLower.Substring(0, data.Length) = data.Trim.ToLower Then
                    Return ct
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    '''   This method will obtain the inner alphas from the data.
    ''' </summary>
    ''' <param name="data">
    ''' The Case Number data.
    ''' </param>
    ''' <returns>
    '''   The lll part of the string nnnlllnnn, n is the numeric character,  and l is the aplha character combinations... ie: nnnlll  lllnnn, nnnlllnnn
    ''' </returns>
    Private Shared Function GetAlphas(ByVal data As String) As String
        Dim temp As String = String.Empty

        For c As Integer = 0 To data.Length - 1
            If IsAlphaChar(data.Substring(c, 1)) Then
                temp = temp & data.Substring(c, 1)
            End If
        Next

        Return temp.Trim
    End Function

    ''' <summary>
    '''   This method will obtain the numeric characters from the data.
    ''' </summary>
    ''' <param name="data">
    ''' The Case Number data.
    ''' </param>
    ''' <returns>
    '''   The nnn parts of the string nnnlllnnn, n is the numeric character,  and l is the aplha character combinations... ie: nnnlll  lllnnn, nnnlllnnn
    ''' </returns>
    Private Shared Function GetNums(ByVal data As String) As String
        Dim temp As String = String.Empty

        For c As Integer = 0 To data.Length - 1
            If Not IsAlphaChar(data.Substring(c, 1)) Then
                temp = temp & data.Substring(c, 1)
            End If
        Next

        Return temp.Trim
    End Function

    ''' <summary>
    '''   This method returns false if the charachter is 0-9 else true.
    ''' </summary>
    ''' <param name="chr">
    '''   A character to test.
    ''' </param>
    ''' <returns>
    '''   False if 0 thru 9 else true.
    ''' </returns>
    Private Shared Function IsAlphaChar(ByVal chr As String) As Boolean
        Select Case chr
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Return False
        End Select
        Return True
    End Function

#End Region

#Region "Show Delegates"

    ''' <summary>
    ''' The Delegate used to call the search party form while in the
    ''' global or bus object.  Since the forms are part of the UI
    ''' and such a class can not call a function located in the UI
    ''' level, the ShowSearchParty Delegate must be defined somewhere.
    ''' </summary>
    Private _delShowSearchPartyByCode As ShowSearchPartyByCode

    ''' <summary>
    ''' This is the method that sets the _delShowSearchPartyByCode 
    ''' Delegate defined in this class.
    ''' </summary>
    ''' <param name="pdelShowSearchPartyByCode"></param>
    Public Sub SetShowSearchPartyByCodeDelegate(ByVal pdelShowSearchPartyByCode As ShowSearchPartyByCode)
        _delShowSearchPartyByCode = pdelShowSearchPartyByCode
    End Sub

    ''' <summary>
    ''' The Delegate used to call the edit party form while in the
    ''' global or bus object.  Since the forms are part of the UI
    ''' and such a class can not call a function located in the UI
    ''' level, the editparty Delegate must be defined somewhere.
    ''' </summary>
    Private _delShowEditParty As ShowEditParty

    ''' <summary>
    ''' This is the method that sets the _delShowEditParty
    ''' Delegate defined in this class.
    ''' </summary>
    ''' <param name="pdelShowEditParty"></param>
    Public Sub SetShowEditParty(ByVal pdelShowEditParty As ShowEditParty)
        _delShowEditParty = pdelShowEditParty
    End Sub

    ''' <summary>
    ''' The Delegate used to call the search case form while 
    ''' in the global or bus object.  Since the forms are part
    ''' of the UI and such a class can not call a function 
    ''' located in the UI level, the SetShowSearchCase Delegate 
    ''' must be defined somewhere.
    ''' </summary>
    Private _delShowSearchCase As ShowSearchCase
    ''' <summary>
    ''' This is the method that sets the _delShowSearchCase
    ''' Delegate defined in this class.
    ''' </summary>
    ''' <param name="pdelShowSearchCase"></param>
    Public Sub SetShowSearchCase(ByVal pdelShowSearchCase As ShowSearchCase)
        _delShowSearchCase = pdelShowSearchCase
    End Sub

    ''' <summary>
    ''' The Delegate used to call the search case charge form while
    ''' in the global or bus object.  Since the forms are part of
    ''' the UI and such a class can not call a function located in 
    ''' the UI level, the SetShowSearchCaseCharge Delegate must be 
    ''' defined somewhere.
    ''' </summary>
    Private _delShowSearchCaseCharge As ShowSearchCaseCharge

    ''' <summary>
    ''' This is the method that sets the _delShowSearchCaseCharge
    ''' Delegate defined in this class.
    ''' </summary>
    ''' <param name="pdelShowSearchCaseCharge"></param>
    Public Sub SetShowSearchCaseCharge(ByVal pdelShowSearchCaseCharge As ShowSearchCaseCharge)
        _delShowSearchCaseCharge = pdelShowSearchCaseCharge
    End Sub

    ''' <summary>
    ''' This pseudo-method is used to call the _delShowSearchParty Delegate thus
    ''' initializing the search party form for a specific partyID.
    ''' </summary>
    ''' <param name="partyid"></param>
    Public Function ShowSearchParty(ByRef partyid As Integer) As Boolean
        If _delShowSearchParty Is Nothing Then Throw New Exception("Show Search Party Delegate Is Not Set")

        Return _delShowSearchParty(partyid)

    End Function

    ''' <summary>
    ''' This pseudo-method is used to call the _delShowSearchPartyByCode Delegate thus
    ''' initializing the search party form for a specific partyID.
    ''' </summary>
    ''' <param name="partyCode"></param>
    Public Function ShowSearchParty(Optional partyCode As String = Nothing) As cParty
        If _delShowSearchPartyByCode Is Nothing Then Throw New Exception("Show Search Party Delegate Is Not Set")

        Return _delShowSearchPartyByCode(partyCode)

    End Function

    ''' <summary>
    ''' This pseudo-method is used to call the _delShowEditParty Delegate thus
    ''' initializing the edit party form for a specific PartyID
    ''' </summary>
    ''' <param name="party"></param>
    Public Function ShowEditParty(ByVal party As cParty) As cParty
        If _delShowEditParty Is Nothing Then Throw New Exception("Show Edit Party Delegate Is Not Set")

        Return _delShowEditParty(party)

    End Function

    ''' <summary>
    ''' This pseudo-method is used to call the _delShowSearchCase Delegate thus 
    ''' initializing the search case form for a specific CaseID.
    ''' </summary>
    Public Function ShowSearchCase() As Integer
        If _delShowSearchCase Is Nothing Then Throw New Exception("Show Search Case Delegate Is Not Set")

        Return _delShowSearchCase()

    End Function

    ''' <summary>
    ''' This psuedo-method is used to call the _delShowSearchCaseCharge 
    ''' Delegate thus initializing the search case charge form for a 
    ''' specific CaseID.
    ''' </summary>
    ''' <param name="c"></param>
    Public Function ShowSearchCaseCharge(c As cCase) As cCaseCharge
        If _delShowSearchCaseCharge Is Nothing Then Throw New Exception("Show Search Case Delegate Is Not Set")

        Return _delShowSearchCaseCharge(c)

    End Function

    ''' <summary>
    ''' The Delegate used to call the show next event 
    ''' form while in the global or bus object.  Since 
    ''' the forms are part of the UI and such a class 
    ''' can not call a function located in the UI level,
    ''' the SetShowNextEventDelegate Delegate must be defined 
    ''' somewhere.
    ''' </summary>
    Private _delShowNextEvent As ShowNextEvent
    ''' <summary>
    ''' This is the method that sets the _delShowNextEvent
    ''' Delegate defined in this class.
    ''' </summary>
    ''' <param name="pdelShowNextEvent"></param>
    Public Sub SetShowNextEventDelegate(ByVal pdelShowNextEvent As ShowNextEvent)
        _delShowNextEvent = pdelShowNextEvent
    End Sub

    Private _sentencingCodes As cSentencingCodes
    Public ReadOnly Property SentencingCodes() As cSentencingCodes
        Get
            If _sentencingCodes Is Nothing Then _sentencingCodes = New cSentencingCodes(Me.Database, Me)
            Return _sentencingCodes
        End Get
    End Property

    ''' <summary>
    ''' This pseudo-method is used to call the _delShowNextEvent Delegate thus 
    ''' initializing the next event form.
    ''' </summary>
    Public Function ShowNextEvent() As List(Of Integer)
        If _delShowNextEvent Is Nothing Then Throw New Exception("Show Next Event Delegate Is Not Set")
        Return _delShowNextEvent()

    End Function

#End Region
#End Region

    Private Sub PreLoadGlobals()
        PreloadBackGroundWorker.RunWorkerAsync()
    End Sub

    Private _preLoadGlobalsComplete As Boolean

    Private Sub PreLoadSelectedGlobalProperties()
        Dim cnt As Integer = 0

        Try
            ClearGlobals("")
            cnt += UserPreferences.Count
            cnt += Queries.Count
            cnt += Settings.Count
            Statutes.GetAutoCompleteData("UserDefinedCode", Nothing)

            InstantiateFieldDefaults()
            cnt += PartyJudges.Count
            cnt += CourtTypeJudges.Count
            cnt += CourtTypes.Count
            cnt += Jurisdictions.Count
            cnt += Lookups.Count
            cnt += DocketCodes.Count
            EventTypes.GetAutoCompleteData("EventTypeCode", Nothing)
        Catch
        Finally
            If cnt > 0 Then _preLoadGlobalsComplete = True
        End Try
    End Sub

    Public ReadOnly Property PreloadGlobalsComplete() As Boolean
        Get
            Return _preLoadGlobalsComplete
        End Get
    End Property


End Class
