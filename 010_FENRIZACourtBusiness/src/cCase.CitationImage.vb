' Keeps court outcomes flowing back to jail booking records, and renders and files a citation
' image PDF for the case. UpdateJailBookingTableToSendBackData finds a jail booking, its booking
' charge and two related case charges. It starts either from the case's latest booked charge or
' from a given charge. It then builds disposition and sentence text from both charges and saves
' the booking charge flagged for send-back. AddCitationImageToCase gets a PDF from
' GetCitationImage, which chooses a report by court type, loads it with retries, fills it from a
' query and exports it. It then reuses or creates the citation's docket, attaches the PDF and
' stamps the first citation as complete.
Imports System.IO
Imports System.Drawing
Imports PTGCSLib
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Aspose.Words
Imports ABCpdf

Imports BMCreditCardInterface

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

#Region "Properties - Externally Referenced"
#Region "JailServices"
    ''' <summary>
    ''' Matching trims both sides and compares lower-cased text, so " ab12 " matches "AB12". The
    ''' first match in CaseCharges order wins, and Nothing is returned when no charge matches.
    ''' </summary>
    Public Function GetChargeByJailsRefNumber(ByVal RefNumber As String) As cCaseCharge

        For Each cChrg As cCaseCharge In CaseCharges
            If cChrg.RefNumber.Trim.ToLower = RefNumber.Trim.ToLower Then Return cChrg
        Next

        Return Nothing

    End Function
#End Region

    Public _IsInGlobalCases As Boolean = False

    ''' <summary>
    ''' Does nothing when the code runs inside the jail service, or when a "Jail Service" entry
    ''' exists and is inactive. If no such entry is registered, processing continues.
    ''' </summary>
    Public Sub UpdateJailBookingTableToSendBackData(Optional ByVal chrg As cCaseCharge = Nothing)
        If GlobalClass.IsRunningFromJailSerivce Then Exit Sub
        If GlobalClass.Services.GetByServiceName("Jail Service") IsNot Nothing Then
            If GlobalClass.Services.GetByServiceName("Jail Service").Active = False Then Exit Sub
        End If
        Dim jBooking As New cJailBooking(GlobalClass.Database, GlobalClass)
        Dim jBookingCharge As New cJailBookingCharge(GlobalClass.Database, GlobalClass)
        Dim jBookingCase As New cCaseCharge(GlobalClass.Database, GlobalClass)
        Dim jBookingOriginalCase As New cCaseCharge(GlobalClass.Database, GlobalClass)
        ' Without a charge, the booking used is the highest JailBookingID among booking charges
        ' for this case. Its latest booking charge for this case supplies the original case
        ' charge. The linked charge is then read through the process-action join, which returns
        ' charges on the case that the action originated from.
        If chrg Is Nothing Then
            'Search for court date result
            jBooking.Load("SELECT * FROM tblJailBooking WITH(NOLOCK) WHERE JailBookingID=(SELECT MAX(JailBookingID) FROM tblJailBookingCharge WITH(NOLOCK) WHERE CaseID=" & CaseID.ToString & ")")
            Using cmd As Common.DbCommand = GlobalClass.Database.GetCommand("SELECT * FROM tblJailBookingCharge WITH(NOLOCK) WHERE JailBookingChargeID=(SELECT MAX(JailBookingChargeID) FROM tblJailBookingCharge WITH(NOLOCK) WHERE CaseID=@CaseID AND JailBookingID=@JailBookingID)")
                cmd.Parameters.Add(GlobalClass.Database.Param("@CaseID", CaseID))
                cmd.Parameters.Add(GlobalClass.Database.Param("@JailBookingID", jBooking.JailBookingID))
                jBookingCharge.Load(cmd)
            End Using
            jBookingOriginalCase.Load(jBookingCharge.CaseChargeID)
            Using cmd As Common.DbCommand = GlobalClass.Database.GetCommand("SELECT cco.* FROM tblCaseCharge cc WITH(NOLOCK) INNER JOIN tblCaseProcessActionCaseCharge cpacc WITH(NOLOCK) ON cc.CaseChargeID=cpacc.CaseChargeID INNER JOIN tblCaseProcessAction cpa WITH(NOLOCK) ON cpacc.CaseProcessActionID=cpa.CaseProcessActionID INNER JOIN tblCaseCharge cco WITH(NOLOCK) ON cpa.OriginatingCaseID=cco.CaseID WHERE cc.CaseChargeID=@CaseChargeID")
                cmd.Parameters.Add(GlobalClass.Database.Param("@CaseChargeID", jBookingOriginalCase.CaseChargeID))
                jBookingCase.Load(cmd)
            End Using
        Else
            ' With a charge, the latest booking charge pointing at it is looked up first. Whether
            ' one exists decides which side of the process-action link the given charge sits on.
            jBookingCharge.Load("SELECT * FROM tblJailBookingCharge WITH(NOLOCK) WHERE JailBookingChargeID=(SELECT MAX(JailBookingChargeID) FROM tblJailBookingCharge WITH(NOLOCK) WHERE CaseChargeID=" & chrg.CaseChargeID.ToString & ")")
            If jBookingCharge.JailBookingChargeID > 0 Then
                'originally tracking - case charge originated from booking
                jBooking.Load("SELECT * FROM tblJailBooking WITH(NOLOCK) WHERE JailBookingID=" & jBookingCharge.JailBookingID.ToString)
                jBookingOriginalCase = chrg
                jBookingCase.Load("SELECT cco.* FROM tblCaseCharge cc WITH(NOLOCK) INNER JOIN tblCaseProcessActionCaseCharge cpacc WITH(NOLOCK) ON cc.CaseChargeID=cpacc.CaseChargeID INNER JOIN tblCaseProcessAction cpa WITH(NOLOCK) ON cpacc.CaseProcessActionID=cpa.CaseProcessActionID INNER JOIN tblCaseCharge cco WITH(NOLOCK) ON cpa.OriginatingCaseID=cco.CaseID WHERE cc.CaseChargeID=" & chrg.CaseChargeID.ToString)
            Else
                'originally tracking - case charge caused someone to go to jail
                jBookingOriginalCase.Load("SELECT cc.* FROM tblCaseCharge cc WITH(NOLOCK) INNER JOIN tblCaseProcessActionCaseCharge cpacc WITH(NOLOCK) ON cc.CaseChargeID=cpacc.CaseChargeID INNER JOIN tblCaseProcessAction cpa WITH(NOLOCK) ON cpacc.CaseProcessActionID=cpa.CaseProcessActionID INNER JOIN tblCaseCharge cco WITH(NOLOCK) ON cpa.OriginatingCaseID=cco.CaseID WHERE cco.CaseChargeID=" & chrg.CaseChargeID.ToString)
                If jBookingOriginalCase.CaseChargeID <= 0 Then
                    Exit Sub
                End If
                jBookingCase = chrg
                jBookingCharge.Load("SELECT * FROM tblJailBookingCharge WITH(NOLOCK) WHERE JailBookingChargeID=(SELECT MAX(JailBookingChargeID) FROM tblJailBookingCharge WITH(NOLOCK) WHERE CaseChargeID=" & jBookingOriginalCase.CaseChargeID.ToString & ")")
                If jBookingCharge.JailBookingChargeID > 0 Then
                    jBooking.Load("SELECT * FROM tblJailBooking WITH(NOLOCK) WHERE JailBookingID=" & jBookingCharge.JailBookingID.ToString)
                End If
            End If
        End If
        ' Nothing is written unless a booking and a booking charge were both found. It also stops
        ' when the original charge has no court action yet, so an empty disposition is never sent
        ' back.
        If jBooking.JailBookingID > 0 Then
            If jBookingCharge.JailBookingChargeID <= 0 Then
                Exit Sub
            End If

            If jBookingOriginalCase.CaseChargeID >= 0 Then
                If jBookingOriginalCase.CourtActionTaken.Length = 0 Then Exit Sub
            End If
            Dim jCounty As New cParty(GlobalClass.Database, GlobalClass)
            If AgencyID > 0 Then jCounty.Load(AgencyID)
            Dim strcounty As String = String.Empty
            ' Events for arraignment and hearings are read from the parent case of the original
            ' charge, not from this case.
            Dim CurrentCase As cCase = jBookingOriginalCase.ParentCase
            If jCounty IsNot Nothing Then
                strcounty = jCounty.ORINumber
            End If

            Dim CurrentJudge As cParty = Nothing
            Dim ArraignmentDate As Date = Nothing
            Dim NextHearingDate As Date = Nothing
            Dim NextHearingDescription As String = String.Empty

            ' Events are scanned in start order, and the first whose event definition is an
            ' arraignment sets ArraignmentDate. A single cEvent object is reloaded on each pass.
            ' ArraignmentDate stays at the default date when no arraignment exists.
            Dim cevt As New cEvent(GlobalClass.Database, GlobalClass)
            For Each cCevent In CurrentCase.CaseEvents.OrderBy(Function(t) t.CaseStartDateTime)
                If cCevent.EventID > 0 Then
                    cevt.Load(cCevent.EventID)
                    If cevt.Arraignment Then
                        ArraignmentDate = cCevent.CaseStartDateTime
                        Exit For
                    End If
                End If
            Next

            ' The next hearing is the earliest event that starts strictly after the local clock's
            ' current time. If there is none, the date stays at its default and the description
            ' stays empty.
            For Each cCevent In CurrentCase.CaseEvents.Where(Function(t) t.CaseStartDateTime > Now).OrderBy(Function(t) t.CaseStartDateTime)
                NextHearingDate = cCevent.CaseStartDateTime
                NextHearingDescription = cCevent.EventTypeDescription
                Exit For
            Next

            jBookingCharge.AgencyORINumber = strcounty ''no longer populated on the case.

            'jBooking 
            jBooking.CaseNumber = CurrentCase.CaseNumber
            'jBookingCharge 
            jBookingCharge.FinalChargeStatuteNumber = jBookingOriginalCase.CourtStatuteNumber
            jBookingCharge.FinalChargeStatuteDescription = jBookingOriginalCase.CourtStatuteDescription
            jBookingCharge.ArraignmentDate = ArraignmentDate
            jBookingCharge.PreliminaryDate = Nothing
            jBookingCharge.CourtDate = NextHearingDate
            jBookingCharge.HearingType = NextHearingDescription
            ' A non-zero MaxConfinementDays on the linked charge is appended. For example,
            ' "Guilty" with 10 becomes "Guilty CO 10".
            jBookingCharge.Disposition = jBookingOriginalCase.CourtActionTaken '"Guilty"
            If jBookingCase.MaxConfinementDays > 0 Then
                jBookingCharge.Disposition &= " CO " & jBookingCase.MaxConfinementDays.ToString
            End If
            ' The original charge's date is preferred and the linked charge's date is the
            ' fallback. If neither is set, the loaded DispositionDate is left unchanged.
            If jBookingOriginalCase.CourtDecisionDate <> Nothing Then
                jBookingCharge.DispositionDate = jBookingOriginalCase.CourtDecisionDate
            ElseIf jBookingCase.CourtDecisionDate <> Nothing Then
                jBookingCharge.DispositionDate = jBookingCase.CourtDecisionDate
            End If
            ' Day counts from both charges are summed. For example, max 20+10, suspended 0+5 and
            ' credit 25+0 give "30 DAYS 5 SUS 25 CTS". When the combined max is zero, the text is
            ' empty even if suspended or credit days exist.
            If jBookingOriginalCase.MaxConfinementDays + jBookingCase.MaxConfinementDays > 0 Then
                jBookingCharge.CourtSentence = ElvaRo.Conversion.CIntFromObj(jBookingOriginalCase.MaxConfinementDays + jBookingCase.MaxConfinementDays).ToString & " DAYS" '"30 DAYS 25 CTS"
                If jBookingOriginalCase.SuspendConfinementDays + jBookingCase.SuspendConfinementDays > 0 Then
                    jBookingCharge.CourtSentence &= " " & ElvaRo.Conversion.CIntFromObj(jBookingOriginalCase.SuspendConfinementDays + jBookingCase.SuspendConfinementDays).ToString & " SUS"
                End If
                If jBookingOriginalCase.CreditTimeServedDays + jBookingCase.CreditTimeServedDays > 0 Then
                    jBookingCharge.CourtSentence &= " " & ElvaRo.Conversion.CIntFromObj(jBookingOriginalCase.CreditTimeServedDays + jBookingCase.CreditTimeServedDays).ToString & " CTS"
                End If
            Else
                jBookingCharge.CourtSentence = ""
            End If
            If jBookingOriginalCase.SentenceImposedDate <> Nothing Then
                jBookingCharge.CourtSentenceDate = jBookingOriginalCase.SentenceImposedDate
            ElseIf jBookingCase.SentenceImposedDate <> Nothing Then
                jBookingCharge.CourtSentenceDate = jBookingCase.SentenceImposedDate
            End If
            CurrentJudge = Nothing
            ' The judge's name is used only when loading the party yields the same PartyID as
            ' requested. Otherwise the field is blanked.
            If jBookingOriginalCase.SentencingJudgeID > 0 Then
                CurrentJudge = New cParty(GlobalClass.Database, GlobalClass)
                CurrentJudge.Load(jBookingOriginalCase.SentencingJudgeID)
                If CurrentJudge.PartyID <> jBookingOriginalCase.SentencingJudgeID Then CurrentJudge = Nothing
            End If
            If CurrentJudge IsNot Nothing Then
                jBookingCharge.CourtSentenceJudge = CurrentJudge.DisplayName 'original case charge sentencing judge
            Else
                jBookingCharge.CourtSentenceJudge = ""
            End If

            ' The flag is true only when the current case's security is Sealed.
            jBookingCharge.YouthfulOffenderDOB = (CurrentCase.CaseSecurity = CourtConstants.eCaseSecurity.Sealed) 'checkbox, not exported. From case charge youfth offender?
            jBookingCharge.Concurrent = (jBookingOriginalCase.SentenceStatus = 2) '0 Nothing, 1 Unknown, 2 Concurrent, 3 Consecutive
            jBookingCharge.JailTime = ((jBookingOriginalCase.MaxConfinementDays + jBookingCase.MaxConfinementDays) > 0)
            jBookingCharge.Probation = ((jBookingOriginalCase.ProbationLengthDays + jBookingCase.ProbationLengthDays) > 0)
            ' Each unit is combined max minus combined suspended, computed separately for years,
            ' months and days with no carrying between units. A unit turns negative when suspended
            ' exceeds max.
            jBookingCharge.SentenceLengthY = jBookingOriginalCase.MaxConfinementYears + jBookingCase.MaxConfinementYears - jBookingOriginalCase.SuspendConfinementYears - jBookingCase.SuspendConfinementYears 'from case charge
            jBookingCharge.SentenceLengthM = jBookingOriginalCase.MaxConfinementMonths + jBookingCase.MaxConfinementMonths - jBookingOriginalCase.SuspendConfinementMonths - jBookingCase.SuspendConfinementMonths 'from case charge
            jBookingCharge.SentenceLengthD = jBookingOriginalCase.MaxConfinementDays + jBookingCase.MaxConfinementDays - jBookingOriginalCase.SuspendConfinementDays - jBookingCase.SuspendConfinementDays 'from case charge
            jBookingCharge.DaysHeldToDate = 0 'not implemented
            ' Comparing a Date with Nothing compares it with Date.MinValue, so this picks the
            ' first charge whose effective date is set. If neither is set, StartedServing keeps
            ' its loaded value.
            If jBookingOriginalCase.SentenceEffectiveDate > Nothing Then
                jBookingCharge.StartedServing = jBookingOriginalCase.SentenceEffectiveDate 'from case charge
            ElseIf jBookingCase.SentenceEffectiveDate > Nothing Then
                jBookingCharge.StartedServing = jBookingCase.SentenceEffectiveDate 'from case charge
            End If
            jBookingCharge.CreditDays = jBookingOriginalCase.CreditTimeServedDays + jBookingCase.CreditTimeServedDays 'from case charge
            ' Only the day component counts: years and months of sentence are ignored here. For
            ' example, SentenceLengthD 30 and CreditDays 5 put ScheduledRelease 25 days after
            ' StartedServing.
            jBookingCharge.ScheduledRelease = DateAdd(DateInterval.Day, jBookingCharge.SentenceLengthD - jBookingCharge.CreditDays, jBookingCharge.StartedServing)
            jBookingCharge.SentenceDescription = ""
            ' Each sentence provision and then each special provision of the linked charge goes on
            ' its own line, followed by that charge's sentence notes.
            For Each jBookingSentenceProvision As cCaseChargeSentenceProvision In jBookingCase.CaseChargeSentenceProvisions
                jBookingCharge.SentenceDescription &= jBookingSentenceProvision.SentenceProvision & vbNewLine
            Next
            For Each jBookingSpecialSentenceProvision As cCaseChargeSpecialSentenceProvision In jBookingCase.CaseChargeSpecialSentenceProvisions
                jBookingCharge.SentenceDescription &= jBookingSpecialSentenceProvision.SpecialSentenceProvision & vbNewLine
            Next
            jBookingCharge.SentenceDescription &= jBookingCase.SentenceNotes
            jBookingCharge.SendBackStatus = 1 'New Information from CT
            ' This save is the only write the method makes; the booking's CaseNumber change above
            ' is not saved here.
            jBookingCharge.Save()

        End If
    End Sub
#End Region


#Region "Citation Processing"
    ''' <summary>
    ''' Returns "PKCitation" when the court type description contains "parking" in any letter case.
    ''' Otherwise, including when CourtType or its description is Nothing, it returns "UTCCitation".
    ''' </summary>
    Private Function GetCitationImageReportKey() As String
        If CourtType IsNot Nothing Then
            If If(CourtType.CourtTypeDescription, "").Trim.ToLower.IndexOf("parking") > -1 Then
                Return "PKCitation"
            End If
        End If
        Return "UTCCitation"
    End Function
    Private Function GetCitationImage() As Stream

        ' The report file name comes from the query key. If no query is registered under that key,
        ' Nothing is returned and the caller treats it as nothing to file.
        Dim qCitationImage As cQuery = GlobalClass.Queries.GetQueryByKey(GetCitationImageReportKey())

        If qCitationImage Is Nothing Then
            Return Nothing
        End If

        ' Query fields are filled from this case before the query runs, so the report shows this
        ' case's data.
        qCitationImage.LoadQueryFieldsFromItem(ToBaseItem, "", True)

        Dim citationImage As Stream = Nothing
        Using oCitationReport As New ReportDocument

            ' The settings path and key are joined without a separator, so DefaultReportPath must
            ' already end in one.
            Dim reportLocation As String = GlobalClass.Settings.DefaultReportPath + qCitationImage.QueryKey & ".rpt"

            Dim intRetrieveReportThreadCount As Integer = 0
            Dim blnReportLoadSuccess As Boolean = False

            Dim ex As Exception = Nothing
            ' Tries the load up to 10 times with no pause between tries. After 10 failures the
            ' last exception is wrapped in an ApplicationException that names the path and query.
            While intRetrieveReportThreadCount < 10 AndAlso blnReportLoadSuccess = False
                Try
                    intRetrieveReportThreadCount += 1

                    '*************************************************************
                    'load the report differently so file cannot be written to by multiple requestors
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    oCitationReport.Load(reportLocation, OpenReportMethod.OpenReportByTempCopy)
                    '==================================================

                    blnReportLoadSuccess = True
                Catch ex2 As Exception
                    ex = ex2
                End Try
            End While
            If blnReportLoadSuccess = False Then Throw New ApplicationException("Failure Loading Report: """ & reportLocation & """ for " & qCitationImage.Description & " - " & ex.Message, ex)

            Dim dst As DataSet = qCitationImage.RunQuery(Nothing, Nothing)

            ' Image blob columns are filled in before binding. Only the first table of the result
            ' is bound to the report.
            cGlobal.SetImageBlobsInDataSet(dst)
            oCitationReport.SetDataSource(dst.Tables(0))
            oCitationReport.Refresh()

            ' The PDF is exported before Close and before the Using block disposes the report. The
            ' stream is the only result that outlives the report.
            citationImage = oCitationReport.ExportToStream(ExportFormatType.PortableDocFormat)

            oCitationReport.Close()

        End Using
        Return citationImage

    End Function

    ''' <summary>
    ''' progress records the last step reached. Any exception is rethrown wrapped with that number
    ''' in its message, so a failure while saving a new docket reports 15.
    ''' </summary>
    Public Sub AddCitationImageToCase()
        Dim progress As Integer = 0
        Try

            progress = 1
            Dim categoryID As Integer = 0
            Dim docName As String = "Citation Image"
            Dim docketText As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) + "\word_processing.tif"

            progress = 2

            Dim citationImage As System.IO.Stream = GetCitationImage

            progress = 3
            ' When no report is configured, the method returns without touching dockets or
            ' citations.
            If citationImage Is Nothing Then
                Return
            End If

            progress = 4

            StampCitationImage(citationImage)

            progress = 5
            Dim processDocket As cCaseDocket = Nothing
            ' An existing docket is reused when its ID equals the first citation's CaseDocketID.
            ' Its date is reset to the violation date and saved.
            If Me.Citations IsNot Nothing AndAlso Me.Citations.Count > 0 Then
                progress = 6
                Dim originalCitationDocketID As Integer = Me.Citations(0).CaseDocketID
                progress = 7
                For Each dock As cCaseDocket In CaseDockets
                    progress = 8
                    If dock.CaseDocketID = originalCitationDocketID Then
                        progress = 9
                        processDocket = dock
                        processDocket.DocketDate = Me.Citations(0).ViolationDate
                        progress = 10
                        processDocket.Save()
                        progress = 11
                        Exit For
                    End If
                Next
                progress = 12
            End If

            progress = 13
            ' A new docket is saved once right after CaseID is set, then again after its code,
            ' text, date and icon are filled in.
            If processDocket Is Nothing Then

                progress = 14
                processDocket = CaseDockets.CreateNew()
                processDocket.CaseID = CaseID
                progress = 15
                processDocket.Save()

                progress = 16
                With processDocket
                    .DocketCodeID = categoryID
                    .DocketText = docName
                    progress = 17
                    If Me.Citations IsNot Nothing AndAlso Me.Citations.Count > 0 Then
                        progress = 18
                        .DocketDate = Me.Citations(0).ViolationDate
                    Else
                        progress = 19
                        ' Without a citation, the docket date comes from the database clock rather
                        ' than the local clock.
                        .DocketDate = GlobalClass.Database.GetCurrentDateTime
                    End If
                    progress = 20
                    .DocketIcon = 3
                    progress = 21
                    .Save()
                    progress = 22
                End With

                progress = 23
                If Me.Citations Is Nothing OrElse Me.Citations.Count = 0 Then
                    progress = 24
                    ' When the case has no citation, one is created for the case so the docket can
                    ' be linked to it.
                    Me.Citations.CreateNew()
                    Me.Citations(0).CaseID = CaseID
                    progress = 25
                    Me.Citations(0).Save()
                    progress = 26
                End If

                progress = 27
                ' Linking the first citation to the new docket lets a later run find it and take
                ' the reuse path above instead of creating another docket.
                Me.Citations(0).CaseDocketID = processDocket.CaseDocketID
                progress = 28
                Me.Citations(0).Save()
                progress = 29
            End If

            progress = 30
            ' The PDF is attached to the docket's first document slot, and the docket icon is then
            ' refreshed.
            processDocket.Documents(0).AddPDFStream(citationImage, DocumentType.pdf, True)

            progress = 31
            processDocket.SetDocketIcon()
            progress = 32
            ' Completion is stamped on the first citation only: the date comes from the database
            ' clock and the user from the logged-in party. Each is set only when its source is
            ' present.
            If Me.Citations IsNot Nothing AndAlso Me.Citations.Count > 0 Then
                progress = 33
                If Me.GlobalClass IsNot Nothing Then
                    progress = 34
                    If Me.GlobalClass.Database IsNot Nothing Then
                        progress = 35
                        Me.Citations(0).CompleteDate = Me.GlobalClass.Database.GetCurrentDateTime
                        progress = 36
                    End If

                    progress = 37
                    If Me.GlobalClass.LoggedInParty IsNot Nothing Then
                        progress = 38
                        Me.Citations(0).CompleteByUserID = Me.GlobalClass.LoggedInParty.PartyID
                        progress = 39
                    End If
                    progress = 40
                End If
                progress = 41
                Me.Citations(0).Save()
                progress = 42
            End If


            progress = 43
        Catch ex As Exception
            Throw New Exception("AddCitationImageToCaseException Line# =" & CStr(progress), ex)
        End Try
    End Sub

    Private Sub StampCitationImage(ByVal file As String)
    End Sub
    Private Sub StampCitationImage(ByVal stream As Stream)
    End Sub
#End Region

#Region "Events"


#End Region

    ''' <summary>
    ''' Passes the database and global context to the base case, which the loaders above rely on
    ''' through GlobalClass.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True flag on Obsolete makes any direct call to this constructor a compile error.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    Public _BaseCaseIDForCodefendant As Integer = 0

    Public _judgeAssignedReason As String = String.Empty

    Public WaiverState As String = String.Empty

    Public D6ClearanceFormPrinted As Boolean = False

#Region "Variables"

#Region "Child Collections"


#End Region

#Region "Property Change Trackers"
    Public _paymentPlanSentToCollectionAmountForFeeBasedOn As Decimal = 0
#End Region

    Public _printPageNumber As Integer = 0

    Public _TempReadOnlyNotOverrode As Boolean = True

    Public _caseIsBeingTransferred As Boolean = False
    Public _PreviousSchoolElection As String = String.Empty

    'hold the judge's partyID from brgwTotaLoad so the judge can be
    ' pushed to the dataGrid on the court action tab on background completition
    Public _judgeIDFromLoad As Integer = 0


    Public _icpselected As Boolean = False
    Public _recusalText As String = String.Empty

    Public _courtAndCaseTypeFeesSet As Boolean = False

    Public JudgeRecusalReason As String = String.Empty

    Public ImprintDocuments As New Queue(Of cDocument)

#End Region

#Region "Properties"

    Public _ClosingCase As Boolean = False

    Public ImportMaxAmountCanPay As Decimal = 0
    Public ImportLineNumber As Integer = 0
    Public ImportNonCase As Decimal = 0
    Public ImportPPFeeAdded As Boolean = False

    Public RefundAmount As Decimal = 0

    Public ElectedDrivingSchool As Boolean = False
    Public PromptedToPrintSchoolAffidavit As Boolean = False
    Public AutoDisposed As Boolean = False

    Private _aliasNames As String = String.Empty


#End Region

#Region "Consolidation"


#End Region

#Region "Codefendant"

#End Region

End Class
