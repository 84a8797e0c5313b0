Imports System
Imports System.ComponentModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Services.Protocols
Imports PTGCSLib
Imports System.Drawing

Public Class StringUtils

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Strips HTML from string
    ''' </summary>
    ''' <param name="sInstring">The string to strip</param>
    ''' <returns>Input string out strippped of HTML</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function StripHTML(ByVal sInstring As String) As String
        Return Regex.Replace(sInstring, "<[^>]*>", "")
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a string from an object passed
    ''' </summary>
    ''' <param name="oInput">Object to convert to string</param>
    ''' <returns>Input object converted to string</returns>
    ''' <remarks>
    ''' If an object cannot be converted sUnavailable is returned
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetString(ByVal oInput As Object, _
                                     Optional ByVal sUnavailable As String = "") As String
        Dim sOutString As String = sUnavailable

        If Not oInput Is Nothing Then
            Try
                sOutString = oInput.ToString()
            Catch ex As Exception
                '*No catch action*
            End Try
        End If
        Return sOutString
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a token from a string based on a delimeter. This is much like a Split
    ''' but the token is not removed from the original string. If there are no
    ''' delimeters left in the string, the token is set to the string itself, and 
    ''' the original string is set to "".
    ''' </summary>
    ''' <param name="pstrString"> String with Delimeters</param>
    ''' <param name="pstrDelim">Delimeter</param>
    ''' <returns>Token from string</returns>
    ''' <remarks>
    ''' if pQuoteChar is set, then double-quoted strings will be delimited by the
    ''' doubel-quote char. Also, the Delim char will not be recognized if it occurs
    ''' w/i quotes
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function StrGetToken(ByRef pstrString As String, _
                          ByVal pstrDelim As String, _
                          Optional ByVal pQuoteChar As String = "", _
                          Optional ByVal bStripQuotes As Boolean = False) _
                         As String

        Try
            Dim strToken As String = ""
            Dim intPos As Integer = 0
            Dim bUseQuotes As Boolean = False
            Dim bWasQuoted As Boolean = False

            If pQuoteChar <> "" Then
                bUseQuotes = True
            End If
            strToken = pstrString

            'jump past delim string
            If pstrString <> "" Then
                If bUseQuotes Then
                    ' Skip past first quote char
                    If Left(strToken, Len(pQuoteChar)) = pQuoteChar Then
                        bWasQuoted = True
                        intPos = InStr(2, pstrString, pQuoteChar) + 1
                    Else
                        intPos = InStr(pstrString, pstrDelim)
                    End If
                Else
                    intPos = InStr(pstrString, pstrDelim)
                End If

                If intPos > 0 Then
                    strToken = Left(pstrString, intPos - 1)
                    pstrString = Mid(pstrString, intPos + Len(pstrDelim))
                Else
                    pstrString = ""
                End If
            End If

            ' Remove quotes?
            If (bWasQuoted And bStripQuotes) Then
                If Len(strToken) >= 2 Then
                    strToken = Mid(strToken, 2, Len(strToken) - 2)
                End If
            End If

            Return (strToken)

        Catch ex As Exception
            Throw New Exception("Error during (Get Token In Utils)  " & _
                                "Source String - " & pstrString, ex)
        End Try
    End Function

#Region "Functions"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Converts a string to proper case
    ''' </summary>
    ''' <returns>Properly cased string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ProperCase(ByVal strValue As String) As String
        Try
            ProperCase = _
              StrConv(strValue, VbStrConv.ProperCase)
        Catch
            Return strValue
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Removes HTML and whitespace from string
    ''' </summary>
    ''' <returns>Input string without HTML and excess whitespace</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function RemoveWhitespace(ByVal strInput As String) As String
        Return Regex.Replace(StripHTML(strInput), "\s+", " ").Trim()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Escapes a string so it can be placed within the Alert Dialog code of JavaScript
    ''' </summary>
    ''' <returns>Escaped Javascript</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function EscapeJavascript(ByVal psIntText As String) As String
        Return psIntText.Replace("\", "\" & "\").Replace("<" & "!--", "").Replace("//-->", "").Replace("'-->", "").Replace("-->", "").Replace(ControlChars.Quote, "\" & ControlChars.Quote).Replace("'", "\'").Replace(">", "\>")
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the first name from a string
    ''' </summary>
    ''' <returns>Right of ","</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetFirstName(ByVal psNameWithComma As String) As String
        GetFirstName = ""

        If psNameWithComma.Trim <> "" Then
            GetFirstName = Microsoft.VisualBasic.Right(psNameWithComma, psNameWithComma.Length - InStrRev(psNameWithComma, ",")).Trim
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the last name from a string
    ''' </summary>
    ''' <returns>Left of ","</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetLastName(ByVal psNameWithComma As String) As String
        GetLastName = ""

        If psNameWithComma.Trim <> "" Then
            GetLastName = Left(psNameWithComma, If(InStrRev(psNameWithComma, ",") > 0, InStrRev(psNameWithComma, ",") - 1, psNameWithComma.Length)).Trim
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Converts an object to a string suitable for display on a web page
    ''' </summary>
    ''' <param name="poString">Input string</param>
    ''' <param name="psBlankString">
    ''' String to replace blank value with
    ''' </param>
    ''' <returns>Output string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function WebString(ByVal poString As Object, _
                                     Optional ByVal psBlankString As String = "&#160;") As String
        WebString = GetString(poString)

        If WebString.Trim = "" Then
            WebString = psBlankString
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns short date notation or a value if no date is available
    ''' </summary>
    ''' <param name="dtDate">Date to get short date output from</param>
    ''' <param name="psMinValString">
    ''' String to return if dtDate is datetime.minvalue
    ''' </param>
    ''' <returns>String representing date</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ShortDateString(ByVal dtDate As Date, _
                                           Optional ByVal psMinValString As String = _
                                           "N/A") As String
        If dtDate = Date.MinValue Then
            ShortDateString = psMinValString
        Else
            ShortDateString = dtDate.ToShortDateString
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns date and/or time or a value if no date is available
    ''' </summary>
    ''' <param name="dtDate">
    ''' Date and/or time to get representation date from
    ''' </param>
    ''' <param name="psMinValString">
    ''' String to return if dtDate is datetime.minvalue
    ''' </param>
    ''' <returns>String representing date or</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CleanDateTime(ByVal dtDate As Date, _
                                         Optional ByVal psMinValString As String = _
                                         "N/A") As String
        If dtDate = Date.MinValue Then
            CleanDateTime = psMinValString
        Else
            CleanDateTime = dtDate.ToString
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns date and/or time or a value if no date is available
    ''' </summary>
    ''' <param name="doDate">
    ''' Date and/or time to get representation date from
    ''' </param>
    ''' <param name="psMinValString">
    ''' String to return if doDate is datetime.minvalue
    ''' </param>
    ''' <returns>String representing date or</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CleanDateTime(ByVal doDate As Object, _
                                         Optional ByVal psMinValString As String = _
                                         "N/A") As String
        Return CleanDateTime(Conversion.CDateFromObj(doDate), psMinValString)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns short date notation or a value if no date is available
    ''' </summary>
    ''' <param name="doDate">Date to get short date output from</param>
    ''' <param name="psMinValString">
    ''' String to return if doDate is datetime.minvalue
    ''' </param>
    ''' <returns>String representing date</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ShortDateString(ByVal doDate As Object, _
                                           Optional ByVal psMinValString As String = _
                                           "N/A") As String
        Return ShortDateString(Conversion.CDateFromObj(doDate), psMinValString)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Encodes a string for XML usage
    ''' </summary>
    ''' <returns>XML Encoded string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function XmlEncode(ByVal strText As String) As String

        Dim intChrArr() As Integer = {38, 60, 62, 34, 39, 36}
        Dim strStrArr() As String = {"&amp;", "&lt;", "&gt;", "&quot;", "&apos;", "&#36;"}

        Dim i As Integer

        For i = 0 To intChrArr.Length - 1
            strText = strText.Replace(Chr(intChrArr(i)), strStrArr(i))
        Next

        'regular ASCII before 32 are control characters
        For i = 0 To 31
            strText = strText.Replace(Chr(i), "&#x" & Hex(i) & ";")
        Next

        Return strText
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Formats the number of bytes as a string of byte, KB, GB, etc
    ''' </summary>
    ''' <returns>Formatted String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function FormatBytes(ByVal num_bytes As Long) As String
        If num_bytes <= 999 Then
            FormatBytes = Format(num_bytes, "0") & " bytes"
        ElseIf num_bytes <= CDbl(999) * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024) & " KB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024) & " MB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024) & _
                          " GB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 * 1024 * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024 / _
                                             1024) & " TB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 * 1024 * 1024 * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024 / _
                                             1024 / 1024) & " PB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 * 1024 * 1024 * 1024 * _
                                 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024 / _
                                             1024 / 1024 / 1024) & " EB"
        ElseIf num_bytes <= CDbl(999) * 1024 * 1024 * 1024 * 1024 * 1024 * _
                                 1024 * 1024 Then
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024 / _
                                             1024 / 1024 / 1024 / 1024) & " ZB"
        Else
            FormatBytes = ThreeNonZeroDigits(num_bytes / 1024 / 1024 / 1024 / _
                                             1024 / 1024 / 1024 / 1024 / 1024) & _
                          " YB"
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Truncates the string of numbers to three (or fewer) digits, particularly
    ''' for the FormatBytes function
    ''' </summary>
    ''' <returns>Truncated String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ThreeNonZeroDigits(ByVal value As Double) As String
        If value >= 100 Then
            ThreeNonZeroDigits = Format(CInt(value), "")
        ElseIf value >= 10 Then
            ThreeNonZeroDigits = Format(value, "0.0")
        Else
            ThreeNonZeroDigits = Format(value, "0.00")
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ensures the string is properly terminated with the appropriate newline
    ''' character; returns an empty string if the input string is blank or empty
    ''' </summary>
    ''' <returns>Terminated String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetLine(ByVal psLine As String, _
                                   Optional ByVal psNewLine As String = _
                                   vbNewLine) As String
        GetLine = psLine.Trim

        If GetLine <> "" Then
            GetLine &= psNewLine
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Cleans a string to be used as a phone number
    ''' </summary>
    ''' <returns>Output string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CleanPhoneNumber(ByVal strValue As String) As String
        strValue = strValue.Replace("(", "")
        strValue = strValue.Replace(")", "")
        strValue = strValue.Replace("+", "")
        strValue = strValue.Replace(" ", "-")
        Return strValue
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Make the string the passed length (truncated or padded)
    ''' </summary>
    ''' <param name="strValue">
    ''' String to format
    ''' </param>
    ''' <param name="intLength">
    ''' Length to truncate or pad to
    ''' </param>
    ''' <returns>
    ''' Formatted string
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function FormatToLength(ByVal strValue As String, _
                                          ByVal intLength As Integer) As String
        If strValue Is Nothing Then
            strValue = String.Empty
        End If

        If strValue.Length > intLength Then
            Return strValue.Substring(0, intLength)
        ElseIf strValue.Length < intLength Then
            Return strValue.PadRight(intLength)
        Else
            Return strValue
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Escapes a string to be used in a SQL statement
    ''' </summary>
    ''' <param name="psInString">The input string</param>
    ''' <returns>The output string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function EscapeSQL(ByVal psInString As String) As String
        If Not psInString.Contains("'") Then
            Return psInString
        Else
            Dim sb As New StringBuilder(psInString)

            Return sb.Replace("'", "''").ToString
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the text within two given strings in a text block
    ''' </summary>
    ''' <param name="psSourceText">Source Text</param>
    ''' <param name="psOpener">Text to open the capture group</param>
    ''' <param name="psCloser">Text to close the capture group</param>
    ''' <returns>Array of capture group strings</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetTextWithin(ByVal psSourceText As String, _
                                         Optional ByVal psOpener As String = "{{", _
                                         Optional ByVal psCloser As String = _
                                         "}}") As String()
        Dim alTextList As New ArrayList
        Dim intStartPos As Integer = 0
        Dim intEndPos As Integer = psSourceText.Length
        Dim strText As String = psSourceText

        While strText.Contains(psOpener)
            intStartPos = strText.IndexOf(psOpener) + psOpener.Length
            intEndPos = strText.IndexOf(psCloser, intStartPos)

            alTextList.Add(strText.Substring(intStartPos, _
                                             intEndPos - intStartPos))
            strText = strText.Substring(intEndPos + psCloser.Length, _
                                        strText.Length - intEndPos - _
                                        psCloser.Length)
        End While

        Dim asTempArray() As String = {}

        If alTextList.Count = 0 Then
            Return asTempArray
        End If

        Return DirectCast(alTextList.ToArray(GetType(String)), String())
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Escapes a string so it can be used in HTML
    ''' </summary>
    ''' <param name="psString">String to escape</param>
    ''' <returns>Escaped HTML String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function EscapeHTML(ByVal psString As String) As String
        EscapeHTML = HttpUtility.HtmlEncode(psString)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a string with HTML elements unescaped
    ''' </summary>
    ''' <param name="psString">String to unescape</param>
    ''' <returns>String with HTML elements unescaped</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function UnEscapeHTML(ByVal psString As String) As String
        UnEscapeHTML = HttpUtility.HtmlDecode(psString)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Checks to see if a string contains any string from the array
    ''' </summary>
    ''' <param name="psString">String to check</param>
    ''' <returns>Whether a match was found</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function StringMatchesFromArray(ByVal psString As String, _
                                                  ByVal pasArray() As String, _
                                                  ByVal pbIgnoreBlank As _
                                                  Boolean) As Boolean

        psString = psString.ToLower

        For Each sString As String In pasArray
            If psString.Contains(sString.ToLower) Then
                If (Not pbIgnoreBlank) OrElse (sString.Trim <> "") Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the ordinal suffix of a number
    ''' </summary>
    ''' <param name="pInt">Integer to evaluate</param>
    ''' <returns>String with the ordinal suffix</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetOrdinalSuffix(ByVal pInt As Integer) As String
        Dim rtn As String = String.Empty

        If pInt > 0 Then
            Dim sValue As String = pInt.ToString

            Select Case sValue
                Case "1", "21", "31"
                    rtn = "st"
                Case "2", "22"
                    rtn = "nd"
                Case "3", "23"
                    rtn = "rd"
                Case Else
                    rtn = "th"
            End Select
        End If

        Return rtn
    End Function

#End Region
End Class

Public Module ErrorUtils
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines whether an exception is an access denied/security exception
    ''' </summary>
    ''' <param name="ex">Exception to evaluate</param>
    ''' <returns>Whether it's a security access denied exception</returns>
    ''' -----------------------------------------------------------------------------
    Public Function IsAccessDenied(ByRef ex As Exception) As Boolean
        IsAccessDenied = False

        Try
            If ex.GetType Is GetType(SoapException) AndAlso _
                New SoapExceptionHelper(DirectCast(ex, SoapException)).Description = _
                "AccessDeniedException" Then
                IsAccessDenied = True
            End If

            'Check to see if it's a FENRIZASecurityException
            If ex.GetType Is GetType(FENRIZASecurityException) Then
                IsAccessDenied = True
            End If
        Catch
            'Not access denied, don't want to break anything
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines whether a Win32Exception is an access denied/security exception
    ''' </summary>
    ''' <param name="ex">Win32 exception to evaluate</param>
    ''' <returns>Whether it's a security access denied exception</returns>
    ''' -----------------------------------------------------------------------------
    Public Function IsAccessDenied(ByRef ex As System.ComponentModel.Win32Exception) As Boolean
        IsAccessDenied = False

        Try
            'Check to see if it's a FENRIZASecurityException
            If ex.GetType Is GetType(FENRIZASecurityException) Then
                IsAccessDenied = True
            End If
        Catch
            'Not access denied, don't want to break anything
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a consistent error message for an access denied/security exception
    ''' </summary>
    ''' <param name="ex">Exception to evaluate</param>
    ''' <returns>Access denied message</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAccessDeniedMessage(ByRef ex As Exception) As String
        GetAccessDeniedMessage = "'"

        Try
            'Check to see if it's a SoapException
            If ex.GetType Is GetType(SoapException) Then
                Dim soapEx As New SoapExceptionHelper(DirectCast(ex, SoapException))
                'Check to see if it's an access denied exception
                If soapEx.Description = "AccessDeniedException" Then
                    GetAccessDeniedMessage = soapEx.Message
                End If
            End If

            'Check to see if it's a FENRIZASecurityException
            If ex.GetType Is GetType(FENRIZASecurityException) Then
                Dim psEx As FENRIZASecurityException = DirectCast(ex, FENRIZASecurityException)

                GetAccessDeniedMessage = psEx.Message & vbNewLine & psEx.Right.PermissionDescription
            End If
        Catch
            'Not access denied, don't want to break anything
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a consistent error message for an access denied/security exception
    ''' </summary>
    ''' <returns>Access denied message</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAccessDeniedMessage(ByRef ex As System.ComponentModel.Win32Exception) As String
        Return GetAccessDeniedMessage(New Exception(ex.Message))
    End Function

End Module

Public Class FENRIZASecurityException
    Inherits Exception

    Private m_Right As FENRIZARight = Nothing

    Public Sub New(ByVal psMessage As String, _
                   ByRef pRight As FENRIZARight, _
                   Optional ByVal pInnerException As Exception = Nothing)
        MyBase.New(psMessage, pInnerException)
        m_Right = pRight
    End Sub

    Public Sub New(ByRef pRight As FENRIZARight)
        MyBase.New("Role " & pRight.RoleName & " is not allowed to perform " & _
                   pRight.RightDescription & " (" & pRight.RightName & ")", Nothing)
        m_Right = pRight
    End Sub

    Public ReadOnly Property Right() As FENRIZARight
        Get
            Return m_Right
        End Get
    End Property
End Class

Public Class SoapExceptionDetail

    Private _message As String 'Detail Message
    Private _description As String 'Detail Description
    Private _innerException As SoapExceptionDetail

    Friend Sub New(ByVal message As String, ByVal description As String)
        _message = message
        _description = description
    End Sub

    Public ReadOnly Property [Message]() As String
        Get
            Return _message
        End Get
    End Property

    Public ReadOnly Property [Description]() As String
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property [InnerException]() As SoapExceptionDetail
        Get
            Return _innerException
        End Get
    End Property

    Friend Sub SetInnerException(ByVal innerException As SoapExceptionDetail)
        _innerException = innerException
    End Sub
End Class
