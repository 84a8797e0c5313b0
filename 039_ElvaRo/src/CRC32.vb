''' <summary>
''' Computes the CRC-32 checksum of a string's UTF-8 bytes, or of a stream read from its current
''' position to the end, and returns the final value as a signed Int32. The constructor fills the
''' lookup table once per instance. The string overload wraps its bytes in a MemoryStream and hands
''' them to the stream overload, which folds each byte through that table.
''' </summary>
Public Class CRC32

    Private crc32Table As Int32()
    Private Const BUFFER_SIZE As Int32 = 1024

    Public Function GetCrc32(ByVal pText As String) As Int32
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(pText)
        Dim ms As New IO.MemoryStream(bytes)
        Dim iCrc As Int32 = GetCrc32(ms)
        ms.Dispose()
        Return iCrc
    End Function

    Public Function GetCrc32(ByVal stream As System.IO.Stream) As Int32
        Dim crc32Result As Int32 = &HFFFFFFFF

        Dim buffer(BUFFER_SIZE) As Byte
        Dim readSize As Int32 = BUFFER_SIZE
        Dim count As Int32 = stream.Read(buffer, 0, readSize)
        Dim i As Int32
        Dim iLookup As Int32
        While (count > 0)
            For i = 0 To count - 1
                iLookup = (crc32Result And &HFF) Xor buffer(i)
                ' Clearing the low byte makes the value divide exactly by 256, which moves every
                ' bit down eight places; the mask then clears the top byte, which the division
                ' leaves set for negative values.
                crc32Result = ((crc32Result And &HFFFFFF00) \ &H100) And &HFFFFFF
                ' nasty shr 8 with vb :/
                crc32Result = crc32Result Xor crc32Table(iLookup)
            Next
            count = stream.Read(buffer, 0, readSize)
        End While
        Return Not (crc32Result)
    End Function

    Public Sub New()
        ' This is the official polynomial used by CRC32 in PKZip.
        ' Often the polynomial is shown reversed (04C11DB7).
        Dim dwPolynomial As Int32 = &HEDB88320
        Dim i, j As Int32

        ReDim crc32Table(256)
        Dim dwCrc As Int32
        ' 256 values representing ASCII character codes.  
        For i = 0 To 255
            dwCrc = i
            For j = 8 To 1 Step -1
                If (dwCrc And 1) Then
                    ' This is the same logical shift, by one place: the even value halves exactly,
                    ' and the 7FFFFFFF mask drops the sign bit that division keeps.
                    dwCrc = ((dwCrc And &HFFFFFFFE) \ 2L) And &H7FFFFFFF
                    dwCrc = dwCrc Xor dwPolynomial
                Else
                    dwCrc = ((dwCrc And &HFFFFFFFE) \ 2L) And &H7FFFFFFF
                End If
            Next
            crc32Table(i) = dwCrc
        Next

    End Sub

End Class
