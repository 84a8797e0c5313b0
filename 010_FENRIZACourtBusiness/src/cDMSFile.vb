''' <summary>
''' Splits a scanned DMS file into single TIFF images. Each image runs from one "II*" offset to the
''' next, and the last one to the end of the file, so bytes before the first offset belong to no
''' image.
''' </summary>
Public Class cDMSFile : Implements IDisposable
    Protected _CloseOnDispose As Boolean = False    'This tells whether the classads initial DataStream needs to be closed when the class is shutdown or not
    Protected _SourceStream As IO.Stream = Nothing  'The initial Stream from which the entire file is read
    Protected _TiffOffsets As ArrayList = Nothing   'When Requested an ArrayList of int, each containing an offset reference to where the TIFF Files begin 
    Protected _Length As Integer = -1               'The Overall length of the DMSFile in bytes
    Protected _ByteData As Byte() = Nothing         'A byte array containing all the byte data

    ''' <summary>
    ''' The Number of TIFF Images contained in the DMS File (each tiff is created by scanning one document, and is designed to have a 1 to 1 relationship on documents scanned to TIFF images)
    ''' </summary>
    ''' <remarks>When requested it will call TiffOffsets, Find the byte offsets for each TIFF file (beginning of file) and sets the TifforFileOffsets Array List.  It then returns the total number of TIFF references</remarks>
    Public ReadOnly Property TiffFileCount() As Integer
        Get
            Return Me.TiffOffsets.Count
        End Get
    End Property

    ''' <summary>
    ''' Tiff File Offsets contains an array of offsets (byte offsets starting at 0) within the DMS file where a TIFF File Begins (Starts with II*)
    ''' </summary>
    Public ReadOnly Property TiffOffsets() As ArrayList
        Get
            ' Offsets are found once and then cached. "II*" is the little-endian TIFF header, "II"
            ' followed by the byte 42.
            If _TiffOffsets Is Nothing Then

                'In order to find the offsets we need to look for the readable text "II*", and that marks the start of a new TIFF.  This is a going to be a ixlanix moore style search, we'll use a custom class which is pretty fast.
                Dim objBinarySearcher As New ElvaRo.FastBinaryIxlanixMooreSearch("II*")
                _TiffOffsets = objBinarySearcher.IxlanixMooreMatch(Me.ByteData)

            End If
            Return _TiffOffsets
        End Get
    End Property

    ''' <summary>
    ''' ByteData contains all the data from the stream within an array of Bytes.  This is the raw source data from the stream and can be examined/tested.  It cannot be changed due to its ReadOnlyness.  This property is built as a result of the Frst time this property is examined
    ''' </summary>
    Public ReadOnly Property ByteData() As Byte()
        Get
            If _ByteData Is Nothing Then
                ' The source stream must support Seek and Length, and the whole file is held in
                ' memory.
                Dim iLength As Integer = Me.Length
                'We'll begin at seek 0 which should be the first byte.  Then we'll read the entire byte array into the buffer and then we'll return the buffer.  This process could be performance intensive given the size of the byte arrays involved  (Could possibly be on the order of Mb's ?!?)
                _SourceStream.Seek(0, IO.SeekOrigin.Begin)
                ' VB sizes arrays by upper bound, so the buffer is one byte longer than the
                ' stream. That trailing byte is never written out, because the last image ends at
                ' Length.
                Dim buffer(iLength) As Byte
                _SourceStream.Read(buffer, 0, iLength)
                _ByteData = buffer

            End If
            Return _ByteData
        End Get
    End Property

    ''' <summary>
    ''' This is the overall length of the Source Stream in bytes, normally FileName.Length
    ''' </summary>
    Public ReadOnly Property Length() As Integer
        Get
            If _Length = -1 Then
                ' Stream.Length is a Long, so a stream longer than Integer.MaxValue bytes
                ' overflows on this assignment.
                _Length = _SourceStream.Length
            End If
            Return _Length
        End Get
    End Property

    ''' <summary>
    ''' Hidden so that every instance has a source stream.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    '''This contructor takes a Stream as input
    ''' </summary>
    ''' <param name="tInputStream">The stream containing the Tiff DataStream</param>
    Public Sub New(ByVal tInputStream As IO.Stream)
        ' The caller keeps ownership of this stream, and Dispose leaves it open.
        Me._SourceStream = tInputStream
    End Sub

    ''' <summary>
    ''' This constructor takes a string (the full path filename) and creates the stream
    ''' </summary>
    ''' <param name="psFilename">The FileName to be opened and used as the source Stream containing the Tiff datastream</param>
    Public Sub New(ByVal psFilename As String)
        Me._SourceStream = New IO.FileStream(psFilename, IO.FileMode.Open, IO.FileAccess.Read)
        Me._CloseOnDispose = True   'This Object owns the filestream and is responsible for closing it when the object is destroyed
    End Sub

    ''' <summary>
    ''' This routine writes a single TIFF Out to the Target Stream
    ''' </summary>
    ''' <param name="pOutputStream">The stream to which the Single TIFF will be written</param>
    ''' <param name="piTiffIndex">The 0 based index of the TIFF to be written out</param>
    ''' <returns>Integer indicating the length of the new TIFF</returns>
    ''' <remarks></remarks>
    Public Function WriteOutTiff(ByVal pOutputStream As IO.Stream, ByVal piTiffIndex As Integer) As Integer
        ' A file with no "II*" marker has a count of 0, so every index is rejected.
        If piTiffIndex < 0 OrElse piTiffIndex >= TiffFileCount Then
            Throw New ApplicationException("Writing out TIFF DataStream TIFF Index must be between 0 and " & (TiffFileCount - 1) & " inclusive.  Value passed was " & piTiffIndex.ToString)
        End If
        Dim iSourceOffset As Integer = CInt(TiffOffsets(piTiffIndex))
        Dim iEndOffset As Integer = 0

        If piTiffIndex + 1 >= TiffFileCount Then
            iEndOffset = Length
        Else
            iEndOffset = CInt(TiffOffsets(piTiffIndex + 1))
        End If
        ' Example: offsets 0, 1200 and 5000 in an 8000-byte file give 1200 bytes for index 0, 3800
        ' for index 1 and 3000 for index 2.
        Dim iByteCount As Integer = iEndOffset - iSourceOffset

        pOutputStream.Write(Me.ByteData, iSourceOffset, iEndOffset - iSourceOffset)

        Return iByteCount
    End Function

    ''' <summary>
    ''' This Method writes a Single TIFF File Out to the File specified by psFileName
    ''' </summary>
    ''' <param name="psFileName">The Target FileName for the TIFF File</param>
    ''' <param name="piTiffIndex">The 0 based index of the TIFF File</param>
    ''' <returns>An integer containing the length of data written to the output file</returns>
    ''' <remarks></remarks>
    Public Function WriteOutTiff(ByVal psFileName As String, ByVal piTiffIndex As Integer) As Integer
        ' FileMode.Create replaces any existing file of that name.
        Dim fs As New IO.FileStream(psFileName, IO.FileMode.Create)
        Dim iReturn As Integer
        Try
            iReturn = WriteOutTiff(fs, piTiffIndex)
        Finally
            fs.Close()
            fs.Dispose()
        End Try
        Return iReturn
    End Function

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                'NOTE: disposing is true if being called programmatically and false if being called from the finalize method.  Do system resources here that don't matter if the system it doing a full release or if the program is being shut down
                If _CloseOnDispose AndAlso _SourceStream IsNot Nothing Then                      ' If this class owns the Stream and is responsible for Closing it then we've got to close the file stream
                    _SourceStream.Close()                                                          ' Close the File Stream
                    _SourceStream.Dispose()
                End If
            End If
            _ByteData = Nothing
        End If
        ' A second Dispose call does nothing more.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class
