' cGlobal.UpdateJailStagingDataWithSenencingData, which the jail export of the citation data reader (050) runs
' before it selects the staging bookings whose charges have SendBackStatus 1.
Partial Public Class cGlobal

    ''' <summary>
    ''' Copies the sentencing of the court's charges into the jail staging charges they were imported into
    ''' (tblJailBookingCharge.CaseChargeID): the court action and decision date as disposition, the sentence
    ''' imposed date, the maximum confinement as sentence length, jail time and probation flags, credit days, the
    ''' confinement start and the sentence notes. Only staging charges whose case charge has a sentence imposed
    ''' date they do not carry yet are updated, and these are marked SendBackStatus 1 (to be sent back to the
    ''' jail; the export sets 2 once sent). Returns the number of staging charges updated.
    ''' </summary>
    Public Function UpdateJailStagingDataWithSenencingData() As Integer
        Const sql As String = "UPDATE jbc SET " &
            "Disposition = ISNULL(cc.CourtActionTaken, ''), " &
            "DispositionDate = cc.CourtDecisionDate, " &
            "CourtSentence = ISNULL(cc.CourtActionTaken, ''), " &
            "CourtSentenceDate = cc.SentenceImposedDate, " &
            "SentenceLengthY = CONVERT(int, ISNULL(cc.MaxConfinementYears, 0)), " &
            "SentenceLengthM = CONVERT(int, ISNULL(cc.MaxConfinementMonths, 0)), " &
            "SentenceLengthD = CONVERT(int, ISNULL(cc.MaxConfinementDays, 0)), " &
            "JailTime = CASE WHEN ISNULL(cc.MaxConfinementYears, 0) + ISNULL(cc.MaxConfinementMonths, 0) + ISNULL(cc.MaxConfinementDays, 0) > 0 THEN 1 ELSE 0 END, " &
            "Probation = CASE WHEN ISNULL(cc.ProbationLengthYears, 0) + ISNULL(cc.ProbationLengthMonths, 0) + ISNULL(cc.ProbationLengthDays, 0) > 0 THEN 1 ELSE 0 END, " &
            "CreditDays = CONVERT(int, ISNULL(cc.CreditTimeServedDays, 0)), " &
            "StartedServing = cc.ConfinementStartDate, " &
            "SentenceDescription = ISNULL(cc.SentenceNotes, ''), " &
            "SendBackStatus = @SendBackStatus, " &
            "ModifyDate = @ModifyDate " &
            "FROM tblJailBookingCharge jbc INNER JOIN tblCaseCharge cc ON cc.CaseChargeID = jbc.CaseChargeID " &
            "WHERE jbc.CaseChargeID > 0 AND cc.SentenceImposedDate IS NOT NULL AND cc.SentenceImposedDate > @NoDate " &
            "AND (jbc.CourtSentenceDate IS NULL OR jbc.CourtSentenceDate <> cc.SentenceImposedDate)"
        Dim cmd As DbCommand = Database.GetCommand(sql)
        cmd.Parameters.Add(Database.Param("@SendBackStatus", 1))
        cmd.Parameters.Add(Database.Param("@ModifyDate", Database.GetCurrentDateTime))
        cmd.Parameters.Add(Database.Param("@NoDate", New Date(1900, 1, 1)))
        Dim count As Integer = Database.ExecuteNonQuery(cmd)
        cmd.Dispose()
        Return count
    End Function

End Class
