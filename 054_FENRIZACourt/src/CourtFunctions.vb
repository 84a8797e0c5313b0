Imports System.Text

''' <summary>
''' Contains supplemental functions
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class CourtFunctions

    ''' <summary>
    ''' Every member is Shared, and the private constructor keeps the class from being instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

#Region " Names Functions "
    Public NotInheritable Class Names
        Public Enum eGender
            M
            F
            Male = M
            Female = F
        End Enum

        Private Sub New()
        End Sub

#Region " SID Functions "
        Public Enum eState
            FL = 0
            IL = 1
            WI = 2
            UN = -1
        End Enum

        ''' <summary>
        ''' Builds state name, Soundex of the last name (4 characters), first/middle code (3
        ''' digits), two-digit year, three-digit day code and a trailing "0". For FL, male, John A
        ''' Smith born 15 March 1970, that is "FL" + "S530" + "461" + "70" + "095" + "0" =
        ''' "FLS530461700950".
        ''' </summary>
        Public Shared Function DriverLicenseFromName(ByVal gender As eGender, ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal dob As Date, ByVal state As eState) As String
            ' An empty first or last name returns "" instead of a partial number.
            If lastName.Length = 0 Or firstName.Length = 0 Then Return ""

            Dim sLastNameCode As String = Soundex(lastName)
            Dim sFirstMiddleCode As String = GetFirstMiddleCode(firstName, middleName)
            ' Takes characters 3 and 4 of the year text, which are the last two digits of a
            ' four-digit year (1970 gives "70").
            Dim sDOBCode As String = dob.Year.ToString.Substring(2, 2)
            Dim sDayCode As String = DayCode(state, gender, dob.Month, dob.Day)
            ' Placeholder {4} puts the state abbreviation first even though it is the last
            ' argument.
            Dim sSID As String = String.Format("{4}{0}{1}{2}{3}0", _
                                    sLastNameCode, sFirstMiddleCode, sDOBCode, sDayCode, _
                                    [Enum].GetName(GetType(eState), state))

            Return sSID
        End Function

        Public Shared Function Soundex(ByVal Word As String) As String
            Return Compute(Word, 4)
        End Function

        ''' <summary>
        ''' Returns an empty string for a word of 0 or 1 characters. Otherwise it returns the first
        ''' letter followed by digit codes, padded with "0" to Length, so "SMITH" gives "S530" and
        ''' "LEE" gives "L000".
        ''' </summary>
        Private Shared Function Compute(ByVal Word As String, ByVal Length As Integer) As String
            Dim result As String = ""

            ' Check the length of the word being processed just to make
            ' Sure it has not already been boiled down to 0 or 1 char
            Dim wordLen As Integer = Word.Length
            If wordLen > 1 Then
                ' Insure that the word is in uppercase for usage by the algorithm
                Word = Word.ToUpper

                ' Convert the word being processed into an array of it's digits
                Dim wordChars() As Char = Word.ToCharArray

                ' Creates a new StringBuilder to use for constructing the soundex value
                Dim oBuf As StringBuilder = New StringBuilder
                oBuf.Length = 0

                ' Find the value next value for mapping...initialize to 0 since in some classes,
                ' 0 element is null
                Dim value As Integer = 0

                ' Insert 1st char of word into value buffer and set value = this first value
                oBuf.Append(wordChars(0))

                ' Establish variables that will be used as loop counters and to temporarily
                ' Store char values
                Dim i As Integer
                Dim max As Integer = wordLen - 1
                Dim c As Char = Convert.ToChar(" ")
                Dim stored_c As Char = Convert.ToChar(" ")
                Dim stored_value As Integer = 0
                For i = 0 To max
                    c = wordChars(i)  ' grab the next char to process
                    ' A character identical to the one before it is skipped entirely, so a doubled
                    ' letter is coded once.
                    If Not (c = stored_c) Then
                        stored_c = c ' Temporarily save the char that's being processed

                        ' Find the remaining values
                        Select Case c ' grab the next char in the word after the first char
                            ' Vowels and H, W, Y code as 0 and are never written, but they reset
                            ' stored_value, so a repeated consonant code after them is written
                            ' again. A character not listed in any case leaves value unchanged
                            ' from the previous letter.
                            Case Convert.ToChar("A"), Convert.ToChar("E"), Convert.ToChar("I"), Convert.ToChar("O"), Convert.ToChar("U"), Convert.ToChar("H"), Convert.ToChar("W"), Convert.ToChar("Y")
                                value = 0
                            Case Convert.ToChar("B"), Convert.ToChar("F"), Convert.ToChar("P"), Convert.ToChar("V")
                                value = 1
                            Case Convert.ToChar("C"), Convert.ToChar("G"), Convert.ToChar("J"), Convert.ToChar("K"), Convert.ToChar("Q"), Convert.ToChar("S"), Convert.ToChar("X"), Convert.ToChar("Z")
                                value = 2
                            Case Convert.ToChar("D"), Convert.ToChar("T")
                                value = 3
                            Case Convert.ToChar("L")
                                value = 4
                            Case Convert.ToChar("M"), Convert.ToChar("N")
                                value = 5
                            Case Convert.ToChar("R")
                                value = 6
                        End Select

                        ' Append the code to the value buffer if it differs from the previous code
                        If i > 0 AndAlso value <> 0 AndAlso Not (value = stored_value) Then
                            oBuf.Append(value)
                        End If
                        stored_value = value

                        ' Exit the loop if the value buffer is full
                        If oBuf.Length = Length Then Exit For
                    End If
                Next

                ' Make sure the buffer is the right length
                wordLen = oBuf.Length

                ' Pad the buffer with zeros if necessary
                If wordLen < Length Then oBuf.Append(Convert.ToChar("0"), Length - wordLen)

                ' Return the value of the buffer as a string
                result = oBuf.ToString
            End If

            Return result
        End Function

        Private Shared Function GetFirstMiddleCode(ByVal first As String, ByVal middle As String) As String
            ' Adds the two codes and left-pads the sum to three digits, so "Albert" with no middle
            ' name gives "020". The largest sum, 980 + 19 = 999, stays within three digits.
            Return (FirstNameCode(first) + MiddleNameCode(middle)).ToString.PadLeft(3, Convert.ToChar("0"))
        End Function

        Private Shared Function FirstNameCode(ByVal first As String) As Integer
            Dim result As Integer = 0

            ' A full-name match, ignoring case, takes precedence; several names share a value. The
            ' first letter decides only when no name matches.
            Select Case first.ToLower
                Case "albert", "alice"
                    result = 20
                Case "ann", "anna", "anne", "annie", "arthur"
                    result = 40
                Case "bernard", "bette", "bettie", "betty"
                    result = 80
                Case "carl", "catherine"
                    result = 120
                Case "charles"
                    result = 140
                Case "dorothy", "dorthy"
                    result = 180
                Case "edward", "elizabeth"
                    result = 220
                Case "florence"
                    result = 260
                Case "donald"
                    result = 180
                Case "clara"
                    result = 140
                Case "frank"
                    result = 260
                Case "george"
                    result = 300
                Case "grace"
                    result = 300
                Case "harold"
                    result = 340
                Case "harriet"
                    result = 340
                Case "harry", "hazel"
                    result = 360
                Case "helen", "henry"
                    result = 380
                Case "james", "jane", "jayne"
                    result = 440
                Case "jean"
                    result = 460
                Case "joan"
                    result = 480
                Case "john"
                    result = 460
                Case "joseph"
                    result = 480
                Case "margaret"
                    result = 560
                Case "martin"
                    result = 560
                Case "marvin"
                    result = 580
                Case "mary"
                    result = 580
                Case "melvin"
                    result = 600
                Case "mildred"
                    result = 600
                Case "patricia"
                    result = 680
                Case "paul"
                    result = 680
                Case "richard"
                    result = 740
                Case "robert"
                    result = 760
                Case "ruby"
                    result = 740
                Case "ruth"
                    result = 760
                Case "thelma"
                    result = 820
                Case "thomas"
                    result = 820
                Case "walter"
                    result = 900
                Case "wanda"
                    result = 900
                Case "william"
                    result = 920
                Case "wilma"
                    result = 920
            End Select

            ' 0 means no name matched. The letter A also maps to 0, so the result is the same
            ' either way. first is non-empty here because DriverLicenseFromName returns early on
            ' an empty first name. A first character outside A to Z gives 0.
            If result = 0 Then
                Select Case first.Substring(0, 1).ToUpper
                    Case "A" : result = 0
                    Case "B" : result = 60
                    Case "C" : result = 100
                    Case "D" : result = 160
                    Case "E" : result = 200
                    Case "F" : result = 240
                    Case "G" : result = 280
                    Case "H" : result = 320
                    Case "I" : result = 400
                    Case "J" : result = 420
                    Case "K" : result = 500
                    Case "L" : result = 520
                    Case "M" : result = 540
                    Case "N" : result = 620
                    Case "O" : result = 640
                    Case "P" : result = 660
                    Case "Q" : result = 700
                    Case "R" : result = 720
                    Case "S" : result = 780
                    Case "T" : result = 800
                    Case "U" : result = 840
                    Case "V" : result = 860
                    Case "W" : result = 880
                    Case "X" : result = 940
                    Case "Y" : result = 960
                    Case "Z" : result = 980
                End Select
            End If

            Return result
        End Function

        Private Shared Function MiddleNameCode(ByVal middle As String) As Integer
            Dim result As Integer = 0

            ' An empty middle name gives 0. Only the initial counts, and several initials share a
            ' value (N and O both give 14).
            If middle.Length > 0 Then
                Select Case middle.Substring(0, 1).ToUpper
                    Case "A" : result = 1
                    Case "B" : result = 2
                    Case "C" : result = 3
                    Case "D" : result = 4
                    Case "E" : result = 5
                    Case "F" : result = 6
                    Case "G" : result = 7
                    Case "H" : result = 8
                    Case "I" : result = 9
                    Case "J" : result = 10
                    Case "K" : result = 11
                    Case "L" : result = 12
                    Case "M" : result = 13
                    Case "N" : result = 14
                    Case "O" : result = 14
                    Case "P" : result = 15
                    Case "Q" : result = 15
                    Case "R" : result = 16
                    Case "S" : result = 17
                    Case "T" : result = 18
                    Case "U" : result = 18
                    Case "V" : result = 18
                    Case "W" : result = 19
                    Case "X" : result = 19
                    Case "Y" : result = 19
                    Case "Z" : result = 19
                End Select
            End If

            Return result
        End Function

        ''' <summary>
        ''' FL and WI use 40 slots per month and add 500 for F; IL uses 31 slots per month and adds
        ''' 600 for F. For a female born 15 March, FL gives 80 + 15 + 500 = 595 and IL gives 62 + 15
        ''' + 600 = 677. Any other state, including UN, leaves result at 0 and returns "000". The
        ''' highest values (971 and 972) still fit three digits.
        ''' </summary>
        Private Shared Function DayCode(ByVal state As eState, ByVal gender As eGender, ByVal month As Integer, ByVal day As Integer) As String
            Dim result As Integer

            Select Case state
                Case eState.FL, eState.WI
                    If gender = eGender.M Then
                        result = ((month - 1) * 40) + day
                    Else
                        result = ((month - 1) * 40) + day + 500
                    End If
                Case eState.IL
                    If gender = eGender.M Then
                        result = ((month - 1) * 31) + day
                    Else
                        result = ((month - 1) * 31) + day + 600
                    End If
            End Select

            Return result.ToString.PadLeft(3, Convert.ToChar("0"))
        End Function

#End Region

    End Class
#End Region

#Region " Number Functions "
    Public NotInheritable Class Numbers
#Region " Constant Data Structures "
        ''' <summary>
        ''' Each entry is "WORD|value". getNumericValue and isNumericWord split on "|" and compare
        ''' the word ignoring case, so input must match this spelling exactly.
        ''' </summary>
        Private Shared numberWords() As String = New String() _
            {"ZERO|0", _
             "ONE|1", _
             "TWO|2", _
             "THREE|3", _
             "FOUR|4", _
             "FIVE|5", _
             "SIX|6", _
             "SEVEN|7", _
             "EIGHT|8", _
             "NINE|9", _
             "TEN|10", _
             "ELEVEN|11", _
             "TWELVE|12", _
             "THIRTEEN|13", _
             "FOURTEEN|14", _
             "FIFTEEN|15", _
             "SIXTEEN|16", _
             "SEVENTEEN|17", _
             "EIGHTEEN|18", _
             "NINTEEN|19", _
             "NINETEEN|19", _
             "TWENTY|20", _
             "THIRTY|30", _
             "FORTY|40", _
             "FIFTY|50", _
             "SIXTY|60", _
             "SEVENTY|70", _
             "EIGHTY|80", _
             "NINETY|90"}

        ''' <summary>
        ''' Multiplier words. Here only their names are compared, through isNumericWord with over =
        ''' True. MultiplyNumbersInString applies its own factors, so the two lists must be kept in
        ''' step.
        ''' </summary>
        Private Shared numberWordsOver() As String = New String() _
            {"HUNDRED|100", _
             "THOUSAND|1000", _
             "MILLION|1000000", _
             "BILLION|1000000000", _
             "TRILLION|1000000000000"}
#End Region ' Constant Data Structures

#Region " Utility Functions "

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Converts a number to string
        ''' </summary>
        Public Shared Function GetCheckString(ByVal amount As Decimal) As String
            ' For 1234.5 the amount formats as "1234.50" and the result is "ONE THOUSAND TWO
            ' HUNDRED THIRTY FOUR DOLLARS & FIFTY CENTS".
            Dim sFormat = "{0} DOLLARS & {1} CENTS"
            ' Format rounds to two decimals and uses the current culture's decimal separator,
            ' which the IndexOf(".") calls below expect to be a point.
            Dim sAmt = Format(amount, "#######0.00")
            Dim dollars As Integer = Convert.ToInt32(sAmt.Substring(0, sAmt.IndexOf(".")))
            Dim cents As Integer = Convert.ToInt32(sAmt.Substring(sAmt.IndexOf(".") + 1))
            ' Only an amount of exactly one dollar takes the singular.
            If dollars = 1 Then sFormat = sFormat.Replace("DOLLARS", "DOLLAR")

            ' ConvertNumberToString covers one to five digits, so dollar amounts must stay below
            ' 100000. Zero cents reads "ZERO".
            Dim sDollar = ConvertNumberToString(dollars.ToString)
            Dim sCents = ConvertNumberToString(cents.ToString)

            Return String.Format(sFormat, sDollar, sCents)
        End Function

        ''' <summary>
        ''' Will take a roman representation of a number and convert
        ''' It to an arabic (numeric) representation
        ''' </summary>
        ''' <param name="roman">The roman string to be converted to a number.</param>
        ''' <returns>
        ''' Number if successful.
        ''' -1 : If the number contains formatting that is not for a valid
        '''      roman number.
        '''  0 : Attempting to convert the value from roman to a number failed.
        ''' </returns>
        ''' <remarks>The only way to get a 0 back would indicate some type of error when trying
        ''' to convert the value from roman to a number.  This would be generally impossible to
        ''' say since the error handlers would, in turn, look for that too.</remarks>
        Public Shared Function RomanToNumber(ByVal roman As String) As Long

            ' if 4 consecutive letters of the some type occurs then stop
            ' do not allow V, L or D to appear more than once
            Dim counter As Long = 0
            Dim rLen As Long = 0
            Dim value As Long = 0
            Dim nextValue As Long = 0
            Dim nextValue1 As Long = 0
            Dim tmpVal As Long = 0

            ' Lower-casing makes both the repeat check and the mapping case-insensitive.
            roman = roman.ToLower()

            ' Four I, X or C in a row, or a doubled V, L or D, is rejected with -1 before any
            ' parsing. Runs of M are not limited.
            If roman.IndexOf("iiii") > -1 Or roman.IndexOf("xxxx") > -1 Or roman.IndexOf("cccc") > -1 Or _
                    roman.IndexOf("vv") > -1 Or roman.IndexOf("ll") > -1 Or roman.IndexOf("dd") > -1 Then
                Return -1
            End If

            rLen = roman.Length
            Dim r As String = String.Empty
            Dim builder As New System.Text.StringBuilder
            Dim tmpChar As String = String.Empty

            ' process pair or single I's
            counter = 0
            ' Each letter is replaced by its rank digit in ascending order of value, so a larger
            ' rank following a smaller one means subtractive notation. Any other character is
            ' copied unchanged and makes Convert.ToInt64 below throw.
            Do While counter < rLen
                tmpChar = String.Empty
                ' grab the next character  
                r = roman.Substring(Convert.ToInt32(counter), 1)

                Select Case r
                    Case "i" : tmpChar = "1"
                    Case "v" : tmpChar = "2"
                    Case "x" : tmpChar = "3"
                    Case "l" : tmpChar = "4"
                    Case "c" : tmpChar = "5"
                    Case "d" : tmpChar = "6"
                    Case "m" : tmpChar = "7"
                End Select

                If tmpChar.Length > 0 Then
                    builder.Append(tmpChar)
                Else
                    builder.Append(r)
                End If

                counter += 1
            Loop
            roman = builder.ToString
            counter = 0
            Do While counter < rLen
                value = Convert.ToInt64(roman.Substring(Convert.ToInt32(counter), 1))
                If counter < rLen Then
                    ' find next char value
                    If counter >= rLen - 1 Then
                        nextValue = 0
                    Else
                        nextValue = Convert.ToInt64(roman.Substring(Convert.ToInt32(counter) + 1, 1))
                    End If

                    ' Find next next char value
                    If rLen = 1 Then
                        nextValue = 0
                    Else
                        If counter < (rLen - 2) Then
                            nextValue1 = Convert.ToInt64(roman.Substring(Convert.ToInt32(counter) + 2, 1))
                        Else
                            nextValue1 = 0
                        End If
                    End If

                    ' convert values
                    Select Case value
                        Case 1                                           ' convert I
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 1)
                        Case 2                                           ' convert V
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 5)
                        Case 3                                           ' convert X
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 10)
                        Case 4
                            'L = 50
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 50)
                        Case 5                                           ' convert C
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 100)
                        Case 6                                           ' convert D
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 500)
                        Case 7                                           ' convert M
                            tmpVal = GetTmpVal2(value, nextValue, nextValue1, tmpVal, counter, 1000)
                    End Select
                Else
                    tmpVal += ConvertValue(value)  ' get last value
                End If

                ' GetTmpVal2 signals a rejected pair with -1, which is reported as 0 so callers
                ' can tell it apart from the -1 of the repeat check.
                If tmpVal = -1 Then Return 0

                counter += 1
            Loop

            Return tmpVal
        End Function

        ''' <summary>
        ''' Converts a number from arabic to roman numerals
        ''' </summary>
        ''' <param name="arabic">The number to convert</param>
        ''' <returns>string containing the roman value</returns>
        ''' <remarks></remarks>
        Public Shared Function NumberToRoman(ByVal arabic As Long) As String
            ' below are the remainders (counters), used as multiplication factors, of the conversion
            Dim M As Long = 0        ' # of 1000s 
            Dim D As Long = 0        ' # of 500s 
            Dim C As Long = 0        ' # of 100s 
            Dim L As Long = 0        ' # of 50s 
            Dim X As Long = 0        ' # of 10s 
            Dim V As Long = 0        ' # of 5s  
            Dim I As Long = 0        ' # of 1s
            Dim tmpNum As Long = 0
            ' the final result is built up and returned using these two strings
            Dim retVal As String = String.Empty
            Dim result As String = String.Empty

            ' take the incoming value and keep dividing it until it is no longer equal to 0 using the denominations
            ' of a roman #, saving the remainder of the value for the next highest denomination.
            ' the remainder variable is started out equal to the arabic value that was passed in.
            ' We start at the highest denominiation and work our way down the line with the remainders
            ' if we counted clean at one iteration, we would expect the remainder value to be 0 for the next one
            ' the variable name is the value of the roman number for 1 count of it
            ' any where along the way that there is a remainder, it would indicate the value of 1 or more roman
            ' numerals of that value
            tmpNum = arabic
            ' Counts are taken greedily from 1000 down to 5, and M has no upper limit, so 5000
            ' gives "MMMMM". After the thousands are removed, D, L and V can only be 0 or 1, while
            ' C, X and the final remainder are at most 4. The 900/400, 90/40 and 9/4 branches rely
            ' on this. For 1994 the counts are M=1, D=1, C=4, L=1, X=4, V=0 and remainder 4,
            ' giving "MCMXCIV".
            M = tmpNum \ 1000   ' calculate # of roman M's for thousands of issue.                
            tmpNum -= (M * 1000)   ' set remainder for next numeral denomination.  

            D = tmpNum \ 500   ' calculate # of roman D's for thousands of issue.                
            tmpNum -= (D * 500)   ' set remainder for next numeral denomination.  

            C = tmpNum \ 100   ' calculate # of roman C's for thousands of issue.                
            tmpNum -= (C * 100)   ' set remainder for next numeral denomination.  

            L = tmpNum \ 50   ' calculate # of roman L's for thousands of issue.                
            tmpNum -= (L * 50)   ' set remainder for next numeral denomination.  

            X = tmpNum \ 10    ' calculate # of roman X's for thousands of issue.                
            tmpNum -= (X * 10)   ' set remainder for next numeral denomination.  

            V = tmpNum \ 5    ' calculate # of roman V's for thousands of issue.                
            tmpNum -= (V * 5)   ' set remainder for next numeral denomination.  

            ' result is always empty, so PadRight(n, ch) yields n copies of ch. Zero returns an
            ' empty string. A negative input produces a negative count, and PadRight throws.
            retVal = result.PadRight(Convert.ToInt32(M), "M"c)

            ' Now I useing the abstracted data from above to group and order the correct amount
            ' of numeral letters for the final result.
            If C = 4 Then   ' The value 400 is expressed as CD, not CCCC.
                If D = 1 Then ' The exception here is where the value is 900 (CM). The value 500 is expressed as D, not CCCCC.                    
                    retVal = retVal + "CM"
                Else
                    retVal = retVal + "CD"
                End If
            Else
                retVal = retVal + result.PadRight(Convert.ToInt32(D), "D"c) + result.PadRight(Convert.ToInt32(C), "C"c)
            End If

            If X = 4 Then ' The value 40 is expressed as XL, not XXXX.
                If L = 1 Then ' The exception here is where the value is 90 (XC). The value 50 is expressed as L, not XXXXX.
                    retVal = retVal + "XC"
                Else
                    retVal = retVal + "XL"
                End If
            Else
                retVal = retVal + result.PadRight(CInt(L), "L"c) + result.PadRight(CInt(X), "X"c)
            End If

            If tmpNum = 4 Then ' The value 4 is expressed as IV, not IIII.
                If V = 1 Then ' The exception here is 9 (IX). The value I would otherwise be expressed as V, not IIIII.
                    retVal = retVal + "IX"
                Else
                    retVal = retVal + "IV"
                End If
            Else
                retVal = retVal + result.PadRight(CInt(V), "V"c) + result.PadRight(CInt(tmpNum), "I"c)
            End If

            Return retVal
        End Function
#End Region ' Utility Functions

#Region " String to Number Validations "

        ''' <summary>
        ''' Letters arrive as ranks 1 to 7 (I, V, X, L, C, D, M). Returns the updated running total,
        ''' or -1 when a smaller letter before a larger one is not an accepted pair.
        ''' </summary>
        Private Shared Function GetTmpVal2(ByVal nChar As Long, ByVal nNextChar As Long, _
                ByVal nNextChar1 As Long, ByVal tmpVal As Long, ByRef cnt As Long, ByVal intValue As Long) As Long
            ' A rising pair is accepted as a one-rank step whose smaller letter is not V, L or D, or
            ' as a two-rank step whose larger letter is not L or D. In both, the letter after the
            ' pair must be smaller than the larger letter and not the current letter. For IX the
            ' ranks are 1 and 3, so the total grows by 10 - 1 = 9.
            If nNextChar > nChar Then
                ' check for odd situations such as IIC and IXL
                ' The short story, if the next next number is less than the
                '   next characters number, then there is a problem and we
                '   will throw an error
                ' if the next character equals the current character then we
                '   can just add, but only up to 3 times, e.g., III
                '   if up to 4 then an error
                If (nNextChar - nChar = 1 And _
                        (Not nChar = 2 And Not nChar = 4 And Not nChar = 6) Or _
                        (nNextChar - nChar = 2 And _
                        Not nNextChar = 4 And _
                        Not nNextChar = 6)) And _
                        nNextChar1 < nNextChar And _
                        Not nNextChar1 = nChar Then

                    ' then convert and add the value to the existing total
                    tmpVal += ConvertValue(nNextChar) - intValue
                    ' increment the counter since we've done a lookahead
                    cnt += 1
                Else
                    ' throw error
                    tmpVal = -1  ' invalid roman numeral
                End If
            Else  ' we have another single char to check.
                ' The next letter is not larger, so this letter adds only its own value.
                tmpVal += intValue
            End If

            Return tmpVal
        End Function

        ''' <summary>
        ''' Maps a rank from 1 to 7 back to 1, 5, 10, 50, 100, 500 or 1000; any other rank gives 0.
        ''' </summary>
        Private Shared Function ConvertValue(ByVal nVal As Long) As Long
            ' Convert Char to Numeric Value
            Dim tmpVal As Long = 0

            ' convert the last character
            Select Case nVal
                Case 1
                    'I = 1
                    tmpVal = 1
                Case 2
                    'V = 5
                    tmpVal = 5
                Case 3
                    'X = 10
                    tmpVal = 10
                Case 4
                    'L = 50
                    tmpVal = 50
                Case 5
                    'C = 100
                    tmpVal = 100
                Case 6
                    'D = 500
                    tmpVal = 500
                Case 7
                    'M = 1000
                    tmpVal = 1000
            End Select

            Return tmpVal
        End Function
#End Region ' String to Number Validations

#Region " English to Number "
        ''' <summary>
        ''' Reads a string and returns the number as ordinal string.
        ''' </summary>
        ''' <param name="word">The formatted number to be converted.</param>
        ''' <returns>string representation of the number.</returns>
        ''' <remarks>Cannot be used to convert fractions.</remarks>
        Public Shared Function ConvertOrdinalToString(ByVal word As String) As String
            ' Expects digits followed by a two-letter suffix, as IsOrdinal accepts; "23RD" gives
            ' "TWENTY THIRD". The digit count picks the converter, and four or more digits return
            ' the upper-cased input unchanged.
            word = word.ToUpper
            Dim iSingles As Integer = 0
            Dim iPad As Integer = word.Length - 2
            ' Counts the digits among all characters before the suffix; for "123RD" that is 3.
            While (iPad > 0)
                If IsPureNumeric(word.Substring(iPad - 1, 1)) Then
                    iSingles += 1
                End If
                iPad -= 1
            End While

            Dim sExt As String = word.Substring(word.Length - 2)
            ' Replace removes every occurrence of the suffix text, which for digits plus letters
            ' leaves only the digits.
            Dim sNumber As String = word.Replace(sExt, "")
            ' trim any leading zeros
            Dim iNumber As Integer = Convert.ToInt32(sNumber)

            Select Case iSingles
                Case 1
                    ' 1,2,3,4,5,6,7,8,9
                    Return ConvertSingleDigitsToLiterals(iNumber, sExt)
                Case 2
                    ' 10-99
                    Return ConvertDoubleDigitsToLiterals(iNumber, sExt)
                Case 3
                    ' 100-999
                    Return ConvertTripleDigitsToLiterals(iNumber, sExt)
                Case Else
                    Return word
            End Select
        End Function

        ''' <summary>
        ''' For ST, ND and RD the word comes from the suffix alone. Only TH looks at the digit, and
        ''' a TH digit outside 4 to 9 gives "".
        ''' </summary>
        Friend Shared Function ConvertSingleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
            Dim result As String = String.Empty
            Select Case ext.ToUpper
                Case "ST"
                    result = "FIRST"
                Case "ND"
                    result = "SECOND"
                Case "RD"
                    result = "THIRD"
                Case "TH"
                    Select Case number
                        Case 4 : result = "FOURTH"
                        Case 5 : result = "FIFTH"
                        Case 6 : result = "SIXTH"
                        Case 7 : result = "SEVENTH"
                        Case 8 : result = "EIGHTH"
                        Case 9 : result = "NINTH"
                    End Select
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Expects a two-digit number, and reads tens and ones from its decimal text. Compound
        ''' values use the ordinal of the ones digit with the caller's suffix.
        ''' </summary>
        Friend Shared Function ConvertDoubleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
            Dim result As String = String.Empty
            Dim tens As Integer = Convert.ToInt32(number.ToString.Substring(0, 1))
            Dim ones As Integer = Convert.ToInt32(number.ToString.Substring(1, 1))
            If number.ToString.EndsWith("0") Then
                Select Case number
                    Case 10 : result = "TENTH"
                    Case 20 : result = "TWENTIETH"
                    Case 30 : result = "THIRTIETH"
                    Case 40 : result = "FORTIETH"
                    Case 50 : result = "FIFTIETH"
                    Case 60 : result = "SIXTIETH"
                    Case 70 : result = "SEVENTIETH"
                    Case 80 : result = "EIGHTIETH"
                    Case 90 : result = "NINETIETH"
                End Select
            Else
                If number > 19 Then
                    Select Case tens
                        Case 2 : result = "TWENTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 3 : result = "THIRTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 4 : result = "FORTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 5 : result = "FIFTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 6 : result = "SIXTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 7 : result = "SEVENTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 8 : result = "EIGHTY " + ConvertSingleDigitsToLiterals(ones, ext)
                        Case 9 : result = "NINETY " + ConvertSingleDigitsToLiterals(ones, ext)
                    End Select
                Else
                    Select Case number
                        Case 11 : result = "ELEVENTH"
                        Case 12 : result = "TWELFTH"
                        Case 13 : result = "THIRTEENTH"
                        Case 14 : result = "FOURTEENTH"
                        Case 15 : result = "FIFTEENTH"
                        Case 16 : result = "SIXTEENTH"
                        Case 17 : result = "SEVENTEENTH"
                        Case 18 : result = "EIGHTEENTH"
                        Case 19 : result = "NINETEENTH"
                    End Select
                End If
            End If
            Return result
        End Function

        ''' <summary>
        ''' The last two digits are passed on as a number: 0 gives HUNDREDTH, 1 to 9 a single-digit
        ''' ordinal, and 10 to 99 go to ConvertDoubleDigitsToLiterals.
        ''' </summary>
        Friend Shared Function ConvertTripleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
            Dim result As String = String.Empty
            Dim hundreds As Integer = Convert.ToInt32(number.ToString.Substring(0, 1))
            Dim otherDigits As String = number.ToString.Substring(1)
            If Convert.ToInt32(otherDigits) = 0 Then Return ConvertOnesToLiteral(hundreds) & " HUNDREDTH"
            If Convert.ToInt32(otherDigits) < 10 Then Return ConvertOnesToLiteral(hundreds) & " HUNDRED " & ConvertSingleDigitsToLiterals(Convert.ToInt32(otherDigits), ext)

            result = ConvertOnesToLiteral(hundreds) & " HUNDRED " & ConvertDoubleDigitsToLiterals(Convert.ToInt32(otherDigits), ext)

            Return result
        End Function

        ''' <summary>
        ''' Anything outside 1 to 9 reads "ZERO".
        ''' </summary>
        Friend Shared Function ConvertOnesToLiteral(ByVal number As Integer) As String
            Select Case number
                Case 1 : Return "ONE"
                Case 2 : Return "TWO"
                Case 3 : Return "THREE"
                Case 4 : Return "FOUR"
                Case 5 : Return "FIVE"
                Case 6 : Return "SIX"
                Case 7 : Return "SEVEN"
                Case 8 : Return "EIGHT"
                Case 9 : Return "NINE"
            End Select
            Return "ZERO"
        End Function

        ''' <summary>
        ''' Only exact multiples of ten from 20 to 90 have a word; anything else gives "".
        ''' </summary>
        Friend Shared Function ConvertTensToLiteral(ByVal number As Integer) As String
            Select Case number
                Case 20 : Return "TWENTY"
                Case 30 : Return "THIRTY"
                Case 40 : Return "FORTY"
                Case 50 : Return "FIFTY"
                Case 60 : Return "SIXTY"
                Case 70 : Return "SEVENTY"
                Case 80 : Return "EIGHTY"
                Case 90 : Return "NINETY"
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' Only 10 to 19 have a word; anything else gives "".
        ''' </summary>
        Friend Shared Function ConvertTeensToLiteral(ByVal number As Integer) As String
            Select Case number
                Case 10 : Return "TEN"
                Case 11 : Return "ELEVEN"
                Case 12 : Return "TWELVE"
                Case 13 : Return "THIRTEEN"
                Case 14 : Return "FOURTEEN"
                Case 15 : Return "FIFTEEN"
                Case 16 : Return "SIXTEEN"
                Case 17 : Return "SEVENTEEN"
                Case 18 : Return "EIGHTEEN"
                Case 19 : Return "NINETEEN"
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' Only the ASCII digits 0 to 9 count, so signs, separators and the empty string are
        ''' rejected.
        ''' </summary>
        Public Shared Function IsPureNumeric(ByVal word As String) As Boolean
            If word.Length = 0 Then Return False
            Dim i As Integer = 0
            While i < word.Length
                If word.Chars(i) < "0"c OrElse word.Chars(i) > "9"c Then
                    Return False
                End If
                i += 1
            End While
            Return True
        End Function

        Public Shared Function IsOrdinal(ByVal word As String) As Boolean

            If word.Length < 3 Then Return False
            If IsPureNumeric(word.Substring(0, word.Length - 2)) = False Then Return False

            ' The last digit picks the suffix: 1 takes ST, 2 ND, 3 RD and any other digit TH. A
            ' tens digit of 1 (11, 12, 13) always takes TH. "22nd" and "112th" pass, "112nd"
            ' fails, and suffix letters are compared ignoring case.
            Select Case word.Chars(word.Length - 3)
                Case "0"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c
                    If Char.ToUpper(word.Chars(word.Length - 2)) <> "T"c Then Return False
                    If Char.ToUpper(word.Chars(word.Length - 1)) <> "H"c Then Return False
                    Return True
                Case "1"c
                    If word.Length > 3 Then
                        If word.Chars(word.Length - 4) = "1"c Then
                            If Char.ToUpper(word.Chars(word.Length - 2)) <> "T"c Then Return False
                            If Char.ToUpper(word.Chars(word.Length - 1)) <> "H"c Then Return False
                            Return True
                        End If
                    End If

                    If Char.ToUpper(word.Chars(word.Length - 2)) <> "S"c Then Return False
                    If Char.ToUpper(word.Chars(word.Length - 1)) <> "T"c Then Return False
                    Return True
                Case "2"c
                    If word.Length > 3 Then
                        If word.Chars(word.Length - 4) = "1"c Then
                            If Char.ToUpper(word.Chars(word.Length - 2)) <> "T"c Then Return False
                            If Char.ToUpper(word.Chars(word.Length - 1)) <> "H"c Then Return False
                            Return True
                        End If
                    End If

                    If Char.ToUpper(word.Chars(word.Length - 2)) <> "N"c Then Return False
                    If Char.ToUpper(word.Chars(word.Length - 1)) <> "D"c Then Return False
                    Return True
                Case "3"c
                    If word.Length > 3 Then
                        If word.Chars(word.Length - 4) = "1"c Then
                            If Char.ToUpper(word.Chars(word.Length - 2)) <> "T"c Then Return False
                            If Char.ToUpper(word.Chars(word.Length - 1)) <> "H"c Then Return False
                            Return True
                        End If
                    End If

                    If Char.ToUpper(word.Chars(word.Length - 2)) <> "R"c Then Return False
                    If Char.ToUpper(word.Chars(word.Length - 1)) <> "D"c Then Return False
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Converts a literal string of numbers to a numeric string.  ie. 'two hundred thirty six' to '236'
        ''' </summary>
        ''' <param name="words">The words to convert.</param>
        ''' <returns>String representation of the converted words.</returns>
        ''' <remarks>Cannot convert fractions, percentages or values >1 trillion</remarks>
        Public Shared Function ConvertLiteralToNumber(ByVal words As String) As String
            ' replace occurrences of percents, fractions and any other numbers that dont' 
            ' fit this conversion process with numbers
            Dim result As String = ReplaceLiteralWithNumbers(words, False)
            ' add like numbers in string - ie: concat '9 8' to '98' and concat '12 35' to '1235' 
            result = AddNumbersInString(result)
            ' multiply numbers in string
            result = MultiplyNumbersInString(result, 0)
            ' add like numbers in string - ie: concat '9 8' to '98' and concat '12 35' to '1235' 
            result = AddNumbersInString(result)


            ' For "two hundred thirty six" the passes give "2 hundred 30 6", then "2 hundred 36",
            ' then "200 36", and finally "236". The first addition joins groups such as "twenty
            ' five" into 25, so a following "thousand" scales the whole group.
            Return result.Trim
        End Function

        ''' <summary>
        ''' Each number directly followed by HUNDRED, THOUSAND, MILLION, BILLION or TRILLION is
        ''' replaced by the product, so "25 thousand" becomes "25000". The multiplier word is
        ''' matched ignoring case.
        ''' </summary>
        Private Shared Function MultiplyNumbersInString(ByVal result As String, ByVal index As Integer) As String
            ' split into words
            Dim words() As String = result.Split(" ".ToCharArray)
            Dim word1 As String
            Dim word2 As String
            Dim tmpNum As Int64 = 0

            For i As Integer = index To words.Length - 1
                word1 = words(i)
                If (i + 1) < words.Length Then
                    word2 = words(i + 1)
                Else
                    word2 = String.Empty
                End If
                ' if last 2 in string then return 
                If i = words.Length - 1 AndAlso word2 = String.Empty Then
                    Return result
                End If

                If IsPureNumeric(word1) Then
                    ' if next word is 100, 1000, 1 million, 1 billion, 1 trillion
                    If isNumericWord(word2, True) Then
                        ' when found then multiply word1 * word2
                        Select Case (word2.ToUpper)
                            Case "HUNDRED"
                                tmpNum = Convert.ToInt64(word1) * 100
                            Case "THOUSAND"
                                tmpNum = Convert.ToInt64(word1) * 1000
                            Case "MILLION"
                                tmpNum = Convert.ToInt64(word1) * 1000000
                            Case "BILLION"
                                tmpNum = Convert.ToInt64(word1) * 1000000000
                            Case "TRILLION"
                                tmpNum = Convert.ToInt64(word1) * 1000000000000
                        End Select
                        ' replace words in string
                        result = result.Replace(word1 & " " & word2, tmpNum.ToString)
                        ' and the new string is read again from the product, which may meet the next multiplier.
                        Return MultiplyNumbersInString(result, i)
                    End If
                End If
            Next

            Return result
        End Function

        Private Shared Function ReplaceLiteralWithNumbers(ByVal words As String, ByVal over As Boolean) As String
            Dim result As String = String.Empty
            ' Commas are removed first so that a word such as "thousand," still matches its table
            ' entry.
            words = words.Replace(",", "")
            ' split into words
            Dim ws() As String = words.Split(" ".ToCharArray)
            For Each word As String In ws
                If isNumericWord(word.Trim, over) Then
                    result &= " " & getNumericValue(word.Trim, over).ToString
                Else
                    result &= " " & word
                End If
            Next

            Return result.Trim
        End Function

        ''' <summary>
        ''' Adjacent numeric tokens are added, not concatenated, so "30 6" becomes "36" and "200 36"
        ''' becomes "236".
        ''' </summary>
        Private Shared Function AddNumbersInString(ByVal result As String) As String
            ' split into words
            Dim words() As String = result.Split(" ".ToCharArray)
            Dim word1 As String
            Dim word2 As String
            Dim tmpNum As Int64 = 0

            For i As Integer = 0 To words.Length - 1
                word1 = words(i)
                If (i + 1) < words.Length Then
                    word2 = words(i + 1)
                Else
                    word2 = String.Empty
                End If
                ' if last 2 in string then return 
                If i = words.Length - 1 AndAlso word2 = String.Empty Then
                    Return result
                End If

                If IsPureNumeric(word1) AndAlso IsPureNumeric(word2) Then
                    ' if this and next are numbers
                    ' then add numbers together
                    tmpNum = (Convert.ToInt64(word1) + Convert.ToInt64(word2))
                    ' replace words in string
                    result = result.Replace(word1 & " " & word2, tmpNum.ToString)
                    ' here is the recursive call to operate on word pairs of entire string.
                    AddNumbersInString(result)
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Returns 0 for a word not in the table, so isNumericWord is checked first.
        ''' </summary>
        Private Shared Function getNumericValue(ByVal word As String, ByVal over As Boolean) As Integer
            Dim ws() As String
            If Not over Then
                ws = numberWords
            Else
                ws = numberWordsOver
            End If
            ' split into word and value
            For Each item As String In ws
                If String.Compare(item.Split("|".ToCharArray)(0), word, True) = 0 Then
                    Return Convert.ToInt32(item.Split("|".ToCharArray)(1))
                End If
            Next

            Return 0
        End Function

        Private Shared Function isNumericWord(ByVal word As String, ByVal over As Boolean) As Boolean
            Dim ws() As String
            If Not over Then
                ws = numberWords
            Else
                ws = numberWordsOver
            End If
            ' split into word and value
            For Each item As String In ws
                If String.Compare(item.Split("|".ToCharArray)(0), word, True) = 0 Then
                    Return True
                End If
            Next

            Return False
        End Function
#End Region ' English to Number

#Region " Number to English "
        ''' <summary>
        ''' Converts a numeric string to words
        ''' Do not want to convert partial numbers.  ie, don't convert numbers with decimals
        ''' because the decimal will not convert.
        ''' This means that, inherently, this method can convert any number from 1 - 99999, I think
        ''' Converts a numeric string to words
        ''' </summary>
        ''' <param name="word">The number as a string</param>
        ''' <returns>The words representing the number as a string</returns>
        ''' <remarks>Cannot convert fractions or numbers > 1 Trillion</remarks>
        Public Shared Function ConvertNumberToString(ByVal word As String) As String
            ' Convert.ToInt32 throws for non-numeric text, so only digit strings get past here.
            ' Each branch handles one length, and "0" gives "ZERO".
            Dim number As Integer = Convert.ToInt32(word)
            Dim result As String = String.Empty

            ' breaks if number is greater than 99,999!!!!!!!!!
            Select Case word.Length
                Case 1
                    result = ConvertOnesToLiteral(Convert.ToInt32(word))
                Case 2
                    If number < 20 Then
                        result = ConvertTeensToLiteral(number)
                    Else
                        ' number >= 20
                        result = ConvertTensToLiteral(Convert.ToInt32(word.Substring(0, 1) & "0"))
                        If Not word.EndsWith("0") Then
                            result &= " " & ConvertNumberToString(word.Substring(1))
                        End If
                    End If
                Case 3
                    ' < 1000
                    result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) & " HUNDRED"
                    If Not word.EndsWith("00") Then
                        ' The remainder is passed through Int32 to drop leading zeros. For "305"
                        ' the rest "05" becomes "5" and reads "FIVE"; as a two-character string it
                        ' would take the teens branch and give nothing.
                        result &= " " & ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString)
                    End If
                Case 4
                    ' < 10000
                    result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) & " THOUSAND"
                    If Not word.EndsWith("000") Then
                        result &= " " & ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString)
                    End If
                Case 5
                    ' < 100000
                    result = ConvertNumberToString(word.Substring(0, 2)) & " THOUSAND"
                    If Not word.EndsWith("000") Then
                        result &= " " & ConvertNumberToString(Convert.ToInt32(word.Substring(2)).ToString)
                    End If
            End Select

            Return result
        End Function
#End Region

#Region " Data Formatting "
        Public Shared Function GetNumberFromString(ByVal number As String) As String
            Dim result As String = String.Empty
            Dim tmpChar As String = String.Empty

            For i As Integer = 0 To number.Length - 1
                tmpChar = number.Substring(i, 1)
                ' Each character is tested on its own, so only single digits are kept:
                ' "123-45-6789" gives "123456789".
                If IsNumeric(tmpChar) Then
                    result &= tmpChar
                End If
            Next

            Return result
        End Function

        Public Shared Function FormatSSN(ByVal ssn As String) As String
            Dim result As String = String.Empty
            ' Padding with spaces to nine characters keeps the Substring calls from throwing on
            ' short input. "12345" gives "123-45-    ", and any extra digits stay in the last
            ' group.
            ssn = GetNumberFromString(ssn).PadRight(9, Convert.ToChar(" "))
            result = String.Format("{0}-{1}-{2}", ssn.Substring(0, 3), ssn.Substring(3, 2), ssn.Substring(5))

            Return result
        End Function

        Public Shared Function FormatHeightString(ByVal height As String) As String
            Dim result As String = String.Empty

            If height.Trim.Length = 0 Then
                result = height
            Else
                Try
                    ' clean up the string to make it as consistent as possible
                    Dim cleaned As String = Numbers.RemoveNonNumericCharacters(height)
                    Select Case cleaned.Length
                        Case 0
                            result = height
                        ' One to three digits are read as feet, then inches padded to two: "5'11"
                        ' gives "5-11", "59" gives "5-09" and "6" gives "6-00". Input with no
                        ' digits or more than three, or anything that throws, is returned
                        ' unchanged.
                        Case 1 To 3
                            result = String.Format("{0}-{1}", cleaned.Substring(0, 1), cleaned.Substring(1).PadLeft(2, Convert.ToChar("0")))
                        Case Else
                            ' Don't want to touch it
                            result = height
                    End Select
                Catch ex As Exception
                    result = height
                End Try
            End If

            Return result
        End Function

        Private Shared Function RemoveNonNumericCharacters(ByVal val As String) As String
            Dim rg As New System.Text.RegularExpressions.Regex("[^0-9]")
            Return rg.Replace(val, "")
        End Function
#End Region

    End Class
#End Region

#Region " Citations Functions "
    Public NotInheritable Class Citations
        ''' <summary>
        ''' A letter's position here plus one is the number that stands in for it in GetCheckDigit.
        ''' </summary>
        Private Const Letters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Private Const Factor As String = "654321654321"

        Private Sub New()
        End Sub

        Public Shared Function ValidateCitationNumber(ByVal citationNumber As String) As Boolean
            ' Both checks always run, and the number is accepted when either one passes.
            Dim valid1 As Boolean = ValidateCitationNumber1(citationNumber)
            Dim valid2 As Boolean = ValidateCitationNumber2(citationNumber)

            If valid1 Then
                Return True
            End If

            Return valid2
        End Function

        Public Shared Function ValidateCitationNumber1(ByVal citationNumber As String) As Boolean
            If citationNumber Is Nothing Then Return False
            ' Requires at least seven characters before the final check character, matching the
            ' minimum in ValidateCitationNumber.
            If citationNumber.Length < 8 Then Return False

            Dim checkDigit As String = citationNumber.Substring(citationNumber.Length - 1, 1)
            Dim chars As String = citationNumber.Substring(0, citationNumber.Length - 1)
            Return ValidateCitationNumber(chars, checkDigit)
        End Function


        Public Shared Function ValidateCitationNumber2(ByVal citationNumber As String) As Boolean
            If String.IsNullOrEmpty(citationNumber) Then
                Return False
            End If

            Dim checkNumber As String = citationNumber.Replace("-", "").Replace(" ", "").Trim.ToUpper()
            Dim checkDigit As String = citationNumber.Substring(citationNumber.Length - 1, 1)

            If checkNumber.Length > 7 Then
                Return False
            End If

            ' checkDigit is taken from the raw string, not the upper-cased copy, so only an
            ' uppercase P or E gets past here.
            If Not checkDigit.Equals("P") AndAlso Not checkDigit.Equals("E") Then
                Return False
            End If

            checkNumber = citationNumber.Substring(0, checkNumber.Length - 1)

            ' Pad number with zeroes
            checkNumber = checkNumber.PadLeft(6, Convert.ToChar("0"))

            ' Only whether the Base36 conversion succeeds matters. Its value is discarded, and any
            ' exception counts as invalid.
            Try
                Dim validator As Long = Base36.Base36.Base36ToNumber(checkNumber)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function ValidateCitationNumber(ByVal citationNumber As String, ByVal checkDigit As String) As Boolean
            Dim result As Boolean = True
            ' Dashes and spaces are removed only for the length check; GetCheckDigit still
            ' receives the string as given.
            Dim chars As String = citationNumber.Replace("-", "").Replace(" ", "")

            ' check length
            If chars.Length < 7 Then
                result = False
                Return result
            End If

            ' get check digit
            Dim check As Integer = GetCheckDigit(citationNumber)

            ' if digit is zero then check digit should be == "X"
            If check = 0 Then
                ' A remainder of 0 must be matched by "X" in either case. Any other remainder is
                ' compared with its decimal text, ignoring case.
                result = (String.Compare(checkDigit, "X", True) = 0)
            Else
                result = (String.Compare(checkDigit, check.ToString, True) = 0)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Returns the weighted sum modulo 11, from 0 to 10; the caller maps 0 to the letter "X".
        ''' </summary>
        Public Shared Function GetCheckDigit(ByVal chars As String) As Integer
            ' loop through all the characters, if character is not
            ' a number then replace it.  A = 1, B = 2, etc
            Dim result As New StringBuilder
            For i As Integer = 0 To chars.Length - 1
                If IsNumeric(chars.Substring(i, 1)) Then
                    result.Append(chars.Chars(i))
                Else
                    ' Letters become their 1-based alphabet position written as two digits, so "A"
                    ' gives "01" and "Z" gives "26". A character not in Letters gets IndexOf -1
                    ' and is written as "00". That adds nothing to the sum but still shifts the
                    ' weights of everything to its left.
                    result.Append((Letters.IndexOf(chars.Substring(i, 1).ToUpper) + 1).ToString.PadLeft(2, Convert.ToChar("0")))
                End If
            Next
            ' result should now be a pure numeric string

            ' Multiply each number in the string from right to left by
            ' 1,2,3,4,5,6 sucessively repeated as often as necessary
            ' and sum the products
            Dim sum As Double = 0
            Dim multiplier As Integer = 1
            ' Weights run 1 to 6 from the rightmost digit and then repeat. For "1234567" the sum
            ' is 7×1 + 6×2 + 5×3 + 4×4 + 3×5 + 2×6 + 1×1 = 78, and 78 Mod 11 = 1, so "12345671"
            ' passes.
            For i As Integer = result.Length - 1 To 0 Step -1
                sum += Convert.ToInt32(result.ToString.Substring(i, 1)) * multiplier
                If multiplier = 6 Then multiplier = 1 Else multiplier += 1
            Next

            ' if sum % 11 is 0, then the check digit is X, not zero
            Return Convert.ToInt32(sum Mod 11)
        End Function
    End Class
#End Region

End Class
