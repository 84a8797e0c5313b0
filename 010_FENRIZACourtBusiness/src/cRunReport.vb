' Runs court reports for a case and returns the exported output. Print validates its inputs and
' loads all of the case's report objects, plus any extra items, into a cWinReport. It then runs
' and refills the report, exports it to a stream, may finalize it, and disposes the report
' afterwards. GenerateForm instead loads a court result, case and case event by ID and builds the
' first eligible report of that result with named party objects. It hands that report to the
' byte-array Print overload, which runs it and exports it as PDF.
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared
Imports System.IO


Public Class cRunReport

  Public Enum JudgeSignatureConditions
    Skip = 0
    AddJudgeSignature = 1
    AddJudgeDefaultSignature = 2
    RemoveJudgeSignature = 3
  End Enum

  Public Enum FinalizeConditions
      Skip = 0
      Force = 1
      SignaturesComplete = 2
  End Enum

  ''' <summary>
  ''' Optional Integer and Boolean parameters that default to Nothing become 0 and False. A positive
  ''' overrideJudgePartyID loads that party through aglobal, so aglobal must be supplied in that
  ''' case. Invalid query or case IDs and Word-form queries throw ArgumentException, and these
  ''' checks run only after the judge party is loaded.
  ''' </summary>
  Public Shared Function Print(objCase As cCase, objEvent As cEvent, objQuery As Business.cQuery, _
          Optional items() As FENRIZABaseClassItem = Nothing, _
          Optional aglobal As Business.cGlobal = Nothing, _
          Optional destObject As FENRIZABaseClassItem = Nothing, _
          Optional overrideJudgePartyID As Integer = Nothing, _
          Optional judgeSignatureCondition As JudgeSignatureConditions = JudgeSignatureConditions.Skip, _
          Optional finalizeCondition As FinalizeConditions = FinalizeConditions.Skip, _
          Optional paramValues As Dictionary(Of Integer, String) = Nothing, _
          Optional exportFormat As cWinReport.ExportFormatType = cWinReport.ExportFormatType.PortableDocFormat, _
          Optional forceIOStreamOutput As Boolean = Nothing) As Stream


        ' Replaces the shared globals that the data layer uses.
        If Not aglobal Is Nothing Then
            CourtDataLayer.GlobalsShared = aglobal
        End If

        Dim objJudgeParty As cParty = Nothing
        If overrideJudgePartyID > 0 Then
            objJudgeParty = New cParty(aglobal.Database, aglobal)
            objJudgeParty.Load(overrideJudgePartyID)
        End If

        If paramValues Is Nothing Then
            paramValues = New Dictionary(Of Integer, String)
        End If

        If objQuery Is Nothing OrElse objQuery.QueryID <= 0 Then
            Throw New ArgumentException("The query id is not valid.")
        End If

        If objCase Is Nothing OrElse objCase.CaseID <= 0 Then
            Throw New ArgumentException("The case id is not valid.")
        End If

        If objQuery.WordForm Then
            Throw New ArgumentException("The query is flagged as a word form which is not supported.")
        End If

        ' A destination object selects the three-argument constructor; otherwise the report is
        ' built from the query alone.
        Dim objReport As cWinReport = If(destObject Is Nothing, New cWinReport(objQuery), New cWinReport(objQuery, destObject, Nothing))
        Try
            objReport.BypassCaseReadOnly = True
            AddCaseReportObjects(objReport, objCase)
            objReport.AddBaseItem(objCase.ToBaseItem, False)

            'object param values
            If Not items Is Nothing Then
                For Each curItem As FENRIZABaseClassItem In items
                    'add to report builder
                    objReport.AddBaseItem(curItem, False)
                Next
            End If

            'run
            objReport.RunReport(objCase, objEvent, objJudgeParty, paramValues, judgeSignatureCondition)
            objReport.RefillReport(Nothing)

            objReport.ForceIOStream = forceIOStreamOutput
            Dim bytes As Stream = objReport.ExportToStream(exportFormat)

            ' Finalizes when forced, or when SignaturesComplete is requested and the report's
            ' saved query values report themselves complete; this happens after the stream has
            ' been exported.
            If finalizeCondition = FinalizeConditions.Force OrElse (finalizeCondition = FinalizeConditions.SignaturesComplete AndAlso objReport.QuerySaveHeader IsNot Nothing AndAlso objReport.QuerySaveHeader.QuerySaves IsNot Nothing AndAlso objReport.QuerySaveHeader.QuerySaves.IsComplete) Then
                objReport.FinalizeReport(True, True, False)
            End If

            Return bytes
        Finally
            objReport.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Keys starting with an underscore are added unnamed, and every other key is added under its
    ''' own name. The dictionary is cleared after use.
    ''' </summary>
    Private Shared Sub AddCaseReportObjects(ByVal objReport As cWinReport, ByVal objCase As cCase)
        If Not objReport Is Nothing AndAlso Not objCase Is Nothing Then
            Dim lList As SortedDictionary(Of String, FENRIZABaseClassItem) = objCase.ReportObjects()
            For Each lKey As String In lList.Keys
                If lKey.StartsWith("_") Then
                    objReport.AddBaseItem(lList.Item(lKey), False)
                Else
                    objReport.AddBaseItem(lList.Item(lKey), lKey, False, True)
                End If
            Next
            lList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns the PDF bytes of the first report of the court result that is not a process action
    ''' and whose query exists and is not a Word form. Returns Nothing when the result has no
    ''' reports or none of them qualifies. Every entity is loaded through GlobalsShared, so a
    ''' supplied aglobal replaces it first.
    ''' </summary>
    Public Shared Function GenerateForm(caseEventId As Integer, caseId As Integer, courtResultId As Integer, Optional aglobal As Business.cGlobal = Nothing) As Byte()
        If Not aglobal Is Nothing Then
            CourtDataLayer.GlobalsShared = aglobal
        End If
        Dim objCourtTypeCourtResult As New cCourtTypeCourtResult(GlobalsShared.Database, GlobalsShared)
        objCourtTypeCourtResult.Load(courtResultId)
        Dim objCase As cCase = New cCase(GlobalsShared.Database, GlobalsShared)
        objCase.Load(caseId)
        Dim objCaseEvent As cCaseEvent = New cCaseEvent(GlobalsShared.Database, GlobalsShared)
        objCaseEvent.Load(caseEventId)

        'if the court result doesn't generate a courtresult report, do nothing
        If objCourtTypeCourtResult.CourtTypeCourtResultReports.Count() > 0 Then
            'by default, it will print the first not null report
            Dim objQuery As cQuery = Nothing
            Dim doc As cCaseDocket = Nothing
            Dim objClerkParty As New cParty(GlobalsShared.Database, GlobalsShared)
            objClerkParty.Load(GlobalsShared.Database.CurrentUser.PartyID)

            Dim objDefenseAttorneyCasePArty As cCaseParty = Nothing
            ' Attorney case parties are looked up by the case's attorney party IDs with party type
            ' ATT; a Nothing result is skipped when objects are added.
            objDefenseAttorneyCasePArty = objCase.CaseParties.GetByPartyIDCasePartyType(objCase.DefendantAttorneyID, "ATT")

            Dim objPlaintiffAttorneyCasePArty As cCaseParty = Nothing
            objPlaintiffAttorneyCasePArty = objCase.CaseParties.GetByPartyIDCasePartyType(objCase.PlaintiffAttorneyID, "ATT")

            Try
                For Each rep As cCourtTypeCourtResultReport In objCourtTypeCourtResult.CourtTypeCourtResultReports
                    If rep.IsProcessAction Then    'skip process actions 
                    Else
                        objQuery = GlobalsShared.Queries.Item(rep.QueryID)
                        If Not objQuery Is Nothing AndAlso objQuery.WordForm = False Then
                  Using objReport As New cWinReport(objQuery)
                    ' Report data is not saved with this generated form.
                    objReport.ReportOptions.EnableSaveDataWithReport = False
                    objReport.Refresh()


                    With objReport

                      'Add Required Report Objects
                      .AddBaseItem(objCase.ToBaseItem, False)

                      If Not objCase.Judge Is Nothing Then
                        .AddBaseItem(objCase.Judge.ToBaseItem, "JDGPartyID", False, True)
                      End If

                      If Not objCase.FirstDefendant Is Nothing Then
                        .AddBaseItem(objCase.FirstDefendant.ToBaseItem, "DEFCasePartyID", False, True)
                      End If

                      If Not objCase.FirstPlaintiff Is Nothing Then
                        .AddBaseItem(objCase.FirstPlaintiff.ToBaseItem, "PLTFCasePartyID", False, True)
                      End If

                      If Not objClerkParty Is Nothing Then
                        .AddBaseItem(objClerkParty.ToBaseItem, "CLKPartyID", False, True)
                      End If

                      If Not objDefenseAttorneyCasePArty Is Nothing Then
                        .AddBaseItem(objDefenseAttorneyCasePArty.ToBaseItem, "DEFATTCasePartyID", False, True)
                      End If

                      If Not objPlaintiffAttorneyCasePArty Is Nothing Then
                        .AddBaseItem(objPlaintiffAttorneyCasePArty.ToBaseItem, "PLTFATTCasePartyID", False, True)
                      End If

                      ' objCaseEvent was created with New above, so this branch always runs and
                      ' the loop returns on the first qualifying report. The parent event is added
                      ' as an object and is also passed to Print.
                      If Not objCaseEvent Is Nothing Then
                        .AddBaseItem(objCaseEvent.ToBaseItem, False)
                        .AddBaseItem(objCaseEvent.ParentEvent.ToBaseItem, False)
                        Return Print(objReport, objCase, objCaseEvent.ParentEvent)
                      End If
                    End With
                  End Using
                End If
                    End If
                Next
            Finally
                ' The report has already been disposed by its Using block when this runs; the
                ' clerk party is the only object disposed here.
                If Not objQuery Is Nothing Then
                    objQuery = Nothing
                End If
                If Not doc Is Nothing Then
                    doc = Nothing
                End If
                If Not objClerkParty Is Nothing Then
                    objClerkParty.Dispose()
                    objClerkParty = Nothing
                End If
                objDefenseAttorneyCasePArty = Nothing
                objPlaintiffAttorneyCasePArty = Nothing
                objCourtTypeCourtResult = Nothing
            End Try
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Runs and refills the report, exports it as PDF and copies the stream into a byte array; this
    ''' overload does not dispose pcReport.
    ''' </summary>
    Public Shared Function Print(pcReport As cWinReport, pCase As cCase, pEvent As cEvent) As Byte()
        pcReport.RunReport(pCase, pEvent)
        pcReport.RefillReport(Nothing)
        Using lms As MemoryStream = pcReport.ExportToStream(cWinReport.ExportFormatType.PortableDocFormat)
            lms.Seek(0, IO.SeekOrigin.Begin)
            Return lms.ToArray()
        End Using
    End Function

End Class
