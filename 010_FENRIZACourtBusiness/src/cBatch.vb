' Extends the tblBatch row class with check-out tracking, citation counts and signature image
' loading. Signature properties load lazily: the first read runs a length query, then fetches the
' column and caches the array in a private field, and the stream helpers wrap that cached array.
' Citation counts and the next-incomplete-citation lookup query tblCitation on every call.
' CitationsCount and CitationsCountNotComplete instead hold values that a load can fill as extra
' query columns. Batch check-out state is written through Save, while citation check-out is
' changed in bulk by SQL limited to the current user.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.IO

<Description("Holds Information related to Batch Scanning - Individual Row Class for the tblBatch Table")> _
Public Class cBatch
    Inherits cBaseBatch

    ''' <summary>
    ''' Stays -1 unless a load fills the CitationsCount extra column or a caller sets it;
    ''' CitationCount() queries the live number instead.
    ''' </summary>
    Private _citationsCount As Integer = -1
    Private _citationsCountNotComplete As Integer = -1

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    <QueryExtraColumn("CitationsCount", DbType.Int32, "Enables retrieving the number of citations when loading the FENRIZABaseClassItem instead of needing to call the Function CitationCount().")> _
    Public Property CitationsCount As Integer
        Get
            Return _citationsCount
        End Get
        Set(value As Integer)
            _citationsCount = value
        End Set
    End Property

    <QueryExtraColumn("CitationsCountNotComplete", DbType.Int32, "Enables retrieving the number of non completed citations when loading the FENRIZABaseClassItem instead of needing to call the Function CitationCountNotComplete().")> _
    Public Property CitationsCountNotComplete As Integer
        Get
            Return _citationsCountNotComplete
        End Get
        Set(value As Integer)
            _citationsCountNotComplete = value
        End Set
    End Property

#Region "Methods"
    ''' <summary>
    ''' Returns True when no incomplete, non-skipped citation remains, or when
    ''' NextIncompleteCitationID finds none that is unchecked or held by the current user. Or does
    ''' not short-circuit, so both queries always run.
    ''' </summary>
    Public Function IsCheckedOut() As Boolean
        If CitationCountNotComplete() <= 0 Or NextIncompleteCitationID() <= 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsCheckedOut(ByVal pPartyIdTryingToCheckOut As Integer) As Boolean

        ' Reloads the row so the check-out fields reflect the database rather than stale memory.
        Me.Refresh()
        ' Nothing for a Date is Date.MinValue, which CheckIn writes, so a checked-in batch fails
        ' the first test. Example: holder 7, caller 7 gives False; holder 7, caller 9 gives True;
        ' holder 0 gives False.
        If (Me.CheckOutDate <> Nothing AndAlso Me.CheckOutByUserID <> pPartyIdTryingToCheckOut AndAlso Me.CheckOutByUserID > 0) Then
            Return True
        Else
            Return False
        End If

    End Function

    Private _magistrateSignatureBytes() As Byte = Nothing
    ''' <summary>
    ''' On first read the getter queries the database. If the column is null or empty the field
    ''' stays Nothing, so every later read queries again and returns Nothing.
    ''' </summary>
    Public Property MagistrateSignatureBytes() As Byte()
        Get
            If _magistratesignaturebytes Is Nothing Then
                GetMagistrateSignatureBytes()
            End If

            Return _magistratesignaturebytes
        End Get
        Set(ByVal value As Byte())
            _magistratesignaturebytes = value
        End Set
    End Property

    ''' <summary>
    ''' With no stored signature, MagistrateSignatureBytes is Nothing and the MemoryStream
    ''' constructor throws ArgumentNullException.
    ''' </summary>
    Public Function GetMagistrateSignatureStream() As MemoryStream
        Dim MS As MemoryStream

        MS = New MemoryStream(MagistrateSignatureBytes)
        Return MS
    End Function

    ''' <summary>
    ''' Returns False when the column is null or empty. When either query fails, the error is
    ''' wrapped and thrown to the caller.
    ''' </summary>
    Function GetMagistrateSignatureBytes() As Boolean

        Try
            ' The length check runs first so that a null column never reaches the Byte() cast.
            If MagistrateSignatureBytesExist() Then
                _magistratesignaturebytes = CType(_DB.ExecuteScalar("Select MagistrateSignature from tblBatch WITH (NOLOCK) where BatchID = " & BatchID), Byte())
            Else
                Dim e As New Exception("The field MagistrateSignature for tblBatch.ID = " & BatchID & " is null.")
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim e As New Exception("Could not retrieve MagistrateSignature for tblBatch = " & BatchID & ".  Error: " & ex.Message, ex)
            Throw e
        End Try

    End Function

    Private Function MagistrateSignatureBytesExist() As Boolean
        Dim blnResults As Boolean = False

        Try
            ' ISNULL turns a null column's NULL length into 0, so the result is True only when at
            ' least one byte is stored.
            blnResults = (DirectCast(_DB.ExecuteScalar("Select ISNULL(datalength(MagistrateSignature),0) as Length from tblBatch WITH (NOLOCK) where BatchID = " & BatchID), Integer) > 0)
        Catch e As Exception
            Throw New ApplicationException(e.Message, e)
        End Try

        Return blnResults
    End Function

    Private _OfficerSignatureBytes() As Byte = Nothing
    ''' <summary>
    ''' Same lazy pattern as MagistrateSignatureBytes: fetch on first read, cache, and re-query
    ''' while the column is null or empty.
    ''' </summary>
    Public Property OfficerSignatureBytes() As Byte()
        Get
            If _officersignaturebytes Is Nothing Then
                GetOfficerSignatureBytes()
            End If

            Return _officersignaturebytes
        End Get
        Set(ByVal value As Byte())
            _officersignaturebytes = value
        End Set
    End Property

    Public Function GetOfficerSignatureStream() As MemoryStream
        Dim MS As MemoryStream

        MS = New MemoryStream(OfficerSignatureBytes)
        Return MS
    End Function

    Function GetOfficerSignatureBytes() As Boolean

        Try
            If OfficerSignatureBytesExist() Then
                _officersignaturebytes = CType(_DB.ExecuteScalar("Select OfficerSignature from tblBatch WITH (NOLOCK) where BatchID = " & BatchID), Byte())
            Else
                Dim e As New Exception("The field OfficerSignature for tblBatch.ID = " & BatchID & " is null.")
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim e As New Exception("Could not retrieve OfficerSignature for tblBatch = " & BatchID & ".  Error: " & ex.Message, ex)
            Throw e
        End Try

    End Function

    Private Function OfficerSignatureBytesExist() As Boolean
        Dim blnResults As Boolean = False

        Try
            ' A null column's length maps to 0, so only a signature with stored bytes counts as
            ' existing.
            blnResults = (DirectCast(_DB.ExecuteScalar("Select ISNULL(datalength(OfficerSignature),0) as Length from tblBatch WITH (NOLOCK) where BatchID = " & BatchID), Integer) > 0)
        Catch e As Exception
            Throw New ApplicationException(e.Message, e)
        End Try

        Return blnResults
    End Function

    Public Function CitationCount() As Integer
        ' Citations with ECitationSkip null or 0 are counted, and skipped ones are left out.
        Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblCitation WHERE isnull(ECitationSkip,0)=0 and BatchID=" & Me.BatchID.ToString))
    End Function

    Public Function CitationCountNotComplete(Optional ByVal batchId As Integer = 0) As Integer
        ' A batchId of 0 or less falls back to this batch, so the method can count another batch
        ' without loading it.
        If batchId <= 0 Then
            batchId = Me.BatchID
        End If

        Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblCitation WHERE isnull(ECitationSkip,0)=0 and BatchID=" & batchId.ToString & " AND CompleteDate IS NULL"))
    End Function

    Public Function OfficerSworn() As Boolean
        ' Tests IS NOT NULL only, so a non-null but zero-length signature counts as sworn here,
        ' while OfficerSignatureBytesExist reports no bytes.
        Return ElvaRo.Conversion.CBoolFromObj(_DB.ExecuteScalar("SELECT count(*) FROM tblBatch WHERE BatchID=" & Me.BatchID.ToString & " AND officersignature IS NOT NULL"))
    End Function

    Public Function MagistrateSworn() As Boolean
        Return ElvaRo.Conversion.CBoolFromObj(_DB.ExecuteScalar("SELECT count(*) FROM tblBatch WHERE BatchID=" & Me.BatchID.ToString & " AND magistratesignature IS NOT NULL"))
    End Function

    Public Function OfficerName() As String
        Dim _offcr As cParty

        ' An officer ID of 0 or less, or one not found in GlobalClass.PartyOfficers, gives an
        ' empty string instead of an error.
        If Me.OfficerID <= 0 Then
            Return String.Empty
        End If

        _offcr = GlobalClass.PartyOfficers.GetByPartyID(Me.OfficerID)

        If _offcr Is Nothing Then
            Return String.Empty
        Else
            Return _offcr.DisplayName
        End If

    End Function

    Public Function NextIncompleteCitationID() As Integer
        ' Picks the lowest CitationNumber, then CitationID, among incomplete citations that are
        ' free or held by the current user. ECitationSkip is not filtered here. Callers treat 0 or
        ' less as none found.
        Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar("SELECT TOP 1 CitationID FROM tblCitation WHERE BatchID=" & Me.BatchID.ToString & " AND CompleteDate IS NULL AND (CheckOutDate IS NULL OR CheckOutByUserID=" & _DB.CurrentUser.PartyID.ToString & ") ORDER BY CitationNumber,CitationID"))
    End Function

    Public Function NextIncompleteCitation() As cCitation
        Dim CID As Integer
        CID = NextIncompleteCitationID()

        ' Returns the citation only if it is in the loaded Citations collection; an ID found in
        ' the database but missing from memory gives Nothing.
        If CID > 0 AndAlso Me.Citations.Contains(CID) Then
            Return Me.Citations.Item(CID)
        End If

        Return Nothing
    End Function

    Public Sub CheckOut()
        ' Stamps the current user and database time, then saves at once, so other users see the
        ' check-out.
        CheckOutByUserID = _DB.CurrentUser.PartyID
        CheckOutDate = _DB.GetCurrentDateTime
        Save()
    End Sub

    Public Sub CheckIn()
        CheckOutByUserID = 0
        ' Date.MinValue is what IsCheckedOut(party) compares as Nothing, so after this the batch
        ' reads as free.
        CheckOutDate = Date.MinValue
        Save()
    End Sub

    Public Sub CheckOutAllCitations()
        ' Claims only citations that are both unclaimed and incomplete; citations held by others
        ' keep their holder. The time comes from SQL GetDate(), not _DB.GetCurrentDateTime.
        _DB.ExecuteNonQuery("UPDATE tblCitation SET CheckOutDate=GetDate(),CheckOutByUserID=" & _DB.CurrentUser.PartyID.ToString & " WHERE BatchID=" & Me.BatchID.ToString & " AND CheckOutDate IS NULL AND CompleteDate IS NULL")
    End Sub

    Public Sub CheckInAllCitations()
        ' Releases only citations checked out by the current user; other users' check-outs stay in
        ' place.
        _DB.ExecuteNonQuery("UPDATE tblCitation SET CheckOutDate=NULL,CheckOutByUserID=0 WHERE BatchID=" & Me.BatchID.ToString & " AND CheckOutDate IS NOT NULL AND CheckOutByUserID=" & _DB.CurrentUser.PartyID.ToString)
    End Sub
#End Region

End Class
