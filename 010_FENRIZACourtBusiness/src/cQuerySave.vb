Imports FENRIZA.SharedRemoting
Imports System.IO
Imports System.Data.Common
Imports System.Drawing
Imports ElvaRo.Conversion
Imports CourtDataLayer

''' <summary>
''' Row of tblQuerySave holding one entered answer for a form field. It also carries that field's
''' captured signature in the Signature column, which it reads and writes directly by QuerySaveID.
''' </summary>
<System.ComponentModel.Description("Stores Entered Values for  Queries (Primarily Form Reports) per base item - Individual Row Class for the tblQuerySave Table")> _
Public Class cQuerySave
    Inherits cBaseQuerySave
    Implements ISignatureObject

    ''' <summary>
    ''' Holds the stored signature stream between PrePrint and PostPrint. It is only filled while an
    ''' unsigned signature field is being printed.
    ''' </summary>
    Private HoldImage As IO.Stream = Nothing
#Region "Constructor"
    'protect the iDoc -OnNewBaseItem
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "QueryField"
    ''' <summary>
    ''' Uses the global class to load the QueryField based upon the QueryFieldID
    ''' the QueryFieldID is unique to the database, so it will return the proper QueryField
    ''' without checking the question
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>updated: 4/25/2013</remarks>
    Public ReadOnly Property QueryField() As cQueryField
        Get
            'need to account for a subreport
            'these indexes are unique for the query
            Dim iParentQueryFieldID As Integer = 0
            ' Each read repeats this search, so callers reading QueryField several times in a row
            ' pay for it each time. The header's own query is tried first, then the queries named
            ' by its subreport fields.
            Dim oQueryField As cQueryField = GlobalClass.Queries.Item(ParentQuerySaves.ParentQuerySaveHeader.QueryID).QueryFields.GetByQueryFieldID(Me.QueryFieldID)
            If oQueryField Is Nothing Then 'loop through to find the core field look at subreports
                For Each qf As cQueryField In GlobalClass.Queries(ParentQuerySaves.ParentQuerySaveHeader.QueryID).QueryFields
                    'check if the query field is a subreport then
                    If String.Compare(qf.FieldType, "subreport", True) = 0 Then
                        oQueryField = GlobalClass.Queries.GetQueryByKey(qf.FieldName).QueryFields.Item(Me.QueryFieldID)
                        If Not oQueryField Is Nothing Then
                            'found it, get its parent and then break
                            iParentQueryFieldID = GlobalClass.Queries.GetQueryByKey(qf.FieldName).QueryID
                            Exit For
                        End If
                    End If
                Next
                ' No subreport held the field, so fall back to the header's own query. The final
                ' lookup then runs against that query.
                If iParentQueryFieldID = 0 Then
                    iParentQueryFieldID = ParentQuerySaves.ParentQuerySaveHeader.QueryID
                End If
            Else

                iParentQueryFieldID = ParentQuerySaves.ParentQuerySaveHeader.QueryID
            End If
            ' The search only picks which query to use. The returned field always comes from the
            ' lookup below, by that query's ID and this QueryFieldID.
            oQueryField = Nothing

            Return GlobalClass.Queries.Item(iParentQueryFieldID).QueryFields.Item(Me.QueryFieldID)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Optional fields always count as complete. Signature fields count only once SignedDate is
    ''' past MinValue, whatever image is stored. All other fields need a non-empty EnteredValue.
    ''' </summary>
    Public ReadOnly Property IsComplete() As Boolean
        Get
            Dim result As Boolean = False
            If Not Me.QueryField.Required Then Return True
            If String.Compare(Me.QueryField.FieldType, "signature", True) <> 0 Then
                'handle as string
                If Me.EnteredValue.Length > 0 Then result = True
            Else
                'handle as date
                If Me.SignedDate > DateTime.MinValue Then result = True
            End If
            Return result
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 unless SourceTableID is positive and the field is either a signature or a cParty
    ''' Int32 PartyID field. Only tblParty and tblCaseParty sources give an ID. A tblCaseParty ID is
    ''' mapped to its party through cCaseParty.
    ''' </summary>
    Public ReadOnly Property PartyID() As Integer
        Get
            PartyID = 0
            If Me.SourceTableID > 0 Then
                'Flagging PartyID as exported correctly
                Dim bIsPartyID As Boolean = False
                If String.Compare(Me.QueryField.FieldType, "signature", True) = 0 Then
                    bIsPartyID = True 'handle the special case where the object is not filled in right - SignedMetadata
                Else
                    If (String.Compare(Me.QueryField.FieldObject, "FENRIZA.Court.Business.cParty", True) = 0) Then
                        If (String.Compare(Me.QueryField.FieldType, "Int32", True) = 0) Then
                            If (String.Compare(Me.QueryField.ObjectFieldName, "PartyID", True) = 0) Then
                                bIsPartyID = True
                            End If
                        End If
                    End If
                End If
                If bIsPartyID Then
                    ' The table name is lowered here, so source names match regardless of case.
                    Select Case Me.SourceTableName.ToLower
                        Case "tblparty"
                            PartyID = Me.SourceTableID
                        Case "tblcaseparty"
                            PartyID = cCaseParty.PartyIDByCasePartyID(Me.SourceTableID)
                    End Select
                End If
            End If
        End Get
    End Property


#Region "code to acomodate multi print with signatures"
    ''' <summary>
    ''' if the query field type is signature, and the signeddate has not been set
    ''' define the signature prints to the signature defined by the querysavevalue
    ''' </summary>
    ''' <param name="pBlankSignature"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PrePrint(ByVal pBlankSignature As Image) As Boolean
        Dim bResult As Boolean = False
        If String.Compare(Me.QueryField.FieldType, "signature", True) = 0 Then
            If Me.SignedDate = DateTime.MinValue Then
                Me.HoldImage = Me.GetSignatureStream
                Me.ImportSignature(pBlankSignature)
                bResult = True
            End If
        End If
        Return bResult
    End Function
    ''' <summary>
    ''' if the hold image is not blank, set it to the to be signed image
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PostPrint()
        ' Restores the image held by PrePrint. The SignedDate check is repeated, so a field signed
        ' in between is not overwritten. When nothing was held, the stream overload writes nothing
        ' and the row keeps the blank image.
        If String.Compare(Me.QueryField.FieldType, "signature", True) = 0 Then
            If Me.SignedDate = DateTime.MinValue Then
                'import the signature to the blank signature and reset the stream
                Me.ImportSignature(Me.HoldImage)
                If Not Me.HoldImage Is Nothing Then Me.HoldImage.Dispose()
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' if the QuerySaveHeader is Per Case, and the Field is from either tblParty or tblCaseParty, fill in the name
    ''' of the party whose signature is desired.  If it is per queue, or per judge, or subcase_events, everyone could
    ''' sign, so don't fill in a particular name.  Note: I don't think that subcase query forms will have a
    ''' signature field on them.  However, if so, don't provide a particular name.
    ''' This should have already been filled in when the querysave was initially created.  
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ExpectedSignature() As String Implements ISignatureObject.ExpectedSignature
        Get
            ' Table names are compared ignoring case.
            If String.Compare(Me.SourceTableName, "tblCaseParty", True) = 0 Then
                If Me._ExpectedSignature.Length = 0 Then 'retrieve from DB
                    If TypeOf Me.QueryField.SourceObject Is cCaseParty Then
                        If Me.QueryField.SourceObject.ID = Me.SourceTableID Then
                            Me._ExpectedSignature = DirectCast(Me.QueryField.SourceObject, cCaseParty).DisplayName
                        End If
                    End If

                    If Me._ExpectedSignature.Length = 0 Then
                        If Me.SourceTableID > 0 Then
                            Dim oTempCP As New cCaseParty(Me._DB_, Me.GlobalClass)
                            oTempCP.Load(Me.SourceTableID)
                            Me._ExpectedSignature = oTempCP.DisplayName
                        End If
                    End If
                    If Me._ExpectedSignature.Length = 0 Then
                        If Me.SourceTableID <= 0 Then
                            Me._ExpectedSignature = Me.QueryField.FieldQuestion
                        Else
                            Me._ExpectedSignature = "Unknown"
                        End If
                    End If
                End If
                Return Me._ExpectedSignature
            ElseIf String.Compare(Me.SourceTableName, "tblParty", True) = 0 Then
                If Me._ExpectedSignature.Length = 0 Then 'retrieve from DB
                    If TypeOf Me.QueryField.SourceObject Is cParty Then
                        If Me.QueryField.SourceObject.ID = Me.SourceTableID Then
                            Me._ExpectedSignature = DirectCast(Me.QueryField.SourceObject, cParty).DisplayName
                        End If
                    End If
                    If Me._ExpectedSignature.Length = 0 Then
                        If Me.SourceTableID > 0 Then
                            Dim oTempP As New cParty(Me._DB_, Me.GlobalClass)
                            oTempP.Load(Me.SourceTableID)
                            Me._ExpectedSignature = oTempP.DisplayName
                        End If
                    End If
                    If Me._ExpectedSignature.Length = 0 Then
                        If Me.SourceTableID <= 0 Then
                            Me._ExpectedSignature = Me.QueryField.FieldQuestion
                        Else
                            Me._ExpectedSignature = "Unknown"
                        End If
                    End If
                End If
                Return Me._ExpectedSignature
            Else 'the sourcetablename is neither tblparty or tblcaseparty, thefore just return an empty string
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            Me._ExpectedSignature = value

        End Set
    End Property

#Region "Signature Methods"
    ''' <summary>
    ''' A Nothing image writes nothing, so any stored signature is left in place.
    ''' </summary>
    Public Sub ImportSignature(ByVal pDrawingImage As Drawing.Image) Implements ISignatureObject.ImportSignature
        'convert Image to bitmap (because when you save a printing image as JPeg)
        'then draw it on the query form, you get a ton of imaging artifacts.
        'so, we convert to .bmp before saving to database.
        If Not pDrawingImage Is Nothing Then
            Using ms As New MemoryStream
                pDrawingImage.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                Me.ImportSignature(ms)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Stores the array as given. Any failure is rethrown as ApplicationException with the original
    ''' as inner exception.
    ''' </summary>
    Public Sub ImportSignature(ByVal data() As Byte)
        Try
            SaveBlobToDataBase(data)
        Catch excpt As System.Exception
            Throw New ApplicationException(excpt.Message, excpt)
        End Try
    End Sub
    ''' <summary>
    ''' Always reads from the start of the stream, so the stream must be seekable. Disposing the
    ''' BinaryReader also closes pStream, so callers cannot reuse the stream after this call.
    ''' </summary>
    Public Sub ImportSignature(ByVal pStream As IO.Stream) Implements ISignatureObject.ImportSignature
        Try

            If pStream Is Nothing Then Exit Sub 'pStream is nothing usually because there is no signature in the queries and hence querysavevalue
            pStream.Seek(0, SeekOrigin.Begin)

            'create a byte array to store the data:
            Dim byteArray() As Byte
            ' Length is converted to Integer, so streams longer than Integer.MaxValue bytes cannot
            ' be stored through this path.
            Dim stLen As Integer = CIntFromObj(pStream.Length)
            Using reader As New IO.BinaryReader(pStream)
                ReDim byteArray(stLen - 1)
                'read the data into memory:
                reader.Read(byteArray, 0, stLen)
                'send the data to database:
                Me.SaveBlobToDataBase(byteArray)
                ReDim byteArray(0)
                byteArray = Nothing
            End Using

        Catch excpt As System.Exception

            Throw New ApplicationException(excpt.Message, excpt) 'Create a new exception with stack set to the current position 
        End Try
    End Sub

    Private _SignatureDescription As String = String.Empty
    Private _ExpectedSignature As String = String.Empty
    ''' <summary>
    ''' When empty, this defaults to the field's question on each read until a value is set. It need
    ''' not be saved with the row.
    ''' </summary>
    Public Property SignatureDescription() As String Implements ISignatureObject.SignatureDescription
        Get
            If Me._SignatureDescription.Length = 0 Then
                'the signature description should always be filled in when printed, 
                'it is not necessary that it be saved in the DB query save value
                Me._SignatureDescription = Me.QueryField.FieldQuestion
            End If
            Return Me._SignatureDescription
        End Get
        Set(ByVal value As String)
            Me._SignatureDescription = value
        End Set
    End Property
    ''' <summary>
    ''' Names the tblQuerySave column that all signature methods here read and write.
    ''' </summary>
    Public ReadOnly Property SignatureField() As String Implements ISignatureObject.SignatureField
        Get
            Return "Signature"
        End Get
    End Property
    'Clear Signature
    Public Sub ClearSignature()
        ' Sets only the Signature column to NULL; SignedDate is not touched. IsComplete still
        ' reports a signed field as complete after this, while GetSignatureBytes returns Nothing.
        Try
            Using cmd As DbCommand = Me._DB.GetCommand("UPDATE tblQuerySave SET Signature = NULL WHERE QuerySaveID = " & Me.QuerySaveID)
                Me._DB.ExecuteNonQuery(cmd)
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Updates only the row matching QuerySaveID, so that row must already exist for the bytes to
    ''' be stored. The bytes go in as a binary parameter sized to the array.
    ''' </summary>
    Private Sub SaveBlobToDataBase(ByVal pBytes() As Byte)
        Try
            Using cmd As DbCommand = Me._DB.GetCommand("UPDATE tblQuerySave SET " & _
                                                "Signature" & " = @image" & _
                                                " WHERE " & "QuerySaveID" _
                                                & " = " & Me.QuerySaveID)

                Dim p As DbParameter = Me._DB.Param("@image", pBytes, DbType.Binary)
                p.Size = pBytes.Length
                p.Value = pBytes
                cmd.Parameters.Add(p)
                Me._DB.ExecuteNonQuery(cmd)
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the column is NULL.
    ''' </summary>
    Public Function GetSignatureImage() As Image
        'load the signature image from the database
        Dim result As Drawing.Image = Nothing
        Dim bytes() As Byte = GetSignatureBytes()
        If Not bytes Is Nothing Then
            'the image reads from its source stream for its whole lifetime, so the stream stays open
            Dim ms As New System.IO.MemoryStream(bytes)
            result = Drawing.Image.FromStream(ms)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns Nothing both for a NULL column and when no row matches, because ExecuteScalar then
    ''' yields Nothing rather than DBNull. NOLOCK reads without waiting on writers, so the bytes may
    ''' come from an uncommitted update.
    ''' </summary>
    Public Function GetSignatureBytes() As Byte()
        Dim result() As Byte
        Using cmd As DbCommand = Me._DB.GetCommand("SELECT Signature FROM tblQuerySave WITH (NOLOCK)" & _
                                                   " WHERE QuerySaveID" & _
                                                   " = " & Me.QuerySaveID)
            Dim obj As Object = Me._DB.ExecuteScalar(cmd)
            If IsDBNull(obj) Then
                result = Nothing
            Else

                result = CType(obj, Byte())
            End If
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Re-encodes the stored image, usually a bitmap, as JPEG bytes. Returns Nothing when the
    ''' column is NULL.
    ''' </summary>
    Public Function GetSignatureAsJpegBytes() As Byte()
        Dim result() As Byte = Nothing
        Using cmd As DbCommand = Me._DB.GetCommand("SELECT Signature FROM tblQuerySave WITH (NOLOCK)" & _
                                                   " WHERE QuerySaveID" & _
                                                   " = " & Me.QuerySaveID)
            Dim obj As Object = Me._DB.ExecuteScalar(cmd)
            If Not IsDBNull(obj) AndAlso Not obj Is Nothing Then
                result = CType(obj, Byte())
                Using ms As New System.IO.MemoryStream(result)
                    Using img As Drawing.Image = Drawing.Image.FromStream(ms)
                        Using msOut As New MemoryStream
                            img.Save(msOut, System.Drawing.Imaging.ImageFormat.Jpeg)
                            Array.Resize(result, 0)
                            result = msOut.ToArray
                        End Using
                    End Using
                End Using
            End If
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Returns a new MemoryStream at position 0 over the stored bytes, or Nothing when the column
    ''' is NULL. The caller owns the stream; PrePrint keeps it in HoldImage.
    ''' </summary>
    Public Function GetSignatureStream() As Stream
        Dim result() As Byte
        Dim ms As MemoryStream = Nothing
        Dim cmd As DbCommand = Me._DB.GetCommand("SELECT Signature FROM tblQuerySave WITH (NOLOCK)" & _
                                                   " WHERE QuerySaveID" & _
                                                   " = " & Me.QuerySaveID)
        Try
            Dim obj As Object = Me._DB.ExecuteScalar(cmd)
            If IsDBNull(obj) Then
                result = Nothing
            Else

                result = CType(obj, Byte())
            End If
            If Not result Is Nothing Then ms = New System.IO.MemoryStream(result)
        Finally
            ' The command is disposed here instead of in a Using block, so it is released even
            ' when ExecuteScalar throws.
            If Not cmd Is Nothing Then cmd.Dispose()
        End Try
        Return ms
    End Function
#End Region
End Class

<System.ComponentModel.Description("(tblQuerySaveHeader table has no MS_Description Extended Property) - Collection of cQuerySaveHeader objects for tblQuerySaveHeader Table")> _
Public Class cQuerySaveHeaders
    Inherits cBaseQuerySaveHeaders
#Region "Constructor"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Among headers matching all three IDs, returns the one with the latest CreateDate, or Nothing
    ''' when none match. Because the test is strictly greater, the first header seen wins a tie, and
    ''' a header whose CreateDate is MinValue is never chosen.
    ''' </summary>
    Public Function GetMostNewlyCreatedByQueryIDCaseIDEventID(ByVal pqueryID As Integer, ByVal pcaseID As Integer, ByVal peventID As Integer) As cQuerySaveHeader
        Dim NewestDate As Date = Date.MinValue
        Dim oResult As cQuerySaveHeader = Nothing
        For Each querySaveHeader As cQuerySaveHeader In Me
            If querySaveHeader.QueryID = pqueryID AndAlso querySaveHeader.CaseID = pcaseID AndAlso querySaveHeader.EventID = peventID Then
                If querySaveHeader.CreateDate > NewestDate Then
                    oResult = querySaveHeader
                    NewestDate = querySaveHeader.CreateDate
                End If
            End If
        Next
        Return oResult
    End Function
    ''' <summary>
    ''' return true if the collection has already a definition that matches the parameters passed in
    ''' </summary>
    ''' <param name="pBaseItem"></param>
    ''' <param name="pQueryID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasQuerySaveHeader(ByVal pBaseItem As FENRIZABaseClassItem, ByVal pQueryID As Integer) As Boolean
        'sort the query save in descending order on id to get the latest query entered first
        Me.Sort("ID DESC")
        For Each oQSH As cQuerySaveHeader In Me
            If oQSH.SourceTableName = pBaseItem.GetTableName Then
                If oQSH.SourceTableID = pBaseItem.ID Then
                    If oQSH.QueryID = pQueryID Then
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function
End Class

<System.ComponentModel.Description("(tblQuerySaveHeader table has no MS_Description Extended Property) - Individual Row Class for the tblQuerySaveHeader Table")> _
Public Class cQuerySaveHeader
    Inherits cBaseQuerySaveHeader
#Region "Constructor"
    Private _Document As cDocument = Nothing
    ''' <summary>
    ''' True only when this header loaded the document itself. It is False when the document was
    ''' borrowed from the case's collection, so Dispose leaves a shared document alone.
    ''' </summary>
    Public bDisposeDocument As Boolean = False
    Public Property QuerySaves_QueryFields_Mismatch() As Boolean
    Private _autodocket As cCaseDocket = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
    ''' <summary>
    ''' Enum.ToObject accepts numbers with no matching member, so an unexpected stored
    ''' FinalizeStatus passes through without error.
    ''' </summary>
    Public Property eFinalizeStatus() As FENRIZA.Court.Business.enumFinalizeStatus
        Get
            Return CType([Enum].ToObject(GetType(enumFinalizeStatus), Me.FinalizeStatus), enumFinalizeStatus)
        End Get
        Set(ByVal value As FENRIZA.Court.Business.enumFinalizeStatus)
            Me.FinalizeStatus = CInt16FromObj(value)
        End Set
    End Property
    ''' <summary>
    ''' Counts only required signature fields and stops at the first unsigned one. A form with no
    ''' required signature fields returns True.
    ''' </summary>
    Public Function AllRequiredSignaturesPresent() As Boolean
        Dim iReturn As Boolean = True
        For Each qs As cQuerySave In Me.QuerySaves
            If String.Compare(qs.QueryField.FieldType.ToLower, "signature", True) = 0 Then
                If qs.QueryField.Required Then
                    If qs.SignedDate = Date.MinValue Then
                        iReturn = False
                        Exit For
                    End If
                End If
            End If
        Next
        Return iReturn
    End Function
    ''' <summary>
    ''' PerCase Document is stored in the Case Document Collection
    ''' PerCase Linked Documents are stored in the collection of the SourceTableName
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Document() As cDocument
        Get
            ' Loaded once and cached. While DocumentID is not positive this returns Nothing on
            ' every read.
            If Me._Document Is Nothing Then
                If Me.DocumentID > 0 Then
                    Dim doc As New cDocument(Me._DB_, Me.GlobalClass)
                    doc.Load(Me.DocumentID)
                    Me.bDisposeDocument = True
                    'if the query save header is for a case, then look in the case documents first for the document, use that reference instead
                    'of the doc - this is because you should reuse the docs (esp signatures) in the documents collection if it is there
                    'as there is only one signature for all instances of a signature
                    If Not Me.ParentQuerySaveHeaders Is Nothing AndAlso Not Me.ParentQuerySaveHeaders.ParentCase Is Nothing Then
                        ' Builds the business type from the table name. For example,
                        ' "tblCaseParty" becomes "FENRIZA.Court.Business.cCaseParty". Replace
                        ' acts on every "tbl" in the name, not only the prefix.
                        Dim oBaseClass As IImageClass = TryCast(Me.ParentQuerySaveHeaders.ParentCase.GetChild(cGlobal.GetTypeByFullName(String.Format("FENRIZA.Court.Business.{0}", doc.SourceTableName.Replace("tbl", "c"))), doc.SourceTableID, True), IImageClass)
                        If Not oBaseClass Is Nothing Then
                            'see if the doc already exists, if so use it - dispose the doc above just created
                            If oBaseClass.Documents(0).Contains(doc.ID) Then
                                ' Reuse the case's instance so every reference shares one
                                ' document. The freshly loaded copy is then disposed.
                                Me._Document = oBaseClass.Documents(0).GetByDocumentID(doc.ID)
                                Me.bDisposeDocument = False
                                doc.Dispose()
                            Else
                                'the doc does not exist in the caseDocs
                                Me._Document = doc
                                Me.bDisposeDocument = True
                            End If
                        Else
                            'else no sourcetableDocuments collection was created, document sits all by itself
                            Me._Document = doc
                            Me.bDisposeDocument = True
                        End If
                        oBaseClass = Nothing
                    Else
                        Me._Document = doc
                        Me.bDisposeDocument = True
                    End If
                End If
            End If
            Return Me._Document
        End Get
        Set(ByVal value As cDocument)
            'when setting a new document, first dispose of the old one
            If Not Me._Document Is Nothing Then
                If Me.bDisposeDocument Then
                    Me._Document.Dispose()
                    Me.bDisposeDocument = False
                End If
            End If
            Me._Document = value
        End Set
    End Property


    ''' <summary>
    ''' Recomputes the finalize status whenever a child answer's SignedDate or EnteredValue changes.
    ''' A header at NoAction is never moved by this. A cleared value can send the status back from
    ''' AwaitingFinalize to Started. Every qualifying change saves the header at once.
    ''' </summary>
    Public Sub QuerySaveSignedDateChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Handles MyBase.ChildChanged
        If TypeOf (e.Item) Is cQuerySave Then
            If e.PropertyName = "SignedDate" OrElse e.PropertyName = "EnteredValue" Then
                If Me.eFinalizeStatus <> enumFinalizeStatus.NotApplicable Then
                    If Me.QuerySaves.IsComplete Then
                        Me.eFinalizeStatus = enumFinalizeStatus.AwaitingFinalize
                        Me.Save() 'save it to the DB, there is not a lot of activity, we want to show this is done though a refresh or logout
                    Else
                        Me.eFinalizeStatus = enumFinalizeStatus.Started
                        Me.Save()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Frees the cached document only when this header loaded it.
    ''' </summary>
    Public Overrides Sub Dispose()
        If Me.bDisposeDocument Then
            If Not Me._Document Is Nothing Then Me._Document.Dispose()
        End If
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Applies the image to every signature field belonging to pPartyID, not just the first, and
    ''' returns True if any matched. Sorting by ID and walking backwards handles the highest ID
    ''' first. Each field gets its own clone, so pImage stays usable and remains the caller's to
    ''' dispose. SignedDate comes from the database clock, and each field is saved on its own.
    ''' </summary>
    Public Function ApplyImageToQuerySaves(ByVal pImage As System.Drawing.Image, ByVal pPartyID As Integer) As Boolean
        Dim bApplied As Boolean = False
        Dim oTempImage As Image = Nothing
        Dim querySave As cQuerySave = Nothing
        Me.QuerySaves.Sort("ID")
        For i As Integer = Me.QuerySaves.Count - 1 To 0 Step -1

            querySave = Me.QuerySaves.Items(i)

            If String.Compare(querySave.QueryField.FieldType, "signature", True) = 0 Then
                If querySave.PartyID = pPartyID Then

                    oTempImage = CType(pImage.Clone, Drawing.Image)
                    'save the image to TempUser
                    querySave.ImportSignature(oTempImage)
                    querySave.SignedDate = Me._DB.GetCurrentDateTime
                    querySave.Save()
                    oTempImage.Dispose()
                    oTempImage = Nothing
                    bApplied = True

                End If
            End If
        Next
        Return bApplied
    End Function

    ''' <summary>
    ''' Fills in the values with the semicolon separated KeyValue pair (ie, 'KeyFirstName=value;KeyLastName=value')
    ''' Will only iterate through the queryvalue if the query has a multiprint object defined. If not multiprint, then nothing will happen
    ''' This assignment only occurs if the source table name is that of the QuerySaveHeader. Otherwise, the assignment doesnt occur
    ''' </summary>
    ''' <param name="multiPrintAllList">Collection of multiprint values stored by all print and by entry record</param>
    ''' <remarks></remarks>
    Public Sub SetValuesFromMultiPrintAllList(multiPrintAllList As SortedList(Of Integer, List(Of FENRIZABaseClassItem)))
        If Not multiPrintAllList Is Nothing AndAlso multiPrintAllList.Count > 0 Then
            Dim bSaved As Boolean = False
            Dim qs As cQuerySave = Nothing
            Dim qf As cQueryField = Nothing
            Dim q As cQuery = Nothing
            For Each key As Integer In multiPrintAllList.Keys
                If multiPrintAllList(key).Count = 1 AndAlso Not multiPrintAllList(key)(0) Is Nothing Then
                    q = Me.GlobalClass.Queries.Item(Me.QueryID)
                    If Not q Is Nothing Then
                        'example: TPC_DOB call 20Y print - fields getting filled in for the set of 20 params,
                        'main queryfield is TPC_DOB0 but query value is for TPC_DOB1-19,
                        qf = q.QueryFields.Item(Me.QuerySaves.GetByQueryFieldID(key).QueryField.MultiPrintQueryFieldID)
                        If Not qf Is Nothing Then
                            If multiPrintAllList(key)(0).FieldExists(qf.ObjectFieldName) Then
                                qs = Me.QuerySaves.GetByQueryFieldID(qf.QueryFieldID)
                                Try
                                    'set the value to the core fieldname of the queryfield
                                    If Not qs Is Nothing Then
                                        'set the entered value of the multisave
                                        qs.EnteredValue = CStrFromObj(multiPrintAllList(key)(0).FieldByName(qs.QueryField.ObjectFieldName))
                                        qs.SourceTableID = multiPrintAllList(key)(0).ID
                                        bSaved = True
                                    End If
                                    qs = Nothing
                                    'set the source object of the queryfield
                                    qf.SourceObject = multiPrintAllList(key)(0)
                                    'set the fieldvalue of the querysource
                                    qf.FieldValue = qf.SourceObject.FieldByName(qf.ObjectFieldName)
                                Catch

                                End Try
                            End If
                        End If
                        qf = Nothing
                    End If
                End If
            Next
            If bSaved Then
                Me.QuerySaves.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Plain holder. This header neither loads nor disposes the docket.
    ''' </summary>
    Public Property ICPAutoDocket As cCaseDocket
        Get
            Return Me._autodocket
        End Get
        Set(ByVal value As cCaseDocket)
            Me._autodocket = value
        End Set
    End Property

    ''' <summary>
    ''' Function used in the autodocket when we need to grab the query save header to pass
    ''' to the filter engine
    ''' </summary>
    ''' <param name="pCD">case docket</param>
    ''' <param name="pQuery">query</param>
    ''' <returns>returns the query save header id</returns>
    ''' <remarks></remarks>
    Public Shared Function GetQSHIDByAutodocketAndQuery(pCD As cCaseDocket, pQuery As cQuery) As Integer
        ' Returns 0 without querying when either argument is missing or has a non-positive ID.
        ' When several headers match, ExecuteScalar returns the first row's value.
        Dim iReturn As Integer = 0
        If pCD Is Nothing OrElse pQuery Is Nothing OrElse pCD.ID <= 0 OrElse pQuery.ID <= 0 Then
            Return iReturn
        End If
        Dim sSQL As String = String.Format("SELECT QuerySaveHeaderID FROM tblQuerySaveHeader WITH (NOLOCK) WHERE SourceTableName = 'tblCaseDocket' AND SourceTableID = {0} AND QueryID = {1}", pCD.ID, pQuery.ID)

        iReturn = CIntFromString(DataBaseShared.ExecuteScalar(sSQL).ToString)
        Return iReturn
    End Function


    ''' <summary>
    ''' Fetches the querysave header id for the provided doc.
    ''' </summary>
    ''' <param name="pdoc">Document to grab the query save header id by.</param>
    ''' <returns>querysaveheaderid for a doc</returns>
    ''' <remarks></remarks>
    Public Shared Function GetQSHIDByDocumentID(pdoc As cDocument) As Integer
        ' Returns 0 without querying for a missing or unsaved document. Headers with no positive
        ' CaseID are excluded.
        Dim iReturn As Integer = 0
        If pdoc Is Nothing OrElse pdoc.ID <= 0 Then
            Return iReturn
        End If
        Dim sSQL As String = String.Format("SELECT QuerySaveHeaderID FROM tblQuerySaveHeader WITH (NOLOCK) WHERE DocumentID = {0} AND CaseID > 0", pdoc.ID)

        iReturn = CIntFromString(DataBaseShared.ExecuteScalar(sSQL).ToString)
        Return iReturn
    End Function
End Class
