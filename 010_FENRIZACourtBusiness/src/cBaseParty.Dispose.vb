Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.SharedClient
Imports FENRIZA.SharedClient.BaseClasses
Imports System.Data.Common

Partial Public MustInherit Class cBaseParty
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Only the references are dropped here; the linked collections are not disposed by this
    ''' method. They can be collected once nothing else holds them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, while every linked reference is still set.
        MyBase.Dispose(disposing)
        ' The disposing flag is not checked, so the same clearing runs on every call.
        ' Afterwards every field below ends as Nothing, whatever its earlier value.
        If Me._FKT_Breaches IsNot Nothing Then
            ' If MyBase.Dispose throws, control never reaches this block or any later one, because
            ' nothing in this method catches the exception, so every field keeps its reference in
            ' that case.
            _FKT_Breaches = Nothing
        End If
        If Me._FKT_CaseDocumentServices IsNot Nothing Then
            _FKT_CaseDocumentServices = Nothing
        End If
        ' Fees are linked through two separate fields, this one and the check-payee one just
        ' below, and each is tested and cleared on its own, so one being Nothing never causes the
        ' other to be skipped.
        If Me._FKT_CaseFeesByDisplayPayeePartyID IsNot Nothing Then
            _FKT_CaseFeesByDisplayPayeePartyID = Nothing
        End If
        If Me._FKT_CaseFeesByCheckPayeePartyID IsNot Nothing Then
            _FKT_CaseFeesByCheckPayeePartyID = Nothing
        End If
        If Me._FKT_CaseForeclosures IsNot Nothing Then
            _FKT_CaseForeclosures = Nothing
        End If
        If Me._FKT_CaseListPartyTrackers IsNot Nothing Then
            _FKT_CaseListPartyTrackers = Nothing
        End If
        If Me._FKT_CaseNoteParties IsNot Nothing Then
            _FKT_CaseNoteParties = Nothing
        End If
        ' Each block reads and writes only its own field, so the order of the blocks has no effect
        ' on the result and a block can be moved without changing what ends up cleared.
        If Me._FKT_CaseParties IsNot Nothing Then
            _FKT_CaseParties = Nothing
        End If
        ' Four process-action fields follow, one per suffix; if only some of them were ever set,
        ' the empty ones simply fail their own test and all four still end as Nothing.
        If Me._FKT_CaseProcessActionsByArrestPartyAgencyID IsNot Nothing Then
            _FKT_CaseProcessActionsByArrestPartyAgencyID = Nothing
        End If
        If Me._FKT_CaseProcessActionsByPartyJudgeID IsNot Nothing Then
            _FKT_CaseProcessActionsByPartyJudgeID = Nothing
        End If
        If Me._FKT_CaseProcessActionsByExecuteAgencyPartyID IsNot Nothing Then
            _FKT_CaseProcessActionsByExecuteAgencyPartyID = Nothing
        End If
        If Me._FKT_CaseProcessActionsByIssuedToPartyID IsNot Nothing Then
            _FKT_CaseProcessActionsByIssuedToPartyID = Nothing
        End If
        If Me._FKT_CasePublications IsNot Nothing Then
            _FKT_CasePublications = Nothing
        End If
        If Me._FKT_CaseRedemptions IsNot Nothing Then
            _FKT_CaseRedemptions = Nothing
        End If
        If Me._FKT_CaseTasks IsNot Nothing Then
            _FKT_CaseTasks = Nothing
        End If
        If Me._FKT_CourtsByChiefJudgeID IsNot Nothing Then
            _FKT_CourtsByChiefJudgeID = Nothing
        End If
        If Me._FKT_CourtsByClerkID IsNot Nothing Then
            _FKT_CourtsByClerkID = Nothing
        End If
        If Me._FKT_DocumentTemplatePartys IsNot Nothing Then
            _FKT_DocumentTemplatePartys = Nothing
        End If
        If Me._FKT_Efiles IsNot Nothing Then
            _FKT_Efiles = Nothing
        End If
        ' Setting the field to Nothing only releases this instance's hold on the collection; any
        ' other code that holds the same collection still sees it and its items unchanged.
        If Me._FKT_PartyAddresses IsNot Nothing Then
            _FKT_PartyAddresses = Nothing
        End If
        If Me._FKT_PartyAttributes IsNot Nothing Then
            _FKT_PartyAttributes = Nothing
        End If
        If Me._FKT_PartyEMails IsNot Nothing Then
            _FKT_PartyEMails = Nothing
        End If
        If Me._FKT_PartyEmployments IsNot Nothing Then
            _FKT_PartyEmployments = Nothing
        End If
        If Me._FKT_PartyImages IsNot Nothing Then
            _FKT_PartyImages = Nothing
        End If
        If Me._FKT_PartyMarriages IsNot Nothing Then
            _FKT_PartyMarriages = Nothing
        End If
        If Me._FKT_PartyNames IsNot Nothing Then
            _FKT_PartyNames = Nothing
        End If
        If Me._FKT_PartyNotifications IsNot Nothing Then
            _FKT_PartyNotifications = Nothing
        End If
        ' On a second call to Dispose every test in this method, this one included, is False
        ' because the first call left each field Nothing, so only MyBase.Dispose and the final
        ' _GlobalClass assignment do anything.
        If Me._FKT_PartyPasswordHistorys IsNot Nothing Then
            _FKT_PartyPasswordHistorys = Nothing
        End If
        If Me._FKT_PartyPhones IsNot Nothing Then
            _FKT_PartyPhones = Nothing
        End If
        If Me._FKT_PartyPrescriptions IsNot Nothing Then
            _FKT_PartyPrescriptions = Nothing
        End If
        If Me._FKT_PartyRelationships IsNot Nothing Then
            _FKT_PartyRelationships = Nothing
        End If
        If Me._FKT_PartyRoles IsNot Nothing Then
            _FKT_PartyRoles = Nothing
        End If
        If Me._FKT_PartyTests IsNot Nothing Then
            _FKT_PartyTests = Nothing
        End If
        ' Payment plans are held in three fields, by party, display payee and check payee, and
        ' each of the three has its own block here, so none depends on another being set.
        If Me._FKT_PaymentPlansByPartyID IsNot Nothing Then
            _FKT_PaymentPlansByPartyID = Nothing
        End If
        If Me._FKT_PaymentPlansByDisplayPayeePartyID IsNot Nothing Then
            _FKT_PaymentPlansByDisplayPayeePartyID = Nothing
        End If
        If Me._FKT_PaymentPlansByCheckPayeePartyID IsNot Nothing Then
            _FKT_PaymentPlansByCheckPayeePartyID = Nothing
        End If
        If Me._FKT_PersonalEventPartyLinksByEditorPartyID IsNot Nothing Then
            _FKT_PersonalEventPartyLinksByEditorPartyID = Nothing
        End If
        If Me._FKT_PersonalEventPartyLinksByEditingPartyID IsNot Nothing Then
            _FKT_PersonalEventPartyLinksByEditingPartyID = Nothing
        End If
        ' Any linked field added to the class later needs its own block like this one somewhere in
        ' this method, or it will still reference its collection after Dispose returns.
        If Me._FKT_QueueJudgeWarrants IsNot Nothing Then
            _FKT_QueueJudgeWarrants = Nothing
        End If
        ' This field is cleared last and without a null check. Assigning Nothing to a field
        ' that is already empty leaves it Nothing.
        _GlobalClass = Nothing
    End Sub

End Class
