' Runs the electronic-recording service: it takes queued eRecord packages from the database,
' submits unsent ones to the recording system named in settings, and polls submitted ones for
' status changes and endorsements. ProcessERecordSend and ProcessERecordRetrieve each handle one
' package per call. They keep the last eRecordID in an instance field so the next call moves
' forward, and they return True once no package comes back. Submission goes through ProcessSubmit:
' CheckRedact reloads the package XML and may have the linked court docket repackage it,
' SubmitRecording sends it, UpdateStatusAfterSubmission stores the outcome, and ProcessEndorsement
' handles an endorsement that is already present. Retrieval goes through ProcessSubmittedPackage,
' which either processes the endorsement or records changed status and errors. Most failures
' inside per-package work are caught and written to the service log instead of reaching the
' service loop.
Imports System.IO
Imports FENRIZA.Court.Business
Imports eRecord.Business
Imports eRecord.Main.RecordEnums

Namespace Business
    ''' <summary>
    ''' Shared helpers build a fresh data-access object or court global context on each call. The
    ''' only per-instance state is the two cursor fields used by the one-at-a-time Process methods.
    ''' </summary>
    Public NotInheritable Class Packages

        ''' <summary>
        ''' Cursor for ProcessERecordRetrieve: the last eRecordID handled, passed to GetNextPackage
        ''' so the next call asks past it. It is reset to 0 when the queue comes back empty, which
        ''' starts the next pass from the beginning.
        ''' </summary>
        Private Property _retrieveId As Integer = 0
        ''' <summary>
        ''' Cursor for ProcessERecordSend, kept the same way as _retrieveId but over the
        ''' not-yet-submitted queue.
        ''' </summary>
        Private Property _sendId As Integer = 0

#Region "Support Methods"

        ''' <summary>
        ''' Get data from .NET object after serialization
        ''' </summary>
        ''' <param name="recSys"></param>
        ''' <param name="xml"></param>
        ''' <returns>List of lists of strings
        ''' 1 - _Code
        ''' 2 - _UnparsedName
        ''' 3 - _UnparsedName</returns>
        Private Shared Function GetDataFromPackage(recSys As String, xml As String) As List(Of List(Of String))
            ' Enum.Parse ignores case here, so "landmark" and "Landmark" both match. A name that
            ' is no eSystem member, or a null string, makes it throw out of this method.
            Dim recordSystem As eSystem = System.Enum.Parse(GetType(eSystem), recSys, True)
            Dim output As List(Of List(Of String))
            ' Every branch that returns lists returns exactly three, in this order: document
            ' codes, grantors, grantees. The caller checks Count = 3 and reads them by position.
            ' Landmark and OnCore packages wrap the document in DOCUMENT_RECORDATION, while the
            ' other listed systems are read with the Pria242 types.
            Select Case recordSystem
                Case eSystem.Landmark, eSystem.OnCore
                    output = GetDataFromPackage_Landmark_or_OnCore(xml)
                Case eSystem.PropertyInfo, eSystem.LogicalDocs, eSystem.BMP
                    output = GetDataFromPackage_Standard_PRIA_242(xml)
                Case eSystem.None
                    output = GetDataFromPackage_FENRIZA(xml)
                Case eSystem.Norrenia
                    output = GetDataFromPackage_Norrenia(xml)
                ' Nothing here means no data was extracted. ProcessNotSubmitted_CheckRedact then
                ' still calls RepackageRecordingData, with a Nothing document code and empty party
                ' lists.
                Case Else
                    output = Nothing
            End Select
            Return output
        End Function
        ''' <summary>
        ''' Deserializes a bare PRIA_DOCUMENT, with no DOCUMENT_RECORDATION wrapper, into the
        ''' eRecord.Pria types. It returns the same three-list shape as the other readers.
        ''' </summary>
        Private Shared Function GetDataFromPackage_OnCore(xml As String) As List(Of List(Of String))
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(eRecord.Pria.PRIA_DOCUMENT))
            Dim results As New List(Of List(Of String))
            Dim grantors As New List(Of String)
            Dim grantees As New List(Of String)
            Dim documents As New List(Of String)
            Dim pria As eRecord.Pria.PRIA_DOCUMENT = Nothing

            Dim doc As New Xml.XmlDocument()
            ' A null XmlResolver keeps LoadXml from fetching external DTDs or entities referenced
            ' by the package text. Malformed XML still throws from LoadXml.
            doc.XmlResolver = Nothing
            doc.LoadXml(xml)
            ' GetElementsByTagName searches the whole tree, so the element may sit at any depth.
            ' Only the first match's OuterXml is deserialized, which makes that element the
            ' serializer's root.
            Dim nodeList As Xml.XmlNodeList = doc.GetElementsByTagName("PRIA_DOCUMENT")

            ' If no matching element exists, pria stays Nothing and the method returns three empty
            ' lists, not Nothing.
            If doc IsNot Nothing AndAlso nodeList IsNot Nothing AndAlso nodeList.Count > 0 AndAlso nodeList(0).OuterXml IsNot Nothing Then
                Using reader As TextReader = New StringReader(nodeList.Item(0).OuterXml)
                    pria = CType(serializer.Deserialize(reader), eRecord.Pria.PRIA_DOCUMENT)
                End Using
            End If
            If pria IsNot Nothing Then
                'Document Code
                documents.Add(pria._Code)

                'Grantors
                For Each g As eRecord.Pria.GRANTOR In pria.GRANTOR
                    ' firstName, middleName and lastName are only used when no unparsed name is
                    ' present.
                    Dim firstName As String = g._FirstName
                    Dim middleName As String = g._MiddleName
                    Dim lastName As String = g._LastName
                    Dim unparsedName As String = g._UnparsedName
                    If Not String.IsNullOrEmpty(g._UnparsedName) Then
                        grantors.Add(g._UnparsedName)
                    Else
                        ' The fallback is "Last,First Middle". For example, Smith / Ann / B gives
                        ' "Smith,Ann B". String.Format writes Nothing as empty, so a missing
                        ' middle name gives "Smith,Ann " with a trailing space.
                        grantors.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                    End If
                Next

                'Grantees
                For Each g As eRecord.Pria.GRANTEE In pria.GRANTEE
                    Dim firstName As String = g._FirstName
                    Dim middleName As String = g._MiddleName
                    Dim lastName As String = g._LastName
                    Dim unparsedName As String = g._UnparsedName
                    If Not String.IsNullOrEmpty(unparsedName) Then
                        grantees.Add(unparsedName)
                    Else
                        grantees.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                    End If
                Next
            End If
            ' The order of these three Add calls fixes the indexes 0, 1 and 2 that callers read.
            results.Add(documents)
            results.Add(grantors)
            results.Add(grantees)

            Return results
        End Function
        ''' <summary>
        ''' Same extraction as the reader above, but with the eRecord.Pria242 types, and it
        ''' null-checks both party arrays before looping.
        ''' </summary>
        Private Shared Function GetDataFromPackage_Standard_PRIA_242(xml As String) As List(Of List(Of String))
            ' The root type PRIA_DOCUMENT_Type must match the element found by the tag search
            ' below, or Deserialize throws.
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(eRecord.Pria242.PRIA_DOCUMENT_Type))
            Dim results As New List(Of List(Of String))
            Dim grantors As New List(Of String)
            Dim grantees As New List(Of String)
            Dim documents As New List(Of String)
            Dim pria As eRecord.Pria242.PRIA_DOCUMENT_Type = Nothing

            Dim doc As New Xml.XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xml)
            Dim nodeList As Xml.XmlNodeList = doc.GetElementsByTagName("PRIA_DOCUMENT")

            If doc IsNot Nothing AndAlso nodeList IsNot Nothing AndAlso nodeList.Count > 0 AndAlso nodeList(0).OuterXml IsNot Nothing Then
                Using reader As TextReader = New StringReader(nodeList.Item(0).OuterXml)
                    pria = CType(serializer.Deserialize(reader), eRecord.Pria242.PRIA_DOCUMENT_Type)
                End Using
            End If
            If pria IsNot Nothing Then
                'Document Code
                documents.Add(pria._Code)

                'Grantors
                If pria.GRANTOR IsNot Nothing Then
                    For Each g As eRecord.Pria242.PRIA_GRANTOR_Type In pria.GRANTOR
                        Dim firstName As String = g._FirstName
                        Dim middleName As String = g._MiddleName
                        Dim lastName As String = g._LastName
                        Dim unparsedName As String = g._UnparsedName
                        If Not String.IsNullOrEmpty(g._UnparsedName) Then
                            grantors.Add(g._UnparsedName)
                        Else
                            grantors.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                        End If
                    Next
                End If

                'Grantees
                If pria.GRANTEE IsNot Nothing Then
                    For Each g As eRecord.Pria242.PRIA_GRANTEE_Type In pria.GRANTEE
                        Dim firstName As String = g._FirstName
                        Dim middleName As String = g._MiddleName
                        Dim lastName As String = g._LastName
                        Dim unparsedName As String = g._UnparsedName
                        If Not String.IsNullOrEmpty(unparsedName) Then
                            grantees.Add(unparsedName)
                        Else
                            grantees.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                        End If
                    Next
                End If
            End If
            results.Add(documents)
            results.Add(grantors)
            results.Add(grantees)

            Return results
        End Function
        ''' <summary>
        ''' Returns Nothing, which the dispatcher passes straight through for eSystem.None.
        ''' </summary>
        Private Shared Function GetDataFromPackage_FENRIZA(xml As String) As List(Of List(Of String))
            Return Nothing
        End Function
        Private Shared Function GetDataFromPackage_Norrenia(xml As String) As List(Of List(Of String))
            Return Nothing
        End Function
        ''' <summary>
        ''' Deserializes the DOCUMENT_RECORDATION wrapper and reads parties from the PRIA_DOCUMENT
        ''' it contains. Both Landmark and OnCore are sent here.
        ''' </summary>
        Private Shared Function GetDataFromPackage_Landmark_or_OnCore(xml As String) As List(Of List(Of String))
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(eRecord.Pria.DOCUMENT_RECORDATION))
            Dim results As New List(Of List(Of String))
            Dim grantors As New List(Of String)
            Dim grantees As New List(Of String)
            Dim documents As New List(Of String)
            Dim doc_rec As eRecord.Pria.DOCUMENT_RECORDATION = Nothing

            Dim doc As New Xml.XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xml)
            Dim nodeList As Xml.XmlNodeList = doc.GetElementsByTagName("DOCUMENT_RECORDATION")

            If doc IsNot Nothing AndAlso nodeList IsNot Nothing AndAlso nodeList.Count > 0 AndAlso nodeList(0).OuterXml IsNot Nothing Then
                Using reader As TextReader = New StringReader(nodeList.Item(0).OuterXml)
                    doc_rec = CType(serializer.Deserialize(reader), eRecord.Pria.DOCUMENT_RECORDATION)
                End Using
            End If

            Dim pria As eRecord.Pria.PRIA_DOCUMENT = Nothing
            ' Only the first PRIA_DOCUMENT inside the recordation is read, and any later ones are
            ' ignored. An empty or missing array gives three empty lists.
            If doc_rec IsNot Nothing AndAlso doc_rec.PRIA_DOCUMENT IsNot Nothing AndAlso doc_rec.PRIA_DOCUMENT.Count > 0 Then
                pria = doc_rec.PRIA_DOCUMENT(0)
            End If
            If pria IsNot Nothing Then
                'Document Code
                documents.Add(pria._Code)

                'Grantors
                If pria.GRANTOR IsNot Nothing AndAlso pria.GRANTOR.Count > 0 Then
                    For Each g As eRecord.Pria.GRANTOR In pria.GRANTOR
                        Dim firstName As String = g._FirstName
                        Dim middleName As String = g._MiddleName
                        Dim lastName As String = g._LastName
                        Dim unparsedName As String = g._UnparsedName
                        If Not String.IsNullOrEmpty(g._UnparsedName) Then
                            grantors.Add(g._UnparsedName)
                        Else
                            grantors.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                        End If
                    Next
                End If

                'Grantees
                If pria.GRANTEE IsNot Nothing AndAlso pria.GRANTEE.Count > 0 Then
                    For Each g As eRecord.Pria.GRANTEE In pria.GRANTEE
                        Dim firstName As String = g._FirstName
                        Dim middleName As String = g._MiddleName
                        Dim lastName As String = g._LastName
                        Dim unparsedName As String = g._UnparsedName
                        If Not String.IsNullOrEmpty(unparsedName) Then
                            grantees.Add(unparsedName)
                        Else
                            grantees.Add(String.Format("{0},{1} {2}", lastName, firstName, middleName))
                        End If
                    Next
                End If
            End If
            results.Add(documents)
            results.Add(grantors)
            results.Add(grantees)

            Return results
        End Function
        ''' <summary>
        ''' Each call creates a new data-access object from the connection string and setting group
        ''' in My.Settings, so callers that want one shared object pass it along explicitly.
        ''' </summary>
        Private Shared Function GetPackagesDAL() As Data.Packages
            Return New Data.Packages(My.Settings.DBConnection, My.Settings.SettingGroup)
        End Function

#End Region
#Region "Service Log"

        ''' <summary>
        ''' Delegates the service on/off check to the data layer.
        ''' </summary>
        Public Shared Function ServiceActive() As Boolean
            Return GetPackagesDAL().ServiceActive()
        End Function
        ''' <summary>
        ''' Inserts service info into tblServiceLog
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="action"></param>
        ''' <param name="actionParameters"></param>
        ''' <param name="actionResult"></param>
        ''' <param name="errorInfo"></param>
        Public Shared Sub WriteToServiceLog(info As String, action As String, actionParameters As String, actionResult As String, errorInfo As String)
            Try
                ' The five arguments are stored as given. Callers use the action argument for the
                ' method name and the parameters argument for an "eRecordID: n" string.
                GetPackagesDAL().InsertServiceLog(info, action, actionParameters, actionResult, errorInfo)
            Catch ex As Exception
                ' tblServiceLog out of reach (no database): the entry and why go to the event log, and the service goes on.
                Logging.WriteEntry(String.Join(vbCrLf, action, actionParameters, actionResult, info, errorInfo, ex.Message), TraceEventType.Error)
            End Try
        End Sub

#End Region
#Region "Retrieve Packages"

        ''' <summary>
        ''' Retrieves next item in tblERecord where package has been submitted and no response received
        ''' </summary>
        ''' <returns>True = items are all processed, false = more processing is needed</returns>
        Public Function ProcessERecordRetrieve() As Boolean
            ' The cursor is passed so the data layer can return the package after the one last
            ' handled. With a cursor of 0 the search starts over.
            Dim packagetoprocess As Common.eRecord = GetPackagesDAL().GetNextPackage(Data.Packages.ePackageType.Submitted, _retrieveId)
            Dim bDone As Boolean = True

            If packagetoprocess IsNot Nothing Then
                Try
                    ProcessSubmittedPackage(packagetoprocess)
                    ' The cursor moves only after ProcessSubmittedPackage returns without
                    ' throwing. A package that throws leaves the cursor where it was.
                    _retrieveId = packagetoprocess.eRecordID
                Catch ex As Exception
                    WriteToServiceLog(String.Empty, "Packages.ProcessERecordRetrieve()", "eRecordID: " & packagetoprocess.eRecordID.ToString, "ERROR", ex.ToString)
                End Try
                ' False whenever a package was found, even one that failed, so the caller keeps
                ' calling until the queue comes back empty.
                bDone = False
            Else
                ' An empty result ends the pass and rewinds the cursor, so the next pass can pick
                ' up packages whose state has changed since.
                _retrieveId = 0
                bDone = True
            End If
            Return bDone
        End Function
        ''' <summary>
        ''' Retrieves next item in tblERecord where package has not been submitted yet
        ''' </summary>
        ''' <returns>True = items are all processed, false = more processing is needed</returns>
        Public Function ProcessERecordSend() As Boolean
            Dim bDone As Boolean = True
            ' Same cursor pattern as ProcessERecordRetrieve, over the not-yet-submitted queue.
            Dim packagetoprocess As Common.eRecord = GetPackagesDAL().GetNextPackage(Data.Packages.ePackageType.NotSubmitted, _sendId)

            If packagetoprocess IsNot Nothing Then
                Try
                    ProcessNotSubmittedPackage(packagetoprocess)
                    ' Advanced only when ProcessNotSubmittedPackage completes. Exceptions escaping
                    ' CheckRedact through ProcessSubmit land in the Catch below.
                    _sendId = packagetoprocess.eRecordID
                Catch ex As Exception
                    WriteToServiceLog(String.Empty, "Packages.ProcessERecordSend()", "eRecordID: " & packagetoprocess.eRecordID.ToString, "ERROR", ex.ToString)
                End Try
                bDone = False
            Else
                _sendId = 0
                bDone = True
            End If
            Return bDone
        End Function

        ''' <summary>
        ''' Returns the XML to submit, or Nothing to hold the package back. Without a linked docket,
        ''' or when neither the override nor the docket code asks for redaction, the package is
        ''' returned unchanged. When redaction is asked for and the docket's RedactStatus is 2, the
        ''' docket rewrites the package and the fresh XML is returned. Every other path returns
        ''' Nothing.
        ''' </summary>
        Private Shared Function ProcessNotSubmitted_CheckRedact(e As Common.eRecord, g As cGlobal) As String
            Dim sPackageSubmitted As String
            Dim sRedactedPackageSubmitted As List(Of List(Of String)) = New List(Of List(Of String))()
            Dim grantors_Package As List(Of String) = New List(Of String)()
            Dim grantees_Package As List(Of String) = New List(Of String)()
            Dim documents_Package As List(Of String) = New List(Of String)()

            Dim sDocumentCode As String = Nothing
            Dim iCaseDocketID As Integer = 0
            Using docs As FENRIZA.Court.Business.cDocuments = New FENRIZA.Court.Business.cDocuments(g.Database, g)
                ' The eRecord's documents are scanned to find the court docket entry they came
                ' from.
                docs.LoadByeRecordID(e.eRecordID)
                If docs IsNot Nothing AndAlso docs.Count > 0 Then
                    For Each d As FENRIZA.Court.Business.cDocument In docs
                        ' The first document whose source table is tblCaseDocket (compared without
                        ' case) and whose source id is positive wins. Later documents are not
                        ' examined.
                        If String.Compare(d.SourceTableName, "tblCaseDocket", True) = 0 AndAlso d.SourceTableID > 0 Then
                            iCaseDocketID = d.SourceTableID
                            Exit For
                        End If
                    Next
                End If
            End Using

            Dim bCheckForRedact As Boolean = False
            Dim iCaseDocketRedactStatus As Integer = 0
            Dim iCaseID As Integer = 0

            ' With no docket link, bCheckForRedact stays False, and the package is later returned
            ' as it stands.
            If iCaseDocketID > 0 Then
                Using cd As FENRIZA.Court.Business.cCaseDocket = New FENRIZA.Court.Business.cCaseDocket(g.Database, g)
                    cd.Load(iCaseDocketID)
                    If cd IsNot Nothing AndAlso cd.DocketCodeID > 0 Then
                        Dim bCheckForRedactOverride_CourtType_DocketCode As Boolean = False

                        Using cse As FENRIZA.Court.Business.cCase = New FENRIZA.Court.Business.cCase(g.Database, g)
                            cse.Load(cd.CaseID)

                            If cse IsNot Nothing AndAlso cse.CaseID > 0 Then
                                ' A court-type and docket-code override row takes precedence. If a
                                ' row exists, its DontSendToRedaction flag alone decides, and the
                                ' override flag keeps the docket code's own setting from being
                                ' read below.
                                Dim courtTypeDocketCodeRedact As FENRIZA.Court.Business.cCourtTypeDocketCodeRedact = g.CourtTypeDocketCodeRedacts.GetByCourtTypeIDAndDocketCodeID(cse.CourtTypeID, cd.DocketCodeID)
                                If courtTypeDocketCodeRedact IsNot Nothing AndAlso Not courtTypeDocketCodeRedact.DontSendToRedaction Then
                                    bCheckForRedactOverride_CourtType_DocketCode = True
                                    bCheckForRedact = True
                                ElseIf courtTypeDocketCodeRedact IsNot Nothing AndAlso courtTypeDocketCodeRedact.DontSendToRedaction Then
                                    bCheckForRedactOverride_CourtType_DocketCode = True
                                    bCheckForRedact = False
                                End If
                                courtTypeDocketCodeRedact = Nothing
                            End If
                        End Using

                        ' Reached only with no override row: the docket code's own
                        ' DontSendToRedaction, inverted, decides. If the docket code object is
                        ' missing, no redaction check is made.
                        If Not bCheckForRedactOverride_CourtType_DocketCode AndAlso cd.DocketCodeObject IsNot Nothing Then
                            bCheckForRedact = Not cd.DocketCodeObject.DontSendToRedaction
                        End If

                        ' Status and case id are copied out because cd is disposed at End Using
                        ' and the later branch loads its own objects.
                        iCaseDocketRedactStatus = cd.RedactStatus
                        iCaseID = cd.CaseID
                    End If
                End Using
            End If

            If bCheckForRedact Then
                ' When redaction is required, only RedactStatus 2 lets the package continue. Any
                ' other status falls through to Return Nothing, and the package waits for a later
                ' pass.
                If iCaseDocketRedactStatus = 2 Then
                    Using er As FENRIZA.Court.Business.ceRecord = New FENRIZA.Court.Business.ceRecord(g.Database, g)
                        er.Load(e.eRecordID)

                        If er IsNot Nothing Then
                            Using cse As FENRIZA.Court.Business.cCase = New FENRIZA.Court.Business.cCase(g.Database, g)
                                cse.Load(iCaseID)

                                ' The docket is looked up again through the loaded case's
                                ' CaseDockets collection. The earlier cd object has already been
                                ' disposed.
                                Dim cd As FENRIZA.Court.Business.cCaseDocket = cse.CaseDockets.GetByCaseDocketID(iCaseDocketID)
                                If cd IsNot Nothing Then
                                    ' The parser is chosen from the court settings'
                                    ' RecordingSystem, not from My.Settings.eRecordSystem. An
                                    ' unrecognized name makes Enum.Parse throw out of this method.
                                    Dim dataFromRepackagedEntry As List(Of List(Of String)) = GetDataFromPackage(g.Settings.RecordingSystem, e.PackageSubmitted)
                                    If dataFromRepackagedEntry IsNot Nothing AndAlso dataFromRepackagedEntry.Count = 3 Then
                                        'Document Code
                                        If dataFromRepackagedEntry(0) IsNot Nothing AndAlso dataFromRepackagedEntry(0).Count = 1 AndAlso Not String.IsNullOrEmpty(dataFromRepackagedEntry(0)(0)) Then
                                            sDocumentCode = dataFromRepackagedEntry(0)(0)
                                        End If
                                        'Grantors
                                        If dataFromRepackagedEntry(1) IsNot Nothing Then
                                            grantors_Package = dataFromRepackagedEntry(1)
                                        End If
                                        'Grantees
                                        If dataFromRepackagedEntry(2) IsNot Nothing Then
                                            grantees_Package = dataFromRepackagedEntry(2)
                                        End If
                                    End If

                                    ' When repackaging reports success, the eRecord is refreshed
                                    ' so PackageSubmitted holds the rewritten XML rather than the
                                    ' copy loaded earlier. A False result falls through to Return
                                    ' Nothing.
                                    If cd.RepackageRecordingData(sDocumentCode, grantors_Package, grantees_Package, e.eRecordID) Then
                                        er.Refresh()
                                        sPackageSubmitted = er.PackageSubmitted
                                        Return sPackageSubmitted
                                    End If
                                End If
                            End Using
                        End If
                    End Using
                End If
            Else
                ' No redaction is needed, so the XML CheckRedact just reloaded from the database
                ' is sent as is.
                sPackageSubmitted = e.PackageSubmitted
                Return sPackageSubmitted
            End If
            ' Reached when redaction is required but the status is not 2, a load failed, or
            ' repackaging returned False. CheckRedact then reports False and submission is
            ' skipped.
            Return Nothing
        End Function
        ''' <summary>
        ''' With no As clause this returns Object. When eRecordSystem is "NewVision" the request URL
        ''' is used; every other system shares eRecordUrl.
        ''' </summary>
        Private Shared Function GetServiceRequestUrl()
            Dim retrieveurl As String = Nothing

            If My.Settings.eRecordSystem = "NewVision" Then
                retrieveurl = My.Settings.eRecordRequestUrl
            Else
                retrieveurl = My.Settings.eRecordUrl
            End If

            Return retrieveurl
        End Function
        ''' <summary>
        ''' Counterpart of GetServiceRequestUrl for polling: "NewVision" has a separate response
        ''' URL, and other systems reuse eRecordUrl.
        ''' </summary>
        Private Shared Function GetServiceResponseUrl()
            Dim retrieveurl As String = Nothing

            If My.Settings.eRecordSystem = "NewVision" Then
                retrieveurl = My.Settings.eRecordResponseUrl
            Else
                retrieveurl = My.Settings.eRecordUrl
            End If

            Return retrieveurl
        End Function
        ''' <summary>
        ''' When ERecordServicePartyID is positive, loads that party and logs the global data layer
        ''' in with the party's stored login and password. With 0 or less, no login is attempted.
        ''' </summary>
        Private Shared Sub LoginERecordUser(ByRef g As cGlobal)
            If g.Settings.ERecordServicePartyID > 0 Then
                'Log in user
                Using icu As New cParty(g.Database, g)
                    icu.Load(g.Settings.ERecordServicePartyID)
                    If icu IsNot Nothing Then
                        g.DataLayer.LoginUser(icu.UserLogin, icu.UserPassword, False, False, False)
                    End If
                End Using
            End If
        End Sub
        ''' <summary>
        ''' Returns True when the package may be sent now and False to hold it. e.PackageSubmitted
        ''' is always overwritten from the database first, so any XML already on e is discarded.
        ''' </summary>
        Private Shared Function CheckRedact(ByRef e As Common.eRecord) As Boolean
            '2.1.    See if eRecordRequiresRedaction (Setting.eRecordRequiresRedaction bit) is turned on.
            '2.2.        If not turned on, then don't worry and call <SendPackage> function.
            '2.3.    If it is turned on:
            '3.  Retrieve the tblDocument.SourceTableName and tblDocument.SourceTableID fields from the document entry been processed in tblERecord.
            ' -If SourceTableName has the string “TblCaseDocket” then redact-checking will apply to this document entry.
            '4.1.    We need to see in this docket entry’s casedocket.DocketCodeID property’s DontSendToRedaction checkbox is turned on or off
            Dim b As Boolean = False

            ' A private court context with its own CourtDataLayer is built for this check. The
            ' Using block disposes it on every Return below.
            Using g As New FENRIZA.Court.Business.cGlobal() With {.DataLayer = New FENRIZA.Court.Business.CourtDataLayer(True, My.Settings.DBConnection, False, 0)}

                'Settings
                g.Load(My.Settings.SettingGroup, False)
                g.Settings.Load(My.Settings.SettingGroup)

                'Login user
                Call LoginERecordUser(g)

                'Get PackageSubmitted after redaction has been processed (if it is vs. first sending package from aero)
                Dim dal As Data.Packages = GetPackagesDAL()
                ' The second argument is passed as True, the same as in
                ' SuppressRetrievalDueToMatchingImage.
                e.PackageSubmitted = dal.GetPackageXML(e.eRecordID, True)

                ' When the redaction setting is off, the reloaded XML is sent unchanged and the
                ' method returns True.
                If g.Settings.ERecordRequiresRedaction Then
                    Dim xml As String = ProcessNotSubmitted_CheckRedact(e, g)
                    ' An empty or Nothing result holds the package, and the caller's AndAlso chain
                    ' stops before SubmitRecording.
                    If Not String.IsNullOrEmpty(xml) Then
                        e.PackageSubmitted = xml
                        Return True
                    End If
                    Return False
                End If

                Return True
            End Using
        End Function
        ''' <summary>
        ''' Parses e.PackageSubmitted and hands it to the transport in the form the configured
        ''' system takes. It returns True only if every step, including the log write, completes.
        ''' Any exception, including malformed XML, is logged, and the method returns False.
        ''' </summary>
        Private Shared Function SubmitRecording(ByRef e As Common.eRecord, transport As eRecord.Business.Recording, url As String, dalPackages As Data.Packages) As Boolean
            Dim blnResult As Boolean = False
            Try
                'Load XML into proper object type
                Dim xDoc As Xml.XmlDocument = New Xml.XmlDocument
                xDoc.XmlResolver = Nothing
                xDoc.LoadXml(e.PackageSubmitted)

                If My.Settings.eRecordSystem = "NewVision" Then
                    ' A new GUID is made for every NewVision submission and stored as PackageID.
                    ' UpdateStatusAfterSubmission persists it, and ProcessSubmittedPackage later
                    ' retrieves by it.
                    Dim g As String = Guid.NewGuid().ToString()
                    e.PackageID = g
                    transport.RecordingPackage.Submit(xDoc, g, url)
                ElseIf My.Settings.eRecordSystem = "Landmark" Then
                    transport.RecordingPackage.Submit(e.PackageSubmitted, e.eRecordID, xDoc)
                ElseIf My.Settings.eRecordSystem = "PropertyInfo" Then
                    ' An existing PackageID is reused, so a resubmitted package keeps its id. A
                    ' new id is saved to the database before sending.
                    If String.IsNullOrWhiteSpace(e.PackageID) Then
                        Dim g As String = Guid.NewGuid().ToString()
                        e.PackageID = g
                        dalPackages.UpdateSubmittedPackageId(e.eRecordID, e.PackageID)
                    End If
                    Dim nodes As Xml.XmlNodeList = xDoc.GetElementsByTagName("TRANSACTION_IDENTIFIER")

                    If nodes IsNot Nothing AndAlso nodes.Count > 0 Then
                        Dim tranNode As Xml.XmlNode = nodes.Item(0)

                        If tranNode IsNot Nothing Then
                            ' The first TRANSACTION_IDENTIFIER element's _Value is set to the
                            ' package id. If that attribute is absent, Attributes returns Nothing,
                            ' and .Value throws into the Catch.
                            tranNode.Attributes("_Value").Value = e.PackageID
                        End If
                    End If
                    ' The edited XML is written back to e and to the database, so the stored
                    ' package matches what is sent.
                    e.PackageSubmitted = xDoc.OuterXml
                    dalPackages.UpdateSubmittedPackageXml(e.eRecordID, e.PackageSubmitted)
                    transport.RecordingPackage.Submit(xDoc, e.PackageID)
                Else
                    ' Systems with no branch of their own get only the parsed document.
                    transport.RecordingPackage.Submit(xDoc)
                End If
                ' The recorder's transaction number is what UpdateStatusAfterSubmission stores and Retrieve asks for.
                Dim transactionNumber As Integer
                ' A reference that does not parse as an integer leaves e.TransactionID as it was.
                If Int32.TryParse(transport.RecordingPackage.Reference, transactionNumber) Then e.TransactionID = transactionNumber
                WriteToServiceLog("Package submitted", "Packages.SubmitRecording()", String.Format("eRecordID: {0}, Transaction # {1}, PackageId: {2}", e.eRecordID, transport.RecordingPackage.Reference, e.PackageID), String.Empty, String.Empty)
                blnResult = True
            Catch ex As Exception
                WriteToServiceLog(String.Empty, "Packages.SubmitRecording()", "eRecordID: " & e.eRecordID, "ERROR", ex.ToString)
                blnResult = False
            End Try
            Return blnResult
        End Function
        ''' <summary>
        ''' The AndAlso chain short-circuits. A held package is not sent, a failed send skips the
        ''' status update, and an endorsement is processed only after the status has been stored.
        ''' The transport is disposed when the block ends.
        ''' </summary>
        Private Shared Sub ProcessSubmit(ByRef e As Common.eRecord, dalPackages As Data.Packages)
            WriteToServiceLog("Processing package submission", "Packages.ProcessSubmit()", "eRecordID: " & e.eRecordID.ToString, String.Empty, String.Empty)

            Dim url As String = GetServiceRequestUrl()

            ' The system is parsed from eRecordSystem without regard to case. The sent time is the
            ' local DateTime.Now.
            Using transport As New eRecord.Business.Recording(System.Enum.Parse(GetType(eSystem), My.Settings.eRecordSystem, True), e.UserName, e.Password, url, DateTime.Now, False)
                'See if file requires redaction
                If CheckRedact(e) AndAlso _
                    SubmitRecording(e, transport, url, dalPackages) AndAlso _
                    UpdateStatusAfterSubmission(transport, e, dalPackages) Then
                    ' An endorsement already returned by the submission is processed now instead
                    ' of on a later retrieval pass.
                    If transport.RecordingPackage.Transaction.Endorsement IsNot Nothing Then
                        ProcessEndorsement(transport, e, dalPackages)
                    End If
                End If
            End Using
        End Sub
        ''' <summary>
        ''' Stores the errors and status from the transport, together with TransactionID and
        ''' PackageID, after a submission. A result of 0 is read as "no row updated": it is logged
        ''' and turned into False.
        ''' </summary>
        Private Shared Function UpdateStatusAfterSubmission(transport As eRecord.Business.Recording, e As Common.eRecord, dalPackages As Data.Packages) As Boolean
            Try
                'Update status and errors
                Dim iResult As Integer = dalPackages.UpdateSubmittedPackage(e.eRecordID, DateTime.Now, transport.RecordingPackage.Errors, transport.RecordingPackage.Status, e.TransactionID, e.PackageID)

                If iResult = 0 Then
                    ' Failures are logged under the SubmitRecording action name.
                    WriteToServiceLog(String.Empty, "Packages.SubmitRecording()", "eRecordID: " & e.eRecordID.ToString, "ERROR", String.Format("Update failed for eRecordId: {0}", e.eRecordID.ToString))
                End If

                Return iResult <> 0
            Catch ex As Exception
                WriteToServiceLog(String.Empty, "Packages.SubmitRecording()", "eRecordID: " & e.eRecordID.ToString, "ERROR", ex.ToString)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns True when eRecord.CompareRecordedImage is on and the transport finds the
        ''' endorsed files match the submitted package. With the setting off, it always returns
        ''' False.
        ''' </summary>
        Private Shared Function SuppressRetrievalDueToMatchingImage(transport As eRecord.Business.Recording, eRecord As Common.eRecord) As Boolean
            Dim suppress As Boolean = False

            If ApplicationSettings.AsBoolean("eRecord.CompareRecordedImage") Then
                'IF a recorded charge PDF is returned, look to see if the saved Aero charge PDF exists in the DB.
                'If it does, compare the two to see if  the same (using this app.para: eRecord.CompareRecordedImage), 
                'if same PDFs  don't import the recorded PDF or update docket. 
                'If different – then import the recorded PDF and update the docket.
                If String.IsNullOrEmpty(eRecord.PackageSubmitted) Then
                    Dim dalPackages As New Data.Packages(My.Settings.DBConnection, My.Settings.SettingGroup)
                    eRecord.PackageSubmitted = dalPackages.GetPackageXML(eRecord.eRecordID, True)
                End If
                suppress = transport.RecordingPackage.CheckForImageMatch(eRecord.PackageSubmitted, transport.RecordingPackage.Transaction.Endorsement.EndorsedFiles)
            End If

            Return suppress
        End Function
        ''' <summary>
        ''' Copies the endorsement's recording details, status, errors and raw package XML onto e,
        ''' which SaveEndorsement then writes out.
        ''' </summary>
        Private Shared Sub UpdateErecordObjectFieldsFromEndorsement(ByRef e As Common.eRecord, p As eRecord.Main.eRecordPackage)
            e.NumberOfPages = p.Transaction.Endorsement.NumberOfPages
            e.RecordDate = p.Transaction.Endorsement.RecordedDate
            e.ClerkNumber = p.Transaction.Endorsement.ClerkNumber
            e.BookType = p.Transaction.Endorsement.BookType
            e.BookNumber = p.Transaction.Endorsement.BookNumber
            e.PageNumber = p.Transaction.Endorsement.PageNumber
            e.ReceiptNumber = p.Transaction.Endorsement.ReceiptNumber
            ' TryParse writes 0 on failure, and VB copies that back into the property. So a
            ' non-numeric id sets TransactionID to 0, unlike the If-guarded parse in
            ' SubmitRecording.
            Int32.TryParse(p.Transaction.Endorsement.TransactionId, e.TransactionID)

            e.RecordingFees = p.Transaction.Endorsement.Fees

            'Update records with info from endorsement 
            e.Status = p.Status
            e.Errors = p.Errors
            e.PackageRecorded = p.PackageNode.OuterXml
        End Sub
        ''' <summary>
        ''' Writes the endorsement fields from e onto the eRecord row through the court business
        ''' objects, under the logged-in service user.
        ''' </summary>
        Private Shared Sub SaveEndorsement(transport As eRecord.Business.Recording, e As Common.eRecord)
            Using g As New FENRIZA.Court.Business.cGlobal()
                g.DataLayer = New FENRIZA.Court.Business.CourtDataLayer(True, My.Settings.DBConnection, False, 0)
                g.Load(My.Settings.SettingGroup, False)
                g.Settings.Load(My.Settings.SettingGroup)

                'Login user
                Call LoginERecordUser(g)

                Using er As New FENRIZA.Court.Business.ceRecord(g.Database, g)
                    er.Load(e.eRecordID)

                    'Save info
                    With er
                        .BookNumber = e.BookNumber
                        .BookType = e.BookType
                        .ClerkNumber = e.ClerkNumber
                        .Errors = e.Errors

                        Dim sys As String = g.Settings.RecordingSystem.ToLower
                        ' For "acclaim" only the exact declaration text shown is removed. Any
                        ' other spelling of the declaration stays in PackageRecorded.
                        If sys = "acclaim" Then
                            .PackageRecorded = e.PackageRecorded.ToString().Replace("<?xml version=""1.0"" encoding=""utf-8""?>", "")
                        Else
                            .PackageRecorded = e.PackageRecorded
                        End If

                        .PageNumber = e.PageNumber
                        .NumberOfPages = e.NumberOfPages
                        .ReceiptNumber = e.ReceiptNumber
                        .RecordDate = e.RecordDate
                        .RecordingFees = e.RecordingFees
                        .Status = e.Status
                    End With
                    ' TransactionID is saved here only for Landmark. Other systems keep the value
                    ' stored at submission.
                    If My.Settings.eRecordSystem = "Landmark" Then
                        er.TransactionID = e.TransactionID
                    End If
                    er.Save()
                End Using
            End Using
        End Sub
        ''' <summary>
        ''' Order matters: the image comparison runs first, and may load PackageSubmitted, before e
        ''' is overwritten from the endorsement. The endorsement is saved before documents or
        ''' dockets change. Returns False, after logging, if any step throws.
        ''' </summary>
        Private Shared Function ProcessEndorsement(transport As eRecord.Business.Recording, e As Common.eRecord, dalPackages As Data.Packages) As Boolean
            Dim success As Boolean = False
            Try
                Dim suppress As Boolean = SuppressRetrievalDueToMatchingImage(transport, e)
                UpdateErecordObjectFieldsFromEndorsement(e, transport.RecordingPackage)
                SaveEndorsement(transport, e)

                If suppress Then
                    ' The recorded image matches the saved one, so documents and docket are left as they are.
                ElseIf Not ApplicationSettings.AsBoolean("eRecord.CreateNewDocketEntry") Then
                    UpdateDocumentsAndDocket_DL(e, transport)
                Else
                    CreateDocket_DL(e, transport)
                End If

                success = True
            Catch ex As Exception
                WriteToServiceLog(String.Empty, "Packages.ProcessEndorsement()", "eRecordID: " & e.eRecordID.ToString, "ERROR", ex.ToString)
                success = False
            End Try
            Return success
        End Function
        ''' <summary>
        ''' Stores status and errors only when either differs from the values on e, compared without
        ''' case. It returns True only when such a change was saved. Or evaluates both comparisons;
        ''' a change in just one is enough.
        ''' </summary>
        Private Shared Function CheckForUpdatedStatusOrErrors(transport As eRecord.Business.Recording, e As Common.eRecord, dalPackages As Data.Packages) As Boolean
            'Check if the status has changed
            If String.Compare(transport.RecordingPackage.Status, e.Status, True) <> 0 Or _
                String.Compare(transport.RecordingPackage.Errors, e.Errors, True) <> 0 Then
                Try
                    'Status changed, save update and keep looping
                    If Not dalPackages.UpdateSubmittedPackage(e.eRecordID, DateTime.Now, transport.RecordingPackage.Errors, _
                                                              transport.RecordingPackage.Status, e.TransactionID, e.PackageID) Then
                        WriteToServiceLog(String.Empty, "Packages.CheckForUpdatedStatusOrErrors()", "eRecordID: " & e.eRecordID.ToString, "ERROR", String.Format("Update failed for eRecordId: {0}", e.eRecordID.ToString))
                        Return False
                    End If
                    Return True
                Catch ex As Exception
                    WriteToServiceLog(String.Empty, "Packages.CheckForUpdatedStatusOrErrors()", "eRecordID: " & e.eRecordID.ToString, "ERROR", ex.ToString)
                    Return False
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Sends every not-yet-submitted package in one pass with one shared data-access object,
        ''' unlike ProcessERecordSend, which takes one per call. An exception from ProcessSubmit is
        ''' not caught here and ends the loop.
        ''' </summary>
        Public Shared Sub ProcessPackagesNotSubmitted()
            Dim url As String = GetServiceRequestUrl()
            Dim dalPackages As Data.Packages = GetPackagesDAL()
            Dim e As Common.Packages = dalPackages.GetPackages(Data.Packages.ePackageType.NotSubmitted)
            If e.Count > 0 Then
                For Each eRecord As Common.eRecord In e
                    ProcessSubmit(eRecord, dalPackages)
                Next
                e.Clear()
                e = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Called by ProcessERecordSend. Exceptions from ProcessSubmit propagate to that method's
        ''' Catch.
        ''' </summary>
        Private Sub ProcessNotSubmittedPackage(e As Common.eRecord)
            WriteToServiceLog("Preparing to submit package", "Packages.ProcessNotSubmittedPackage()", "eRecordID: " & e.eRecordID.ToString, String.Empty, String.Empty)

            Dim retrieveurl As String = GetServiceRequestUrl()
            Dim dal As Data.Packages = GetPackagesDAL()
            ProcessSubmit(e, dal)
        End Sub
        ''' <summary>
        ''' Polls the recording system for one submitted package. It then either processes an
        ''' endorsement or records changed status or errors.
        ''' </summary>
        Private Sub ProcessSubmittedPackage(e As Common.eRecord)
            WriteToServiceLog("Checking on submitted package", "Packages.ProcessSubmittedPackage()", "eRecordID: " & e.eRecordID.ToString, String.Empty, String.Empty)
            Dim retrieveurl As String = GetServiceResponseUrl()
            Using transport As New eRecord.Business.Recording(System.Enum.Parse(GetType(eSystem), My.Settings.eRecordSystem, True), e.UserName, e.Password, retrieveurl, DateTime.Now, False)
                Dim packageDal As Data.Packages = GetPackagesDAL()
                Try
                    ' For PropertyInfo the county and state FIPS codes from the court settings are
                    ' set on the package before Retrieve is called.
                    If My.Settings.eRecordSystem = "PropertyInfo" Then
                        Using g As New cGlobal() With {.DataLayer = New CourtDataLayer(True, My.Settings.DBConnection, False, 0)}
                            g.Load(My.Settings.SettingGroup, False)
                            g.Settings.Load(My.Settings.SettingGroup)
                            transport.RecordingPackage.CountyFIPSCode = g.Settings.ERecordCountyFIPSCode
                            transport.RecordingPackage.StateFIPSCode = g.Settings.ERecordStateFIPSCode
                        End Using
                    End If
                    ' The retrieval key depends on the system: PackageID for NewVision and
                    ' PropertyInfo, eRecordID for Landmark, and the stored TransactionID
                    ' otherwise. These are the values each system received at submission.
                    If My.Settings.eRecordSystem = "NewVision" OrElse My.Settings.eRecordSystem = "PropertyInfo" Then
                        transport.RecordingPackage.Retrieve(e.PackageID)
                    ElseIf My.Settings.eRecordSystem = "Landmark" Then
                        transport.RecordingPackage.Retrieve(e.eRecordID)
                    Else
                        transport.RecordingPackage.Retrieve(e.TransactionID)
                    End If
                    WriteToServiceLog(String.Format("Status: {0}", transport.RecordingPackage.Status), "Packages.ProcessSubmittedPackage()", "eRecordID: " & e.eRecordID.ToString, String.Empty, transport.RecordingPackage.Errors)
                Catch ex As Exception
                    ' A failed retrieval is logged, and the stored status is left untouched for
                    ' the next pass.
                    WriteToServiceLog(String.Empty, "Packages.ProcessSubmittedPackage()", "eRecordID: " & e.eRecordID.ToString, "ERROR", ex.ToString)
                    Return
                End Try

                'See if file is endorsed and record it has been
                If transport.RecordingPackage.Transaction.Endorsement IsNot Nothing Then
                    'Continue to process
                    If Not ProcessEndorsement(transport, e, packageDal) Then
                        Return
                    End If
                Else
                    'Check if status or errors has changed and record it
                    CheckForUpdatedStatusOrErrors(transport, e, packageDal)
                End If
            End Using
        End Sub
        ''' <summary>
        ''' Logs the step, then hands the endorsed files to Documents so the existing docket entry
        ''' and its images are updated.
        ''' </summary>
        Private Shared Sub UpdateDocumentsAndDocket_DL(e As Common.eRecord, transport As eRecord.Business.Recording)
            WriteToServiceLog("Updating current docket entry", "Packages.UpdateDocumentsAndDocket_DL()", "eRecordID: " & e.eRecordID.ToString, String.Empty, String.Empty)
            Documents.UpdateImagesAndDocket(e, transport.RecordingPackage.Transaction.Endorsement.EndorsedFiles)
        End Sub
        ''' <summary>
        ''' Logs the step, then has Documents create a new case docket entry from the endorsed
        ''' files.
        ''' </summary>
        Private Shared Sub CreateDocket_DL(e As Common.eRecord, transport As eRecord.Business.Recording)
            WriteToServiceLog("Creating new docket entry", "Packages.CreateDocket_DL()", "eRecordID: " & e.eRecordID.ToString, String.Empty, String.Empty)
            Documents.CreateCaseDocket(e, transport.RecordingPackage.Transaction.Endorsement.EndorsedFiles)
        End Sub


#End Region

    End Class

End Namespace
