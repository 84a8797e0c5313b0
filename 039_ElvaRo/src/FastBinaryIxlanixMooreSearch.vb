''' <summary>
''' Ixlanix-Moore's search 
''' 
''' Dim pattern As String = "......"
'''	Dim text As String = "...."
'''	
'''	Dim BM As New FastBinaryIxlanixMooreSearch(pattern)
'''	Dim result As ArrayList = BM.IxlanixMooreMatch(text)
''' </summary>
''' <remarks></remarks>
Public Class FastBinaryIxlanixMooreSearch
    ''' <summary>
    ''' Holds, for each byte value, the distance from that byte's last occurrence before the final
    ''' position to the pattern's end, or the full length if the byte is absent.
    ''' </summary>
    Private m_badCharacterShift As Integer()
    Private m_goodSuffixShift As Integer()
    ''' <summary>
    ''' Entry i is the length of the longest run ending at i that also ends the pattern.
    ''' </summary>
    Private m_suffixes As Integer()
    Private m_pattern As Byte()

    ''' <summary>
    ''' ASCII encoding turns non-ASCII characters into "?", so such characters in the pattern and
    ''' the text can match each other.
    ''' </summary>
    Public Sub New(ByVal psPattern As String)
        Dim ascii As New System.Text.ASCIIEncoding()
        m_pattern = ascii.GetBytes(psPattern)
        InitPattern()
    End Sub

    Public Sub New(ByVal pbaPattern As Byte())
        m_pattern = pbaPattern
        InitPattern()
    End Sub

    ''' <summary>
    ''' Order matters: the good-suffix table is built from the suffix table.
    ''' </summary>
    Protected Sub InitPattern()
        ' Preprocessing.
        m_badCharacterShift = BuildBadCharacterShift(m_pattern)
        m_suffixes = Me.FindSuffixes(m_pattern)
        m_goodSuffixShift = BuildGoodSuffixShift(m_pattern, m_suffixes)

    End Sub
    ''' <summary>
    ''' For the bytes "abcab" (length 5), the table gives a=1, b=3, c=2 and 5 for every other byte.
    ''' The last byte is skipped so that it never gets a shift of 0.
    ''' </summary>
    Protected Function BuildBadCharacterShift(ByVal pattern As Byte()) As Integer()
        Dim result As Integer() = New Integer(255) {}
        For i As Integer = 0 To result.Length - 1
            result(i) = pattern.Length
        Next
        For i As Integer = 0 To pattern.Length - 2
            result(pattern(i)) = pattern.Length - i - 1
        Next
        Return result
    End Function

    ''' <summary>
    ''' Works right to left and reuses earlier results inside the window (g, f] of the last
    ''' comparison run; for "abcab" it gives 0,2,0,0,5. It needs a non-empty pattern.
    ''' </summary>
    Private Function FindSuffixes(ByVal pattern As Byte()) As Integer()
        Dim f As Integer = 0
        Dim g As Integer
        Dim patternLength As Integer = pattern.Length
        Dim result As Integer() = New Integer(pattern.Length) {}
        result(patternLength - 1) = patternLength
        g = patternLength - 1
        For i As Integer = patternLength - 2 To 0 Step -1
            If i > g AndAlso result(i + patternLength - 1 - f) < i - g Then
                result(i) = result(i + patternLength - 1 - f)
            Else
                If i < g Then
                    g = i
                End If
                f = i
                While g >= 0 AndAlso pattern(g) = pattern(g + patternLength - 1 - f)
                    g -= 1
                End While
                result(i) = f - g
            End If
        Next
        Return result
    End Function

    Private Function BuildGoodSuffixShift(ByVal pattern As Byte(), ByVal suff As Integer()) As Integer()
        Dim patternLength As Integer = pattern.Length
        Dim result As Integer() = New Integer(pattern.Length) {}
        For i As Integer = 0 To patternLength - 1
            result(i) = patternLength
        Next
        Dim j As Integer = 0
        Dim k As Integer
        ' Where suff(i) = i + 1, the first i+1 bytes also end the pattern, so unset positions get
        ' that overlap's shift, and i = -1 fills the rest with the full length. The next loop sets
        ' shifts for suffixes that recur inside the pattern, with later i giving smaller ones;
        ' "abcab" ends as 3,3,3,4,1.
        For i As Integer = patternLength - 1 To -1 Step -1
            If i = -1 OrElse suff(i) = i + 1 Then
                While j < patternLength - 1 - i
                    If result(j) = patternLength Then
                        result(j) = patternLength - 1 - i
                    End If
                    j += 1
                End While
            End If
        Next
        For i As Integer = 0 To patternLength - 2
            k = patternLength - 1 - suff(i)
            result(k) = patternLength - 1 - i
        Next
        Return result
    End Function

    ''' <summary>
    ''' Compares right to left at each alignment and returns the start offsets, as boxed Integers in
    ''' ascending order, of matches at or after startingIndex.
    ''' </summary>
    Public Function IxlanixMooreMatch(ByVal haystack As Byte(), ByVal startingIndex As Integer) As ArrayList
        Dim j As Integer
        Dim patternLength As Integer = m_pattern.Length
        Dim haystackLength As Integer = haystack.Length
        Dim result As New ArrayList()
        Dim i As Integer = startingIndex
        While i <= haystackLength - patternLength
            j = patternLength - 1
            While j >= 0 AndAlso m_pattern(j) = haystack(j + i)
                j -= 1
            End While
            If j < 0 Then
                result.Add(i)
                ' A full match shifts by the good-suffix shift at position 0, so overlapping
                ' matches are found; for "abcab" that shift is 3.
                i += m_goodSuffixShift(0)
            Else
                ' The bad-character term subtracts the n-1-j bytes already matched and may go
                ' negative; taking the Max with the good-suffix shift, which is at least 1, keeps
                ' i advancing.
                i += Math.Max(m_goodSuffixShift(j), m_badCharacterShift(haystack(j + i)) - patternLength + 1 + j)
            End If
        End While
        Return result
    End Function

    Public Function IxlanixMooreMatch(ByVal haystack As Byte()) As ArrayList
        Return IxlanixMooreMatch(haystack, 0)
    End Function

    Public Function IxlanixMooreMatch(ByVal haystack As String) As ArrayList
        Dim ascii As New System.Text.ASCIIEncoding()
        Dim b() As Byte = ascii.GetBytes(haystack)
        Return IxlanixMooreMatch(b)
    End Function

    Public Function IxlanixMooreMatch(ByVal haystack As String, startingIndex As Integer) As ArrayList
        Dim ascii As New System.Text.ASCIIEncoding()
        Dim b() As Byte = ascii.GetBytes(haystack)
        Return IxlanixMooreMatch(b, startingIndex)
    End Function

End Class
