' Turns a case charge's stored codes for each phase (initial, prosecutor, court) into readable
' descriptions, and offers operations that copy one charge's sentence to other charges, save it as
' a named sentence template, or pull values from the current recommendation. Each family of
' description properties passes a one-letter phase code to a private helper. The helper picks the
' matching code field and resolves it in a named group of GlobalClass.Lookups, returning an empty
' string when nothing matches. CopySentencingToCharges and CreateSentenceTemplate both read this
' charge's sentence fields, write them onto other objects and save those objects. The
' recommendation methods read CaseChargeRecommendations.GetCurrentRecommendation and do nothing
' while _applyingTemplate is set or when there are no recommendations.
Imports System.Windows.Forms

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region "Sentencing Descriptions"

#Region "Overrides"
    ''' <summary>
    ''' Prosecutor and court levels both go through the shared helper below; the helper also handles
    ''' "I" for the initial phase.
    ''' </summary>
    Public ReadOnly Property ProsecutorChargeLevelDescription() As String
        Get
            Return GetChargeLevelDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtChargeLevelDescription() As String
        Get
            Return GetChargeLevelDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Maps the phase letter to this charge's own level code and resolves it in the "ChargeLevel"
    ''' lookup group. For example, "C" with a CourtChargeLevel code found in that group returns that
    ''' entry's Description. A code absent from the group yields String.Empty rather than Nothing,
    ''' so callers can bind the result directly.
    ''' </summary>
    Private Function GetChargeLevelDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim chargeLevelLookup As cLookup

        ' Any letter other than I, P or C leaves chargecode empty, and that empty code is what
        ' gets looked up.
        Select Case pchargephase
            Case "I"
                chargecode = InitialChargeLevel

            Case "P"
                chargecode = ProsecutorChargeLevel

            Case "C"
                chargecode = CourtChargeLevel

        End Select

        ' The lookup is keyed by both the code and the group name, so the same code string in
        ' another group is not matched here.
        chargeLevelLookup = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "ChargeLevel")
        If Not chargeLevelLookup Is Nothing Then
            retval = chargeLevelLookup.Description
        End If
        ' Clearing the local has no effect on the returned text.
        chargeLevelLookup = Nothing

        Return retval
    End Function

    ''' <summary>
    ''' The initial, prosecutor and court variants differ only in the phase letter they pass.
    ''' </summary>
    Public ReadOnly Property InitialGeneralOffenseCharacterDescription() As String
        Get
            Return GetGeneralOffenseCharacterDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorGeneralOffenseCharacterDescription() As String
        Get
            Return GetGeneralOffenseCharacterDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtGeneralOffenseCharacterDescription() As String
        Get
            Return GetGeneralOffenseCharacterDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same pattern as GetChargeLevelDescription, against the "GeneralOffenseCharacter"
    ''' group; an unmatched code gives an empty string.
    ''' </summary>
    Private Function GetGeneralOffenseCharacterDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim GeneralOffenseCharacter As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialGeneralOffenseCharacter

            Case "P"
                chargecode = ProsecutorGeneralOffenseCharacter

            Case "C"
                chargecode = CourtGeneralOffenseCharacter

        End Select

        ' Resolves the code through the same shared lookup collection as the other descriptions.
        GeneralOffenseCharacter = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "GeneralOffenseCharacter")
        If Not GeneralOffenseCharacter Is Nothing Then
            retval = GeneralOffenseCharacter.Description
        End If
        GeneralOffenseCharacter = Nothing

        Return retval
    End Function

    Public ReadOnly Property InitialOffenseActivityDescription() As String
        Get
            Return GetOffenseActivityDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorOffenseActivityDescription() As String
        Get
            Return GetOffenseActivityDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtOffenseActivityDescription() As String
        Get
            Return GetOffenseActivityDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same phase-to-field mapping, resolved in the "OffenseActivity" group.
    ''' </summary>
    Private Function GetOffenseActivityDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim offenseactivity As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialOffenseActivity

            Case "P"
                chargecode = ProsecutorOffenseActivity

            Case "C"
                chargecode = CourtOffenseActivity

        End Select

        offenseactivity = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "OffenseActivity")
        If Not offenseactivity Is Nothing Then
            retval = offenseactivity.Description
        End If
        offenseactivity = Nothing

        Return retval
    End Function

    Public ReadOnly Property InitialDrugTypeDescription() As String
        Get
            Return GetDrugTypeDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorDrugTypeDescription() As String
        Get
            Return GetDrugTypeDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtDrugTypeDescription() As String
        Get
            Return GetDrugTypeDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same phase-to-field mapping, resolved in the "DrugType" group.
    ''' </summary>
    Private Function GetDrugTypeDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim DrugType As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialDrugType

            Case "P"
                chargecode = ProsecutorDrugType

            Case "C"
                chargecode = CourtDrugType

        End Select

        DrugType = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "DrugType")
        If Not DrugType Is Nothing Then
            retval = DrugType.Description
        End If
        DrugType = Nothing

        Return retval
    End Function


    Public ReadOnly Property InitialChargeWeaponsDescription() As String
        Get
            Return GetChargeWeaponsDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorChargeWeaponsDescription() As String
        Get
            Return GetChargeWeaponsDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtChargeWeaponsDescription() As String
        Get
            Return GetChargeWeaponsDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Weapon codes are looked up in the "Weapon" group, whose name differs from the ChargeWeapons
    ''' property names.
    ''' </summary>
    Private Function GetChargeWeaponsDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim Weapon As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialChargeWeapons

            Case "P"
                chargecode = ProsecutorChargeWeapons

            Case "C"
                chargecode = CourtChargeWeapons

        End Select

        Weapon = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "Weapon")
        If Not Weapon Is Nothing Then
            retval = Weapon.Description
        End If
        Weapon = Nothing

        Return retval

    End Function


    Public ReadOnly Property InitialChargeRangeDescription() As String
        Get
            Return GetChargeRangeDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorChargeRangeDescription() As String
        Get
            Return GetChargeRangeDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtChargeRangeDescription() As String
        Get
            Return GetChargeRangeDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same phase-to-field mapping, resolved in the "ChargeRange" group.
    ''' </summary>
    Private Function GetChargeRangeDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim chargerange As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialChargeRange

            Case "P"
                chargecode = ProsecutorChargeRange

            Case "C"
                chargecode = CourtChargeRange

        End Select

        chargerange = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "ChargeRange")
        If Not chargerange Is Nothing Then
            retval = chargerange.Description
        End If
        chargerange = Nothing

        Return retval
    End Function

    Public ReadOnly Property InitialChargeUnitDescription() As String
        Get
            Return GetChargeUnitDescription("I")
        End Get
    End Property

    Public ReadOnly Property ProsecutorChargeUnitDescription() As String
        Get
            Return GetChargeUnitDescription("P")
        End Get
    End Property

    Public ReadOnly Property CourtChargeUnitDescription() As String
        Get
            Return GetChargeUnitDescription("C")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same phase-to-field mapping, resolved in the "ChargeUnit" group.
    ''' </summary>
    Private Function GetChargeUnitDescription(ByVal pchargephase As String) As String
        Dim retval As String = String.Empty
        Dim chargecode As String = String.Empty
        Dim chargeunit As cLookup

        Select Case pchargephase
            Case "I"
                chargecode = InitialChargeUnit

            Case "P"
                chargecode = ProsecutorChargeUnit

            Case "C"
                chargecode = CourtChargeUnit

        End Select

        chargeunit = GlobalClass.Lookups.GetByCodeLookupGroup(chargecode, "ChargeUnit")
        If Not chargeunit Is Nothing Then
            retval = chargeunit.Description
        End If
        chargeunit = Nothing

        Return retval
    End Function

    ''' <summary>
    ''' Unlike the lookup-based descriptions, the final action is resolved through
    ''' GlobalClass.ProsecutorFinalActions by its prosecutor code. An empty code returns an empty
    ''' string without any search.
    ''' </summary>
    Public ReadOnly Property ProsecutorFinalActionDescription() As String
        Get
            Dim retval As String = String.Empty
            Dim action As cProsecutorFinalAction

            If ProsecutorFinalAction.Length > 0 Then
                action = GlobalClass.ProsecutorFinalActions.GetByProsecutorCode(ProsecutorFinalAction)
                If Not action Is Nothing Then
                    retval = action.Description
                End If
                action = Nothing
            Else
                ' This assignment repeats the initial value, so both branches end with an empty
                ' string unless a matching action was found.
                retval = String.Empty
            End If

            Return retval
        End Get
    End Property

    Public ReadOnly Property ProsecutorDefermentTypeDescription() As String
        Get
            Dim retval As String = String.Empty
            Dim deferment As cLookup

            ' Only a non-empty deferment code is resolved, in the "DefermentType" group; otherwise
            ' the empty default is returned.
            If ProsecutorDefermentType.Length > 0 Then
                deferment = GlobalClass.Lookups.GetByCodeLookupGroup(ProsecutorDefermentType, "DefermentType")
                If Not deferment Is Nothing Then
                    retval = deferment.Description
                End If
                deferment = Nothing
            End If
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' The statute properties below check for an unset statute object and return an empty string
    ''' instead. Reports and grids can therefore read them on a charge that has no statute for that
    ''' phase.
    ''' </summary>
    Public ReadOnly Property CourtStatuteNumber() As String
        Get
            If Not CourtStatute Is Nothing Then
                Return CourtStatute.StatuteNumber
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property CourtStatuteShortDescription() As String
        Get
            If Not CourtStatute Is Nothing Then
                Return CourtStatute.StatuteShortDescription
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the statute's UserDefinedCode, which is a separate field from the StatuteNumber
    ''' returned above.
    ''' </summary>
    Public ReadOnly Property CourtStatuteCode() As String
        Get
            If Not CourtStatute Is Nothing Then
                Return CourtStatute.UserDefinedCode
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property InitialStatuteCode() As String
        Get
            If Not InitialStatute Is Nothing Then
                Return InitialStatute.UserDefinedCode
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property ProsecutorStatuteCode() As String
        Get
            If Not ProsecutorStatute Is Nothing Then
                Return ProsecutorStatute.UserDefinedCode
            Else
                Return String.Empty
            End If
        End Get
    End Property
#End Region

#End Region


    ''' <summary>
    ''' Copies this charge's sentence onto every charge in the sequence, replaces their provision
    ''' and probation-condition collections with copies of this charge's, and saves each target.
    ''' </summary>
    Public Sub CopySentencingToCharges(ByVal charges As IEnumerable(Of cCaseCharge))
        ' Count here is the LINQ extension on IEnumerable, so it enumerates the sequence once
        ' before the loop enumerates it again. A null or empty sequence makes the method do
        ' nothing.
        If Not charges Is Nothing AndAlso charges.Count > 0 Then
            For Each cc As cCaseCharge In charges
                With cc
                    ' Scalar sentencing fields are copied by plain assignment and overwrite
                    ' whatever the target charge held.
                    .CourtFinalPlea = CourtFinalPlea
                    .CourtStatuteID = CourtStatuteID
                    .CourtChargeStatus = CourtChargeStatus
                    .CourtDecisionDate = CourtDecisionDate
                    .SentenceEffectiveDate = SentenceEffectiveDate
                    .SentenceImposedDate = SentenceImposedDate
                    .ProbationTypeCode = ProbationTypeCode
                    .ProbationLengthCode = ProbationLengthCode
                    .ProbationLengthDays = ProbationLengthDays
                    .ProbationLengthMonths = ProbationLengthMonths
                    .ProbationLengthYears = ProbationLengthYears

                    .MaxConfinementCode = MaxConfinementCode
                    .MaxConfinementDays = MaxConfinementDays
                    .MaxConfinementMonths = MaxConfinementMonths
                    .MaxConfinementYears = MaxConfinementYears
                    .ConfinementTypeCode = ConfinementTypeCode
                    .MinConfinementCode = MinConfinementCode
                    .MinConfinementDays = MinConfinementDays
                    .MinConfinementMonths = MinConfinementMonths
                    .MinConfinementYears = MinConfinementYears
                    .SuspendConfinementDays = SuspendConfinementDays
                    .SuspendConfinementMonths = SuspendConfinementMonths
                    .SuspendConfinementYears = SuspendConfinementYears
                    .CreditTimeServedCode = CreditTimeServedCode
                    .CreditTimeServedDays = CreditTimeServedDays
                    .CreditTimeServedMonths = CreditTimeServedMonths
                    .CreditTimeServedYears = CreditTimeServedYears
                    .DrugTraffickingTermDays = DrugTraffickingTermDays
                    .DrugTraffickingTermMonths = DrugTraffickingTermMonths
                    .DrugTraffickingTermYears = DrugTraffickingTermYears

                    .DLActionCode = DLActionCode
                    .LicenseSuspendedCode = LicenseSuspendedCode
                    .LicenseSuspendedDays = LicenseSuspendedDays
                    .LicenseSuspendedMonths = LicenseSuspendedMonths
                    .LicenseSuspendedYears = LicenseSuspendedYears

                    .LicenseRestrictedCode = LicenseRestrictedCode
                    .LicenseRestrictedDays = LicenseRestrictedDays
                    .LicenseRestrictedMonths = LicenseRestrictedMonths
                    .LicenseRestrictedYears = LicenseRestrictedYears

                    .CommunityControlDays = CommunityControlDays
                    .CommunityControlLengthCode = CommunityControlLengthCode
                    .CommunityControlMonths = CommunityControlMonths
                    .CommunityControlYears = CommunityControlYears
                    .CommunityServiceHours = CommunityServiceHours
                    .CostOfSupervisionRate = CostOfSupervisionRate
                    .CountyOfSupervision = CountyOfSupervision
                    .SentenceStatus = SentenceStatus
                    .SentenceStatusCaseNumber = SentenceStatusCaseNumber
                    .SentenceStatusChargeCount = SentenceStatusChargeCount

                    ' Copy charge details to other charges selected for change charge
                    Dim newobject As cCaseChargeSpecialSentenceProvision = Nothing
                    Dim seq As Integer = 0
                    ' Each child collection on the target is emptied first and then rebuilt from
                    ' this charge, so the target ends with exactly this charge's provisions rather
                    ' than a merge. Sequence is renumbered from 1 in the order this charge's
                    ' collection enumerates; with three source provisions the copies get 1, 2 and
                    ' 3, whatever the source Sequence values were.
                    .CaseChargeSpecialSentenceProvisions.DeleteAllItemsInCollection(True)
                    For Each ss As cCaseChargeSpecialSentenceProvision In Me.CaseChargeSpecialSentenceProvisions
                        newobject = .CaseChargeSpecialSentenceProvisions.CreateNew()
                        newobject.SpecialSentenceProvision = ss.SpecialSentenceProvision
                        seq += 1
                        newobject.Sequence = seq
                    Next

                    Dim newobject1 As cCaseChargeSentenceProvision = Nothing
                    Dim seq1 As Integer = 0
                    ' Sentence provisions are replaced and renumbered the same way as the special
                    ' provisions above, with their own counter.
                    .CaseChargeSentenceProvisions.DeleteAllItemsInCollection(True)
                    For Each ss As cCaseChargeSentenceProvision In Me.CaseChargeSentenceProvisions
                        newobject1 = .CaseChargeSentenceProvisions.CreateNew()
                        newobject1.SentenceProvision = ss.SentenceProvision
                        seq1 += 1
                        newobject1.Sequence = seq1
                    Next

                    Dim newObject2 As cCaseChargeProbationCondition = Nothing
                    .CaseChargeProbationConditions.DeleteAllItemsInCollection(True)
                    ' Probation conditions are copied by code only and are given no Sequence.
                    For Each pc As cCaseChargeProbationCondition In Me.CaseChargeProbationConditions
                        newObject2 = .CaseChargeProbationConditions.CreateNew()
                        newObject2.ProbationConditionCode = pc.ProbationConditionCode
                    Next
                    .AppealBondAmount = Me.AppealBondAmount

                    .SentenceNotes = Me.SentenceNotes

                    ' CourtChargeStatus and CourtFinalPlea were already copied above; these lines
                    ' write the same values again.
                    .CourtChargeStatus = Me.CourtChargeStatus

                    .CourtActionTaken = Me.CourtActionTaken
                    .CourtFinalPlea = Me.CourtFinalPlea


                    ' Each target is saved inside the loop. If a Save throws, the charges before
                    ' it stay saved and the later ones are not touched.
                    .Save()
                End With
            Next
        End If
    End Sub


#Region " Sentence Templates "

    ''' <summary>
    ''' DiscretionaryFinesAmount can not be templated
    ''' </summary>
    Public Function CreateSentenceTemplate(ByVal sName As String, ByVal judgeId As Integer) As Boolean
        ' ret starts False and is set True only after a save succeeds, so declining the overwrite
        ' prompt returns False.
        Dim ret As Boolean
        ' A null or whitespace-only name returns False before any template object is created.
        If sName Is Nothing OrElse sName.Trim() = String.Empty Then
            Return False
        End If

        Dim template As cSentenceTemplate = GlobalClass.SentenceTemplates.CreateNew()
        template.TemplateName = sName

        ' CourtTypeID comes from the parent case only when one is attached; otherwise the template
        ' keeps its default.
        If Not ParentCase Is Nothing Then
            template.CourtTypeID = ParentCase.CourtTypeID
        End If

        ' The template's statute comes from CurrentPhaseStatuteID, while CourtStatuteID is also
        ' copied as its own field below.
        template.StatuteID = CurrentPhaseStatuteID
        ' A VB date literal with only a time has 1/1/0001 as its date part, so this equals
        ' Date.MinValue. Together with RecommendedByID = 0, the template carries no recommendation
        ' source.
        template.RecommendationDate = #12:00:00 AM#
        template.RecommendedByID = 0
        template.JudgeID = judgeId
        template.CourtFinalPlea = CourtFinalPlea
        template.AlternativeCourtSanction = AlternativeCourtSanction
        template.AppearanceTypeCode = AppearanceTypeCode
        template.AutoDocketCaseIDs = AutoDocketCaseIDs
        template.ChildRestraintSchool = ChildRestraintSchool
        template.Commitment = Commitment
        template.CommunityControlDays = CommunityControlDays
        template.CommunityControlMonths = CommunityControlMonths
        template.CommunityControlYears = CommunityControlYears
        template.CommunityServiceHours = CommunityServiceHours
        template.ConfinementTypeCode = ConfinementTypeCode
        template.CostOfSupervisionRate = CostOfSupervisionRate
        template.CountyOfSupervision = CountyOfSupervision
        template.CourtActionTaken = CourtActionTaken
        template.CourtChargeDegree = CourtChargeDegree
        template.CourtChargeLevel = CourtChargeLevel
        template.CourtChargeStatus = CourtChargeStatus
        template.CourtCostAmount = CourtCostAmount
        template.CourtDecisionDate = CourtDecisionDate
        template.CourtGeneralOffenseCharacter = CourtGeneralOffenseCharacter
        template.CourtOffenseActivity = CourtOffenseActivity
        template.CourtStatuteDescription = CourtStatuteDescription
        template.CourtStatuteID = CourtStatuteID
        template.CreditTimeServedCode = CreditTimeServedCode
        template.CreditTimeServedDays = CreditTimeServedDays
        template.CreditTimeServedMonths = CreditTimeServedMonths
        template.CreditTimeServedYears = CreditTimeServedYears
        template.DLActionCode = DLActionCode
        template.DLReExam = DLReExam
        template.DLRestrictedCode = DLRestrictedCode
        template.DrugTraffickingTermDays = DrugTraffickingTermDays
        template.DrugTraffickingTermMonths = DrugTraffickingTermMonths
        template.DrugTraffickingTermYears = DrugTraffickingTermYears
        template.EnableAutoDocket = EnableAutoDocket
        template.FailureTermCreditTimeServed = FailureTermCreditTimeServed
        template.FailureTermDays = FailureTermDays
        template.FineAmount = FineAmount
        template.FollowedBy = FollowedBy
        template.GuidelinesWaived = GuidelinesWaived
        template.IDISchool = IDISchool
        template.JudicialWarning = JudicialWarning
        template.LicenseReceivedByCourt = LicenseReceivedByCourt
        template.LicenseRestrictedCode = LicenseRestrictedCode
        template.LicenseRestrictedDays = LicenseRestrictedDays
        template.LicenseRestrictedMonths = LicenseRestrictedMonths
        template.LicenseRestrictedYears = LicenseRestrictedYears
        template.LicenseSuspendedCode = LicenseSuspendedCode
        template.LicenseSuspendedDays = LicenseSuspendedDays
        template.LicenseSuspendedMonths = LicenseSuspendedMonths
        template.LicenseSuspendedYears = LicenseSuspendedYears
        template.MinConfinementCode = MinConfinementCode
        template.MinConfinementDays = MinConfinementDays
        template.MinConfinementMonths = MinConfinementMonths
        template.MinConfinementYears = MinConfinementYears
        template.MaxConfinementCode = MaxConfinementCode
        template.MaxConfinementDays = MaxConfinementDays
        template.MaxConfinementMonths = MaxConfinementMonths
        template.MaxConfinementYears = MaxConfinementYears
        template.ProbationLengthCode = ProbationLengthCode
        template.ProbationLengthDays = ProbationLengthDays
        template.ProbationLengthMonths = ProbationLengthMonths
        template.ProbationLengthYears = ProbationLengthYears
        template.ProbationTypeCode = ProbationTypeCode
        template.RestitutionAmount = RestitutionAmount
        template.SuspendConfinementDays = SuspendConfinementDays
        template.SuspendConfinementMonths = SuspendConfinementMonths
        template.SuspendConfinementYears = SuspendConfinementYears
        ' The numbered provision slots are copied from this charge's own properties, not rebuilt
        ' from the child collections that CopySentencingToCharges uses.
        template.SentenceProvision1 = SentenceProvision1
        template.SentenceProvision2 = SentenceProvision2
        template.SentenceProvision3 = SentenceProvision3
        template.SentenceProvision4 = SentenceProvision4
        template.SentenceProvision5 = SentenceProvision5
        template.SpecialSentenceProvision1 = SpecialSentenceProvision1
        template.SpecialSentenceProvision2 = SpecialSentenceProvision2
        template.SpecialSentenceProvision3 = SpecialSentenceProvision3
        template.SpecialSentenceProvision4 = SpecialSentenceProvision4
        template.SpecialSentenceProvision5 = SpecialSentenceProvision5
        template.SpecialSentenceProvision6 = SpecialSentenceProvision6
        template.SpecialSentenceProvision7 = SpecialSentenceProvision7


        Try
            Try
                ' DontShowError is raised for the first save so that a failure can be handled
                ' here. The outer Finally clears it on every exit path, including Exit Try and the
                ' rethrow.
                GlobalClass.DontShowError = True
                template.Save()
                ret = True
            Catch ex As Exception
                ' A duplicate name is recognised only by the word "duplicate" in the exception
                ' message, compared in lower case.
                If ex.Message.ToLower.IndexOf("duplicate") > -1 Then
                    ' Yes overwrites the existing template. No falls through with ret still False,
                    ' so the caller can ask for a different name.
                    If MessageBox.Show("Template Name: " & template.TemplateName & " already exists, Do you want to replace this templates values or create another template with a different name?" & vbNewLine & vbNewLine & _
                        "Click 'Yes' to replace the values of the existing template" & vbNewLine & _
                        "Click 'No' to choose a different name", "Template Name Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        GlobalClass.DontShowError = False
                        template.SuppressDirty = True 'You cn't do this in transaction mode!!!
                        ' Looks up the existing row's SentenceTemplateID by name and gives it to
                        ' this object before saving again. Single quotes are doubled so a name
                        ' containing an apostrophe stays a valid SQL literal.
                        template.SentenceTemplateID = CInt(GlobalClass.Database.ExecuteScalar("select SentenceTemplateID from  tblSentenceTemplate where templatename= '" & template.TemplateName.Replace("'", "''") & "'"))
                        template.Save()
                        template.SuppressDirty = False
                        ret = True
                        ' Exit Try leaves only the inner Try; the outer Finally still runs.
                        Exit Try
                    End If

                Else
                    GlobalClass.DontShowError = False
                    ' Any failure other than a duplicate name is rethrown wrapped, with the
                    ' original exception as InnerException.
                    Throw New Exception("Failed Creating New Template", ex)
                End If

            End Try
        Finally
            GlobalClass.DontShowError = False
        End Try


        Return ret

    End Function

#End Region

#Region " Recommendations "
    ''' <summary>
    ''' Builds an unsaved template from the current recommendation and applies it to this charge's
    ''' sentence through ApplyTemplate.
    ''' </summary>
    Public Sub ApplyRecommendationToSentence()
        Dim template As cSentenceTemplate
        Dim bvalid As Boolean

        ' Returns at once while _applyingTemplate is set, so a call made during a template
        ' application does nothing. It also returns when there are no recommendations.
        If _applyingTemplate Then Exit Sub
        If CaseChargeRecommendations Is Nothing OrElse CaseChargeRecommendations.Count = 0 Then Exit Sub

        'whatever is in recommendation should overwrite the sentence for the case charge since if we are copying
        'a recommendation we should apply whatever is in the recommendation as the source data
        template = CaseChargeRecommendations.GetCurrentRecommendation.GetUnSavedTemplate


        ' HasValueSet gates the apply; when it is False, the sentence is left unchanged.
        bvalid = template.HasValueSet

        If bvalid Then
            ' A blank status is filled with "S" before applying, so the applied sentence always
            ' carries a status.
            If template.CourtChargeStatus.Trim.Length = 0 Then
                template.CourtChargeStatus = "S"
            End If
            ApplyTemplate(template, True, True)

        End If


    End Sub

    ''' <summary>
    ''' Copies the TextField values of the current recommendation to this Case Charge
    ''' </summary>
    Public Sub ApplyRecommendationToCaseCharge()

        Dim s As String = String.Empty

        Dim isTextField As Boolean

        If _applyingTemplate Then Exit Sub
        If CaseChargeRecommendations Is Nothing OrElse CaseChargeRecommendations.Count = 0 Then Exit Sub

        'whatever is in recommendation should overwrite the sentence for the case charge since if we are copying
        'a recommendation we should apply whatever is in the recommendation as the source data
        With CaseChargeRecommendations.GetCurrentRecommendation
            ' Walks the recommendation's column list and copies each column whose name begins with
            ' "TextField" (a case-sensitive test). The copy goes by name through FieldByName on
            ' both objects, so this charge must expose a field of the same name. All other columns
            ' are left untouched.
            For i As Integer = 0 To .DBColumnProperties.Count - 1
                s = .DBColumnProperties(i).Name


                isTextField = s.StartsWith("TextField")
                If isTextField Then FieldByName(s) = .FieldByName(s)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Reads a comma-separated list of field names from settings and trims each entry. The
    ''' prosecutor-recommendation list is used when the flag is True, otherwise the
    ''' sentence-template list. For example, "FineAmount, CourtCostAmount" gives {"FineAmount",
    ''' "CourtCostAmount"}. An empty setting gives a one-element array holding an empty string,
    ''' because Split never returns an empty array.
    ''' </summary>
    Private Function GetTemplateExcludeFields(ByVal prosecutorRecommendation As Boolean) As String()
        Dim fields() As String
        If prosecutorRecommendation Then
            fields = GlobalClass.Settings.ProsecutorRecommendationExcludeFields.Split(","c)
        Else
            fields = GlobalClass.Settings.SentenceTemplateExcludeFields.Split(","c)
        End If


        ' Trimming lets the setting contain spaces after commas without breaking exact name
        ' comparisons against these entries.
        For i As Integer = 0 To fields.Length - 1
            fields(i) = fields(i).Trim
        Next

        Return fields

    End Function

#End Region

End Class
