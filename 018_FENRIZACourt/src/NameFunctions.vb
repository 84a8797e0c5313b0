' Builds a driver-licence-style identifier from a person's name, gender, birth date and state.
' DriverLicenseFromName joins four parts: a four-character Soundex code of the last name from
' Compute, a three-digit code from the first and middle names, the last two digits of the birth
' year, and a three-digit day code whose formula depends on state and gender. The state's enum
' name goes in front and a fixed "-0" goes at the end. All members are Shared and keep no state
' between calls.
Option Strict On

Public Class NameFunctions

	''' <summary>
	''' DayCode adds a fixed offset to the day number for F and none for M.
	''' </summary>
	Public Enum eGender
		M = 0
		F = 1
	End Enum

       ''' <summary>
       ''' The member names are written as the result's prefix. UN matches no case in DayCode, so
       ''' its day code comes out as "000".
       ''' </summary>
       Public Enum eState
           FL
           IL
           WI
           UN = -1
       End Enum

#Region "DL From Name Functions"

       Public Shared Function DriverLicenseFromName(ByVal gender As eGender, ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal dob As Date, ByVal state As eState) As String
           ' An empty last or first name gives "" before any coding is done. The middle name may
           ' be empty, and it then adds nothing to the name code.
           If lastName.Length = 0 Or firstName.Length = 0 Then Return ""
           Dim lncode As String = Soundex(lastName)
           Dim fncode As String = GetFirstMiddleCode(firstName, middleName)
           ' Takes the third and fourth characters of the year, so 1985 gives "85". A year below
           ' 1000 has fewer than four digits, and Substring then throws.
           Dim bycode As String = dob.Year.ToString.Substring(2, 2)
           Dim dycode As String = DayCode(state, gender, dob.Month, dob.Day)
           ' Placeholder 4 puts the state first. For an FL male, Robert J Smith, born 15 March
           ' 1985, the result is "FL S530-770-85-095-0".
           Return String.Format("{4} {0}-{1}-{2}-{3}-0", lncode, fncode, bycode, dycode, [Enum].GetName(GetType(eState), state))
       End Function

       ''' <summary>
       ''' Fixes the code length at four: the first letter followed by three digits.
       ''' </summary>
       Public Shared Function Soundex(ByVal Word As String) As String
           Return Compute(Word, 4)
       End Function

       Private Shared Function Compute(ByVal Word As String, ByVal Length As Integer) As String
           Dim Result As String = ""
           Dim Index As Integer = Word.Length
           ' An empty surname gives an empty code, not a padded one.
           If Index < 1 Then
               Return Result
           End If
           ' Upper-casing lets a single set of Case labels cover both cases of each letter.
           Word = Word.ToUpper
           Dim Letters() As Char = Word.ToCharArray
           Dim Output As New System.Text.StringBuilder
           Output.Length = 0
           Dim LastDigit As Integer = 0
           ' The first character is kept as a letter and never coded. LastDigit starts at 0, so a
           ' second letter with the same digit is still written, as in "PFISTER" giving "P123".
           Output.Append(Letters(0))
           Dim I As Integer
           Dim PreviousLetter, Letter As Char
           ' PreviousLetter starts as a space, so the second letter is never skipped as a repeat
           ' of the first: "LLOYD" gives "L430".
           PreviousLetter = Convert.ToChar(" ")
           Letter = Convert.ToChar(" ")
           For I = 1 To Index - 1
               Letter = Letters(I)
               ' Adjacent letters with the same digit collapse, so "JACKSON" gives "J250".
               If Letter <> PreviousLetter Then
                   PreviousLetter = Letter
                   ' PriorDigit keeps the digit in force before this letter. A vowel, H, W or Y
                   ' resets LastDigit to 0, so the same digit can appear again after one of them.
                   ' A character matching no case leaves LastDigit unchanged and writes nothing.
                   Dim PriorDigit As Integer = LastDigit
                   Select Case Letter
                       Case Convert.ToChar("A"), _
                            Convert.ToChar("E"), _
                            Convert.ToChar("I"), _
                            Convert.ToChar("O"), _
                            Convert.ToChar("U"), _
                            Convert.ToChar("H"), _
                            Convert.ToChar("W"), _
                            Convert.ToChar("Y")
                           LastDigit = 0
                       Case Convert.ToChar("B"), _
                            Convert.ToChar("F"), _
                            Convert.ToChar("P"), _
                            Convert.ToChar("V")
                           LastDigit = 1
                       Case Convert.ToChar("C"), _
                            Convert.ToChar("G"), _
                            Convert.ToChar("J"), _
                            Convert.ToChar("K"), _
                            Convert.ToChar("Q"), _
                            Convert.ToChar("S"), _
                            Convert.ToChar("X"), _
                            Convert.ToChar("Z")
                           LastDigit = 2
                       Case Convert.ToChar("D"), _
                            Convert.ToChar("T")
                           LastDigit = 3
                       Case Convert.ToChar("L")
                           LastDigit = 4
                       Case Convert.ToChar("M"), _
                            Convert.ToChar("N")
                           LastDigit = 5
                       Case Convert.ToChar("R")
                           LastDigit = 6
                   End Select
                   If LastDigit <> 0 AndAlso LastDigit <> PriorDigit Then
                       Output.Append(LastDigit)
                   End If
                   ' Stops scanning once the code is full. Output only grows inside this block, so
                   ' the check cannot be passed over.
                   If Output.Length = Length Then
                       Exit For
                   End If
               End If
           Next I
           Index = Output.Length
           ' Short codes are padded with zeros: "LEE" gives "L" and then "L000".
           If Index < Length Then
               Output.Append(Convert.ToChar("0"), (Length - Index))
           End If
           Result = Output.ToString
           Return Result
       End Function

       Private Shared Function GetFirstMiddleCode(ByVal first As String, ByVal middle As String) As String
           ' The two integers are added before formatting. "Robert" (760) plus "J" (10) gives
           ' "770", and an unlisted A-name with no middle name gives 0, padded to "000". The
           ' largest sum is 980 + 19 = 999, so the code never exceeds three digits.
           Return (FirstNameCode(first) + MiddleNameCode(middle)).ToString.PadLeft(3, Convert.ToChar("0"))
       End Function

       Private Shared Function FirstNameCode(ByVal first As String) As Integer
           Dim fncode As Integer = 0
           ' Only the listed names match in full, regardless of case. Some different names share a
           ' value, so this code alone does not tell them apart.
           Select Case first.ToLower
               Case "albert", "alice" : fncode = 20
               Case "ann", "anna", "anne", "annie", "arthur" : fncode = 40
               Case "bernard", "bette", "bettie", "betty" : fncode = 80
               Case "carl", "catherine" : fncode = 120
               Case "charles" : fncode = 140
               Case "dorthy" : fncode = 180
               Case "edward", "elizabeth" : fncode = 220
               Case "florence" : fncode = 260
               Case "donald" : fncode = 180
               Case "clara" : fncode = 140
               Case "frank" : fncode = 260
               Case "george", "grace" : fncode = 300
               Case "harold" : fncode = 340
               Case "harriet" : fncode = 340
               Case "harry", "hazel" : fncode = 360
               Case "helen", "henry" : fncode = 380
               Case "james", "jane", "jayne" : fncode = 440
               Case "jean" : fncode = 460
               Case "joan" : fncode = 480
               Case "john" : fncode = 460
               Case "joseph" : fncode = 480
               Case "margaret" : fncode = 560
               Case "martin" : fncode = 560
               Case "marvin" : fncode = 580
               Case "mary" : fncode = 580
               Case "melvin" : fncode = 600
               Case "mildred" : fncode = 600
               Case "patricia" : fncode = 680
               Case "paul" : fncode = 680
               Case "richard" : fncode = 740
               Case "robert" : fncode = 760
               Case "ruby" : fncode = 740
               Case "ruth" : fncode = 760
               Case "thelma" : fncode = 820
               Case "thomas" : fncode = 820
               Case "walter" : fncode = 900
               Case "wanda" : fncode = 900
               Case "william" : fncode = 920
               Case "wilma" : fncode = 920
           End Select
           ' An unlisted name falls back to a value set by its first letter. A first character
           ' that is not A to Z leaves the code at 0. The caller's length check ensures Substring
           ' has at least one character to read.
           If fncode = 0 Then
               Select Case first.Substring(0, 1).ToUpper()
                   Case "A" : Return 0
                   Case "B" : Return 60
                   Case "C" : Return 100
                   Case "D" : Return 160
                   Case "E" : Return 200
                   Case "F" : Return 240
                   Case "G" : Return 280
                   Case "H" : Return 320
                   Case "I" : Return 400
                   Case "J" : Return 420
                   Case "K" : Return 500
                   Case "L" : Return 520
                   Case "M" : Return 540
                   Case "N" : Return 620
                   Case "O" : Return 640
                   Case "P" : Return 660
                   Case "Q" : Return 700
                   Case "R" : Return 720
                   Case "S" : Return 780
                   Case "T" : Return 800
                   Case "U" : Return 840
                   Case "V" : Return 860
                   Case "W" : Return 880
                   Case "X" : Return 940
                   Case "Y" : Return 960
                   Case "Z" : Return 980
               End Select
           End If
           Return fncode
       End Function

       Private Shared Function MiddleNameCode(ByVal middle As String) As Integer
           Dim mncode As Integer = 0
           ' Only the first letter counts, and some letters share a value: N and O both give 14. A
           ' character that is not A to Z gives 0, the same as an empty middle name.
           If middle.Length > 0 Then
               Select Case middle.Substring(0, 1).ToUpper
                   Case "A" : mncode = 1
                   Case "B" : mncode = 2
                   Case "C" : mncode = 3
                   Case "D" : mncode = 4
                   Case "E" : mncode = 5
                   Case "F" : mncode = 6
                   Case "G" : mncode = 7
                   Case "H" : mncode = 8
                   Case "I" : mncode = 9
                   Case "J" : mncode = 10
                   Case "K" : mncode = 11
                   Case "L" : mncode = 12
                   Case "M" : mncode = 13
                   Case "N", "O" : mncode = 14
                   Case "P", "Q" : mncode = 15
                   Case "R" : mncode = 16
                   Case "S" : mncode = 17
                   Case "T", "U", "V" : mncode = 18
                   Case "W", "X", "Y", "Z" : mncode = 19
               End Select
           End If
           Return mncode
       End Function

       Private Shared Function DayCode(ByVal state As eState, ByVal gender As eGender, ByVal month As Integer, ByVal day As Integer) As String
           Dim dcode As Integer
           ' FL and WI give each month a block of 40 and IL a block of 31, plus the day. An FL
           ' male born on 15 March gets 2*40+15 = 95. The largest male values, 471 for FL and WI
           ' and 372 for IL, stay below the female offsets of 500 and 600, so the male and female
           ' ranges never overlap.
           Select Case state
               Case eState.FL, eState.WI
                   If gender = eGender.M Then
                       dcode = (month - 1) * 40 + day
                   Else
                       dcode = (month - 1) * 40 + day + 500
                   End If
               Case eState.IL
                   If gender = eGender.M Then
                       dcode = (month - 1) * 31 + day
                   Else
                       dcode = (month - 1) * 31 + day + 600
                   End If
           End Select
           ' Values below 100 are zero-padded, so 95 becomes "095". The largest value, 972 for an
           ' IL female born on 31 December, still fits in three digits.
           Return dcode.ToString.PadLeft(3, Convert.ToChar("0"))
       End Function

#End Region

   End Class
