Imports System.IO

Namespace Business
	''' <summary>
	''' Methods for converting file-based data or strings to and from byte arrays.
	''' </summary>
	Public Class ByteArray

		''' <summary>
		''' Private so the class is used only through its shared methods.
		''' </summary>
		Private Sub New()

		End Sub

		''' <summary>
		''' Convert a string into a byte array.
		''' </summary>
		''' <param name="psString">String to convert.</param>
		''' <returns>Byte array.</returns>
		Public Shared Function FromString(ByVal psString As String) As Byte()

			Try
                ' Each character outside 0-127 becomes "?", so text with such characters does not
                ' round-trip through ToString. A Nothing argument fails here and is rethrown
                ' wrapped.
                Return System.Text.Encoding.ASCII.GetBytes(psString)
            Catch ex As Exception
                Throw New Exception("ByteArray.FromString() failed." & ex.ToString)
            End Try

		End Function

		''' <summary>
		''' Convert a byte array to a string.
		''' </summary>
		''' <param name="pba">Byte array to convert.</param>
		''' <returns>String</returns>
		Public Overloads Shared Function ToString(ByRef pba() As Byte) As String

			Try
                Return System.Text.Encoding.ASCII.GetString(pba)
            Catch ex As Exception
                Throw New Exception("ByteArray.ToString() failed." & ex.ToString)
            End Try

		End Function


		''' <summary>
		''' Converts a byte array to a memory stream.
		''' </summary>
		''' <param name="pba">Byte array to convert.</param>
		''' <returns>Memory stream.</returns>
		Public Overloads Shared Function ToMemoryStream(ByRef pba() As Byte) As MemoryStream

			Dim oMemStream As MemoryStream

			Try
                'write data into stream.  NOTE: using offset of 0 to start at the beginning of the buffer
                oMemStream = New MemoryStream
                oMemStream.Write(pba, 0, pba.Length)

                'setup position to the beginning
                oMemStream.Seek(0, SeekOrigin.Begin)

                ' The position was reset to the start so callers can read at once; the caller owns
                ' the stream and must dispose it.
                Return oMemStream
            Catch ex As Exception
                Throw New Exception("ByteArray.ToMemoryStream() failed." & ex.ToString)
            End Try

		End Function


		''' <summary>
		''' Convert a memory stream to a byte array.
		''' </summary>
		''' <param name="MemStream">Memory stream to convert.</param>
		''' <returns>Byte array.</returns>
		Public Overloads Shared Function FromMemoryStream(ByRef MemStream As MemoryStream) As Byte()

			Dim asBytes() As Byte

			Try
				' Copies the whole stream regardless of its current position. An empty stream
				' gives ReDim to -1, which is a zero-length array, and lengths beyond
				' Integer.MaxValue overflow CInt.
				ReDim asBytes(CInt(MemStream.Length - 1))
				MemStream.Seek(0, SeekOrigin.Begin)
				MemStream.Read(asBytes, 0, CInt(MemStream.Length))
				' Closes the caller's stream, so it cannot be used after this call.
				MemStream.Close()
				Return asBytes
			Catch ex As Exception
				Throw New Exception("ByteArray.FromMemoryStream() failed." & ex.ToString)
			End Try

		End Function

		''' <summary>
		''' Converts a file to a byte array.
		''' </summary>
		''' <param name="psFilespec">Path to file.</param>
		''' <returns>Byte array.</returns>
        Public Shared Function FromFile(ByVal psFilespec As String) As Byte()
            ' An empty file yields a zero-length array. Every failure, including a missing file,
            ' is rethrown as a plain Exception carrying the path and the original text.
            Try
                ' Define a fileStream object which will be taking the file located at the path and set it to open.
                Using FS As New IO.FileStream(psFilespec, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Create a binary array to hold the file once it is streamed into memory
                    Dim ba(CInt(FS.Length) - 1) As Byte

                    ' Stream the file into the memory
                    FS.Read(ba, 0, ba.Length)

                    'close the file
                    FS.Close()

                    'populating the memory with the file from the disk-- now when we do this process again we will get the updated file
                    Return ba
                End Using
            Catch ex As Exception
                Throw New Exception("ByteArray.FromFile() failed: [" & psFilespec & "]  " & ex.ToString)
            End Try

        End Function

        ''' <summary>
        ''' Writes a byte array to a file.
        ''' </summary>
        ''' <param name="psFilespec">Path to file.</param>
        ''' <param name="pba">Byte array to write.</param>
        Public Shared Function ToFile(ByVal psFilespec As String, ByRef pba() As Byte) As Boolean

            Try
                ' If file already exists, new file will overwrite the old one
                Using FS As New FileStream(psFilespec, IO.FileMode.Create, IO.FileAccess.Write)

                    'writes the number of bytes exactly equal to the size of the byte array into the file
                    FS.Write(pba, 0, pba.Length)

                    'close the file
                    FS.Close()
                End Using

                ' Only True is ever returned, since any failure throws instead. An existing file
                ' is replaced because of FileMode.Create.
                Return True
            Catch ex As Exception
                Throw New Exception("ByteArray.ToFile() failed: [" & psFilespec & "]  " & ex.ToString)
            End Try

        End Function

    End Class

End Namespace
