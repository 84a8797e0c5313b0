' Converts byte arrays to and from ASCII strings, memory streams, files and bitmaps. Each
' conversion wraps any failure in an ApplicationException that names the method and keeps the
' original as inner exception. ToBitmap builds on ToMemoryStream.
Imports System.Drawing
Imports System.Text

Public Module ByteUtils


    Public Function FromString(ByVal psString As String) As Byte()

        Try
            ' Characters outside ASCII become '?', so the round trip through ToString is lossless
            ' only for ASCII text.
            Return Encoding.ASCII.GetBytes(psString)
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.FromString() failed.", ex)
        End Try

    End Function


    Public Function ToString(ByRef pBytes() As Byte) As String

        Try
            Return Encoding.ASCII.GetString(pBytes)
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.ToString() failed.", ex)
        End Try

    End Function

    Public Function ToMemoryStream(ByRef pBytes() As Byte) As IO.MemoryStream

        Try
            Dim lMS As New IO.MemoryStream
            lMS.Write(pBytes, 0, pBytes.Length)
            ' Rewinds so the caller, or the Bitmap in ToBitmap, reads from the first byte rather
            ' than the end.
            lMS.Seek(0, IO.SeekOrigin.Begin)
            Return lMS
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.ToMemoryStream() failed.", ex)
        End Try

    End Function

    Public Function FromMemoryStream(ByRef pMemStream As IO.MemoryStream) As Byte()

        Try
            ' The upper bound is Length - 1, so a 10-byte stream gives indices 0 to 9, and an
            ' empty stream gives an empty array.
            Dim lBytes(CInt(pMemStream.Length - 1)) As Byte
            pMemStream.Seek(0, IO.SeekOrigin.Begin)
            pMemStream.Read(lBytes, 0, CInt(pMemStream.Length))
            ' Closes the caller's stream, so it can't be used after this call.
            pMemStream.Close()
            Return lBytes
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.FromMemoryStream() failed. " & ex.Message, ex)
        End Try

    End Function

    Public Function FromFile(ByVal psFilespec As String) As Byte()

        Dim lstm As IO.FileStream = Nothing
        Dim larByteData() As Byte

        Try
            lstm = New IO.FileStream(psFilespec, IO.FileMode.Open, IO.FileAccess.Read)
            ' A 10-byte file gives ReDim(9), which is 10 elements, filled by one Read call.
            ReDim larByteData(CInt(lstm.Length) - 1)
            lstm.Read(larByteData, 0, larByteData.Length)
            lstm.Close()
            Return larByteData
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.FromFile() failed: [" & psFilespec & "] - " & ex.Message, ex)
        Finally
            ' Runs on success too; a second Close on the FileStream does no harm.
            If lstm IsNot Nothing Then lstm.Close()
        End Try

    End Function

    ''' <summary>Writes a Byte() to a file.</summary>
    ''' <returns>True if successful, otherwise throws.</returns>
    ''' <remarks>Calls can simply assume this method will succeed or throw.</remarks>
    Public Function ToFile(ByVal psFilespec As String, ByRef pBytes() As Byte) As Boolean

        Dim lstm As IO.FileStream = Nothing

        Try
            ' FileMode.Create replaces any existing file at this path.
            lstm = New IO.FileStream(psFilespec, IO.FileMode.Create, IO.FileAccess.Write)
            lstm.Write(pBytes, 0, pBytes.Length)
            lstm.Close()
            Return True
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.ToFile() failed: [" & psFilespec & "]  ", ex)
        Finally
            If lstm IsNot Nothing Then lstm.Close()
        End Try

    End Function

    Public Function ToBitmap(ByRef pBytes() As Byte) As Bitmap

        Dim lBM As Bitmap = Nothing

        Try
            ' The stream is left open, since a Bitmap built from a stream reads from it for its
            ' lifetime.
            lBM = New Bitmap(ToMemoryStream(pBytes))
        Catch ex As Exception
            Throw New ApplicationException("ByteUtils.ToBitmap() failed: " & ex.Message, ex)
        End Try

        Return lBM

    End Function

End Module
