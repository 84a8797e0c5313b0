Imports System.Xml

' cCaseDocket.RepackageRecordingData, which the eRecord service (011, Business.Packages) calls when a docket
' that must be redacted before it is e-recorded has been redacted (RedactStatus 2): the package waiting in
' tbleRecord is built again, with the docket's images as they are now.
Partial Public Class cCaseDocket

    ''' <summary>
    ''' Builds the recording package of tbleRecord row <paramref name="eRecordID"/> again through the recording
    ''' library (eRecord.Business.Recording, for the system named by Settings.RecordingSystem, with the row's
    ''' UserName and Password) and stores it in tbleRecord.PackageSubmitted, ready to be submitted.
    ''' The package holds one document: the given document code (else the row's DocumentTypeCode), the county
    ''' (Settings.CountyName) and state (Settings.ERecordStateCode), this docket's DocketDate as execution date,
    ''' the given grantors and grantees (unparsed names: "Last, First Middle" for a person, any name without a
    ''' comma for an entity), and the current images of the tblDocument rows linked to the eRecord, one file a
    ''' row in document and page order. The package also carries the case number and the eRecord state and
    ''' FIPS codes of the settings.
    ''' Returns True when the row was updated; False when the row does not exist, there is no document code,
    ''' no image to record, or the recording system builds no package.
    ''' </summary>
    Public Function RepackageRecordingData(ByVal documentCode As String, ByVal grantors As List(Of String), ByVal grantees As List(Of String), ByVal eRecordID As Integer) As Boolean
        If eRecordID <= 0 Then Return False

        Dim userName As String = String.Empty
        Dim password As String = String.Empty
        Using er As New ceRecord(_DB_, _GlobalClass)
            er.Load(eRecordID)
            If er.eRecordID <> eRecordID Then Return False
            userName = er.UserName
            password = er.Password
            If String.IsNullOrWhiteSpace(documentCode) Then documentCode = er.DocumentTypeCode
        End Using
        If String.IsNullOrWhiteSpace(documentCode) Then Return False

        ' Read before the images are: reading an image may reload the settings.
        Dim settings As cSettings = _GlobalClass.Settings
        Dim system As eSystem = CType([Enum].Parse(GetType(eSystem), settings.RecordingSystem, True), eSystem)
        Dim countyName As String = settings.CountyName
        Dim stateCode As String = settings.ERecordStateCode
        Dim stateFIPSCode As String = settings.ERecordStateFIPSCode
        Dim countyFIPSCode As String = settings.ERecordCountyFIPSCode

        Using recording As New Global.eRecord.Business.Recording(system, userName, password, Date.Now, False)
            If recording.RecordingPackage Is Nothing Then Return False

            Dim doc As New Global.eRecord.Main.Document(documentCode, countyName, stateCode, Me.DocketDate)
            If grantors IsNot Nothing Then
                For Each n As String In grantors
                    AddRecordingName(doc, n, eNameType.Grantor)
                Next
            End If
            If grantees IsNot Nothing Then
                For Each n As String In grantees
                    AddRecordingName(doc, n, eNameType.Grantee)
                Next
            End If

            Using docs As New cDocuments(_DB_, _GlobalClass)
                docs.LoadByeRecordID(eRecordID)
                docs.Sort("DocumentSequence ASC, PageSequence ASC")
                For i As Integer = 0 To docs.Count - 1
                    Dim page As cDocument = docs.Items(i)
                    Dim fileType As eFileType
                    Select Case page.eDocumentExtension
                        Case eImageType.TIF
                            fileType = eFileType.Tiff
                        Case eImageType.PDF
                            fileType = eFileType.PDF
                        Case eImageType.DOC
                            fileType = eFileType.Word
                        Case Else
                            Continue For
                    End Select
                    Dim bytes As Byte() = page.DocumentBytes
                    If bytes Is Nothing OrElse bytes.Length = 0 Then
                        Throw New ApplicationException("No image for tblDocument.ID = " & page.DocumentID.ToString & " of eRecord " & eRecordID.ToString & ".", page.LastError)
                    End If
                    doc.AddFile(bytes, fileType)
                Next
            End Using
            If doc.Files.Count = 0 Then Return False

            With recording.RecordingPackage
                If Me.ParentCase IsNot Nothing Then .CaseNumber = ElvaRo.StringUtils.GetString(Me.ParentCase.CaseNumber, "")
                .StateCode = stateCode
                .StateFIPSCode = stateFIPSCode
                .CountyFIPSCode = countyFIPSCode
                .Transaction.Documents.Add(doc)
            End With

            Dim packageXml As String = recording.RecordingPackage.ToString()
            If String.IsNullOrEmpty(packageXml) Then Return False
            ' Stored as the package element alone: an XML declaration naming another encoding cannot go into
            ' the column's XML.
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(packageXml)

            Dim cmd As DbCommand = _DB.GetCommand("UPDATE tbleRecord SET PackageSubmitted = @PackageSubmitted, ModifyByUserID = @ModifyByUserID, ModifyDate = GETDATE() WHERE eRecordID = @eRecordID")
            cmd.Parameters.Add(_DB.Param("@PackageSubmitted", xDoc.DocumentElement.OuterXml))
            cmd.Parameters.Add(_DB.Param("@ModifyByUserID", _DB.CurrentUser.PartyID))
            cmd.Parameters.Add(_DB.Param("@eRecordID", eRecordID))
            Dim rows As Integer = _DB.ExecuteNonQuery(cmd)
            cmd.Dispose()
            Return rows > 0
        End Using
    End Function

    ''' <summary>
    ''' Adds one unparsed name to the document: "Last, First Middle" (or "Last,First Middle") as a person, a
    ''' name without a comma as an entity. Blank names are left out.
    ''' </summary>
    Private Shared Sub AddRecordingName(ByVal doc As Global.eRecord.Main.Document, ByVal unparsedName As String, ByVal nameType As eNameType)
        If String.IsNullOrWhiteSpace(unparsedName) Then Return
        Dim comma As Integer = unparsedName.IndexOf(","c)
        If comma < 0 Then
            doc.AddName(String.Empty, String.Empty, unparsedName.Trim, False, nameType)
            Return
        End If
        Dim lastName As String = unparsedName.Substring(0, comma).Trim
        Dim rest As String = unparsedName.Substring(comma + 1).Trim
        Dim space As Integer = rest.IndexOf(" "c)
        Dim firstName As String = If(space < 0, rest, rest.Substring(0, space))
        Dim middleName As String = If(space < 0, String.Empty, rest.Substring(space + 1).Trim)
        doc.AddName(firstName, middleName, lastName, True, nameType)
    End Sub

End Class
