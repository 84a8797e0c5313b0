' Base36 numbers (digits 0-9 then A-Z) for the suite's citation-number check (054
' CourtFunctions.Citations) and error-report codes (039 ElvaRo).

''' <summary>
''' A whole number held as its Long value and written in base 36 ("0"-"9", "A"-"Z").
''' </summary>
Public Class Base36

    Private Const Digits As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    Private ReadOnly _value As Long

    Public Sub New(ByVal value As Long)
        _value = value
    End Sub

    ''' <summary>
    ''' Reads a base-36 text; see Base36ToNumber for what is accepted.
    ''' </summary>
    Public Sub New(ByVal value As String)
        _value = Base36ToNumber(value)
    End Sub

    Public ReadOnly Property NumericValue() As Long
        Get
            Return _value
        End Get
    End Property

    ''' <summary>
    ''' The base-36 text in upper case, with a leading "-" for a negative value; 0 gives "0".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return NumberToBase36(_value)
    End Function

    ''' <summary>
    ''' Converts base-36 text (letters in either case, an optional leading "-", surrounding spaces
    ''' ignored) to its value. Empty text or any other character throws ArgumentException, a value
    ''' beyond Long throws OverflowException.
    ''' </summary>
    Public Shared Function Base36ToNumber(ByVal value As String) As Long
        If value Is Nothing Then Throw New ArgumentNullException("value")
        Dim text As String = value.Trim().ToUpperInvariant()
        Dim negative As Boolean = text.StartsWith("-")
        If negative Then text = text.Substring(1)
        If text.Length = 0 Then Throw New ArgumentException("No base-36 digits in """ & value & """.", "value")

        Dim result As Long = 0
        For Each c As Char In text
            Dim digit As Integer = Digits.IndexOf(c)
            If digit < 0 Then Throw New ArgumentException("""" & c & """ is not a base-36 digit in """ & value & """.", "value")
            result = result * 36 + digit
        Next
        Return If(negative, -result, result)
    End Function

    Private Shared Function NumberToBase36(ByVal value As Long) As String
        If value = 0 Then Return "0"
        Dim text As New System.Text.StringBuilder()
        Dim rest As Long = value
        Do While rest <> 0
            text.Insert(0, Digits(CInt(Math.Abs(rest Mod 36))))
            rest = rest \ 36
        Loop
        If value < 0 Then text.Insert(0, "-"c)
        Return text.ToString()
    End Function

End Class
