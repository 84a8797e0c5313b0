' Handles the end of a case's life cycle and several checks on it: deleting a case, accepting a
' pending case, checking judge recusals and required parties, weapons-license rules, and recording
' which users have the case open. DeleteCase refuses while any fee is assessed or a
' first-defendant case still has co-defendants. Otherwise it detaches posted bonds, deletes child
' items, and then either removes the case or keeps it marked DELETED with most columns blanked.
' AcceptPendingCase opens a pending case and may re-date and imprint docket documents. It fills
' the shared ImprintDocuments queue before calling FinishAsyncImprint, which drains that queue and
' clears it when done, and then calls ResaveDocketImagesIfNecessary.
#Region " Imports "

Option Explicit On
Option Strict On
Option Infer On

Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization

Imports FENRIZA.Business
Imports FENRIZA.DataAccess
Imports FENRIZA.XmlUtility
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Utility

Imports BMDLInterface.DataAccessInterface
Imports BMDLInterface.ImageInterface
Imports CourtFunctions.StringFunctions
Imports FENRIZA.eRecord

#End Region

Partial Public Class cCase
    Inherits cBaseCase

#Region " Fields "

#End Region

#Region " Methods "

    ''' <summary> Gets all the initialized documents classes </summary>
    Private Function GetInitializedDocumentsClasses() As List(Of cDocuments)
        Try

            ' Dockets whose documents are not initialized are skipped, and only the first
            ' documents collection of each docket is taken, so the result can be empty.
            Dim documentsClasses As New List(Of cDocuments)
            For Each docket As cCaseDocket In CaseDockets
                If docket.DocumentsInitialized Then
                    documentsClasses.Add(docket.Documents(0))
                End If
            Next

            Return documentsClasses

        Catch ex As Exception
            ' Any failure is rethrown as an ApplicationException that keeps the original message
            ' and the original exception as its inner exception.
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the reasons the delete was refused, one per line; an empty builder means the case
    ''' was deleted or marked DELETED and saved.
    ''' </summary>
    Public Function DeleteCase() As StringBuilder

        Dim errorMessage As New StringBuilder
        Try

            ' Each assessed fee appends its own line, so two assessed fees give the message twice;
            ' nothing is changed while any fee is still assessed.
            For Each casefee As cCaseFee In CaseFees
                If casefee.Assessed Then
                    errorMessage.AppendLine(String.Format("Please unassess all fees."))
                End If
            Next
            If errorMessage.Length > 0 Then Return errorMessage

            ' Auto-docketing stays off while bonds, children and the case itself are changed; the
            ' Finally turns it back on even if an exception escapes.
            GlobalClass.EnableAutoDocketing = False

            Dim deleteAllCodefendants As Boolean = False
            If (CourtType.AllowCodefendants) Then
                ' Both compares ignore case. For the numbered first-defendant case, the next free
                ' letter must be the one right after the first identifier: with a blank identifier
                ' it must be "a", otherwise "b". If it is later, a co-defendant exists and the
                ' delete is refused. Any case that is not the first defendant, or that has
                ' sequence number 0, takes the Else branch, which sets the flag that later selects
                ' a full Delete.
                If (String.Compare(DefendantIdentifier, CourtType.FirstDefendantIdentifier.ToLower, True) = 0 AndAlso CaseSequenceNumber > 0) Then
                    If (String.Compare(GetNextAvailableCaseNumberLetter(CourtType.FirstDefendantIdentifier), If(CourtType.FirstDefendantIdentifier.Trim = "", "a", "b"), True) <> 0) Then
                        errorMessage.AppendLine("This case has a co-defendant case and cannot be deleted until the associated co-defendant cases are deleted.")
                        Return errorMessage
                    End If
                Else
                    deleteAllCodefendants = True
                End If
            End If
            ' A case type with manually assigned numbers also selects the full Delete below
            ' instead of keeping a DELETED record.
            Dim allowReuseOfCaseNumbers As Boolean = False
            If CaseType IsNot Nothing AndAlso CaseType.ManualAssignCaseNumber Then
                allowReuseOfCaseNumbers = True
            End If

            For Each cb As cCaseBond In CaseBonds
                ' A bond at POSTED or a later status in the enum order is detached instead of
                ' deleted. Its charge and case IDs are zeroed, and its posting docket is dropped
                ' from this case's dockets and given CaseID 0. The bond and that docket therefore
                ' outlive the case, while bonds below POSTED are deleted.
                If cb.CurrentBondStatus.EnumBondStatus >= enumBondStatus.POSTED Then
                    cb.CaseChargeID = 0
                    cb.CaseID = 0

                    If CaseDockets.Contains(cb.PostCaseDocketID) Then
                        CaseDockets.Remove(cb.PostCaseDocketID)
                    End If

                    cb.PostCaseDocket.CaseID = 0
                    cb.PostCaseDocket.Save()
                Else
                    cb.Delete(False)
                End If

            Next
            ' The first Save persists the detach and delete work. The in-memory list is then
            ' emptied from the end, so RemoveAt never shifts an index still to be visited, and
            ' saved again.
            CaseBonds.Save()
            If CaseBonds.Count > 0 Then
                For i As Integer = CaseBonds.Count - 1 To 0 Step -1
                    CaseBonds.RemoveAt(i)
                Next
                CaseBonds.Save()
            End If

            ' Walking backwards keeps the remaining indexes valid as RemoveAt shifts items. A
            ' citation whose ReferenceCount is above 1 is only taken out of this case's list here.
            For index As Integer = Citations.Count - 1 To 0 Step -1
                Dim citation As cCitation = Citations.Items(index)
                If cCitation.ReferenceCount(citation.CitationID) > 1 Then
                    Citations.RemoveAt(index)
                End If
            Next

            ' Every child collection supplied by the base class is emptied by calling Delete(True)
            ' on each item from last to first. Entries that are not FENRIZABaseClassItem are left
            ' alone.
            For Each childcollection As IPTGBaseClassCollection In MyBase.ChildCollections()
                Dim itm As FENRIZABaseClassItem = Nothing
                If childcollection.Count > 0 Then
                    For i As Integer = childcollection.Count - 1 To 0 Step -1
                        itm = TryCast(CType(childcollection.InnerList(), List(Of Object))(i), FENRIZABaseClassItem)
                        If itm IsNot Nothing Then
                            itm.Delete(True)
                        End If
                    Next
                End If
            Next

            ' The full Delete runs for a case flagged above, for a manually numbered case type, or
            ' for sequence number 0. Any other case keeps its row: it is marked DELETED, the
            ' columns listed below keep their values and the rest are blanked. A first-defendant
            ' case with sequence 57 and automatic numbering therefore keeps sequence 57 and its
            ' case numbers.
            If deleteAllCodefendants OrElse allowReuseOfCaseNumbers OrElse Me.CaseSequenceNumber = 0 Then
                Delete(False)
            Else
                Try
                    Me.CaseStatus = "DELETED"
                Catch ex As Exception

                End Try

                For Each pd As PropertyDescriptor In Me.DBColumnProperties
                    Select Case pd.Name
                        ' Identity, numbering and audit columns are kept, so the retained record
                        ' still shows which case number it held and who created it.
                        Case "CaseID",
                                "CaseNumber",
                                "CreateDate",
                                "CreateByUserID",
                                "ModifyDate",
                                "ModifyByUserID",
                                "CourtTypeID",
                                "UniformCaseNumber",
                                "CaseOpenYear",
                                "CaseSequenceNumber"
                            Continue For
                        Case "CaseStatus"
                            Me.CaseStatus = "DELETED"
                            Continue For
                    End Select
                    Dim newValue As Object = Nothing
                    ' The blank value is chosen from the lower-cased CLR type name: "" for
                    ' strings, 0 for the numeric types, False and Date.MinValue. Any other type
                    ' name, for example "nullable`1" for a nullable property, leaves newValue as
                    ' Nothing.
                    Select Case pd.PropertyType.Name.ToLower
                        Case "string"
                            newValue = ""
                        Case "int16", "int32", "int64", "single", "double", "decimal"
                            newValue = 0
                        Case "boolean"
                            newValue = False
                        Case "datetime"
                            newValue = Date.MinValue
                    End Select
                    ' A column that rejects its blank value is logged and skipped, so one failure
                    ' does not stop the rest from being cleared.
                    Try
                        FieldByName(pd.Name) = newValue
                    Catch ex As Exception
                        GlobalClass.LogMessage("Error setting " & pd.Name & " to a value of " & If(newValue Is Nothing, "nothing", newValue.ToString), ex, TraceEventType.Error, False)
                    End Try
                Next

            End If
            ' This single Save persists either the full Delete or the blanked record marked
            ' DELETED.
            Save()
            GlobalClass.EnableAutoDocketing = True

        Finally
            GlobalClass.EnableAutoDocketing = True
        End Try

        Return errorMessage

    End Function

    ''' <summary>
    ''' Case numbers are rebuilt from the sequence number and open year date, except on DELETED
    ''' cases, whose retained numbers are left as they were.
    ''' </summary>
    Public Sub UpdateCaseNumbers()
        If CaseStatus <> "DELETED" Then
            Me.CaseNumber = GenerateCaseNumberString(Me.CaseSequenceNumber, Me.CaseOpenYearDate)
            Me.UniformCaseNumber = GenerateUCNCaseNumberString(Me.CaseSequenceNumber)
        End If
    End Sub

    ''' <summary>
    ''' A judge ID not found in PartyJudges returns True. Otherwise the judge's recusals are checked
    ''' in order, and the first conflict is recorded through AddRecusal and returns False, so only
    ''' one conflict is ever reported.
    ''' </summary>
    Public Function CanAssignJudge(ByVal judgeID As Integer) As Boolean

        Dim assignedJudge As cParty = GlobalClass.PartyJudges(judgeID)

        If assignedJudge IsNot Nothing Then
            For Each par As cPartyRecusal In assignedJudge.PartyRecusals
                Dim partyToCheck As cCaseParty = CaseParties.GetByPartyID(par.RecusalPartyID)
                If partyToCheck IsNot Nothing Then
                    AddRecusal("Judge " & assignedJudge.DisplayName & " cannot be selected because the judge is recused from being on a case with " & partyToCheck.CasePartyTypeDescription & " " & partyToCheck.DisplayName)
                    Return False
                End If

                ' The name test runs only after the party-ID test found nothing for this recusal.
                ' A blank recusal name is excluded, so it cannot match every party.
                If par.RecuseIfNameMatch AndAlso par.DisplayName.Trim.Length > 0 AndAlso CaseParties.CasePartyByDisplayNameExists(par.DisplayName, par.NameMatchType) Then
                    AddRecusal("Judge " & assignedJudge.DisplayName & " cannot be selected because the judge is recused from being on a case with " & par.DisplayName)
                    Return False
                End If
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' The required types come from the case type when it lists any; the court type's list is used
    ''' only when the case type is missing or lists none. With neither, the result is True. A type
    ''' counts as missing when no case party has it or that party's PartyID is 0. If the case type
    ''' requires PLAINTIFF and the court type requires DEFENDANT, a case holding only a plaintiff
    ''' passes.
    ''' </summary>
    Public Function RequiredPartiesPresent() As Boolean
        Dim cp As cCaseParty = Nothing
        If CaseType IsNot Nothing AndAlso CaseType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CaseType.CasePartyTypes
                If caseCasePartyType.Required Then
                    cp = CaseParties.GetByCasePartyType(caseCasePartyType.CasePartyType)
                    If cp Is Nothing OrElse cp.PartyID = 0 Then
                        Return False
                    End If
                End If
            Next
        ElseIf CourtType IsNot Nothing AndAlso CourtType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CourtType.CasePartyTypes
                If caseCasePartyType.Required Then
                    cp = CaseParties.GetByCasePartyType(caseCasePartyType.CasePartyType)
                    If cp Is Nothing OrElse cp.PartyID = 0 Then
                        Return False
                    End If
                End If
            Next
        End If

        Return True

    End Function

    ''' <summary> Returns a comma separated string of the missing required party types </summary>
    Public Function MissingRequiredPartyTypes() As String
        ' Each missing type after the first is preceded by ", ", for example "PLAINTIFF,
        ' DEFENDANT". The result is an empty string when nothing is missing.
        Dim sb As New StringBuilder
        Dim cp As cCaseParty = Nothing
        If CaseType IsNot Nothing AndAlso CaseType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CaseType.CasePartyTypes
                If caseCasePartyType.Required Then
                    cp = CaseParties.GetByCasePartyType(caseCasePartyType.CasePartyType)
                    If cp Is Nothing OrElse cp.PartyID = 0 Then
                        If sb.Length <> 0 Then
                            sb.Append(", ")
                        End If
                        sb.Append(caseCasePartyType.CasePartyType)
                    End If
                End If
            Next
        End If
        ' As in RequiredPartiesPresent, the court type's list is checked only when there is no
        ' case type or it lists no party types.
        If Not (CaseType IsNot Nothing AndAlso CaseType.CasePartyTypes.Count > 0) AndAlso CourtType IsNot Nothing AndAlso CourtType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CourtType.CasePartyTypes
                If caseCasePartyType.Required Then
                    cp = CaseParties.GetByCasePartyType(caseCasePartyType.CasePartyType)
                    If cp Is Nothing OrElse cp.PartyID = 0 Then
                        If sb.Length <> 0 Then
                            sb.Append(", ")
                        End If
                        sb.Append(caseCasePartyType.CasePartyType)
                    End If
                End If
            Next

        End If

        Return sb.ToString

    End Function

    ''' <summary> Returns a comma separated string of the required party types </summary>
    Public Function RequiredPartyTypes() As String
        ' Uses the same choice of source list as RequiredPartiesPresent but lists every required
        ' type, present or not.
        Dim sb As New StringBuilder

        If CaseType IsNot Nothing AndAlso CaseType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CaseType.CasePartyTypes
                If caseCasePartyType.Required Then
                    If sb.Length <> 0 Then
                        sb.Append(", ")
                    End If
                    sb.Append(caseCasePartyType.CasePartyType)
                End If
            Next
        ElseIf CourtType IsNot Nothing AndAlso CourtType.CasePartyTypes.Count > 0 Then
            For Each caseCasePartyType As cCasePartyType In CourtType.CasePartyTypes
                If caseCasePartyType.Required Then
                    If sb.Length <> 0 Then
                        sb.Append(", ")
                    End If
                    sb.Append(caseCasePartyType.CasePartyType)
                End If
            Next
        End If

        Return sb.ToString

    End Function

    ''' <summary> Determines if a pending case requires a future court event </summary>
    ''' <returns> True if a pending case requires a court event, otherwise False </returns>
    Public Function PendingCaseRequireFutureCourtEvent() As Boolean

        ' Any existing case event counts, whatever its date, so True needs both a statute that
        ' requires an event and no events at all.
        If CaseCharges.StatuteCaseEventRequired AndAlso CaseEvents.Count = 0 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary> Accepts a pending case so it is ready to docket against </summary>
    Public Sub AcceptPendingCase()
        ' Only the four pending statuses are acted on; any other status falls into the empty Case
        ' Else and nothing changes.
        Select Case CaseStatus
            Case "PEND", "EFILEP", "BOOKINGP", "WARRANTP"
                ' The open date becomes the database server's current date when it is unset or the
                ' setting asks for it. Otherwise the existing day is kept with its time of day
                ' removed. CaseOpenYear is then taken from whichever date results.
                If CaseOpenDate = Date.MinValue OrElse GlobalClass.Settings.UpdateCaseOpenDateOnNewCaseAcceptance Then
                    CaseOpenDate = _DB.GetCurrentDateTime.Date
                Else
                    CaseOpenDate = CaseOpenDate.Date
                End If
                CaseOpenYear = CaseOpenDate.Year

                ' The status becomes OPEN before the custody-location update and CreateNewCase
                ' run.
                Try
                    CaseStatus = "OPEN"
                Catch ex As Exception
                End Try
                UpdateCustodyLocationOnOtherCases()
                CreateNewCase()
                Dim createcaseadc As Boolean = False
                ' Decides whether the case was created by the party configured as the Citation
                ' Service's PartyID setting by comparing trimmed text, with a null setting value
                ' treated as "". A missing service or setting, or any error during the lookup,
                ' leaves the flag False.
                Try
                    Dim svc As New cService(GlobalClass.Database, Me.GlobalClass)
                    svc.Load("select * from tblService where ServiceName='Citation Service'")
                    If svc IsNot Nothing AndAlso svc.ServiceID > 0 Then
                        Dim svcSetting As New cServiceSetting(GlobalClass.Database, Me.GlobalClass)
                        svcSetting.Load("select * from tblServiceSetting where serviceid=" & svc.ServiceID & " and SettingName='PartyID'")
                        If svcSetting IsNot Nothing AndAlso svcSetting.ServiceSettingID > 0 Then
                            If CreateByUserID.ToString.Trim = If(svcSetting.SettingValue, "").Trim Then
                                createcaseadc = True
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' For such cases CreateDate is reset to now. Each citation docket's documents that
                ' have no FileDate get that time in the invariant "yyyyMMdd HH:mm:ss.fff" form, so
                ' the SQL text does not depend on the current culture.
                If createcaseadc Then
                    CreateDate = _DB.GetCurrentDateTime()
                    For Each citation As cCitation In Citations
                        If citation.CaseDocketID > 0 Then
                            GlobalClass.Database.ExecuteNonQuery("UPDATE tblDocument SET FileDate='" & CreateDate.ToString("yyyyMMdd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture) & "' WHERE SourceTableName='tblCaseDocket' AND SourceTableID=" & citation.CaseDocketID.ToString & " AND FileDate IS NULL")
                        End If
                    Next
                End If
                ' Either setting walks the dockets from last to first. CreateDate here is the
                ' value just reset above, or the case's existing creation date.
                If GlobalClass.Settings.CentralScanImprint OrElse GlobalClass.Settings.UpdateDocketDateOnNewCaseAcceptance Then
                    Dim docket As cCaseDocket = Nothing
                    Dim coaDoc As cDocument = Nothing
                    For index As Integer = CaseDockets.Count - 1 To 0 Step -1
                        docket = CaseDockets.Items(index)
                        ' With central scan imprint on, each unstamped document in the docket's
                        ' second documents collection is given CreateDate as its file date and
                        ' saved. Its image is kept in ImageToImprint and it is queued before
                        ' stamping starts. FinishAsyncImprint then waits on this docket's queue
                        ' before the next docket is handled.
                        If GlobalClass.Settings.CentralScanImprint AndAlso docket.DocumentCount > 0 Then
                            For indexDoc As Integer = docket.Documents(1).Count - 1 To 0 Step -1
                                coaDoc = docket.Documents(1).Items(indexDoc)
                                If Not coaDoc.ImageStamped Then
                                    coaDoc.FileDate = CreateDate
                                    coaDoc.Save()
                                    coaDoc.ImageToImprint = coaDoc.ImageStream
                                    ' FinishAsyncImprint only polls ImprintDocuments, so a
                                    ' document must be queued here or its asynchronous stamp would
                                    ' never be saved or rolled back.
                                    ImprintDocuments.Enqueue(coaDoc)
                                    coaDoc.StampImageAsync(docket.Documents(0).Count(1).ToString, False, "")
                                End If
                            Next
                            FinishAsyncImprint()
                        End If
                        ' Moves the docket date to CreateDate's day only when the days differ,
                        ' saving just the dockets that change.
                        If GlobalClass.Settings.UpdateDocketDateOnNewCaseAcceptance AndAlso docket.DocketDate.Date <> CreateDate.Date Then
                            docket.DocketDate = CreateDate.Date
                            docket.Save()
                        End If
                    Next
                End If
                ' Passing 0 considers every docket of the case.
                ResaveDocketImagesIfNecessary(0)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing unless DefaultImageDirectoryStructure is 2. A positive ID resaves only the
    ''' matching docket's first documents collection, while 0 or a negative ID resaves every
    ''' docket's.
    ''' </summary>
    Public Sub ResaveDocketImagesIfNecessary(Optional ByVal particularCasedocketID As Integer = 0)
        If GlobalClass.Settings.DefaultImageDirectoryStructure = 2 Then
            Dim Casedocket As cCaseDocket = Nothing
            Dim Document As cDocument = Nothing
            Dim NewFilename As String = String.Empty

            For index As Integer = CaseDockets.Count - 1 To 0 Step -1
                Casedocket = CaseDockets.ElementAt(index)
                If particularCasedocketID > 0 Then                                  ' resave only a particular docketid
                    If Casedocket.CaseDocketID <> particularCasedocketID Then
                        Continue For
                    End If
                End If

                Casedocket.Documents(0).ResaveImagesIfNecessary()

            Next
            Casedocket = Nothing
            Document = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Polls the queue every 100 ms. The counter resets whenever a document is newly handled, so
    ''' the abort comes after 150 polls without progress, about 15 seconds, and not after 15 seconds
    ''' in total. On abort, whatever is left is dequeued and unsuccessful imprints are rolled back.
    ''' The Finally clears the queue so the next call starts empty.
    ''' </summary>
    Private Sub FinishAsyncImprint()
        If ImprintDocuments.Count = 0 Then
            Exit Sub
        End If
        Try
            Dim secondsCounter As Integer = 0
            Dim doneCounter As Integer = 0
            Dim j As Integer = 0
            Dim abort As Boolean = False
            Dim d As cDocument = Nothing
            While ImprintDocuments.Count > 0 AndAlso Not abort
                For i As Integer = 0 To ImprintDocuments.Count - 1
                    If ImprintDocuments.ElementAt(i).ImprintFinished Then
                        ' Finished documents stay in the queue while polling, so this flag stops a
                        ' document from being saved and disposed again on a later pass.
                        If Not ImprintDocuments.ElementAt(i).AsyncImprintProcessed Then
                            doneCounter += 1
                            secondsCounter = 0
                            d = ImprintDocuments.ElementAt(i)
                            If Not d.AsyncImprintSuccessful Then
                                d.RollBackImprint()
                            End If
                            d.Save()
                            d.DisposeOfImageStream()
                            d.AsyncImprintProcessed = True
                            d = Nothing
                        End If
                    End If
                Next

                ' The queue is not shrunk while polling, so doneCounter reaching its count means
                ' every queued document was handled in this call.
                If doneCounter = ImprintDocuments.Count Then
                    Exit While
                End If
                Threading.Thread.Sleep(100)
                secondsCounter += 1
                If secondsCounter >= 150 Then                           '15 seconds
                    abort = True
                End If
            End While
            If abort Then           'whatever hasn't been async processed
                Do Until ImprintDocuments.Count = 0
                    d = ImprintDocuments.Dequeue()
                    If d IsNot Nothing AndAlso Not d.AsyncImprintSuccessful Then
                        d.RollBackImprint()
                    End If
                Loop
                d = Nothing
            End If
        Finally
            ImprintDocuments.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Without update rights the case is read-only. With them, it is read-only only when it was
    ''' consolidated or transferred to another case, its court type disallows editing such cases,
    ''' and _TempReadOnlyNotOverrode is True.
    ''' </summary>
    Public Function IsReadOnly() As Boolean

        If CanUpdate() Then
            If ConsolidatedToCaseID > 0 AndAlso Not CourtType.AllowEditForConsolidatedCase AndAlso _TempReadOnlyNotOverrode Then
                Return True
            ElseIf TransferredToCaseID > 0 AndAlso Not CourtType.AllowEditForTransferredCase AndAlso _TempReadOnlyNotOverrode Then
                Return True
            Else
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary> Determines if a LicenseNumber string follows the predefined format for a WL license number </summary>
    Public Function IsLicenseNumberValidWeaponsLicenseNumber() As Boolean
        ' The license number must have exactly 11 characters: an upper-case F, three digits, two
        ' positions that are each a digit or Y, then five digits. "F1234Y67890" passes, while a
        ' lower-case f or a 10-character value fails.
        If LicenseNumber Is Nothing OrElse LicenseNumber.Length <> 11 Then
            Return False
        End If
        For characterIndex As Integer = 0 To LicenseNumber.Length - 1
            Select Case characterIndex
                Case 0
                    If LicenseNumber(characterIndex) <> "F"c Then
                        Return False
                    End If
                Case 1, 2, 3
                    If Not Char.IsDigit(LicenseNumber, characterIndex) Then
                        Return False
                    End If
                Case 4, 5
                    If Not (Char.IsDigit(LicenseNumber, characterIndex) OrElse LicenseNumber(characterIndex) = "Y"c) Then
                        Return False
                    End If
                Case 6, 7, 8, 9, 10
                    If Not Char.IsDigit(LicenseNumber, characterIndex) Then
                        Return False
                    End If
            End Select
        Next

        Return True
    End Function

    ''' <summary>
    ''' Retrieval is on only when the court type appears in the enable setting split on commas. The
    ''' match is exact and untrimmed, so a setting of "A, B" yields " B" and does not match court
    ''' type B. A case type found both under the court type and in the disable list turns retrieval
    ''' off again.
    ''' </summary>
    Public Function IsAutoRetrieveEnabledForWeaponsLicenseCase() As Boolean

        If CourtType IsNot Nothing Then
            Dim enableAutoLicRetCourtTypes As String = GlobalClass.Settings.WLEnableAutoLicenseNumberRetrievalForCourtTypes
            Dim disableAutoLicRetCaseTypes As String = GlobalClass.Settings.WLDisableAutoLicenseNumberRetrievalForCaseTypes
            If enableAutoLicRetCourtTypes IsNot Nothing Then
                Dim enableAutoLicRetCourtTypesList() As String = enableAutoLicRetCourtTypes.Split(","c)
                If enableAutoLicRetCourtTypesList.Contains(CourtType.CourtType) Then
                    'now check the case type
                    Dim courtTypeCaseTypes As List(Of cCaseType) = Me.CourtType.CaseTypes?.ToList
                    ' Only this case's own type, among those configured under the court type,
                    ' is checked. A listed match turns retrieval off.
                    If courtTypeCaseTypes IsNot Nothing AndAlso disableAutoLicRetCaseTypes IsNot Nothing Then
                        Dim disableAutoLicRetCaseTypesList() As String = disableAutoLicRetCaseTypes.Split(","c)
                        For Each courtTypeCaseType As cCaseType In courtTypeCaseTypes
                            If Me.CaseType IsNot Nothing AndAlso courtTypeCaseType.CaseType = Me.CaseType.CaseType AndAlso disableAutoLicRetCaseTypesList.Contains(courtTypeCaseType.CaseType) Then
                                Return False
                            End If
                        Next
                    End If

                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Matches the court type exactly, without trimming, against the comma-separated WLCourtTypes
    ''' setting.
    ''' </summary>
    Public Function IsCaseWeaponsLicenseCourtType() As Boolean
        If CourtType IsNot Nothing Then
            Dim weaponsLicenseCourtTypes As String = GlobalClass.Settings.WLCourtTypes
            If weaponsLicenseCourtTypes IsNot Nothing Then
                Dim weaponsLicenseCourtTypesList() As String = weaponsLicenseCourtTypes.Split(","c)
                If weaponsLicenseCourtTypesList.Contains(CourtType.CourtType) Then
                    Return True
                End If
            End If
        End If

        Return False
    End Function

#Region " ActiveUser Methods "

    ''' <summary>
    ''' A record is created only when none created by the current user's PartyID exists after the
    ''' reload, so repeated calls add at most one record.
    ''' </summary>
    Public Sub AddUserActiveCase()
        UserActiveCases.Refresh()              'This makes sure only one instance of this user happens

        Dim usrcase As cUserActiveCase = UserActiveCases.FirstOrDefault(Function(x) x.CreateByUserID = _DB.CurrentUser.PartyID)
        If usrcase Is Nothing Then
            usrcase = UserActiveCases.CreateNew
            usrcase.Save()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every record of the current user, duplicates included. ToList takes a snapshot so
    ''' the deletes do not alter the sequence being looped over.
    ''' </summary>
    Public Sub ClearUserActiveCase()
        UserActiveCases.Refresh()

        Dim usercases As List(Of cUserActiveCase) = UserActiveCases.Where(Function(x) x.CreateByUserID = _DB.CurrentUser.PartyID).ToList
        For Each usrcase As cUserActiveCase In usercases
            usrcase.Delete(True)
        Next
    End Sub

    ''' <summary>
    ''' Each call returns a new checker built from the full connection string, this case's ID and
    ''' the current user's PartyID.
    ''' </summary>
    Public Function GetOtherActiveUsersChecker() As CaseOtherActiveUsersChecker
        Return New CaseOtherActiveUsersChecker(GlobalClass.Database.GetConnectionStringFull,
                                             Me.CaseID,
                                             GlobalClass.Database.CurrentUser.PartyID)
    End Function

#End Region


#End Region

End Class
