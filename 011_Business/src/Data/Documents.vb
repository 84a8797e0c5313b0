' Moves document rows between tblDocument and Common.Document objects, and links recorded
' e-records to case docket entries. GetDocumentsForERecordID runs a parameterised select and hands
' its reader to DataReaderToDocuments, which builds one Document per row. InsertImage and
' SaveImage bind a Document's properties to an insert or an update, log any exception raised while
' executing and report the outcome as a Boolean. GetDocketInfo, CreateDocketEntry and
' UpdateDocketText work on tblCaseDocket, building recording text from the book, page and clerk
' columns of tblErecord. Each method creates and disposes its own command through the base class's
' NewSqlCommand.
Namespace Data
Public Class Documents

    Inherits Database.DataModuleCore

    Sub New(ByVal connection As String)
        MyBase.New(connection)
    End Sub

    ''' <summary>
    ''' Rows come back ordered by DocumentSequence and then PageSequence, so the list built from
    ''' them keeps every document's pages together and in page order.
    ''' </summary>
    Private Const _forErecordId As String = _
        "SELECT DocumentID, " & _
        "SourceTableID, " & _
        "SourceTableName, " & _
        "DocumentShare, " & _
        "DocumentPath, " & _
        "DocumentExtension, " & _
        "DocumentImage, " & _
        "DocumentSequence, " & _
        "PageSequence, " & _
        "OriginalDocumentShare, " & _
        "OriginalDocumentPath, " & _
        "OriginalDocumentExtension, " & _
        "OriginalDocumentImage, " & _
        "CreateDate, " & _
        "ModifyByUserID, " & _
        "ModifyDate " & _
        "FROM tblDocument WITH (NOLOCK) " & _
        "WHERE eRecordID = @eRecordID " & _
        "ORDER BY DocumentSequence, PageSequence"


    ''' <summary>
    ''' Overwrites every current and original content column of the single row chosen by DocumentID.
    ''' SourceTableName, SourceTableID and eRecordID are not in the SET list, so this statement does
    ''' not change which source or e-record the row belongs to.
    ''' </summary>
    Private Const _saveImage As String = _
        "UPDATE tblDocument " & _
        "SET DocumentShare = @DocumentShare " & _
        ",DocumentPath = @DocumentPath " & _
        ",DocumentExtension = @DocumentExtension " & _
        ",DocumentImage = @DocumentImage " & _
        ",DocumentSequence = @DocumentSequence " & _
        ",PageSequence = @PageSequence " & _
        ",OriginalDocumentShare = @OriginalDocumentShare " & _
        ",OriginalDocumentPath = @OriginalDocumentPath " & _
        ",OriginalDocumentExtension = @OriginalDocumentExtension " & _
        ",OriginalDocumentImage = @OriginalDocumentImage " & _
        ",ModifyByUserID = @ModifyByUserID " & _
        ",ModifyDate = @ModifyDate " & _
        "WHERE DocumentID = @DocumentID"

    ''' <summary>
    ''' Supplies only the source link and the current-document columns; the original-document
    ''' columns and eRecordID are not set by this statement.
    ''' </summary>
    Private Const _insertImage As String = _
        "INSERT INTO tblDocument (SourceTableName, SourceTableID, DocumentShare,DocumentPath,DocumentExtension," & _
        "DocumentImage,DocumentSequence,PageSequence,ModifyByUserID,ModifyDate) " & _
        "VALUES (@SourceTableName, @SourceTableID, @DocumentShare,@DocumentPath,@DocumentExtension," & _
        "@DocumentImage,@DocumentSequence,@PageSequence,@ModifyByUserID,@ModifyDate )"

    ''' <summary>
    ''' Appends ' - Recorded (' plus each non-blank BookType, BookNumber and PageNumber followed by
    ''' a dot, then ' / ', ClerkNumber and ')', and sets DocketIcon to 5. Example: BookType 'OR',
    ''' BookNumber blank, PageNumber '12' and ClerkNumber 'A1' give ' - Recorded (OR.12. / A1)'.
    ''' Under SQL Server's default null handling, a missing e-record row or a null ClerkNumber makes
    ''' the appended value NULL, and with it the whole DocketText.
    ''' </summary>
    Private Const _updateDocketText As String = "UPDATE tblCaseDocket SET " & _
                                                "	DocketText = DocketText " & _
                                                "+ ( " & _
                                                "		SELECT ' - Recorded (' + " & _
                                                "                                 CASE WHEN ISNULL(BookType,'') <> '' " & _
                                                "                                     THEN BookType + '.' " & _
                                                "                                     ELSE '' " & _
                                                "                                END " & _
                                                "                                + " & _
                                                "                                CASE WHEN ISNULL(BookNumber,'') <> '' " & _
                                                "                                     THEN BookNumber + '.' " & _
                                                "                                     ELSE '' " & _
                                                "                                END " & _
                                                "                                + " & _
                                                "                                CASE WHEN ISNULL(PageNumber,'') <> '' " & _
                                                "                                     THEN PageNumber + '.' " & _
                                                "                                     ELSE '' " & _
                                                "                                END " & _
                                                "                                + " & _
                                                "                                ' / ' + ClerkNumber + ')' " & _
                                                "		FROM tblErecord WITH (NOLOCK)" & _
                                                "		WHERE erecordid = @eid " & _
                                                "		), DocketIcon = 5" & _
                                                " WHERE CaseDocketID = @CaseDocketID"


    ''' <summary>
    ''' Returns an empty list when the e-record has no documents. The Return inside the Using blocks
    ''' still disposes the reader and command, but only after DataReaderToDocuments has read every
    ''' row.
    ''' </summary>
    Public Function GetDocumentsForERecordID(ByVal id As Integer) As Common.Documents

        Using com As Database.DataCommand = Me.NewSqlCommand(_forErecordId)

            com.NewParameter.Int32Parameter("@eRecordID", id)

            Using reader As Database.DataReader = com.ExecuteReader()

                Return DataReaderToDocuments(reader)

            End Using

        End Using

    End Function


    ''' <summary>
    ''' Returns True when the insert affected a row, and False after logging when executing it
    ''' throws; exceptions while binding parameters are not caught. The identity of the new row is
    ''' not copied back into document.DocumentID.
    ''' </summary>
    Public Function InsertImage(ByVal document As Common.Document) As Boolean

        ' Declaring an upper bound of -1 gives a zero-length array, which is sent in place of a
        ' null image so the binary parameter always has a value.
        Dim _emptyByte(-1) As Byte

        Using _command As Database.DataCommand = NewSqlCommand(_insertImage)

            With document

                _command.NewParameter.StringParameter("@SourceTableName", .SourceTableName)
                _command.NewParameter.Int32Parameter("@SourceTableID", .SourceTableID)
                _command.NewParameter.StringParameter("@DocumentShare", .DocumentShare)
                _command.NewParameter.StringParameter("@DocumentPath", .DocumentPath)
                _command.NewParameter.StringParameter("@DocumentExtension", .DocumentExtension)
                If .DocumentImage Is Nothing Then
                    _command.NewParameter.BinaryParameter("@DocumentImage", _emptyByte)
                Else
                    _command.NewParameter.BinaryParameter("@DocumentImage", .DocumentImage)
                End If
                _command.NewParameter.Int32Parameter("@DocumentSequence", .DocumentSequence)
                _command.NewParameter.Int32Parameter("@pageSequence", .PageSequence)
                ' The document's ModifyByUserID property is not used here; the column is always
                ' written as 0.
                _command.NewParameter.Int32Parameter("@ModifyByUserID", 0)
                _command.NewParameter.DateTimeParameter("@ModifyDate", .ModifyDate)

            End With

            Try
                Return (_command.ExecuteNonQuery > 0)
            Catch ex As Exception
                Business.Logging.WriteError(ex)
                Return False
            End Try

        End Using

    End Function


    ''' <summary>
    ''' Updates the row whose DocumentID matches. A missing row (zero rows affected) and an
    ''' exception both give False, and only the exception is logged. Null current or original images
    ''' are written as zero-length arrays, replacing any stored binary.
    ''' </summary>
    Public Function SaveImage(ByVal document As Common.Document) As Boolean

        Dim _emptyByte(-1) As Byte

        Using _command As Database.DataCommand = NewSqlCommand(_saveImage)

            With document


                _command.NewParameter.StringParameter("@DocumentShare", .DocumentShare)
                _command.NewParameter.StringParameter("@DocumentPath", .DocumentPath)
                _command.NewParameter.StringParameter("@DocumentExtension", .DocumentExtension)
                If .DocumentImage Is Nothing Then
                    _command.NewParameter.BinaryParameter("@DocumentImage", _emptyByte)
                Else
                    _command.NewParameter.BinaryParameter("@DocumentImage", .DocumentImage)
                End If
                _command.NewParameter.Int32Parameter("@DocumentSequence", .DocumentSequence)
                _command.NewParameter.Int32Parameter("@pageSequence", .PageSequence)
                _command.NewParameter.StringParameter("@OriginalDocumentShare", .OriginalDocumentShare)
                _command.NewParameter.StringParameter("@OriginalDocumentPath", .OriginalDocumentPath)
                _command.NewParameter.StringParameter("@OriginalDocumentExtension", .OriginalDocumentExtension)
                If .OriginalDocumentImage Is Nothing Then
                    _command.NewParameter.BinaryParameter("@OriginalDocumentImage", _emptyByte)
                Else
                    _command.NewParameter.BinaryParameter("@OriginalDocumentImage", .OriginalDocumentImage)
                End If
                _command.NewParameter.Int32Parameter("@ModifyByUserID", 0)
                _command.NewParameter.DateTimeParameter("@ModifyDate", .ModifyDate)
                _command.NewParameter.Int32Parameter("@DocumentID", .DocumentID)

            End With

            Try
                Return (_command.ExecuteNonQuery > 0)
            Catch ex As Exception
                Business.Logging.WriteError(ex)
                Return False
            End Try

        End Using

    End Function

    ''' <summary>
    ''' Acts only when sourceTable equals 'tblCaseDocket', ignoring case; for any other table
    ''' nothing runs and the function returns 0, the Integer default. On success the result is
    ''' CInt(True), which is -1 in Visual Basic. Zero rows affected and an exception both give 0, so
    ''' callers should test for non-zero rather than for 1.
    ''' </summary>
    Public Function UpdateDocketText(ByVal sourceId As Integer, ByVal sourceTable As String, ByVal eRecordId As Integer) As Integer

        If String.Compare(sourceTable, "tblCaseDocket", True) = 0 Then

            Using _commd As Database.DataCommand = NewSqlCommand(_updateDocketText)
                _commd.NewParameter.Int32Parameter("@eid", eRecordId)
                _commd.NewParameter.Int32Parameter("@CaseDocketID", sourceId)
                Try
                    Return CInt(_commd.ExecuteNonQuery() > 0)
                Catch ex As Exception
                    Business.Logging.WriteError(ex)
                    Return False
                End Try
            End Using

        End If

    End Function

    ''' <summary>
    ''' Reads until the reader is exhausted and adds one Document per row in query order. Only the
    ''' string columns pass String.Empty as a fallback; the integer, binary and date columns depend
    ''' on the reader's own handling of NULL.
    ''' </summary>
    Private Function DataReaderToDocuments(ByVal reader As Database.DataReader) As Common.Documents

        Dim _documents As New Common.Documents

        Do While reader.Read

            Dim _document As New Common.Document

            With _document

                .DocumentID = reader.ReadInt32("documentid")
                .SourceTableID = reader.ReadInt32("sourcetableid")
                .SourceTableName = reader.ReadString("SourceTableName", String.Empty)
                .DocumentShare = reader.ReadString("DocumentShare", String.Empty)
                .DocumentPath = reader.ReadString("DocumentPath", String.Empty)
                .DocumentExtension = reader.ReadString("DocumentExtension", String.Empty)
                .DocumentImage = reader.ReadBytes("DocumentImage")
                .DocumentSequence = reader.ReadInt32("DocumentSequence")
                .PageSequence = reader.ReadInt32("PageSequence")
                .OriginalDocumentShare = reader.ReadString("OriginalDocumentShare", String.Empty)
                .OriginalDocumentPath = reader.ReadString("OriginalDocumentPath", String.Empty)
                .OriginalDocumentExtension = reader.ReadString("OriginalDocumentExtension", String.Empty)
                .OriginalDocumentImage = reader.ReadBytes("OriginalDocumentImage")
                .ModifyByUserID = reader.ReadInt32("ModifyByUserId")
                .ModifyDate = reader.ReadDateTime("ModifyDate")


            End With

            _documents.Add(_document)

        Loop

        Return _documents

    End Function

    ''' <summary>
    ''' First sets DocketIcon to 5 on the docket that tblDocument links to this e-record. It then
    ''' selects that docket's case, text, code and redaction status and returns them through the
    ''' ByRef arguments. If several documents link the e-record to dockets, neither TOP 1 has an
    ''' ORDER BY, so the query does not fix which row each one picks.
    ''' </summary>
    Public Sub GetDocketInfo(ByVal eRecordId As Integer, ByRef docketCodeId As Integer, ByRef docketText As String, ByRef caseId As Integer, ByRef redactStatus As Integer)

        Dim sql As String = "UPDATE tblCaseDocket " & _
                                    "SET DocketIcon = 5 " & _
                                    "WHERE CaseDocketID = (SELECT TOP 1 SourceTableID FROM tblDocument " & _
                            "WHERE SourceTableName = 'tblCaseDocket' " & _
                            "AND eRecordID = @eRecordId);  " & _
                            "SELECT TOP 1 CaseID, DocketText, DocketCodeID, cd.RedactStatus " & _
                            "FROM tblCaseDocket cd " & _
                            "INNER JOIN tblDocument d on d.SourceTableID = cd.CaseDocketID and d.SourceTableName = 'tblCaseDocket' " & _
                            "WHERE eRecordId = @eRecordId"

        Using _commd As Database.DataCommand = Me.NewSqlCommand(sql)

            _commd.NewParameter.Int32Parameter("@eRecordId", eRecordId)

            Using _reader As Database.DataReader = _commd.ExecuteReader

                ' TOP 1 limits this loop to at most one pass; when nothing matches, the ByRef
                ' arguments keep the values the caller passed in.
                Do While _reader.Read

                    docketCodeId = _reader.ReadInt32("DocketCodeID")
                    docketText = _reader.ReadString("DocketText")
                    caseId = _reader.ReadInt32("CaseId")
                    redactStatus = _reader.ReadInt32("RedactStatus")

                Loop

            End Using
        End Using

    End Sub


    ''' <summary>
    ''' Inserts a docket row, then in the same batch fills its text and sequence number and returns
    ''' the new CaseDocketID; pageCount is stored as DocumentCount. Unlike UpdateDocketText, blank
    ''' book parts keep their dots. For example, docketText 'Deed', BookType NULL, BookNumber '12',
    ''' PageNumber '7' and ClerkNumber 'A1' give 'Deed - Recorded (.12.7 / A1)'.
    ''' </summary>
    Public Function CreateDocketEntry(ByVal caseid As Integer, ByVal docketCodeId As Integer, ByVal docketText As String, ByVal erecordId As Integer, ByVal pageCount As Integer, ByVal redactStatus As Integer) As Integer

        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("INSERT INTO tblCaseDocket(CaseID,DocketCodeID,DocumentCount,DocketIcon,DocketDate,RedactStatus) VALUES (@CaseId,@DocketCodeId,@DocumentCount,5,getDate(),@RedactStatus)")
        sql.AppendLine("")
        sql.AppendLine("UPDATE tblCaseDocket SET ")
        sql.AppendLine("DocketText = (SELECT @DocketText + ' - Recorded (' + ISNULL(BookType,'') + '.' + ISNULL(BookNumber,'') + '.' + ISNULL(PageNumber,'') + ' / ' + ClerkNumber + ')' ")
        sql.AppendLine("FROM tblErecord WITH (NOLOCK) WHERE erecordid = @eRecordId ),")
        ' The next sequence number is taken from the case's dockets dated within the last day,
        ' which includes the row just inserted; it is 1 when none of them has a sequence yet.
        sql.AppendLine("DocketSequenceNumber = (SELECT ISNULL(MAX(DocketSequenceNumber), 0) + 1 FROM tblCaseDocket where CaseId = @CaseID AND DocketDate > getdate()-1)")
        ' @@IDENTITY is the session's most recent identity value from any scope. The update and
        ' the final select therefore find the inserted row only if nothing else, such as a
        ' trigger, generates an identity after the INSERT.
        sql.AppendLine("WHERE CaseDocketID = @@IDENTITY")
        sql.AppendLine("")
        sql.AppendLine("SELECT @@IDENTITY as CaseDocketID")


        Using _commd As Database.DataCommand = Me.NewSqlCommand(sql.ToString)

            _commd.NewParameter.Int32Parameter("@CaseID", caseid)
            _commd.NewParameter.StringParameter("@DocketText", docketText)
            _commd.NewParameter.Int32Parameter("@DocumentCount", pageCount)
            _commd.NewParameter.Int32Parameter("@DocketCodeID", docketCodeId)
            _commd.NewParameter.Int32Parameter("@eRecordID", erecordId)
            _commd.NewParameter.Int32Parameter("@RedactStatus", redactStatus)

            ' ExecuteScalarInt receives the value of the closing SELECT, which is the new row's
            ' CaseDocketID.
            Return _commd.ExecuteScalarInt()

        End Using

    End Function


End Class
End Namespace
