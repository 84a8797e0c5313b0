' Shared helpers for a partial cGlobal class: file moves and deletes that retry a few times and
' report failure as a message string, lookup of display text for stored field values, GDI+ drawing
' of braces and ellipses, writing an external image request, and counting foreign-key references.
' The file helpers build on each other: MoveFile, StreamToFile and SwitchFiles call DeleteFile and
' MakeDirectories, and an empty returned string means success. User interaction is not done here;
' the host registers delegates through the Set methods, and each wrapper either throws or returns
' a default when its delegate was never set. Dispose saves user preferences and releases the
' cached party tables.
Imports System.Web
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.utils
Imports FENRIZA.Shared.Serialization
Imports FENRIZA.Shared.Dapper
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports ElvaRo
Imports ElvaRo.DateMath
Imports ElvaRo.StringUtils
Imports System.Linq
Imports System.IO

Partial Public Class cGlobal
    Implements IDisposable


#Region "Private Members"

    ''' <summary>
    ''' Normalized by the BaseAppPath setter to forward slashes with a trailing slash.
    ''' </summary>
    Private _BaseAppPath As String
    ''' <summary>
    ''' Host-supplied callbacks for UI work; each is assigned only through its matching Set method
    ''' and stays Nothing until then.
    ''' </summary>
    Private _delShowOverrideForm As ShowOverrideForm
    Private _delShowCourtException As ShowCourtException
    Private _delShowReport As ShowReport
    Private _delShowMessageBox As ShowMessageBox
    Private _delShowValuePrompt As ShowValuePrompt
    Private _delShowSearchParty As ShowSearchParty
    Private _delPDFStreamFromReport As PDFStreamFromReport
    Private _delGetPrinterName As GetPrinterName
    Private _delGetSignature As GetSignatureImage
    Private _delPDFStreamFromReportAndAutoDocket As PDFStreamFromReportAndAutoDocket
    Private _delSelectFeeGroup As SelectFeeGroup
    Private _delDisplayStampedImages As DisplayStampedImages
    Private _delSelectFeeFromList As SelectFeeFromList
    Private _delSelectDivision As SelectDivision
    ''' <summary>
    ''' Set at the end of every Dispose(Boolean) call, so later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean
#End Region
#Region "Public Properties"
    ''' <summary>
    ''' Cached DataTables keyed by integer; Dispose disposes every table and then drops the list.
    ''' </summary>
    Private PartiesCollection As SortedList(Of Integer, DataTable)
#End Region
#Region "File Delete/Copy Functions"

    ''' <summary>
    ''' Deletes everything in the folder.
    ''' </summary>
    ''' <param name="psFolderPath"></param>
    ''' <param name="pbDeleteThisFolder"></param>
    ''' <remarks></remarks>
    Public Sub DeleteEverytingInFolder(ByVal psFolderPath As String, Optional ByVal pbDeleteThisFolder As Boolean = False)
        ' Files are removed before subfolders, and each subfolder is handled recursively with
        ' pbDeleteThisFolder True so it is removed too. Because one Try covers the whole pass, the
        ' first exception stops the pass and is swallowed, leaving the remaining items in place.
        Try
            Dim lasFolders() As String = System.IO.Directory.GetDirectories(psFolderPath)
            Dim lasFiles() As String = System.IO.Directory.GetFiles(psFolderPath)
            For Each l_sPath As String In lasFiles
                ' The message from DeleteFile is ignored here, so a file that stays locked after
                ' its retries is left behind silently.
                DeleteFile(l_sPath, 0)
            Next
            For Each l_sPath As String In lasFolders
                DeleteEverytingInFolder(l_sPath, True)
            Next

            If pbDeleteThisFolder Then
                ' Directory.Delete without the recursive flag needs an empty folder; if any file
                ' above could not be removed, this throws and the Catch swallows it.
                System.IO.Directory.Delete(psFolderPath)
            End If

        Catch ex As Exception
            'Do Not Handle
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the file and tries so many times before actually raising an error.
    ''' </summary>
    ''' <param name="psFilePath">path of file to delete</param>
    ''' <param name="pNumberTriesCounter">a counter that reaches the max number of tries and then raises the exception</param>
    ''' <remarks></remarks>
    Public Function DeleteFile(ByVal psFilePath As String, ByVal pNumberTriesCounter As Integer) As String
        ' Returns an empty string when the file is gone or never existed; otherwise it returns the
        ' message of the last exception.
        Dim lsMessage As String = String.Empty
        Try
            If System.IO.File.Exists(psFilePath) Then
                ' Kill is the Visual Basic runtime delete and throws if the file is locked or
                ' read-only.
                Kill(psFilePath)
            End If
        Catch ex As Exception
            lsMessage = ex.Message
            ' The 100 ms pause runs after every failure, including the last one, before the
            ' counter is checked.
            System.Threading.Thread.Sleep(100)
            ' Starting from 0, recursion continues through counters 1 to 5, so a file gets at most
            ' six delete attempts and about 600 ms of waiting before the message is returned.
            If pNumberTriesCounter < 5 Then
                pNumberTriesCounter += 1
                lsMessage = DeleteFile(psFilePath, pNumberTriesCounter)
            End If
        End Try
        Return lsMessage
    End Function

    ''' <summary>
    ''' Does the work for creating a directory structure
    ''' </summary>
    ''' <param name="psImagePath"></param>
    ''' <remarks></remarks>
    Public Shared Sub MakeDirectories(ByVal psImagePath As String)

        Try
            ' An empty path is a no-op; a Nothing path also passes this test, because "" compares
            ' equal to Nothing in Visual Basic, and then fails in Substring below.
            If psImagePath = "" Then
                Exit Sub
            End If
            Dim lasPath() As String = Nothing
            Dim lsCurrentBase As String = String.Empty
            Dim lsPathToCreate As String = String.Empty

            Dim liDirectoryLoop As Integer = 0

            ' Expects a file path and creates only its folder: "C:\a\b\c.txt" gives "C:\a\b". Only
            ' backslash counts as a separator; with no backslash LastIndexOf returns -1, Substring
            ' throws, and the Catch rewraps it.
            lsPathToCreate = psImagePath.Substring(0, psImagePath.LastIndexOf("\"))
            If Not Directory.Exists(lsPathToCreate) Then
                ' CreateDirectory also creates any missing parent folders.
                Directory.CreateDirectory(lsPathToCreate)
            End If

        Catch ex As Exception
            ' Unlike the move and delete helpers, this one throws, so StreamToFile and MoveFile
            ' reach it inside their own Try blocks.
            Throw New ApplicationException("Could not make directories: " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves a file from one location to another.
    ''' </summary>
    ''' <param name="psSourcePath"></param>
    ''' <param name="psDestinationPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MoveFile(ByVal psSourcePath As String, ByVal psDestinationPath As String, ByVal piTries As Integer, Optional ByVal pbForceOverwrite As Boolean = True) As String
        ' Returns an empty string on success and a descriptive message on failure; callers pass 0
        ' for piTries.
        Dim lsMessage As String = String.Empty

        ' An empty destination or a missing source fails at once with no retry. Or evaluates both
        ' sides, so File.Exists runs even when the destination is empty.
        If String.Compare(psDestinationPath, String.Empty) = 0 Or Not File.Exists(psSourcePath) Then
            lsMessage = "Could not move " & psSourcePath & " to " & psDestinationPath
            Return lsMessage
        End If

        ' With overwrite turned off, an existing destination is refused rather than replaced.
        If File.Exists(psDestinationPath) And Not pbForceOverwrite Then
            lsMessage = "Could not move " & psSourcePath & " to " & psDestinationPath & " because the destination already exists."
            Return lsMessage
        End If

        ' File.Move cannot replace an existing file, so the destination is deleted first, with
        ' DeleteFile's own retries, and its failure message is returned unchanged.
        If pbForceOverwrite Then
            If File.Exists(psDestinationPath) Then
                lsMessage = DeleteFile(psDestinationPath, 0)
                If lsMessage.Length = 0 Then

                Else
                    Return lsMessage
                End If
            End If
        End If
        Try
            ' piTries is ByVal, so each recursive call carries its own count: starting from 0,
            ' attempts run with counts 1 through 6, and the call made with 5 makes the last
            ' attempt, giving at most six moves.
            piTries += 1
            ' Makes sure the destination folder exists before the move.
            MakeDirectories(psDestinationPath)
            File.Move(psSourcePath, psDestinationPath)
            lsMessage = ""
        Catch ex As Exception
            lsMessage = "Could not move " & psSourcePath & " to " & psDestinationPath & ": " & ex.Message
            If piTries <= 5 Then
                System.Threading.Thread.Sleep(100)
                ' The retry re-runs the full checks; if the source vanished meanwhile, it returns
                ' the "Could not move" message instead of the exception text.
                lsMessage = MoveFile(psSourcePath, psDestinationPath, piTries, pbForceOverwrite)
            End If
        End Try
        Return lsMessage
    End Function

    ''' <summary>
    ''' Writes a stream's entire contents to psFullPath and returns an empty string on success or an
    ''' error message. pFromStream is ByRef so that, when pbCloseStream is True, the caller's
    ''' variable is disposed and set to Nothing.
    ''' </summary>
    Function StreamToFile(ByRef pFromStream As Stream, ByVal psFullPath As String, ByVal pbDeleteExistingFile As Boolean, ByVal pbCloseStream As Boolean, Optional ByVal ignoreDeleteExisting As Boolean = False) As String
        Dim lsMessage As String = String.Empty

        Try
            If File.Exists(psFullPath) Then
                ' With ignoreDeleteExisting True an existing file is neither deleted nor refused;
                ' WriteAllBytes below simply overwrites it.
                If ignoreDeleteExisting = False Then
                    If pbDeleteExistingFile Then
                        lsMessage = DeleteFile(psFullPath, 0)
                    Else
                        lsMessage = "Destination filepath already exists"
                    End If
                    If lsMessage.Length > 0 Then
                        Return lsMessage
                    End If
                End If
            Else
                ' The folder is created only when the file does not exist yet, since an existing
                ' file implies an existing folder.
                MakeDirectories(psFullPath)
            End If
            Dim lFromStream As MemoryStream = Nothing
            Dim lbMustDispose As Boolean = False
            Try
                ' A MemoryStream is written directly; any other stream is copied into a new
                ' MemoryStream by cDocument.CreateMemoryStream, and only that copy is disposed
                ' here.
                lFromStream = TryCast(pFromStream, MemoryStream)
                If lFromStream Is Nothing Then
                    lbMustDispose = True
                    lFromStream = cDocument.CreateMemoryStream(pFromStream)
                End If

                If lFromStream IsNot Nothing Then
                    ' MemoryStream.ToArray returns the whole buffer regardless of Position, so a
                    ' stream already read to its end is still written in full.
                    File.WriteAllBytes(psFullPath, lFromStream.ToArray())
                End If

            Catch ex As Exception
                lsMessage = ex.Message
            Finally
                If lbMustDispose Then
                    If lFromStream IsNot Nothing Then
                        lFromStream.Dispose()
                        lFromStream = Nothing
                    End If
                End If
                ' Disposes the caller's stream and clears the ByRef variable, which makes the
                ' outer Finally skip it.
                If pbCloseStream Then
                    If pFromStream IsNot Nothing Then
                        pFromStream.Dispose()
                        pFromStream = Nothing
                    End If
                End If
            End Try
        Catch ex As Exception
            lsMessage = ex.Message
        Finally
            ' Covers failures raised before the inner Try, such as MakeDirectories throwing, so
            ' the caller's stream is still closed when asked.
            If pbCloseStream AndAlso pFromStream IsNot Nothing Then
                pFromStream.Dispose()
                pFromStream = Nothing
            End If
        End Try

        Return lsMessage
    End Function

    ''' <summary>
    ''' Switching files is executed in three steps
    ''' 1.  Move the first file to a temporary file
    ''' 2.  Move the second file to the original file
    ''' 3.  Move the temporary file to the second file
    ''' </summary>
    ''' <param name="pFilePath1"></param>
    ''' <param name="pFilePath2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SwitchFiles(ByVal pFilePath1 As String, ByVal pFilePath2 As String) As String
        ' Swaps the contents of two files through "<pFilePath1>.temp" and returns the first
        ' failure message, or an empty string.
        Dim lsMessage As String = String.Empty
        Try
            'move 1 to temp
            Dim lsFile3 As String = pFilePath1 & ".temp"
            ' Overwrite defaults to True here, so a leftover "<pFilePath1>.temp" is deleted before
            ' the first move.
            lsMessage = MoveFile(pFilePath1, lsFile3, 0)
            If lsMessage.Length > 0 Then
                Return lsMessage
            End If
            'move 2 to 1
            lsMessage = MoveFile(pFilePath2, pFilePath1, 0)
            If lsMessage.Length > 0 Then
                ' If the second move fails, the temporary file is moved back to pFilePath1 without
                ' overwrite; the result of that move is ignored and the second move's message is
                ' returned.
                MoveFile(lsFile3, pFilePath1, 0, False)
                Return lsMessage
            End If
            'move temp to 2
            lsMessage = MoveFile(lsFile3, pFilePath2, 0)
            ' A failure here leaves the second file's content at pFilePath1 and the original first
            ' file still under the ".temp" name.
            If lsMessage.Length > 0 Then
                Return lsMessage
            End If
        Catch ex As Exception
            ' Only unexpected exceptions get here, since MoveFile reports failures as messages.
            Throw New ApplicationException("Could not switch files from """ & GetString(pFilePath1, "") & """ to """ & GetString(pFilePath2, "") & """ :" & ex.Message, ex)
        End Try
        Return lsMessage
    End Function

#End Region

#Region "Path Properties"

    ''' <summary>
    ''' The base application directory
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BaseAppPath() As String
        Get
            Return _BaseAppPath
        End Get
        Set(ByVal value As String)
            ' Backslashes become forward slashes and a trailing slash is added, so "C:\App" is
            ' stored as "C:/App/". The value must not be Nothing, since Replace is called on it.
            value = value.Replace("\", "/")
            If Right(value, 1) <> "/" Then
                value = value & "/"
            End If
            _BaseAppPath = value
        End Set
    End Property

#End Region

#Region "External Image Request"

    ''' <summary>
    ''' Writes an XML request file "&lt;CaseID&gt;.xml" into the configured share for the case's
    ''' external images. It throws if the query or the share setting is missing or the provider is
    ''' not recognized, and writes nothing when the query returns no row.
    ''' </summary>
    Public Sub SaveExternalImagesRequest(ByVal pCase As cCase)
        If pCase Is Nothing Then
            Throw New System.ArgumentNullException("pCase")
        End If

        ' The query is located by its key, ignoring case, among the loaded Queries.
        Dim query = Me.Queries.FirstOrDefault(Function(x) String.Equals(x.QueryKey, "ExternalImageRequest", StringComparison.CurrentCultureIgnoreCase))
        If query Is Nothing Then
            Throw New Exception("External image request cannot be completed. The ExternalImageRequest query is not configured.")
        End If

        Dim imageProvider = Me.Settings.ExternalImageProvider
        ' The provider name is matched after lower-casing, so "LaserFiche" also matches; a Nothing
        ' provider yields Nothing and falls to Case Else.
        Select Case imageProvider?.ToLower()
            Case "laserfiche"
                Dim savePath As String = Me.Settings.ExternalImageFileShare
                If String.IsNullOrWhiteSpace(savePath) Then
                    Throw New Exception("External image request cannot be completed. The external image request save path is not set.")
                End If

                If Not Directory.Exists(savePath) Then
                    Directory.CreateDirectory(savePath)
                End If

                ' One file per case, so a second request for the same case replaces the first
                ' one's file.
                Dim filepath As String = Path.Combine(savePath, $"{pCase.CaseID}.xml")

                Dim lfImageInfo As LaserficheImageInfo = Nothing
                Using cn As IDbConnection = Me.Database.GetConnection()
                    ' Dapper binds the anonymous object's caseID property as the @caseID parameter
                    ' of the configured SQL; only the first returned row is used.
                    lfImageInfo = cn.Query(Of LaserficheImageInfo)(query.QueryText, New With {.caseID = pCase.CaseID}).FirstOrDefault()
                End Using

                If lfImageInfo IsNot Nothing Then
                    Dim imageRequest As New LaserficheImageRequest() With {.ImageInfo = lfImageInfo}
                    ' An empty namespace entry stops the serializer from emitting the default xsi
                    ' and xsd namespace declarations on the root element.
                    Dim namespaces As XmlSerializerNamespaces = New XmlSerializerNamespaces(New XmlQualifiedName() {XmlQualifiedName.Empty})
                    Dim request As String = FENRIZAXmlSerialization.SerializeUtf8(imageRequest, namespaces)
                    ' WriteAllText overwrites any existing file for this case.
                    System.IO.File.WriteAllText(filepath, request)
                End If
            Case Else
                Throw New Exception("Invalid external image provider configuration.")
        End Select
    End Sub

#End Region

#Region "Get Things"

    Public Shared Function GetTypeByFullName(ByVal pcFullName As String) As Type
        ' Passing True makes Type.GetType throw when the name cannot be resolved instead of
        ' returning Nothing.
        Return Type.GetType(pcFullName, True)
    End Function
    Public Shared Function CreateInstance(ByVal pType As Type, ByVal pItems As Object()) As Object
        ' Looks the type up by its full name, ignoring case, in the assembly that defines
        ' My.Application's type, and calls the public constructor matching pItems;
        ' Assembly.CreateInstance returns Nothing when the name is not found there.
        Return My.Application.GetType().Assembly.CreateInstance(pType.FullName, True, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Nothing, pItems, System.Globalization.CultureInfo.CurrentCulture, Nothing)
    End Function


    ''' <summary>
    ''' Gets the party userName for the party from the database.
    ''' </summary>
    ''' <param name="piPartyID"></param>
    ''' <param name="psUnknown"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUserCodeString(ByVal piPartyID As Integer, ByVal psUnknown As String) As String
        ' Both overloads pass straight through to PartyUsers; this one also forwards psUnknown.
        Return PartyUsers.GetUserCodeString(piPartyID, psUnknown)
    End Function

    Public Function GetUserCodeString(ByVal piPartyID As Integer) As String
        Return PartyUsers.GetUserCodeString(piPartyID)
    End Function
#End Region

#Region "Audit Functions"
    ''' <summary>
    ''' Returns the display (code) text for a stored value. It returns an empty string when no field
    ''' default exists for the table and field; psBlankText or the raw value is used only for a
    ''' missing lookup setup, a missing collection or an unmatched value. ShowRawIfNotFound chooses
    ''' the raw value over psBlankText.
    ''' </summary>
    Public Function AuditGetCodeForfieldValueTable(ByVal poValue As Object, ByVal psTableName As String, ByVal psFieldName As String, Optional ByVal psBlankText As String = "", Optional ByVal ShowRawIfNotFound As Boolean = False, Optional ByVal pbCodeDashDescription As Boolean = False) As String
        'takes a value of a field in a table and converts it to its code from a global lookup table
        'if I pass in a field name sTblCase, CaseTypeID it will convert that value into its code from the global table.

        'this should be used in reports to get the text to print
        Dim lsTextToPrint As String = String.Empty

        Dim lFieldDefault As cFieldDefault = FieldDefaults_GetByFieldNameFieldTableName(psFieldName, psTableName)
        If lFieldDefault IsNot Nothing Then
            ' Without both a lookup table and a display field there is nothing to translate, so
            ' the fallback text is used.
            If lFieldDefault.LookupTable <> "" AndAlso lFieldDefault.LookupDisplayField <> "" Then
                Dim lsGroup As String = ""
                lsGroup = lFieldDefault.LookupGroup
                ' The lookup group is passed even for tblparty fields, unlike
                ' GetDescriptionForFieldValue, which passes an empty group for them.
                Dim pTable As IPTGBaseClassCollection = GetGlobalFromTableName(lFieldDefault.LookupTable, lsGroup, "", "")

                If pTable IsNot Nothing Then

                    Dim filter As New FENRIZAFilterValue
                    'if we getting a field from something other than a party, filter by the group value
                    If lFieldDefault.FieldTableName.ToLower <> "tblparty" Then
                        ' The group filter is added only when both the group field and group value
                        ' are set; otherwise an empty filter is passed.
                        If lFieldDefault.LookupGroupField <> "" AndAlso lFieldDefault.LookupGroup <> "" Then
                            filter.Field = lFieldDefault.LookupGroupField
                            filter.Value = lFieldDefault.LookupGroup
                            filter.ComparisonType = ComparisonTypes.equals
                        End If
                    End If
                    ' The item is matched on the lookup value field against poValue.
                    Dim lObject As FENRIZABaseClassItem = pTable.GetItemByFieldValue(lFieldDefault.LookupValueField, poValue, filter)
                    If lObject IsNot Nothing Then
                        lsTextToPrint &= GetString(lObject.FieldByName(lFieldDefault.LookupDisplayField), "")
                        ' With pbCodeDashDescription the result becomes "code - description" only
                        ' when the two differ: display "CV" and description "Civil" give "CV -
                        ' Civil", while "CV" and "CV" stay "CV".
                        If pbCodeDashDescription Then
                            If lsTextToPrint <> GetString(lObject.FieldByName(lFieldDefault.LookupDescriptionField), "") Then
                                lsTextToPrint = GetString((lObject.FieldByName(lFieldDefault.LookupDisplayField)), "") & " - "
                                lsTextToPrint &= GetString((lObject.FieldByName(lFieldDefault.LookupDescriptionField)), "")
                            End If
                        End If
                    Else
                        ' The same raw-or-blank fallback is repeated for an unmatched value, a
                        ' missing collection and a missing lookup setup.
                        If ShowRawIfNotFound Then
                            lsTextToPrint = GetString(poValue, "")
                        Else
                            lsTextToPrint = psBlankText
                        End If
                    End If
                Else
                    If ShowRawIfNotFound Then
                        lsTextToPrint = GetString(poValue, "")
                    Else
                        lsTextToPrint = psBlankText
                    End If
                End If

            Else
                If ShowRawIfNotFound Then
                    lsTextToPrint = GetString(poValue, "")
                Else
                    lsTextToPrint = psBlankText
                End If
            End If
        End If
        Return lsTextToPrint
    End Function
    ''' <summary>
    ''' Same lookup as AuditGetCodeForfieldValueTable but returns the description, and
    ''' pbCodeDashDescription is the fourth parameter here rather than the sixth. A missing field
    ''' default or collection is logged as a warning and yields an empty string, not psBlankText.
    ''' </summary>
    Public Function GetDescriptionForFieldValue(ByVal poValue As Object, ByVal psTableName As String, ByVal psFieldName As String, Optional ByVal pbCodeDashDescription As Boolean = False, Optional ByVal psBlankText As String = "", Optional ByVal ShowRawIfNotFound As Boolean = False) As String
        'takes a value of a field in a table and converts it to its code from a global lookup table
        'if I pass in a field name sTblCase, CaseTypeID it will convert that value into its code from the global table.

        'this should be used in reports to get the text to print
        Dim lsTextToPrint As String = String.Empty

        Dim pFieldDefault As cFieldDefault = FieldDefaults_GetByFieldNameFieldTableName(psFieldName, psTableName)
        If pFieldDefault IsNot Nothing Then

            Dim lsGroup As String = ""
            ' For tblparty fields no group is passed when fetching the collection, and no group
            ' filter is built below.
            If pFieldDefault.FieldTableName.ToLower <> "tblparty" Then
                lsGroup = pFieldDefault.LookupGroup
            End If
            Dim pTable As IPTGBaseClassCollection = GetGlobalFromTableName(pFieldDefault.LookupTable, lsGroup, "", "")

            If pTable IsNot Nothing Then
                Dim lFilter As New FENRIZAFilterValue
                'only filter by group if we are getting something other than a party
                If pFieldDefault.FieldTableName.ToLower <> "tblparty" Then
                    If pFieldDefault.LookupGroupField <> "" AndAlso pFieldDefault.LookupGroup <> "" Then
                        lFilter.Field = pFieldDefault.LookupGroupField
                        lFilter.Value = pFieldDefault.LookupGroup
                        lFilter.ComparisonType = ComparisonTypes.equals
                    End If
                End If
                Dim lObject As FENRIZABaseClassItem = pTable.GetItemByFieldValue(pFieldDefault.LookupValueField, poValue, lFilter)
                If lObject IsNot Nothing Then
                    ' With no description field configured, the display field is returned instead.
                    If pFieldDefault.LookupDescriptionField = "" Then
                        lsTextToPrint = GetString((lObject.FieldByName(pFieldDefault.LookupDisplayField)), "")
                    Else
                        ' Here the prefix is always added when asked: display "CV" and description
                        ' "Civil" give "CV - Civil", and identical values give "CV - CV".
                        If pbCodeDashDescription Then
                            lsTextToPrint = GetString((lObject.FieldByName(pFieldDefault.LookupDisplayField)), "") & " - "
                        End If
                        lsTextToPrint &= GetString((lObject.FieldByName(pFieldDefault.LookupDescriptionField)), "")
                    End If
                Else
                    If ShowRawIfNotFound Then
                        lsTextToPrint = GetString(poValue, "")
                    Else
                        lsTextToPrint = psBlankText
                    End If
                End If
            Else
                ' The warning is logged without raising, so report callers receive an empty
                ' string.
                LogMessage("Could not find Global Object for """ & psTableName & "." & psFieldName & """ for value """ & GetString(poValue, "") & """", Nothing, TraceEventType.Warning, False)
            End If

        Else
            LogMessage("Could not Find Field Default for """ & psTableName & "." & psFieldName & """", Nothing, TraceEventType.Warning, False)
        End If
        Return lsTextToPrint

    End Function

#End Region

#Region "Drawing functions"

    ''' <summary>
    ''' takes the top left point in pixels and draws a curly bracket
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="TopLeftPoint"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <remarks></remarks>
    Public Shared Sub CurlyBracket(ByVal g As Graphics, ByVal TopLeftPoint As Point, ByVal width As Single, ByVal height As Single, ByVal pbInvert As Boolean)

        ' Builds the brace from four quarter-circle arcs of radius width/2 joined by two vertical
        ' lines at x = X1 + radius. Arcs are sampled as point lists every 0.01 pixel of y and
        ' drawn with DrawCurve; with pbInvert False the middle cusp points right toward X1 +
        ' width, and True mirrors it to point left.
        Dim l_fnewX As Single = 0
        Dim l_fnewY As Single = 0
        Dim l_fDegreeCircle As Single = 0
        Dim counter As Integer = 0
        Dim l_PointF As New PointF
        Dim l_points As New List(Of PointF)

        Dim l_fX1 As Single = Convert.ToSingle(TopLeftPoint.X)
        Dim l_fY1 As Single = TopLeftPoint.Y
        ' Width 20 gives radius 10, so each arc holds roughly 1,000 sampled points.
        Dim l_fRadius As Single = Convert.ToSingle(width / 2)
        Dim l_fXPoint As Single = l_fX1
        Dim l_fCenterPointY As Single = l_fY1 + l_fRadius

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' The loop variable is the negated y, so newY runs downward from Y1 to Y1 + radius, giving
        ' the top arc.
        For l_fDegreeCircle = -1 * l_fY1 To -1 * (l_fCenterPointY) Step -0.01
            l_fnewY = Math.Abs(l_fDegreeCircle)
            ' At y = Y1 the offset equals the radius and x = X1; at y = Y1 + radius it is 0 and x
            ' = X1 + radius, so the arc curves from the top-left corner down onto the vertical
            ' line. Math.Abs keeps the square root defined when rounding pushes the squared offset
            ' just past radius squared.
            l_fnewX = Convert.ToSingle(Math.Sqrt(Math.Abs(((l_fRadius ^ 2) - (l_fDegreeCircle + (l_fCenterPointY)) ^ 2))) + l_fXPoint)
            l_fnewX = Math.Abs(l_fnewX)
            If pbInvert Then
                ' Mirrors x about X1 + radius: with X1 = 0 and radius 10, x = 3 becomes 17.
                l_fnewX = l_fX1 + l_fRadius + ((l_fX1 + l_fRadius) - l_fnewX)
            End If
            l_PointF = New PointF(l_fnewX, l_fnewY)

            l_points.Add(l_PointF)
        Next
        counter = l_points.Count - 2

        ' An offset of 1 with Count - 2 segments draws from the second sampled point through the
        ' last one.
        g.DrawCurve(Pens.Black, l_points.ToArray, 1, counter)
        l_points.Clear()
        'now do this for the curvy part at the bottom

        l_fCenterPointY = l_fY1 + height - l_fRadius
        ' The positive step runs y upward from the bottom edge Y1 + height to Y1 + height -
        ' radius, mirroring the top arc vertically.
        For l_fDegreeCircle = -1 * (l_fY1 + height) To -1 * (l_fCenterPointY) Step 0.01
            l_fnewY = Math.Abs(l_fDegreeCircle)
            l_fnewX = Convert.ToSingle(Math.Sqrt(Math.Abs((l_fRadius ^ 2) - (l_fDegreeCircle + l_fCenterPointY) ^ 2)) + l_fX1)
            l_fnewX = Math.Abs(l_fnewX)
            If pbInvert Then
                l_fnewX = l_fX1 + l_fRadius + ((l_fX1 + l_fRadius) - l_fnewX)
            End If

            l_PointF = New PointF(l_fnewX, l_fnewY)

            l_points.Add(l_PointF)
        Next
        counter = l_points.Count - 2

        g.DrawCurve(Pens.Black, l_points.ToArray, 1, counter)
        l_points.Clear()


        ' The middle arcs use x2 = X1 + width and a negative square root, so they run from the
        ' vertical line at X1 + radius out to the cusp at x2, level with Y1 + height/2.
        Dim l_fx2 As Single = l_fX1 + width
        Dim l_fy2 As Single = l_fY1 + (height / 2) - l_fRadius
        For l_fDegreeCircle = -1 * l_fy2 To -1 * (l_fy2 + l_fRadius) Step -0.01
            l_fnewY = Math.Abs(l_fDegreeCircle)
            ' At y = l_fy2 this gives x2 - radius = X1 + radius; at y = l_fy2 + radius it gives
            ' x2, the cusp.
            l_fnewX = Convert.ToSingle(-1 * Math.Sqrt(Math.Abs((l_fRadius ^ 2) - (l_fDegreeCircle + l_fy2) ^ 2)) + l_fx2)
            l_fnewX = Math.Abs(l_fnewX)

            If pbInvert Then
                l_fnewX = l_fX1 + l_fRadius + ((l_fX1 + l_fRadius) - l_fnewX)
            End If

            l_PointF = New PointF(l_fnewX, l_fnewY)

            l_points.Add(l_PointF)
        Next
        counter = l_points.Count - 2

        g.DrawCurve(Pens.Black, l_points.ToArray, 1, counter)
        l_points.Clear()

        l_fx2 = l_fX1 + width
        ' The lower middle arc starts at the cusp level plus one radius and walks back up toward
        ' the cusp.
        l_fy2 = l_fY1 + (height / 2) + l_fRadius

        For l_fDegreeCircle = -1 * l_fy2 To -1 * (l_fy2 - l_fRadius) Step 0.01
            l_fnewY = Math.Abs(l_fDegreeCircle)
            l_fnewX = Convert.ToSingle(-1 * Math.Sqrt(Math.Abs((l_fRadius ^ 2) - (l_fDegreeCircle + l_fy2) ^ 2)) + l_fx2)
            l_fnewX = Math.Abs(l_fnewX)
            If pbInvert Then
                l_fnewX = l_fX1 + l_fRadius + ((l_fX1 + l_fRadius) - l_fnewX)
            End If

            l_PointF = New PointF(l_fnewX, l_fnewY)

            l_points.Add(l_PointF)
        Next
        counter = l_points.Count - 2

        g.DrawCurve(Pens.Black, l_points.ToArray, 1, counter)
        l_points.Clear()
        l_points = Nothing

        ' draws the straight lines on the left
        g.DrawLine(Pens.Black, l_fX1 + l_fRadius, l_fY1 + l_fRadius, l_fX1 + l_fRadius, l_fY1 + (height / 2) - l_fRadius)
        ' Each straight segment is height/2 - width long, so it shrinks to nothing when height
        ' equals twice the width.
        g.DrawLine(Pens.Black, l_fX1 + l_fRadius, l_fY1 + height - l_fRadius, l_fX1 + l_fRadius, l_fy2)

    End Sub

    ''' <summary>
    ''' Draws the ellipse as two mirrored halves sampled every 0.01 pixel of y from the top to the
    ''' bottom of the bounding box, each drawn with DrawCurve.
    ''' </summary>
    Public Shared Sub Ellipse(ByVal g As Graphics, ByVal TopLeftPoint As Point, ByVal width As Single, ByVal height As Single)


        Dim l_fA As Single = Convert.ToSingle((width / 2) ^ 2)
        Dim l_fB As Single = Convert.ToSingle((height / 2) ^ 2)
        Dim l_fXCenter As Single = TopLeftPoint.X + Convert.ToSingle(width / 2)
        Dim l_fYCenter As Single = TopLeftPoint.Y + Convert.ToSingle(height / 2)
        Dim l_fXPoint As Single = 0
        Dim l_fYPoint As Single = 0
        Dim l_fTempX As Single = 0

        Dim l_point As New PointF
        Dim l_pointsLeft As New List(Of PointF)
        Dim l_pointsRight As New List(Of PointF)
        Dim l_count As Integer = 0

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' The loop variable holds the negated y; its absolute value becomes the row drawn.
        For l_fXPoint = -1 * TopLeftPoint.Y To -1 * (TopLeftPoint.Y + height) Step -0.01

            ' x = centerX + (width/2) * sqrt(1 - (y - centerY)^2 / (height/2)^2); for a 100 by 50
            ' box at the origin, y = 25 gives x = 100.
            l_fTempX = Convert.ToSingle(Math.Sqrt((1 - ((l_fXPoint + l_fYCenter) ^ 2 / l_fB)) * l_fA) + l_fXCenter)
            l_fYPoint = Math.Abs(l_fXPoint)
            l_point = New PointF(l_fTempX, l_fYPoint)
            l_pointsLeft.Add(l_point)

            If l_fTempX = l_fXCenter Then
                l_pointsRight.Add(l_point)
            Else
                ' The second list holds each point mirrored about centerX; a point already on the
                ' center is reused.
                l_fTempX = l_fXCenter - (l_fTempX - l_fXCenter)
                l_point = New PointF(l_fTempX, l_fYPoint)
                l_pointsRight.Add(l_point)
            End If
        Next

        ' The final computed point is appended to both lists, so both halves end at the same
        ' point.
        l_pointsLeft.Add(l_point)
        l_pointsRight.Add(l_point)

        l_count = l_pointsLeft.Count - 1
        ' Offset 0 with Count - 1 segments draws through every point in the list.
        g.DrawCurve(Pens.Black, l_pointsLeft.ToArray, 0, l_count)
        l_count = l_pointsRight.Count - 1
        g.DrawCurve(Pens.Black, l_pointsRight.ToArray, 0, l_count)

        l_pointsLeft.Clear()
        l_pointsRight.Clear()

    End Sub

#End Region


#Region "static sharedobjects"
    'any static objects in a web app will be shared by all users.  
    'the only way to control this is to lock the application before using the static object so only one user at a time can change it.


    Protected Shared Sub PreGlobalLoad()
        'call this before editing anything in the dbcase object
        If HttpContext.Current IsNot Nothing Then HttpContext.Current.Application.Lock()
    End Sub

    ''' <summary>
    ''' Each PreGlobalLoad must be followed by PostGlobalLoad on the same request; an unmatched Lock
    ''' keeps the whole application state locked for other requests. Outside a web request both
    ''' calls do nothing.
    ''' </summary>
    Protected Shared Sub PostGlobalLoad()
        'call this after editing anything in the dbcase object
        If HttpContext.Current IsNot Nothing Then HttpContext.Current.Application.UnLock()
    End Sub


#End Region

#Region "Data Functions"

#Region "FindAllForeignKeyReferences"
    ''' <summary>
    ''' Reports where an ID is still used as a foreign key, for example before deleting a row. Each
    ''' field default pointing at the given table and field gets one COUNT query, and an empty
    ''' StringBuilder means no references were found.
    ''' </summary>
    Public Function FindAllForeignKeyReferences(ByVal pForeignKeyTableName As String, ByVal pForeignKeyFieldName As String, ByVal pID As Integer) As StringBuilder

        Dim lsMessage As New StringBuilder
        ' WITH (NOLOCK) reads without taking shared locks, so counts can include rows from
        ' uncommitted transactions. Table and field names come from the field defaults, and pID is
        ' an Integer.
        Dim lsSQLTemplate As String = "SELECT COUNT(*) FROM {0} WITH (NOLOCK) WHERE {1} = {2}"
        Dim lCount As Integer = 0
        For Each k In FieldDefaultManager.Keys
            For Each lFieldDefault In FieldDefaultManager(k)
                'for each field in database we need to check for the value to see if we can delete it.
                If lFieldDefault.FieldIsAProperty = False Then
                    ' Table and field names are compared ignoring case; field defaults marked as
                    ' properties are skipped because they are not database columns.
                    If String.Compare(lFieldDefault.ForeignKeyTableName, pForeignKeyTableName, True) = 0 AndAlso String.Compare(lFieldDefault.ForeignKeyFieldName, pForeignKeyFieldName, True) = 0 Then
                        lCount = ElvaRo.Conversion.CIntFromObj(Me.Database.ExecuteScalar(String.Format(lsSQLTemplate, lFieldDefault.FieldTableName, lFieldDefault.FieldName, pID)))
                        If lCount > 0 Then
                            ' pID 42 used in three rows of tblCase.CaseTypeID adds "3 times in
                            ' tblCase ( field = CaseTypeID )." followed by a line feed.
                            lsMessage.AppendFormat("{0} times in {1} ( field = {2} ).{3}", lCount, lFieldDefault.FieldTableName, lFieldDefault.FieldName, ControlChars.Lf)
                        End If
                    End If
                End If
            Next
        Next

        Return lsMessage
    End Function
#End Region

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Gets the directory in which to store application data (settings, working copies of user documents, temp files, export files, etc.)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AppDataFolder As String
        Get
            ' Has no trailing separator, unlike BaseAppPath and AppTempFolder.
            Return System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "FENRIZACourt"
        End Get
    End Property

    Public ReadOnly Property AppTempFolder As String
        Get
            ' Keeps the trailing backslash, giving "...\FENRIZACourt\tmp\", so a file name can be
            ' appended directly.
            Return Path.Combine(AppDataFolder, "tmp\")
        End Get
    End Property

    ''' <summary>
    ''' Suppressing finalization is correct only because Dispose(True) has already released
    ''' everything.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Put cleanup code in Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Preferences are saved only when the Disposing member is False.
                If Not Me.Disposing Then
                    If Me.UserPreferences IsNot Nothing Then
                        Me.UserPreferences.Save()
                    End If
                End If
                If PartiesCollection IsNot Nothing Then
                    ' Keys are copied with ToList because assigning through the SortedList indexer
                    ' changes the list and would break enumeration of its live Keys.
                    For Each i As Integer In PartiesCollection.Keys.ToList()
                        PartiesCollection(i).Dispose()
                        PartiesCollection(i) = Nothing
                    Next
                    PartiesCollection.Clear()
                    PartiesCollection = Nothing
                End If
            End If

        End If
        ' Set even when disposing is False, so a later Dispose(True) call will not save
        ' preferences or release the tables.
        Me.disposedValue = True
    End Sub

#End Region

#Region "Delegates"
#Region "Override"
    ''' <summary>
    ''' Assigning Nothing clears a callback, after which the matching wrapper throws again.
    ''' </summary>
    Public Sub SetOverrideDelegate(ByVal pdelShowOverrideForm As ShowOverrideForm)
        _delShowOverrideForm = pdelShowOverrideForm
    End Sub
    Public Function ShowOverrideForm(ByVal pcBaseClassItem As FENRIZABaseClassItem, ByVal psOverrideType As String, ByVal psRight As String) As Boolean
        ' The override, message box, exception, report, signature, PDF and value prompt wrappers
        ' throw when their delegate is unset; the printer, fee, image and division wrappers return
        ' a default instead.
        If _delShowOverrideForm Is Nothing Then
            Throw New Exception("Override Delegate Not Set")
        End If
        Return _delShowOverrideForm.Invoke(pcBaseClassItem, psOverrideType, psRight)
    End Function
#End Region

#Region "Message Box"
    Public Sub SetShowMessageBoxDelegate(ByVal pdel As ShowMessageBox)
        _delShowMessageBox = pdel
    End Sub
    ''' <summary>
    ''' The result is whatever DialogResult the host's delegate returns.
    ''' </summary>
    Public Function ShowMessageBox(ByVal message As String, ByVal title As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        If _delShowMessageBox Is Nothing Then
            Throw New Exception("ShowMessageBox Delegate Not Set")
        End If
        Return _delShowMessageBox.Invoke(message, title, buttons, icon)
    End Function
#End Region

#Region "Exception"
    Public Sub SetCourtExceoptionDelegate(ByVal pdelShowCourtException As ShowCourtException)
        _delShowCourtException = pdelShowCourtException
    End Sub
    ''' <summary>
    ''' The ShowCourtException delegate returns nothing, so this wrapper has no result to pass on.
    ''' </summary>
    Public Sub ShowCourtException(ByVal title As String, ByVal msgType As CourtException.MessageType, ByVal ex As CourtException)
        If _delShowCourtException Is Nothing Then
            Throw New Exception("Show Court Exception Delegate Is Not Set")
        End If
        _delShowCourtException.Invoke(title, msgType, ex)
    End Sub
#End Region

#Region "Report"
    Public Sub SetShowReportDelegate(ByVal pdelShowReport As ShowReport)
        _delShowReport = pdelShowReport
    End Sub
    ''' <summary>
    ''' All arguments, including the optional event and base item, are forwarded unchanged to the
    ''' host.
    ''' </summary>
    Public Sub ShowReport(ByVal pQueryID As Integer, ByVal pBaseItems As FENRIZABaseClassItem(), ByVal pBaseItemFieldNames As String(), ByVal pBaseItemDispose As Boolean(), ByVal pCase As cCase, Optional ByVal pEvent As cEvent = Nothing, Optional ByVal pBaseItem As FENRIZABaseClassItem = Nothing)
        If _delShowReport Is Nothing Then
            Throw New Exception("Show Report Delegate Is Not Set")
        End If
        _delShowReport.Invoke(pQueryID, pBaseItems, pBaseItemFieldNames, pBaseItemDispose, pCase, pEvent, pBaseItem)
    End Sub
#End Region

#Region "Signature"
    Public Sub SetGetSignatureDelegate(ByVal pdelGetSignature As GetSignatureImage)
        _delGetSignature = pdelGetSignature
    End Sub
    ''' <summary>
    ''' The returned image comes entirely from the host's delegate.
    ''' </summary>
    Public Function GetSignature(prompt as String) As Image
        If _delGetSignature Is Nothing Then
            Throw New Exception("Get Signature Delegate Is Not Set")
        Else
            Return _delGetSignature(prompt)
        End If

    End Function
#End Region

#Region "PDFs"

    Public Sub SetStreamFromReportDelegate(ByVal pdelpdfstreamfromreport As PDFStreamFromReport)
        _delPDFStreamFromReport = pdelpdfstreamfromreport
    End Sub
    Public Sub SetStreamFromReportAndAutoDocketDelegate(ByVal pdelpdfstreamfromreportandautodocket As PDFStreamFromReportAndAutoDocket)
        _delPDFStreamFromReportAndAutoDocket = pdelpdfstreamfromreportandautodocket
    End Sub
    ''' <summary>
    ''' The returned stream comes from the host; StreamToFile can write it to disk and close it.
    ''' </summary>
    Public Function PDFStreamFromReport(ByVal pCase As cCase, ByVal query As cQuery, ByVal pBaseItems As List(Of FENRIZABaseClassItem), ByVal pBaseITemFieldNames As List(Of String)) As Stream
        If _delPDFStreamFromReport Is Nothing Then
            Throw New Exception("PDF Stream From Report Delegate Is Not Set")
        Else
            Return _delPDFStreamFromReport.Invoke(pCase, query, pBaseItems, pBaseITemFieldNames)
        End If
    End Function
    ''' <summary>
    ''' Uses a separate delegate from PDFStreamFromReport, so each must be registered on its own.
    ''' </summary>
    Public Function PDFStreamFromReportAndAutoDocket(ByVal pCase As cCase, ByVal pEvent As cEvent, ByVal pQuery As cQuery, ByVal items As FENRIZABaseClassItem()) As Stream
        If _delPDFStreamFromReportAndAutoDocket Is Nothing Then
            Throw New Exception("PDF Stream From Report (AUTODOCKET) Delegate Is Not Set")
        Else
            Return _delPDFStreamFromReportAndAutoDocket.Invoke(pCase, pEvent, pQuery, items)
        End If
    End Function
#End Region

#Region "Printer"
    Public Sub SetGetPrinterDelegate(ByVal pdelGetPrinterName As GetPrinterName)
        _delGetPrinterName = pdelGetPrinterName
    End Sub
    ''' <summary>
    ''' Without a delegate an empty string is returned rather than an exception.
    ''' </summary>
    Public Function GetPrinterName(ByVal pprinterType As String) As String
        If _delGetPrinterName IsNot Nothing Then
            Return _delGetPrinterName(pprinterType)
        Else
            Return String.Empty
        End If
    End Function
#End Region

#Region "Value Prompt"
    Public Sub SetShowValuePromptDelegate(ByVal pdelShowValuePrompt As ShowValuePrompt)
        _delShowValuePrompt = pdelShowValuePrompt
    End Sub
    ''' <summary>
    ''' The result comes entirely from the host's delegate.
    ''' </summary>
    Public Function ShowValuePrompt(ByVal pValues As List(Of Object), ByVal pCodes As List(Of String)) As Boolean
        If _delShowValuePrompt Is Nothing Then
            Throw New Exception("Show Value Prompt Delegate Is Not Set")
        End If
        Return _delShowValuePrompt.Invoke(pValues, pCodes)
    End Function
#End Region

#Region "Search Party"
    ''' <summary>
    ''' Only stores the delegate; no wrapper for it is defined here.
    ''' </summary>
    Public Sub SetShowSerachPartyDelegate(ByVal pdelShowSerachParty As ShowSearchParty)
        _delShowSearchParty = pdelShowSerachParty
    End Sub
#End Region

#Region "AutoDocket"
    Public Sub SetSelectFeeGroupDelegate(ByVal pdel As SelectFeeGroup)
        _delSelectFeeGroup = pdel
    End Sub
    ''' <summary>
    ''' Returns Nothing when no delegate is set, so callers must handle a missing selection.
    ''' </summary>
    Public Function SelectFeeGroup(ByVal list As List(Of cFeeGroup)) As cFeeGroup
        If _delSelectFeeGroup IsNot Nothing Then
            Return _delSelectFeeGroup(list)
        Else
            Return Nothing
        End If
    End Function
#End Region

#Region "Display Images"
    Public Sub SetDisplayStampedImages(ByVal pdel As DisplayStampedImages)
        _delDisplayStampedImages = pdel
    End Sub
    ''' <summary>
    ''' Returns False when no delegate is set.
    ''' </summary>
    Public Function DisplayStampedImages(ByVal cd As cCaseDocket) As Boolean
        If _delDisplayStampedImages IsNot Nothing Then
            Return _delDisplayStampedImages(cd)
        Else
            Return False
        End If
    End Function

#End Region

#Region "Select fee from List"
    Public Sub SetSelectFeeFromListDelegate(ByVal pdel As SelectFeeFromList)
        _delSelectFeeFromList = pdel
    End Sub
    ''' <summary>
    ''' Returns 0 when no delegate is set, so callers cannot tell that apart from a selection of 0.
    ''' </summary>
    Public Function SelectFeeFromList(ByVal list As List(Of Integer), ByVal isoverage As Boolean) As Integer
        If _delSelectFeeFromList IsNot Nothing Then
            Return _delSelectFeeFromList(list, isoverage)
        Else
            Return 0
        End If
    End Function
#End Region

#Region "Select Court Division"
    Public Sub SetSelectDivision(ByVal pdel As SelectDivision)
        _delSelectDivision = pdel
    End Sub
    ''' <summary>
    ''' Returns 0 when no delegate is set.
    ''' </summary>
    Public Function SelectDivision(ByVal pcase As cCase) As Integer
        If _delSelectDivision IsNot Nothing Then
            Return _delSelectDivision(pcase)
        Else
            Return 0
        End If
    End Function

#End Region


#End Region

End Class
