''' <summary>
''' Converts between integers and English words, Roman numerals, and ordinals such as "23rd", using
''' Shared functions on a class that cannot be instantiated. Words become numbers in stages:
''' ConvertLiteralToNumber swaps each number word for its digits using numberWords, sums
''' neighbouring numbers, multiplies a number by a following scale word from numberWordsOver, then
''' sums again. Numbers become words by recursion on the digit count in ConvertNumberToString, which
''' GetCheckString calls once for dollars and once for cents. Roman input is first rewritten as rank
''' digits 1 to 7, which GetTmpVal2 and ConvertValue then read letter by letter or pair by pair. The
''' two tables are the only shared state and are only read.
''' </summary>
Public Class Numbers
  ''' <summary>
  ''' Each entry is "WORD|value", split on "|" at every lookup by getNumericValue and isNumericWord.
  ''' Only 0 to 19 and whole tens are listed, so "twenty one" becomes two values that
  ''' AddNumbersInString later sums; 19 is listed under two spellings.
  ''' </summary>
  Private Shared numberWords() As String = New String() {"ZERO|0", "ONE|1", "TWO|2", "THREE|3", "FOUR|4", _
                                                         "FIVE|5", "SIX|6", "SEVEN|7", "EIGHT|8", "NINE|9", _
                                                         "TEN|10", "ELEVEN|11", "TWELVE|12", "THIRTEEN|13", _
                                                         "FOURTEEN|14", "FIFTEEN|15", "SIXTEEN|16", _
                                                         "SEVENTEEN|17", "EIGHTEEN|18", "NINTEEN|19", "NINETEEN|19", _
                                                         "TWENTY|20", "THIRTY|30", "FORTY|40", "FIFTY|50", _
                                                         "SIXTY|60", "SEVENTY|70", "EIGHTY|80", "NINETY|90"}

  ''' <summary>
  ''' Searched only when the over flag is True, as in MultiplyNumbersInString;
  ''' ReplaceLiteralWithNumbers passes False, so these words stay as text until they are multiplied.
  ''' </summary>
  Private Shared numberWordsOver() As String = New String() {"HUNDRED|100", "THOUSAND|1000", "MILLION|1000000", _
                                                             "BILLION|1000000000", "TRILLION|1000000000000"}
  ''' <summary>
  ''' Private and empty, so no instance can be made; every member is Shared.
  ''' </summary>
  Private Sub New()

  End Sub

  ''' <summary>
  ''' For 21.05 the formatted string is "21.05", giving dol 21 and cent 5 and the result "TWENTY ONE
  ''' DOLLARS &amp; FIVE CENTS"; 1.00 gives "ONE DOLLAR &amp; ZERO CENTS". The dollar words cover at
  ''' most five digits, as ConvertNumberToString does.
  ''' </summary>
  Shared Function GetCheckString(ByVal amount As Decimal) As String
    Dim tpl As String = "{0} DOLLARS & {1} CENTS"
    ' The format forces exactly two decimals, so the text after "." is a cent count from 0 to 99
    ' and the text before it is the whole dollars.
    Dim s As String = Format(amount, "#######0.00")
    Dim dol As Integer = Convert.ToInt32(s.Substring(0, s.IndexOf(".")))
    Dim cent As Integer = Convert.ToInt32(s.Substring(s.IndexOf(".") + 1))
    ' Only exactly one dollar takes the singular; the cents word is not adjusted.
    If dol = 1 Then
      tpl = tpl.Replace("DOLLARS", "DOLLAR")
    End If
    Dim nks As String = ConvertNumberToString(dol.ToString())
    Dim cks As String = ConvertNumberToString(cent.ToString())
    Return String.Format(tpl, nks, cks)
  End Function

  ' ' I	II	III	IV	V	VI	 VII  VIII IX   X    XI     XII    XIII  XIV      XV     XVI     XVII  XVIII  XIX   XX
  ' ' 1	2	3	4	5	6	 7    8    9    10	   11     12     13     14       15     16      17    18      19	  20

  Shared Function RomanToNumber(ByVal roman As String) As Long
    ' Returns the numeral's value in either letter case, 0 for an empty string or a rejected
    ' subtractive pair, and -1 for the runs tested below. Letters outside the seven numerals are
    ' copied through the first loop and then make Convert.ToInt64 throw a FormatException in the
    ' second.
    Dim cnt As Long = 0
    Dim len As Long = 0
    Dim nChar As Long = 0
    Dim nNextChar As Long = 0
    Dim nNextChar1 As Long = 0
    Dim tmpVal As Long = 0
    roman = roman.ToLower
    ' These runs are rejected before any conversion and give -1, whereas a bad subtractive pair
    ' gives 0.
    If roman.IndexOf("iiii") > -1 Or roman.IndexOf("xxxx") > -1 Or roman.IndexOf("cccc") > -1 Or
        roman.IndexOf("vv") > -1 Or roman.IndexOf("ll") > -1 Or roman.IndexOf("dd") > -1 Then
      Return -1L
    End If
    len = roman.Length
    Dim rChar As String = String.Empty
    Dim rVal As New Text.StringBuilder
    Dim val As String = String.Empty

    ' Rewrites each numeral as its rank digit, i = 1 up to m = 7, so comparing two digits tells
    ' whether a pair rises; "xiv" becomes "312".
    For cnt = 0 To len - 1
      val = String.Empty
      rChar = roman.Substring(cnt, 1)
      Select Case rChar
        Case "i"
          val = "1"
        Case "v"
          val = "2"
        Case "x"
          val = "3"
        Case "l"
          val = "4"
        Case "c"
          val = "5"
        Case "d"
          val = "6"
        Case "m"
          val = "7"
      End Select
      If val.Length > 0 Then
        rVal.Append(val)
      Else
        rVal.Append(rChar)
      End If
    Next
    roman = rVal.ToString
    ' GetTmpVal2 may advance cnt through ByRef, and Visual Basic lets that change to the loop
    ' variable take effect, so the second letter of a subtractive pair is skipped. For "mcmxc",
    ' read as "75735": M adds 1000, C with M adds 900 and skips M, X with C adds 90 and skips C,
    ' total 1990.
    For cnt = 0 To len - 1
      nChar = Convert.ToInt64(roman.Substring(cnt, 1))
      If cnt < len Then
        If cnt < len - 1 Then
          nNextChar = Convert.ToInt64(roman.Substring(cnt + 1, 1))
        Else
          ' A missing neighbour is read as 0, lower than any rank, so the end of the string never
          ' makes a pair rise and passes the third-letter tests in GetTmpVal2.
          nNextChar = 0
        End If
        If cnt < len - 2 Then
          nNextChar1 = Convert.ToInt64(roman.Substring(cnt + 2, 1))
        Else
          nNextChar1 = 0
        End If
        Select Case nChar
          ' I = 1
          Case 1
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 1)
          ' V = 5
          Case 2
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 5)
          ' X = 10
          Case 3
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 10)
          ' L = 50
          Case 4
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 50)
          ' C = 100
          Case 5
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 100)
          ' D = 500
          Case 6
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 500)
          ' M = 1000
          Case 7
            tmpVal = GetTmpVal2(nChar, nNextChar, nNextChar1, tmpVal, cnt, 1000)
        End Select
      Else
        tmpVal += ConvertValue(nChar)
      End If
      ' maybe more than one character failed
      If tmpVal = -1 Then
        GoTo Fail
      End If
    Next
    Return tmpVal
Fail:
    Return 0
  End Function
  ''' <summary>
  ''' Adds one letter, or one subtractive pair, to the running total and returns the new total.
  ''' intValue is the value of rank nChar, and cnt is advanced by one when a pair is consumed so the
  ''' caller skips its second letter.
  ''' </summary>
  Private Shared Function GetTmpVal2(ByVal nChar As Long, ByVal nNextChar As Long, ByVal nNextChar1 As Long, _
                                     ByVal tmpVal As Long, ByRef cnt As Long, ByVal intValue As Long) As Long

    If nNextChar > nChar Then
      ' A rising pair is accepted only if the ranks differ by one with none of V, L or D first, or
      ' by two with the higher one not L or D. Any other rising pair replaces the running total
      ' with -1.
      If (((nNextChar - nChar) = 1 And (nChar <> 2 And nChar <> 4 And nChar <> 6)) Or _
          ((nNextChar - nChar) = 2 And (nNextChar <> 4 And nNextChar <> 6))) And
              nNextChar1 < nNextChar And nNextChar1 <> nChar Then
        ' The tested rank pairs work out to exactly IV, IX, XL, XC, CD and CM; the third letter
        ' must be lower than the second and differ from the first, so "ixi" and "ixx" are
        ' rejected. A pair counts as higher minus lower, e.g. IX gives 10 - 1 = 9.
        tmpVal += (ConvertValue(nNextChar) - intValue)
        cnt += 1
      Else
        ' maybe more than one character failed
        tmpVal = -1
      End If
    Else
      ' An equal or falling next rank means this letter adds its own value, as in "vi" = 5 + 1.
      tmpVal += intValue
    End If
    Return tmpVal
  End Function
  ''' <summary>
  ''' Maps a rank digit 1 to 7 back to its numeral value; any other rank gives 0.
  ''' </summary>
  Private Shared Function ConvertValue(ByVal nVal As Long) As Long
    Select Case nVal
      ' I = 1
      Case 1
        Return 1
      ' V = 5
      Case 2
        Return 5
      ' X = 10
      Case 3
        Return 10
      ' L = 50
      Case 4
        Return 50
      ' C = 100
      Case 5
        Return 100
      ' D = 500
      Case 6
        Return 500
      ' M = 1000
      Case 7
        Return 1000
    End Select
    Return 0
  End Function
  ''' <summary>
  ''' Builds the numeral greedily from the largest value down. Each count is the floor of the
  ''' remainder over that numeral's value, so c, x and the final i are at most 4 and d, l and v at
  ''' most 1; zero gives an empty string.
  ''' </summary>
  Public Shared Function NumberToRoman(ByVal arabic As Long) As String
    ' Numerals    Value 
    ' M             1,000 
    ' CM            900 
    ' D             500 
    ' CD            400 
    ' C             100 
    ' XC            90 
    ' L             50 
    ' XL            40 
    ' X             10 
    ' IX            9 
    ' V             5 
    ' IV            4 
    ' I             1 
    Dim m As Long = 0
    Dim d As Long = 0
    Dim c As Long = 0
    Dim l As Long = 0
    Dim x As Long = 0
    Dim v As Long = 0
    Dim i As Long = 0
    Dim rval As String = String.Empty
    Dim rNumeral As String = String.Empty
    i = arabic
    ' "/" is floating-point division here, and Math.Floor brings it back to a whole count before
    ' it is stored in the Long.
    m = Math.Floor(i / 1000)
    i = i - m * 1000
    d = Math.Floor(i / 500)
    i = i - d * 500
    c = Math.Floor(i / 100)
    i = i - c * 100
    l = Math.Floor(i / 50)
    i = i - l * 50
    x = Math.Floor(i / 10)
    i = i - x * 10
    v = Math.Floor(i / 5)
    i = i - v * 5
    ' Padding an empty string to length m yields m copies of "M"; the same trick writes every
    ' repeated letter below.
    rval = rNumeral.PadRight(m, CChar("M"))
    ' CM            900 
    ' XC            90 
    ' IX            9 
    If c = 4 Then
      ' check if we need CM instead of CD (900)
      If d = 1 Then
        rval += "CM"
      Else
        rval += "CD"
      End If
    Else
      ' Counts below four are written as plain repeats, D before C, so 700 becomes DCC.
      rval += rNumeral.PadRight(d, CChar("D"))
      rval += rNumeral.PadRight(c, CChar("C"))
    End If
    If x = 4 Then
      ' check if we need XC instead of XL (90)
      If l = 1 Then
        rval += "XC"
      Else
        rval += "XL"
      End If
    Else
      rval += rNumeral.PadRight(l, CChar("L"))
      rval += rNumeral.PadRight(x, CChar("X"))
    End If
    If i = 4 Then
      ' check if we need IX instead of IV (9)
      If v = 1 Then
        rval += "IX"
      Else
        rval += "IV"
      End If
    Else
      rval += rNumeral.PadRight(v, CChar("V"))
      rval += rNumeral.PadRight(i, CChar("I"))
    End If
    ' For 1994: m 1, d 1, c 4, l 1, x 4, v 0, i 4, so the result is M + CM + XC + IV = MCMXCIV.
    Return rval
  End Function

  ''' <summary>
  ''' Spells out a numeric ordinal such as "23rd" as "TWENTY THIRD". cnt counts the digits before
  ''' the two-letter suffix and picks the helper; with no digit or more than three, the upper-cased
  ''' input is returned. The helpers choose FIRST, SECOND or THIRD from the suffix alone; IsOrdinal
  ''' is the test that suffix and digits agree.
  ''' </summary>
  Public Shared Function ConvertOrdinalToString(ByVal word As String) As String
    word = word.ToUpper()
    Dim cnt As Integer = 0
    ' The body reads index i - 1, so it visits every character from just before the suffix down to
    ' the first.
    For i As Integer = word.Length - 2 To 1 Step -1
      If IsPureNumeric(word.Substring(i - 1, 1)) Then cnt = cnt + 1
    Next
    Dim ext As String = word.Substring(word.Length - 2)
    ' Removing the suffix leaves only the digits, e.g. "23RD" gives 23.
    Dim numVal As Integer = Convert.ToInt32(word.Replace(ext, ""))
    Select Case cnt
      Case 1
        Return ConvertSingleDigitsToLiterals(numVal, ext)
      Case 2
        Return ConvertDoubleDigitsToLiterals(numVal, ext)
      Case 3
        Return ConvertTripleDigitsToLiterals(numVal, ext)
    End Select
    Return word
  End Function

  ''' <summary>
  ''' The suffix alone decides FIRST, SECOND and THIRD whatever the digit; TH gives a word only for
  ''' 4 to 9, and any other combination yields an empty string.
  ''' </summary>
  Friend Shared Function ConvertSingleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
    Dim lit As String = String.Empty
    Select Case ext.ToUpper
      Case "ST"
        lit = "FIRST"
      Case "ND"
        lit = "SECOND"
      Case "RD"
        lit = "THIRD"
      Case "TH"
        Select Case number
          Case 4
            lit = "FOURTH"
          Case 5
            lit = "FIFTH"
          Case 6
            lit = "SIXTH"
          Case 7
            lit = "SEVENTH"
          Case 8
            lit = "EIGHTH"
          Case 9
            lit = "NINTH"
        End Select
    End Select
    Return lit
  End Function
  ''' <summary>
  ''' Expects 10 to 99, with one and two as its tens and ones digits. Whole tens take their own
  ''' forms, 21 to 99 put the tens word before the single-digit ordinal (21 with "ST" gives "TWENTY
  ''' FIRST"), and 11 to 19 come from the last table.
  ''' </summary>
  Friend Shared Function ConvertDoubleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
    Dim lit As String = String.Empty
    Dim one As Integer = Convert.ToInt32(number.ToString().Substring(0, 1))
    Dim two As Integer = Convert.ToInt32(number.ToString().Substring(1, 1))

    If number.ToString().EndsWith("0") Then
      Select Case number
        Case 10
          lit = "TENTH"
        Case 20
          lit = "TWENTIETH"
        Case 30
          lit = "THIRTIETH"
        Case 40
          lit = "FORTIETH"
        Case 50
          lit = "FIFTIETH"
        Case 60
          lit = "SIXTIETH"
        Case 70
          lit = "SEVENTIETH"
        Case 80
          lit = "EIGHTIETH"
        Case 90
          lit = "NINETIETH"
      End Select
      Return lit
    End If
    If number > 19 Then
      Select Case one
        Case 2
          lit = "TWENTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 3
          lit = "THIRTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 4
          lit = "FORTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 5
          lit = "FIFTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 6
          lit = "SIXTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 7
          lit = "SEVENTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 8
          lit = "EIGHTY " + ConvertSingleDigitsToLiterals(two, ext)
        Case 9
          lit = "NINETY " + ConvertSingleDigitsToLiterals(two, ext)
      End Select
      Return lit
    End If
    Select Case number
      Case 11
        lit = "ELEVENTH"
      Case 12
        lit = "TWELFTH"
      Case 13
        lit = "THIRTEENTH"
      Case 14
        lit = "FOURTEENTH"
      Case 15
        lit = "FIFTEENTH"
      Case 16
        lit = "SIXTEENTH"
      Case 17
        lit = "SEVENTEENTH"
      Case 18
        lit = "EIGHTEENTH"
      Case 19
        lit = "NINETEENTH"
    End Select
    Return lit
  End Function
  ''' <summary>
  ''' The first digit becomes "N HUNDRED" and the rest is read as an ordinal: 0 gives HUNDREDTH.
  ''' </summary>
  Friend Shared Function ConvertTripleDigitsToLiterals(ByVal number As Integer, ByVal ext As String) As String
    Dim lit As String = String.Empty
    Dim one As Integer = Convert.ToInt32(number.ToString().Substring(0, 1))
    Dim remains As String = number.ToString().Substring(1)
    ' "100th" gives "ONE HUNDREDTH"; for 105, Convert.ToInt32 turns "05" into 5 and the
    ' single-digit helper gives "ONE HUNDRED FIFTH"; 250 gives "TWO HUNDRED FIFTIETH" through the
    ' two-digit helper.
    If Convert.ToInt32(remains) = 0 Then Return ConvertOnesToLiteral(one) + " HUNDREDTH"
    If Convert.ToInt32(remains) < 10 Then Return ConvertOnesToLiteral(one) + " HUNDRED " + ConvertSingleDigitsToLiterals(Convert.ToInt32(remains), ext)
    Return ConvertOnesToLiteral(one) + " HUNDRED " + ConvertDoubleDigitsToLiterals(Convert.ToInt32(remains), ext)
  End Function
  ''' <summary>
  ''' Anything outside 1 to 9, 0 included, gives "ZERO".
  ''' </summary>
  Friend Shared Function ConvertOnesToLiteral(ByVal number As Integer) As String
    Select Case number
      Case 1
        Return "ONE"
      Case 2
        Return "TWO"
      Case 3
        Return "THREE"
      Case 4
        Return "FOUR"
      Case 5
        Return "FIVE"
      Case 6
        Return "SIX"
      Case 7
        Return "SEVEN"
      Case 8
        Return "EIGHT"
      Case 9
        Return "NINE"
      Case Else
        Return "ZERO"
    End Select
  End Function
  ''' <summary>
  ''' Only whole tens 20 to 90 have a word, so callers append "0" to the tens digit; other input
  ''' yields an empty string.
  ''' </summary>
  Friend Shared Function ConvertTensToLiteral(ByVal number As Integer) As String
    Select Case number
      Case 20
        Return "TWENTY"
      Case 30
        Return "THIRTY"
      Case 40
        Return "FORTY"
      Case 50
        Return "FIFTY"
      Case 60
        Return "SIXTY"
      Case 70
        Return "SEVENTY"
      Case 80
        Return "EIGHTY"
      Case 90
        Return "NINETY"
      Case Else
        Return ""
    End Select
  End Function

  ''' <summary>
  ''' Covers 10 to 19 only; other input yields an empty string.
  ''' </summary>
  Friend Shared Function ConvertTeensToLiteral(ByVal number As Integer) As String
    Select Case number
      Case 10
        Return "TEN"
      Case 11
        Return "ELEVEN"
      Case 12
        Return "TWELVE"
      Case 13
        Return "THIRTEEN"
      Case 14
        Return "FOURTEEN"
      Case 15
        Return "FIFTEEN"
      Case 16
        Return "SIXTEEN"
      Case 17
        Return "SEVENTEEN"
      Case 18
        Return "EIGHTEEN"
      Case 19
        Return "NINETEEN"
      Case Else
        Return ""
    End Select
  End Function

  ''' <summary>
  ''' True only for a non-empty string made solely of the ASCII digits 0 to 9, so signs, spaces and
  ''' decimal points fail it.
  ''' </summary>
  Shared Function IsPureNumeric(ByVal word As String) As Boolean
    If word.Length = 0 Then Return False
    Dim i As Integer
    For i = 0 To word.Length - 1
      If word.Chars(i) < ChrW(48) OrElse ChrW(57) < word.Chars(i) Then Return False
    Next i
    Return True
  End Function

  ''' <summary>
  ''' Checks for digits followed by the English suffix that matches the last digit, in any letter
  ''' case. 0 and 4 to 9 need TH; 1, 2 and 3 need ST, ND and RD unless the tens digit is 1, as in
  ''' 11th, 12th and 13th, which need TH.
  ''' </summary>
  Shared Function IsOrdinal(ByVal word As String) As Boolean
    If word.Length < 3 Then Return False
    If Not IsPureNumeric(word.Substring(0, word.Length - 2)) Then Return False
    Select Case word(word.Length - 3)
      Case "0", "4", "5", "6", "7", "8", "9"
        ' 4
        ' 127
        ' 5329
        If Char.ToUpper(word(word.Length - 2)) <> "T" Then Return False
        If Char.ToUpper(word(word.Length - 1)) <> "H" Then Return False
        Return True
      Case "1"
        ' 1
        ' 11 - 19
        ' 111 - 119
        ' 1111 - 1119
        If word.Length > 3 AndAlso word(word.Length - 4) = "1" Then
          If Char.ToUpper(word(word.Length - 2)) <> "T" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "H" Then Return False
          Return True
        Else
          If Char.ToUpper(word(word.Length - 2)) <> "S" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "T" Then Return False
          Return True
        End If
      Case "2"
        If word.Length > 3 AndAlso word(word.Length - 4) = "1" Then
          If Char.ToUpper(word(word.Length - 2)) <> "T" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "H" Then Return False
          Return True
        Else
          If Char.ToUpper(word(word.Length - 2)) <> "N" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "D" Then Return False
          Return True
        End If
      Case "3"
        If word.Length > 3 AndAlso word(word.Length - 4) = "1" Then
          If Char.ToUpper(word(word.Length - 2)) <> "T" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "H" Then Return False
          Return True
        Else
          If Char.ToUpper(word(word.Length - 2)) <> "R" Then Return False
          If Char.ToUpper(word(word.Length - 1)) <> "D" Then Return False
          Return True
        End If
      Case Else
        Return False
    End Select
  End Function

#Region "String to Number"
  ''' <summary>
  ''' "five hundred thousand" becomes "5 hundred thousand", then "500 thousand" and "500000"; the
  ''' second addition joins what multiplying produced, so "21000 500" becomes "21500". Words that
  ''' are not numbers pass through.
  ''' </summary>
  Public Shared Function ConvertLiteralToNumber(ByVal words As String) As String
    Dim result As String = ReplaceLiteralWithNumbers(words, False)
    result = AddNumbersInString(result)
    result = MultiplyNumbersInString(result, 0)
    result = AddNumbersInString(result)
    Return result.Trim()
  End Function

  ''' <summary>
  ''' Scans from index for a number directly followed by a scale word, replaces that pair in the
  ''' string with the product, then recurses from the same position on the new string so the product
  ''' can meet another scale word, as "500 thousand" does. String.Replace changes every occurrence
  ''' of the matched pair text.
  ''' </summary>
  Private Shared Function MultiplyNumbersInString(ByVal result As String, ByVal index As Integer) As String
    Dim words() As String = result.Split(ChrW(32))
    Dim foundNumber As String
    Dim foundMultiplier As String
    Dim total As Long = 0
    Dim i As Integer
    For i = index To words.Length - 1
      foundNumber = words(i)
      If i + 1 < words.Length Then
        foundMultiplier = words(i + 1)
      Else
        foundMultiplier = String.Empty
      End If
      If i = words.Length - 1 AndAlso foundMultiplier = String.Empty Then
        Return result
      End If
      If IsPureNumeric(foundNumber) AndAlso isNumericWord(foundMultiplier, True) Then
        ' one of the words is numeric, lets multiply them
        Select Case foundMultiplier.ToUpper()
          Case "HUNDRED"
            total = Convert.ToInt64(foundNumber) * 100
          Case "THOUSAND"
            total = Convert.ToInt64(foundNumber) * 1000
          Case "MILLION"
            total = Convert.ToInt64(foundNumber) * 1000000
          Case "BILLION"
            total = Convert.ToInt64(foundNumber) * 1000000000
          Case "TRILLION"
            total = Convert.ToInt64(foundNumber) * 1000000000000
        End Select
        result = result.Replace(foundNumber + " " + foundMultiplier, total.ToString())
        Return MultiplyNumbersInString(result, i)
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Removes commas, splits on single spaces and replaces each word found in the chosen table by
  ''' its value; other words are kept as typed. Matching ignores case because String.Compare is
  ''' called with ignoreCase True.
  ''' </summary>
  Private Shared Function ReplaceLiteralWithNumbers(ByVal words As String, ByVal over As Boolean) As String
    Dim result As String = String.Empty
    words = words.Replace(",", "")
    Dim textarray() As String = words.Split(ChrW(32))
    For Each foundWord As String In textarray
      If isNumericWord(foundWord.Trim(), over) Then
        result = result + " " + getNumericValue(foundWord.Trim(), over).ToString()
      Else
        result = result & " " & foundWord
      End If
    Next
    Return result.Trim()
  End Function
  ''' <summary>
  ''' Sums each pair of neighbouring numbers, so "20 1" becomes "21". Pairs are read from the array
  ''' split on entry, while replacements act on the updated string.
  ''' </summary>
  Private Shared Function AddNumbersInString(ByVal result As String) As String
    Dim words() As String = result.Split(ChrW(32))
    Dim foundWordBegin As String
    Dim foundWordEnd As String
    Dim total As Long = 0
    Dim i As Integer = 0
    While i < words.Length
      foundWordBegin = words(i)
      If i + 1 < words.Length Then
        foundWordEnd = words(i + 1)
      Else
        foundWordEnd = String.Empty
      End If
      If i = words.Length - 1 AndAlso foundWordEnd = String.Empty Then
        Return result
      End If
      If IsPureNumeric(foundWordBegin) AndAlso IsPureNumeric(foundWordEnd) Then
        total = Convert.ToInt64(foundWordBegin) + Convert.ToInt64(foundWordEnd)
        result = result.Replace(foundWordBegin + " " + foundWordEnd, total.ToString())
        AddNumbersInString(result)
      End If
      i += 1
    End While
    Return result
  End Function

  ''' <summary>
  ''' Returns the text after "|" as an Integer for the first case-insensitive match, or 0 when the
  ''' word is absent, so callers test isNumericWord first.
  ''' </summary>
  Private Shared Function getNumericValue(ByVal word As String, ByVal over As Boolean) As Integer
    Dim nw() As String
    If Not over Then
      nw = numberWords
    Else
      nw = numberWordsOver
    End If
    For Each singleWord As String In nw
      If String.Compare(singleWord.Split("|".ToCharArray())(0), word, True) = 0 Then Return Convert.ToInt32(singleWord.Split("|".ToCharArray())(1))
    Next
    Return 0
  End Function
  ''' <summary>
  ''' Same scan as getNumericValue, reporting only whether the word is in the chosen table.
  ''' </summary>
  Private Shared Function isNumericWord(ByVal word As String, ByVal over As Boolean) As Boolean
    Dim nw() As String
    If Not over Then
      nw = numberWords
    Else
      nw = numberWordsOver
    End If
    For Each singleWord As String In nw
      If String.Compare(singleWord.Split("|".ToCharArray())(0), word, True) = 0 Then Return True
    Next
    Return False
  End Function
#End Region

#Region "Number to String"
  ''' <summary>
  ''' Chooses a branch by string length, one to five digits; other lengths give an empty string.
  ''' Each branch writes the leading part and recurses on the rest after Convert.ToInt32 strips
  ''' leading zeros, so "1005" gives "ONE THOUSAND FIVE".
  ''' </summary>
  Public Shared Function ConvertNumberToString(ByVal word As String) As String
    Dim num As Integer = Convert.ToInt32(word)
    Dim result As String = String.Empty
    Select Case word.Length
      Case 1
        result = ConvertOnesToLiteral(Convert.ToInt32(word))
      Case 2
        ' A leading zero such as "05" would reach ConvertTeensToLiteral and give an empty string;
        ' the ToInt32 round trips in the longer branches keep it from arriving here.
        If num < 20 Then
          result = ConvertTeensToLiteral(num)
        Else
          result = ConvertTensToLiteral(Convert.ToInt32(word.Substring(0, 1) + "0"))
          If Not word.EndsWith("0") Then
            result = result + " " + ConvertNumberToString(word.Substring(1))
          End If
        End If
      Case 3
        result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) + " HUNDRED"
        ' A remainder of "00" is left out, so "300" is just "THREE HUNDRED".
        If Not word.EndsWith("00") Then
          result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString())
        End If
      Case 4
        result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) + " THOUSAND"
        If Not word.EndsWith("000") Then
          result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString())
        End If
      Case 5
        ' Five digits split into a two-digit thousands part and three more: "21500" gives "TWENTY
        ' ONE THOUSAND FIVE HUNDRED".
        result = ConvertNumberToString(word.Substring(0, 2)) + " THOUSAND"
        If Not word.EndsWith("000") Then
          result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(2)).ToString())
        End If
    End Select
    Return result
  End Function
#End Region

End Class
