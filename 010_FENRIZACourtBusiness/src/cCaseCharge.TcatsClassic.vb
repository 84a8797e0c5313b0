' Flags a charge, and its citation when one is attached, for revalidation whenever a property
' changes, unless that property is on a fixed list of exempt names. The single private method
' takes the changed property's name as a string and compares it against literal names in one
' Select Case. Any name not on the list sets two flags: the charge's own _ValidateChargeForTCATS
' field and the citation's ValidateCitationForTCATS property. Both flags are only ever set to True
' here; nothing in this method clears them.
Imports FENRIZA.Validation
Imports FENRIZA.Core
Imports FENRIZA.Enumerations
Imports FENRIZA.General
Imports FENRIZA.Properties
Imports FENRIZA.Validation.FunctionValidity
Imports FENRIZA.Validation.FieldValidators
Imports FENRIZA.Validation.FieldValidators.General
Imports FENRIZA.Validation.FieldValidators.Court
Imports FENRIZA.Constants

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge

    '********** Start: TCATS only area **************
    '********** End: TCATS only area **************

#Region " Business Properties "

    ''' <summary>
    ''' The outcome depends only on the name passed in, not on the old or new value. Matching is
    ''' against literal strings, so a property that is renamed but not updated in this list falls
    ''' through to Case Else and turns validation on. A name that is Nothing or empty also matches
    ''' none of the listed cases and sets the flags.
    ''' </summary>
    Private Sub CheckPropertyChangeForTcatsClassic(propertyName As String)
        '********** Start: TCATS only area **************
        Select Case propertyName
            ' A change to any name in this list leaves both flags exactly as they were. For
            ' example, editing FineAmount or ImpoundmentVIN on its own never requests
            ' revalidation. If one of these properties later gains validation rules, its name must
            ' be removed from this list, or changes to it will go unnoticed.
            Case "ArrestPartyNameID", _
                 "SentencingJudgeID", _
                 "CreateByUserID", _
                 "CreateDate", _
                 "ModifyByUserID", _
                 "ModifyDate", _
                 "IsDocketed", _
                 "CaseProcessActionID", _
                 "RestitutionID", _
                 "PlaintiffAttorneyID", _
                 "DefendantAttorneyID", _
                 "SentenceNotes", _
                 "DispositionPartyNameID", _
                 "JudgeID", _
                 "InitialDrugType", _
                 "InitialChargeWeapons", _
                 "InitialChargeRange", _
                 "InitialChargeAmount", _
                 "InitialChargeUnit", _
                 "ProsecutorDrugType", _
                 "ProsecutorChargeWeapons", _
                 "ProsecutorChargeRange", _
                 "ProsecutorChargeAmount", _
                 "ProsecutorChargeUnit", _
                 "CourtDrugType", _
                 "CourtChargeWeapons", _
                 "CourtChargeRange", _
                 "CourtChargeAmount", _
                 "CourtChargeUnit", _
                 "SAOCaseNumber", _
                 "ArrestDate", _
                 "ArrestingAgencyID", _
                 "ArrestingCaseNumber", _
                 "OBTSNumber", _
                 "StatuteID", _
                 "ChargePhase", _
                 "SetBondAmount", _
                 "InitialSequenceNumber", _
                 "InitialChargeStatus", _
                 "ProsecutorSequenceNumber", _
                 "ProsecutorStatuteID", _
                 "ProsecutorChargeStatus", _
                 "ProsecutorFileDate", _
                 "CourtSequenceNumber", _
                 "CourtChargeStatus", _
                 "ReOpenDate", _
                 "ReOpenReason", _
                 "ReOpenedChargeClosedDate", _
                 "AppealDate", _
                 "JurisdictionRetained", _
                 "SentenceStatus", _
                 "SentenceStatusCaseNumber", _
                 "SentenceStatusChargeCount", _
                 "CourtDocketNumber", _
                 "CostOfSupervisionRate", _
                 "CountyOfSupervision", _
                 "CommunityServiceHours", _
                 "TrialType", _
                 "VerdictTypeCode", _
                 "AppearanceTypeCode", _
                 "GuidelinesWaived", _
                 "DLReExam", _
                 "Commitment", _
                 "FollowedBy", _
                 "JudicialWarning", _
                 "AlternativeCourtSanction", _
                 "NonJudicial", _
                 "SentenceProvision1", _
                 "SentenceProvision2", _
                 "SentenceProvision3", _
                 "SentenceProvision4", _
                 "SentenceProvision5", _
                 "SpecialSentenceProvision1", _
                 "SpecialSentenceProvision2", _
                 "SpecialSentenceProvision3", _
                 "SpecialSentenceProvision4", _
                 "SpecialSentenceProvision5", _
                 "SpecialSentenceProvision6", _
                 "SpecialSentenceProvision7", _
                 "FineAmount", _
                 "CourtCostAmount", _
                 "RestitutionAmount", _
                 "FailureTermDays", _
                 "FailureTermCreditTimeServed", _
                 "ReopenCount", _
                 "ImpoundmentVIN", _
                 "ImpoundmentNoticeDate", _
                 "ImpoundmentPlateNumber", _
                 "ImpoundmentVehicleYear", _
                 "ImpoundmentVehicleMake", _
                 "ImpoundmentVehicleModel", _
                 "ImpoundmentVehicleColor", _
                 "ImpoundmentDays", _
                 "ImpoundmentOwnerID", _
                 "ImpoundmentLienHolderID", _
                 "VerdictDate", _
                 "IDISchool", _
                 "ChildRestraintSchool", _
                 "OBTSErrorMessages", _
                 "DispositionJudgeID", _
                 "InitialOffenseActivity", _
                 "ProsecutorOffenseActivity", _
                 "CourtOffenseActivity"
                ' ignored variables - no validation rules
            Case Else
                ' Setting this flag is idempotent: several changes to unlisted properties in a row
                ' leave it True, the same as a single change would.
                _ValidateChargeForTCATS = True
                ' Citation can be Nothing, and this guard keeps the next line from raising a
                ' NullReferenceException. The charge flag above is set first, so the charge is
                ' still marked for validation even when no citation is attached.
                If Me.Citation IsNot Nothing Then
                    ' Carries the change up to the owning citation, so an edit to one of its
                    ' charges also marks the citation for validation.
                    Me.Citation.ValidateCitationForTCATS = True
                End If
        End Select
        '********** End: TCATS only area **************
    End Sub

#End Region

End Class
