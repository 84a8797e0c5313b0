' Holds the charge-date ordering rules, template application and several charge-level helpers for
' a court case charge. Three lazily built shared tables rank the charge dates, list the earlier
' dates each date is checked against, and name the dates that may not lie in the future;
' ValidateOBTS sends date fields to ChargeDateIsOK before it checks the plea and court-action
' rules. ApplyTemplate copies a sentence template's column values onto the charge and rebuilds the
' three sentencing child collections from lookup lists chosen by presentation and court type, with
' _applyingTemplate set while it runs. Event handlers keep the parent case's probation dates and
' the fine-related fees in step with the charge, and the other members read bonds, statutes,
' statuses and agency case numbers from the parent case or the database.
Imports FENRIZA
Imports ElvaRo.Conversion
Imports CourtFunctions
Imports Newtonsoft.Json
Imports System.Text
Imports System.Windows.Forms

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region "Declarations"

    'flag used when "FineAmount" property is set so that the FineAmount accounts for all fees and does not override other fees

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Ranks each charge date field on one scale, lowest first. Ties are deliberate:
    ''' ProsecutorFinalDecisionDate and ProsecutorDefermentDate share rank 3, and CourtDecisionDate
    ''' and VerdictDate share rank 5. Being a SortedDictionary, it enumerates alphabetically by
    ''' field name, not by rank, so callers wanting chronological order must sort on the values.
    ''' ValidateOBTS also uses ContainsKey on this table to decide whether a field is a date that
    ''' needs date checks.
    ''' </summary>
    Public Shared ReadOnly Property ChargeDateSequences() As SortedDictionary(Of String, Integer)
        Get
            ' Built on first access and cached in the shared field, so every charge instance
            ' shares one table.
            If _chargeDateSequence Is Nothing Then
                _chargeDateSequence = New SortedDictionary(Of String, Integer)
                With _chargeDateSequence
                    .Add("OffenseDate", 0)                  '1
                    .Add("ArrestDate", 1)                   '2
                    .Add("ProsecutorFileDate", 2)           '3
                    .Add("ProsecutorFinalDecisionDate", 3)  '4
                    .Add("ProsecutorDefermentDate", 3)      'New Deferment List Date Sort
                    .Add("CourtFinalPleaEnteredDate", 4)    '5
                    .Add("CourtDecisionDate", 5)            'sometimes 7
                    .Add("VerdictDate", 5) 'CourtDecisionDate 'for now treat same on the scale
                    .Add("SentenceImposedDate", 6)          '8
                    .Add("SentenceEffectiveDate", 7)        '9
                End With
            End If
            Return _chargeDateSequence
        End Get
    End Property

    ''' <summary>
    ''' Maps each date field to the earlier date fields listed for it. OffenseDate has no entry
    ''' because nothing precedes it, and ArrestDate is never listed as a prerequisite of a later
    ''' date.
    ''' </summary>
    Public Shared ReadOnly Property ChargeDateRequired() As SortedDictionary(Of String, List(Of String))
        Get
            ' Built once on first use and then shared by all instances, like the sequence table.
            If _chargeDateRequired Is Nothing Then
                _chargeDateRequired = New SortedDictionary(Of String, List(Of String))
                With _chargeDateRequired
                    .Add("ArrestDate", New List(Of String)())                               '2
                    .Item("ArrestDate").Add("OffenseDate")
                    .Add("ProsecutorFileDate", New List(Of String)())                       '3
                    .Item("ProsecutorFileDate").Add("OffenseDate")
                    .Add("ProsecutorFinalDecisionDate", New List(Of String)())              '4
                    .Item("ProsecutorFinalDecisionDate").Add("OffenseDate")
                    .Item("ProsecutorFinalDecisionDate").Add("ProsecutorFileDate")
                    .Add("ProsecutorDefermentDate", New List(Of String)())                       '3
                    .Item("ProsecutorDefermentDate").Add("OffenseDate")
                    .Add("CourtFinalPleaEnteredDate", New List(Of String)())                '5
                    .Item("CourtFinalPleaEnteredDate").Add("OffenseDate")
                    .Item("CourtFinalPleaEnteredDate").Add("ProsecutorFileDate")
                    .Item("CourtFinalPleaEnteredDate").Add("ProsecutorFinalDecisionDate")
                    .Add("CourtDecisionDate", New List(Of String)())                        ''sometimes 7
                    .Item("CourtDecisionDate").Add("OffenseDate")
                    .Item("CourtDecisionDate").Add("ProsecutorFileDate")
                    .Item("CourtDecisionDate").Add("ProsecutorFinalDecisionDate")
                    .Item("CourtDecisionDate").Add("CourtFinalPleaEnteredDate")
                    .Add("VerdictDate", New List(Of String)())
                    .Item("VerdictDate").Add("OffenseDate")
                    .Item("VerdictDate").Add("ProsecutorFileDate")
                    .Item("VerdictDate").Add("ProsecutorFinalDecisionDate")
                    .Item("VerdictDate").Add("CourtFinalPleaEnteredDate")
                    .Add("SentenceImposedDate", New List(Of String)())                      '8
                    .Item("SentenceImposedDate").Add("OffenseDate")
                    .Item("SentenceImposedDate").Add("ProsecutorFileDate")
                    .Item("SentenceImposedDate").Add("ProsecutorFinalDecisionDate")
                    .Item("SentenceImposedDate").Add("CourtFinalPleaEnteredDate")
                    ' This single entry joins the two rank-5 fields with a pipe, so one list item
                    ' names both CourtDecisionDate and VerdictDate.
                    .Item("SentenceImposedDate").Add("CourtDecisionDate|VerdictDate")
                    .Add("SentenceEffectiveDate", New List(Of String)())                    '9
                    .Item("SentenceEffectiveDate").Add("OffenseDate")
                    .Item("SentenceEffectiveDate").Add("ProsecutorFileDate")
                    .Item("SentenceEffectiveDate").Add("ProsecutorFinalDecisionDate")
                    .Item("SentenceEffectiveDate").Add("CourtFinalPleaEnteredDate")
                    .Item("SentenceEffectiveDate").Add("CourtDecisionDate|VerdictDate")
                    .Item("SentenceEffectiveDate").Add("SentenceImposedDate")
                End With
            End If
            Return _chargeDateRequired
        End Get
    End Property

    ''' <summary>
    ''' Names the date fields that may not be later than today.
    ''' </summary>
    Public Shared ReadOnly Property ChargeDateDoNotAllowFuture() As List(Of String)
        Get
            ' The two settings below are read only when the list is first built; changing them
            ' later has no effect on the cached list until the process restarts.
            If _chargeDateDoNotAllowFuture Is Nothing Then
                _chargeDateDoNotAllowFuture = New List(Of String)
                With _chargeDateDoNotAllowFuture
                    .Add("OffenseDate")                  '1
                    .Add("ArrestDate")                   '2
                    .Add("ProsecutorFileDate")           '3
                    .Add("ProsecutorFinalDecisionDate")  '4
                    .Add("ProsecutorDefermentDate")
                    .Add("CourtFinalPleaEnteredDate")    '5
                    .Add("CourtDecisionDate")            'sometimes 7
                    .Add("VerdictDate") 'CourtDecisionDate 'for now treat same on the scale
                    ' SentenceEffectiveDate joins the list only when future effective dates are
                    ' disallowed by settings.
                    If Not CourtDataLayer.GlobalsShared.Settings.AllowFutureSentenceEffectiveDate Then
                        .Add("SentenceEffectiveDate")        '9
                    End If
                    If Not CourtDataLayer.GlobalsShared.Settings.AllowFutureSentenceImposedDate Then
                        .Add("SentenceImposedDate")
                    End If

                End With
            End If
            Return _chargeDateDoNotAllowFuture
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Copies a sentence template onto this charge. With overwrite True every shared column is
    ''' copied; otherwise a column is filled only where the charge is empty and the template has a
    ''' value. Afterwards it syncs CourtDecisionDate with CourtActionTaken and replaces the sentence
    ''' provision, special provision and probation condition rows with the template's.
    ''' prosecutorRecommendation only changes which fields are excluded.
    ''' </summary>
    Public Sub ApplyTemplate(temp As cSentenceTemplate, overwrite As Boolean, Optional prosecutorRecommendation As Boolean = False)
        ' Marks that a template is being applied, so other members can tell template writes apart
        ' from user edits; reset at the end of the method.
        _applyingTemplate = True

        Dim presentation As cSentencingPresentation = Nothing
        If Me.ParentCase IsNot Nothing AndAlso
                Me.ParentCase.CourtTypePresentation IsNot Nothing Then
            presentation = Me.ParentCase.CourtTypePresentation.SentencingPresentation
        End If

        ' Default lookup names, used when neither the presentation nor a court-type lookup
        ' supplies one.
        Dim provisionCollectionName As String = "SentenceProvision"
        Dim specialProvisionCollectionName As String = "SpecialSentenceProvision"
        Dim probationConditionCollectionName As String = "ProbationCondition"
        ' A non-blank presentation name replaces the default. The court-type check below runs
        ' afterwards, so a matching court-type lookup wins over the presentation.
        If presentation IsNot Nothing Then
            If presentation.Provisions.Trim.Length > 0 Then
                provisionCollectionName = presentation.Provisions
            End If
            If presentation.SpecialProvisions.Trim.Length > 0 Then
                specialProvisionCollectionName = presentation.SpecialProvisions
            End If
            If presentation.ProbationConditions.Trim.Length > 0 Then
                probationConditionCollectionName = presentation.ProbationConditions
            End If
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' If the court type abbreviation has a corresponding
        ' sentence provision lookup, sentence special provision lookup,
        ' or sentence probation condition lookup, this will
        ' override the global one.  In essence there can
        ' be a global list of these for all abbreviations, or
        ' you can specifically limit the dropdown based on
        ' the abbreviation.
        '
        ' You must add lookups with the name of 'SentenceProvision47',
        ' 'SpecialSentenceProvision47', or 'ProbationCondition47'
        ' where 47 is the CourtType abbreviation found in
        ' the tblCourtType table.
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        If ParentCase IsNot Nothing Then
            ' The trimmed court-type code is appended to the base name. For code "CTV", a lookup
            ' named "sentenceprovisionctv" in any letter case makes the collection name
            ' "SentenceProvisionCTV".
            If ParentCase.CourtTypeCode.Trim.Length > 0 Then
                Dim trimmedCTcode = ParentCase.CourtTypeCode.Trim
                If (From amod In GlobalClass.Lookups
                    Where LCase(amod.Name) = "sentenceprovision" & LCase(trimmedCTcode)
                    ).Count > 0 Then
                    provisionCollectionName = "SentenceProvision" & trimmedCTcode
                End If
                If (From amod In GlobalClass.Lookups
                    Where LCase(amod.Name) = "specialsentenceprovision" & LCase(trimmedCTcode)
                    ).Count > 0 Then
                    specialProvisionCollectionName = "SpecialSentenceProvision" & trimmedCTcode
                End If
                If (From amod In GlobalClass.Lookups
                        Where LCase(amod.Name) = "probationcondition" & LCase(trimmedCTcode)
                        ).Count > 0 Then
                    probationConditionCollectionName = "ProbationCondition" & trimmedCTcode
                End If
            End If
        End If
        ' Seems we are, with court types CTV and CTP, having the OBTS Transfer
        ' array fill up with fields from other case charges.  ProbationTypeCode,
        ' for instance, was added twice with one being blank, leaving the other
        ' field to get its code from a prior charge using CTV when we changed
        ' to CTP.  So this loop kind of takes care of that.  The template will
        ' set the exclude field and take it out of the array so it doesnt overwrite
        ' a current charge value in the collection, thus leaving the wrong code.

        Dim excludeFields() As String = GetTemplateExcludeFields(prosecutorRecommendation)

        ' Only properties that map to template database columns are considered.
        Dim props As ArrayList = temp.DBColumnProperties

        Dim gotit As Boolean = False

        ' Each template column is copied only if it is not excluded and the charge has a field of
        ' the same name, so extra template columns are ignored.
        For Each prop As System.ComponentModel.PropertyDescriptor In props _
                .Cast(Of System.ComponentModel.PropertyDescriptor _
                )()
            ' Don't apply the template to the
            ' CourtTypeCode or any sentence args flagged as CourtTypechangeOnly

            If Not excludeFields.Contains(prop.Name) AndAlso FieldExists(prop.Name) Then
                ' Without overwrite, the choice depends on the lowercased CLR type name of the
                ' property. A type not matched below leaves gotit False, so that column is never
                ' copied in this mode.
                If Not overwrite Then
                    gotit = False
                    Select Case prop.PropertyType.Name.ToLower
                        Case "string"
                            ' For example, template "A" with the charge field "" or blank copies
                            ' "A"; a charge value of "B" is kept.
                            gotit = CStrFromObj(
                                temp.FieldByName(prop.Name)).Trim.Length > 0 AndAlso
                                CStrFromObj(
                                    FieldByName(prop.Name)).Trim.Length = 0
                        Case "integer", "int32"
                            ' Only positive template values count as set. Template 5 with charge 0
                            ' copies 5; template 0 or a negative number is never copied.
                            gotit = CIntFromObj(
                                temp.FieldByName(prop.Name)) > 0 AndAlso
                                CIntFromObj(
                                    FieldByName(prop.Name)) = 0
                        Case "decimal"
                            gotit = CDecFromObj(
                                temp.FieldByName(prop.Name)) > 0 AndAlso
                                CDecFromObj(
                                    FieldByName(prop.Name)) = 0
                        Case "boolean"
                            ' Booleans have no empty state, so any charge value of False takes the
                            ' template's value. A charge value of True is never changed here.
                            gotit = Not CBoolFromObj(
                                FieldByName(prop.Name))
                        Case "datetime"
                            ' Date.MinValue means unset. A real template date fills only a charge
                            ' date that is still MinValue.
                            gotit = CDateFromObj(
                                temp.FieldByName(prop.Name)) > Date.MinValue AndAlso
                                CDateFromObj(
                                    FieldByName(prop.Name)) = Date.MinValue
                    End Select
                    If gotit Then
                        FieldByName(prop.Name) = temp.FieldByName(prop.Name)
                    End If
                Else
                    ' If overwrite, then just fill all columns
                    ' if a new template has been selected
                    FieldByName(prop.Name) = temp.FieldByName(prop.Name)
                End If
            End If
        Next

        'Now update the ctaNumber and Date if applicable

        If CourtActionTaken.Trim.Length > 0 AndAlso CourtDecisionDate = Date.MinValue Then
            ' Runs after the template copy, so a court action brought in by the template gets a
            ' decision date of the database's current time.
            CourtDecisionDate = GlobalClass.Database.GetCurrentDateTime
        End If

        If CourtActionTaken.Trim.Length = 0 AndAlso CourtDecisionDate > Date.MinValue Then
            ' With no court action, any decision date is cleared so the two fields stay
            ' consistent.
            CourtDecisionDate = Date.MinValue
        End If
        Dim exp As New System.Collections.Specialized.NameValueCollection
        'Edit Sentence Provisions
        CaseChargeSentenceProvisions.DeleteAllItemsInCollection(True)
        ' Each child collection is emptied and saved before it is refilled, so the rebuilt rows
        ' come only from the template.
        CaseChargeSentenceProvisions.Save()

        ' The template builds a name-value collection for this child table using the lookup name
        ' chosen above, which may be court-type specific.
        exp = temp.GetNameValueCollection(
            eCaseChargeChildTable.SentenceProvision,
            provisionCollectionName)
        CaseChargeSentenceProvisions.EditSentenceProvisions(exp)
        exp.Clear()

        'Edit Special Provisions
        CaseChargeSpecialSentenceProvisions.DeleteAllItemsInCollection(True)
        CaseChargeSpecialSentenceProvisions.Save()

        ' Special provisions follow the same delete, save and refill order.
        exp = temp.GetNameValueCollection(
            eCaseChargeChildTable.SpecialSentenceProvision,
            specialProvisionCollectionName)
        CaseChargeSpecialSentenceProvisions.EditSpecialSentenceProvisions(exp)

        'Edit Probation Conditions
        CaseChargeProbationConditions.DeleteAllItemsInCollection(True)
        CaseChargeProbationConditions.Save()

        exp.Clear()
        ' Probation conditions are rebuilt from the template in the same way.
        exp = temp.GetNameValueCollection(
            eCaseChargeChildTable.ProbationCondition,
            probationConditionCollectionName)
        CaseChargeProbationConditions.EditProbationConditions(exp)
        exp.Clear()
        exp = Nothing
        _applyingTemplate = False

    End Sub


    ''' <summary>
    ''' Probation Start date should equal the min start date of the charges (SuperCase).
    ''' </summary>
    Private Sub cCaseCharge_ProbationStartDateChanged(sender As Object, e As System.EventArgs) Handles Me.ProbationStartDateChanged
        ' Skipped while SuppressDirty is set. Otherwise the parent case's start date becomes the
        ' earliest set start date among its charges. Unset dates are ignored, so if one charge
        ' starts earlier than another and a third is unset, the earlier date wins. If every charge
        ' is unset, the parent gets Date.MinValue.
        If Not SuppressDirty AndAlso ParentCase IsNot Nothing Then
            Dim minDate As DateTime = Date.MinValue
            For Each acase As cCaseCharge In ParentCase.CaseCharges
                If acase.ProbationStartDate <> Date.MinValue Then
                    ' The MinValue test lets the first set date seed the running minimum; without
                    ' it no real date could be less than the seed.
                    If acase.ProbationStartDate < minDate OrElse minDate = Date.MinValue Then
                        minDate = acase.ProbationStartDate
                    End If
                End If
            Next
            ParentCase.ProbationStartDate = minDate
        End If
    End Sub

    ''' <summary>
    ''' Probation end date should equal the maximim end date of the charges (SuperCase).
    ''' </summary>
    Private Sub cCaseCharge_ProbationEndDateChanged(sender As Object, e As System.EventArgs) Handles Me.ProbationEndDateChanged
        If Not SuppressDirty AndAlso ParentCase IsNot Nothing Then
            ' Max over all charges. Unset dates are Date.MinValue, so they lose to any set date
            ' and yield MinValue only when no charge has an end date.
            ParentCase.ProbationEndDate = ParentCase.CaseCharges.Max(Function(x) x.ProbationEndDate)
        End If
    End Sub

    ''' <summary>
    ''' Returns a new, uncached collection of sentence status rows that target this charge and have
    ''' the given status type. A Nothing code is treated as an empty string.
    ''' </summary>
    Public Function RelatedSentenceStatuses(ByVal code As String) As cCaseChargeSentenceStatuses
        Dim statuses As New cCaseChargeSentenceStatuses(_DB_, GlobalClass)
        ' Single quotes in the code are doubled so it stays inside the SQL string literal. The
        ' NOLOCK hint reads without taking shared locks, so rows from uncommitted changes may
        ' appear.
        statuses.Load(
            "SELECT * FROM tblCaseChargeSentenceStatus WITH (NOLOCK) " &
            "WHERE TargetCaseChargeID = " & Me.ID.ToString &
            " AND SentenceStatusType = '" & If(code, String.Empty).Replace("'", "''") & "'")
        Return statuses
    End Function

    Private Sub cCaseCharge_ProsecutorDefermentDateChanged(sender As Object, e As System.EventArgs) Handles Me.ProsecutorDefermentDateChanged
    End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Runs only when settings ask for statute fees to be added on a fine change, and never while
    ''' the fine itself is being updated from fees.
    ''' </summary>
    Private Sub cCaseCharge_FineAmountChanged(sender As Object, e As System.EventArgs) Handles Me.FineAmountChanged
        If GlobalClass.Settings.AddStatuteFeesOnFineChange Then            'add related statute fees on fine change
            If Not UpdatingFineFromFees Then
                ' The entered fine is captured before the fee update, because it is written back
                ' afterwards.
                Dim amt As Decimal = CDecFromObj(_FineAmount)
                ' UpdateCaseFees is started only when no case-fee update is already running. In
                ' that case the finished flag is cleared first, so the block below depends on the
                ' new update reporting completion.
                If Not _UpdatingCaseFees Then
                    _FinishedUpdatingCaseFees = False
                    UpdateCaseFees(False, "")
                End If
                If _FinishedUpdatingCaseFees Then
                    ' The captured fine is reapplied, and OverrideFeeBaseFineAmount is held True
                    ' only while UpdateFineFee runs, then reset.
                    FineAmount = amt
                    OverrideFeeBaseFineAmount = True
                    UpdateFineFee()
                    OverrideFeeBaseFineAmount = False
                End If
            End If
        End If
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <returns>Returns CitationNumber</returns>
    Public ReadOnly Property CitationNumber As String
        Get
            ' Yields an empty string, not Nothing, when the charge has no citation.
            If Citation IsNot Nothing Then
                Return Citation.CitationNumber
            Else
                Return String.Empty
            End If

        End Get
    End Property

    ''' <returns>Returns TotalFeeAmount</returns>
    Public ReadOnly Property TotalFeeAmount() As Decimal
        Get
            ' The amount is the parent case's total outstanding assessed amount, not a per-charge
            ' figure. It is 0 without a parent case.
            Dim amount As Decimal
            amount = 0
            If ParentCase IsNot Nothing Then
                amount = ParentCase.TotalAssessedAmountOutstanding
            End If
            Return amount
        End Get
    End Property

    ''' <returns>Returns ExistingBondsText</returns>
    Public ReadOnly Property ExistingBondsText() As String
        Get
            Dim bondText As New StringBuilder
            If ParentCase IsNot Nothing Then
                For Each abond As cCaseBond In ParentCase.CaseBonds
                    ' AndAlso binds tighter than OrElse, so a bond is listed if it is a cash bond
                    ' with an available amount above zero, or a surety bond that is neither
                    ' forfeited nor released.
                    If abond.CashBondBehavior AndAlso abond.BondAmountAvailable > 0 OrElse
                            (abond.SuretyBondBehavior AndAlso abond.ForfeitDate = Date.MinValue AndAlso
                                 abond.ReleasedDate = Date.MinValue) Then
                        ' Entries are the bond type code with the available amount in "N" format,
                        ' separated by two spaces, for example "CODE1(500.00)  CODE2(1,000.00)".
                        ' The "N" format follows the current culture.
                        bondText.AppendFormat("{0}{1}({2})",
                                              If(bondText.Length > 0, "  ", ""),
                                              abond.BondType.BondTypeCode,
                                              abond.BondAmountAvailable.ToString("N"))
                    End If
                Next
            End If
            ' "NONE" is shown when there is no parent case or no bond qualifies.
            If bondText.Length = 0 Then
                bondText.Append("NONE")
            End If
            Return bondText.ToString
        End Get
    End Property

    Public ReadOnly Property VORRequired As Boolean
        Get
            ' Checks the initial, prosecutor and court statutes in that order and stops at the
            ' first that requires a VOR. Missing statutes are skipped, so the result is False only
            ' when no present statute requires one.
            Dim req As Boolean = False
            'Whether you are aware of the initial statute or not, the VOR is required
            If InitialStatute IsNot Nothing Then
                req = InitialStatute.VORRequired
            End If
            If Not req AndAlso ProsecutorStatute IsNot Nothing Then
                req = ProsecutorStatute.VORRequired
            End If
            If Not req AndAlso CourtStatute IsNot Nothing Then
                req = CourtStatute.VORRequired
            End If
            Return req
        End Get
    End Property

    ''' <summary>
    ''' Asks a stored procedure for the latest bond status of the given charge.
    ''' </summary>
    Public Shared Function GetMostRecentCaseBondStatus(caseChargeID As Integer) As String

        Dim ss As String =
            Convert.ToString(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure(
                "win_GetMostRecentCaseBondStatusForCharge_2_4",
                "@CaseChargeID",
                caseChargeID))
        ' Convert.ToString turns a Nothing or DBNull result into an empty string, so a charge with
        ' no bond status returns "N/A".
        If String.IsNullOrEmpty(ss) Then
            ss = "N/A"
        End If
        Return ss

    End Function

    ''' <summary>
    ''' Puts every sentencing field on this charge back to its unset value and deletes the charge's
    ''' probation conditions, sentence provisions and special provisions. SentenceStatus returns to
    ''' SentencingInitiated rather than an empty value.
    ''' </summary>
    Private Sub ClearSentencingFields()
        'Sentencing
        SentenceImposedDate = Date.MinValue
        SentenceEffectiveDate = Date.MinValue
        SentenceStatus = eSentenceStatus.SentencingInitiated
        SentenceStatusCaseNumber = String.Empty
        SentenceStatusChargeCount = 0
        CourtDocketNumber = String.Empty
        MinConfinementCode = String.Empty
        MaxConfinementCode = String.Empty
        MinConfinementYears = 0
        MinConfinementMonths = 0
        MinConfinementDays = 0
        MaxConfinementYears = 0
        MaxConfinementMonths = 0
        MaxConfinementDays = 0
        OBTSMinConfinementYears = 0
        OBTSMinConfinementMonths = 0
        OBTSMinConfinementDays = 0
        OBTSMaxConfinementYears = 0
        OBTSMaxConfinementMonths = 0
        OBTSMaxConfinementDays = 0
        ConfinementTypeCode = String.Empty
        SuspendConfinementYears = 0
        SuspendConfinementMonths = 0
        SuspendConfinementDays = 0
        OBTSSuspendConfinementYears = 0
        OBTSSuspendConfinementMonths = 0
        OBTSSuspendConfinementDays = 0
        CreditTimeServedCode = String.Empty
        CreditTimeServedYears = 0
        CreditTimeServedMonths = 0
        CreditTimeServedDays = 0
        OBTSCreditTimeServedHours = 0
        ProbationTypeCode = String.Empty
        ProbationLengthCode = String.Empty
        ProbationLengthYears = 0
        ProbationLengthMonths = 0
        ProbationLengthDays = 0
        OBTSProbationLengthYears = 0
        OBTSProbationLengthMonths = 0
        OBTSProbationLengthDays = 0
        CommunityControlYears = 0
        CommunityControlMonths = 0
        CommunityControlDays = 0
        OBTSCommunityControlYears = 0
        OBTSCommunityControlMonths = 0
        OBTSCommunityControlDays = 0
        DLActionCode = String.Empty
        LicenseSuspendedCode = String.Empty
        LicenseSuspendedYears = 0
        LicenseSuspendedMonths = 0
        LicenseSuspendedDays = 0
        OBTSLicenseSuspendedYears = 0
        OBTSLicenseSuspendedMonths = 0
        OBTSLicenseSuspendedDays = 0
        SentenceProvision1 = String.Empty
        SentenceProvision2 = String.Empty
        SentenceProvision3 = String.Empty
        SentenceProvision4 = String.Empty
        SentenceProvision5 = String.Empty
        SpecialSentenceProvision1 = String.Empty
        SpecialSentenceProvision2 = String.Empty
        SpecialSentenceProvision3 = String.Empty
        SpecialSentenceProvision4 = String.Empty
        SpecialSentenceProvision5 = String.Empty
        SpecialSentenceProvision6 = String.Empty
        SpecialSentenceProvision7 = String.Empty
        DrugTraffickingTermYears = 0
        DrugTraffickingTermMonths = 0
        DrugTraffickingTermDays = 0
        OBTSDrugTraffickingTermYears = 0
        OBTSDrugTraffickingTermMonths = 0
        OBTSDrugTraffickingTermDays = 0
        CostOfSupervisionRate = 0
        CountyOfSupervision = 0
        CommunityServiceHours = 0
        DLRestrictedCode = String.Empty
        LicenseRestrictedCode = String.Empty
        LicenseRestrictedYears = 0
        LicenseRestrictedMonths = 0
        LicenseRestrictedDays = 0
        OBTSLicenseRestrictedYears = 0
        OBTSLicenseRestrictedMonths = 0
        OBTSLicenseRestrictedDays = 0
        FailureTermDays = 0
        FailureTermCreditTimeServed = 0
        GuidelinesWaived = False
        DLReExam = False
        Commitment = String.Empty
        FollowedBy = String.Empty
        JudicialWarning = False
        AlternativeCourtSanction = False
        NonJudicial = False
        IDISchool = False
        ChildRestraintSchool = False
        LicenseReceivedByCourt = False
        SentenceProvision1 = String.Empty
        SentenceProvision2 = String.Empty
        RequiredBy = Date.MinValue
        SentencingSchoolHours = 0
        ProbationStartDate = Date.MinValue
        ProbationEndDate = Date.MinValue
        ' Each child collection is walked from the last index down, so if Delete removes an item
        ' the indices still to be visited do not shift.
        For i As Integer = CaseChargeProbationConditions.Count - 1 To 0 Step -1
            Dim thisOne As cCaseChargeProbationCondition = CaseChargeProbationConditions.ElementAt(i)
            thisOne.Delete(False)
        Next
        For i As Integer = CaseChargeSentenceProvisions.Count - 1 To 0 Step -1
            Dim thisOne As cCaseChargeSentenceProvision = CaseChargeSentenceProvisions.ElementAt(i)
            thisOne.Delete(False)
        Next
        For i As Integer = CaseChargeSpecialSentenceProvisions.Count - 1 To 0 Step -1
            Dim thisOne As cCaseChargeSpecialSentenceProvision = CaseChargeSpecialSentenceProvisions.ElementAt(i)
            thisOne.Delete(False)
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty builder when the number is blank, without calling the database. Otherwise
    ''' the procedure is given the number and the case ID. The result is empty when there are no
    ''' matches, or a heading line followed by one case number per returned row.
    ''' </summary>
    Public Shared Function CheckArrestingCaseNumber(pNum As String, pCaseID As Integer) As StringBuilder
        Dim sb As New StringBuilder
        If pNum.Trim.Length = 0 Then
            Return sb
        End If
        Dim sql As String = "win_CheckArrestingCaseNumber_2_4"
        Dim args As New List(Of KeyValuePair(Of String, Object))
        args.Add(New KeyValuePair(Of String, Object)("@ArrestingCaseNumber", pNum))
        args.Add(New KeyValuePair(Of String, Object)("@CaseID", pCaseID))
        ' Only the first table of the returned data set is read.
        Using dt As DataTable = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure(sql, args).Tables(0)
            If dt.Rows.Count > 0 Then
                sb.AppendLine("This agency case number exists on the following cases:")
                For Each row As DataRow In dt.Rows
                    sb.AppendLine(StringFromObject(row("CaseNumber")))
                Next
            End If
        End Using
        Return sb
    End Function

    ''' <summary>
    ''' Returns an empty string when the value is acceptable or pcharge is Nothing; otherwise it
    ''' returns the messages. Date fields known to ChargeDateSequences are checked by
    ''' ChargeDateIsOK, which receives buttons by reference so it can set the buttons for the
    ''' caller's message box.
    ''' </summary>
    Public Shared Function ValidateOBTS(
                                       pfieldName As String,
                                       pcharge As cCaseCharge,
                                       pparentCase As cCase,
                                       value As Object,
                                       ByRef buttons As System.Windows.Forms.MessageBoxButtons) _
        As String

        Dim sb As New StringBuilder
        If pcharge IsNot Nothing Then
            If ChargeDateSequences.ContainsKey(pfieldName) Then
                Dim warn As String = ChargeDateIsOK(pfieldName, pcharge, value, buttons)
                If warn.Length > 0 Then
                    sb.Append(warn)
                End If
            End If
            ' The plea and court-action rules run only when the date check raised no warning.
            If sb.Length = 0 Then
                Select Case pfieldName
                    Case "CourtFinalPlea"
                        ' A plea is refused when the prosecutor's final action code maps to an
                        ' action that disposes of the charge. An unknown code yields Nothing and
                        ' passes.
                        If pcharge.GlobalClass.ProsecutorFinalActions.GetByProsecutorCode(
                                pcharge.ProsecutorFinalAction) IsNot Nothing AndAlso
                                pcharge.GlobalClass.ProsecutorFinalActions.GetByProsecutorCode(
                                    pcharge.ProsecutorFinalAction).DisposeCharge Then
                            sb.AppendLine(
                                "A plea cannot be entered on a " &
                                "charge that has been disposed " &
                                "by the prosecutor.")
                        End If
                    Case "CourtActionTaken"
                        ' A non-blank court action is refused while the charge has no plea.
                        ' Clearing the action is always allowed.
                        If StringFromObject(value).Length > 0 AndAlso
                                pcharge.CourtFinalPlea.Trim.Length = 0 Then
                            sb.AppendLine(
                                "CourtActionTaken cannot be chiosen until a plea is entered.")
                        End If
                End Select
            End If
        End If
        Return sb.ToString
    End Function

End Class
