' Extends the case charge with statute-based fine lookup, a save sequence that cascades to child
' collections, the citation, the restitution and the base record, and property overrides that fill
' in dependent fields when a value changes. Most setters first store the value and then stop if
' SuppressDirty is set, so values loaded from the database pass through without side effects. Save
' consumes two flags, _ValidateChargeForTCATS and _updateJailBookingData, and clears both once
' they are handled. The fee-waiving methods at the end read court-action lookups whose keys hold
' an action and a waive-reason code.
Imports System.Timers
Imports FENRIZA.Court.BusinessBase
Imports FENRIZA.Court.CourtConstants
Imports FENRIZA.Court.BusinessDB
Imports BMDLLookup
Imports FENRIZA.Court.Business.CourtCodes
Imports Newtonsoft.Json


Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region " Business Rules "
#End Region

#Region " Methods "
    ''' <summary>
    ''' Returns 0 when the charge has no citation, so callers never have to null-check Citation
    ''' themselves.
    ''' </summary>
    Public ReadOnly Property SpeedLimitOverage As Integer
        Get
            If Citation Is Nothing Then
                Return 0
            Else
                Return Citation.SpeedLimitOverage
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fine for the statute of the current charge phase, or 0 when there is none; the construction
    ''' and school zone flags stay False when no citation is attached.
    ''' </summary>
    Public ReadOnly Property GetStatuteFineAmount As Decimal
        Get
            Dim s = CurrentPhaseStatute
            If s Is Nothing Then
                Return 0
            End If

            Dim construction As Boolean = False
            Dim school As Boolean = False
            If Citation IsNot Nothing Then
                construction = Citation.ConstructionZone
                school = Citation.SchoolZone
            End If
            Dim fineDate As Date = Me.OffenseDate
            ' For a fixed-amount fine group, with no prorating field named and at least one
            ' possible fee amount, the fine is priced as of today's database date rather than the
            ' offense date.
            If String.IsNullOrWhiteSpace(s.ProratedFineBasedOn) AndAlso s.StatuteFineGroup IsNot Nothing AndAlso s.StatuteFineGroup.FeeAmountPossibles.Count() > 0 Then
                fineDate = _DB.GetCurrentDateTime.Date
            End If
            ' The value of the field named by ProratedFineBasedOn is converted to Integer and
            ' passed as the prorating quantity.
            Return s.GetFineAmount(CInt(Me.FieldByName(s.ProratedFineBasedOn)), fineDate, construction, school)
        End Get
    End Property

    ''' <summary>
    ''' Same calculation as GetStatuteFineAmount, except that the caller's EffectiveDate replaces
    ''' the database date for fixed-amount fine groups; the offense date is still used otherwise.
    ''' </summary>
    Public Function GetStatuteFineAmountByDate(ByVal EffectiveDate As Date) As Decimal
        ' Setting the function name to 0 gives the result when no statute exists, because that
        ' branch has no explicit Return.
        GetStatuteFineAmountByDate = 0
        Dim s = CurrentPhaseStatute
        If s IsNot Nothing Then
            Dim construction As Boolean = False
            Dim school As Boolean = False
            If Citation IsNot Nothing Then
                construction = Citation.ConstructionZone
                school = Citation.SchoolZone
            End If

            Dim fineDate As Date = Me.OffenseDate
            If String.IsNullOrWhiteSpace(s.ProratedFineBasedOn) AndAlso s.StatuteFineGroup IsNot Nothing AndAlso s.StatuteFineGroup.FeeAmountPossibles.Count() > 0 Then
                fineDate = EffectiveDate
            End If
            Return s.GetFineAmount(CInt(Me.FieldByName(s.ProratedFineBasedOn)), fineDate, construction, school)
        End If
    End Function

    ''' <summary>
    ''' The display text of a charge is its summary text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return SummaryText
    End Function

    ''' <summary>
    ''' The restitution and the parent case are handed back through GlobalClass rather than disposed
    ''' here.
    ''' </summary>
    Public Overrides Sub Dispose()
        If _Restitution IsNot Nothing Then GlobalClass.CloseGlobalRestitution(_Restitution)
        If _Citation IsNot Nothing Then
            ' A citation that belongs to a collection is left for that collection to dispose; only
            ' a stand-alone citation is disposed by this charge.
            If _Citation.ParentCollection Is Nothing Then
                _Citation.Dispose()
            End If
        End If
        _Citation = Nothing
        If _ParentCase IsNot Nothing Then
            GlobalClass.CloseGlobalCase(_ParentCase, False)
            _ParentCase = Nothing
        End If
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Validates a persisted charge (CaseID above 0), then saves only when something changed or a
    ''' TCATS citation save is pending, and returns the summed counts from every save it performs.
    ''' </summary>
    Public Overrides Function Save(ByVal pdDate As Date) As Integer

        If CaseID > 0 Then
            Dim pCase = ParentCase
            ' When no parent case is reachable, a temporary case is loaded only so that its court
            ' type can pick the validation mode.
            If pCase Is Nothing Then
                pCase = New cCase(GlobalClass.Database, GlobalClass)
                pCase.Load(CaseID)
            End If

            ' OBTS validation replaces the settings-based rules when the court type requires it;
            ' the other path first clears any earlier OBTS error text.
            If pCase.CaseID > 0 AndAlso pCase.CourtType IsNot Nothing AndAlso pCase.CourtType.ValidateOBTS Then
                ValidateForOBTS(True)
            Else
                OBTSErrorMessages = String.Empty
                ValidatePerSettings(True)
            End If

            ' ParentCase is read again here, so the temporary case is disposed only when it was
            ' created above, never when it is the shared parent.
            If ParentCase Is Nothing Then
                pCase.Dispose()
                pCase = Nothing
            End If
        End If

        ' A clean charge with no TCATS work still pushes pending jail-booking data, but it writes
        ' nothing and reports 0 rows.
        If Me.IsDirty = False AndAlso Me._ValidateChargeForTCATS = False Then
            If _updateJailBookingData Then
                Me.ParentCase.UpdateJailBookingTableToSendBackData(Me)
                _updateJailBookingData = False
            End If
            Return 0
        Else

            Dim ilngResult As Integer = 0

            ' Child collections are saved before sentencing is synchronized and before the base
            ' row, so the base save runs after the children are stored.
            ilngResult += CaseChargeProbationConditions.Save()
            ilngResult += Me.CaseChargeSentenceProvisions.Save()
            ilngResult += Me.CaseChargeSpecialSentenceProvisions.Save()
            ilngResult += Me.CaseChargeRecommendations.Save()

            SynchronizeSentencing()

            ' The citation is saved, along with the TCATS citation step, only when the TCATS flag
            ' was raised and a citation exists.
            If _ValidateChargeForTCATS AndAlso (Citation IsNot Nothing) Then
                ilngResult += Citation.Save()
                TCATSCitationSave()
            End If
            ' The flag is cleared even when no citation was present, so a later save does not
            ' repeat the TCATS work.
            _ValidateChargeForTCATS = False

            ' Testing the backing field first skips the Restitution property entirely when no
            ' restitution was ever attached, and an unsaved one (ID 0) is not saved here.
            If _Restitution IsNot Nothing AndAlso Me.Restitution.RestitutionID > 0 Then
                ilngResult += Restitution.Save()
            End If

            ilngResult += MyBase.Save(pdDate)

            ' Jail-booking data is sent only after the base save, so it reflects the stored
            ' charge.
            If _updateJailBookingData Then
                Me.ParentCase.UpdateJailBookingTableToSendBackData(Me)
                _updateJailBookingData = False
            End If

            Return ilngResult

        End If

    End Function

    Public Overrides Function Load() As Integer
        Return MyBase.Load()
    End Function

    ''' <summary>
    ''' The loaded citation is deleted with the charge, passing the same bSave flag, only when
    ''' cCitation.ReferenceCount reports 1 or fewer for its ID; at 2 or more the citation is kept.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        If CitationID > 0 AndAlso _Citation IsNot Nothing Then
            If cCitation.ReferenceCount(CitationID) > 1 Then
                'don't delete the citation
            Else
                _Citation.Delete(bSave)
            End If
        End If
        MyBase.Delete(bSave)
    End Sub

    Public Overrides Property CourtFinalPlea() As String
        Get
            Return MyBase.CourtFinalPlea
        End Get
        Set(ByVal Value As String)
            ' The comparison ignores case, so re-entering the same plea in different letter case
            ' changes nothing, not even the stored text.
            If String.Equals(Value, MyBase.CourtFinalPlea, StringComparison.CurrentCultureIgnoreCase) Then
                'do not update dates
            Else
                'changing plea, update date, if not coming from database
                If SuppressDirty = False Then
                    If String.Equals(Value, "", StringComparison.CurrentCultureIgnoreCase) Then
                        CourtFinalPleaEnteredDate = Nothing
                    Else
                        CourtFinalPleaEnteredDate = _DB.GetCurrentDateTime().Date
                    End If
                End If
                MyBase.CourtFinalPlea = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' When set, a change of initial statute skips the case-fee recalculation but still copies the
    ''' statute's descriptive fields.
    ''' </summary>
    Public Property SuppressAddFees As Boolean

    Public Overrides Property InitialStatuteID() As Integer
        Get
            Return MyBase.InitialStatuteID
        End Get
        Set(ByVal value As Integer)
            ' Runs only on a real change and keeps the old ID in PreviousInitialStatuteID before
            ' overwriting it.
            If MyBase.InitialStatuteID <> value Then
                PreviousInitialStatuteID = MyBase.InitialStatuteID
                MyBase.InitialStatuteID = value
                If SuppressDirty = False Then
                    If (Not SuppressAddFees) Then
                        ' Fees are recalculated before the descriptive fields are copied from the
                        ' new statute.
                        UpdateCaseFees(False, "")
                    End If
                    SetInitialChargeFields()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies level, degree, activity, character, description and default essential fact from the
    ''' initial statute, or blanks them all when the statute cannot be resolved.
    ''' </summary>
    Private Sub SetInitialChargeFields()
        If InitialStatute IsNot Nothing Then
            InitialChargeLevel = InitialStatute.ChargeLevel
            InitialChargeDegree = InitialStatute.ChargeDegree
            InitialOffenseActivity = InitialStatute.OffenseActivity
            InitialGeneralOffenseCharacter = InitialStatute.GeneralOffenseCharacter
            InitialStatuteDescription = InitialStatute.StatuteShortDescription
            ' The statute's minimum bond is applied only when no bond is set yet, so a bond that
            ' was already entered is kept.
            If SetBondAmount = 0 Then
                SetBondAmount = InitialStatute.MinBondAmount
            End If
            InitialEssentialFactID = InitialStatute.DefaultEssentialFactID
            InitialEssentialFacts = InitialStatute.DefaultEssentialFactText
        Else
            InitialChargeLevel = String.Empty
            InitialChargeDegree = String.Empty
            InitialOffenseActivity = String.Empty
            InitialGeneralOffenseCharacter = String.Empty
            InitialStatuteDescription = String.Empty
            InitialEssentialFactID = 0
            InitialEssentialFacts = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Prosecutor-phase counterpart of SetInitialChargeFields, with the same rule that a bond
    ''' already set is kept.
    ''' </summary>
    Private Sub SetProsecutorChargeFields()
        If ProsecutorStatute IsNot Nothing Then
            ProsecutorChargeLevel = ProsecutorStatute.ChargeLevel
            ProsecutorChargeDegree = ProsecutorStatute.ChargeDegree
            ProsecutorOffenseActivity = ProsecutorStatute.OffenseActivity
            ProsecutorGeneralOffenseCharacter = ProsecutorStatute.GeneralOffenseCharacter
            ProsecutorStatuteDescription = ProsecutorStatute.StatuteShortDescription
            If SetBondAmount = 0 Then
                SetBondAmount = ProsecutorStatute.MinBondAmount
            End If
            ProsecutorEssentialFactID = ProsecutorStatute.DefaultEssentialFactID
            ProsecutorEssentialFacts = ProsecutorStatute.DefaultEssentialFactText
        Else
            ProsecutorChargeLevel = String.Empty
            ProsecutorChargeDegree = String.Empty
            ProsecutorOffenseActivity = String.Empty
            ProsecutorGeneralOffenseCharacter = String.Empty
            ProsecutorStatuteDescription = String.Empty
            ProsecutorEssentialFactID = 0
            ProsecutorEssentialFacts = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Carries the initial-phase descriptive fields forward to the prosecutor phase unchanged; the
    ''' bond is not touched.
    ''' </summary>
    Private Sub SetProsecutorFieldsEqualToInitialChargeFields()
        ProsecutorChargeLevel = InitialChargeLevel
        ProsecutorChargeDegree = InitialChargeDegree
        ProsecutorOffenseActivity = InitialOffenseActivity
        ProsecutorGeneralOffenseCharacter = InitialGeneralOffenseCharacter
        ProsecutorStatuteDescription = InitialStatuteDescription
        ProsecutorEssentialFactID = InitialEssentialFactID
        ProsecutorEssentialFacts = InitialEssentialFacts
    End Sub

    ''' <summary>
    ''' Carries the initial-phase descriptive fields straight to the court phase, skipping the
    ''' prosecutor phase.
    ''' </summary>
    Private Sub SetCourtChargeFieldsEqualToInitialChargeFields()
        CourtChargeLevel = InitialChargeLevel
        CourtChargeDegree = InitialChargeDegree
        CourtOffenseActivity = InitialOffenseActivity
        CourtGeneralOffenseCharacter = InitialGeneralOffenseCharacter
        CourtStatuteDescription = InitialStatuteDescription
        CourtEssentialFactID = InitialEssentialFactID
        CourtEssentialFacts = InitialEssentialFacts
    End Sub

    ''' <summary>
    ''' Carries the prosecutor-phase descriptive fields forward to the court phase.
    ''' </summary>
    Private Sub SetCourtChargeFieldsEqualToProsecutorChargeFields()
        CourtChargeLevel = ProsecutorChargeLevel
        CourtChargeDegree = ProsecutorChargeDegree
        CourtOffenseActivity = ProsecutorOffenseActivity
        CourtGeneralOffenseCharacter = ProsecutorGeneralOffenseCharacter
        CourtStatuteDescription = ProsecutorStatuteDescription
        CourtEssentialFactID = ProsecutorEssentialFactID
        CourtEssentialFacts = ProsecutorEssentialFacts
    End Sub

    ''' <summary>
    ''' Court-phase counterpart of SetInitialChargeFields; a bond already set is kept.
    ''' </summary>
    Private Sub SetCourtChargeFields()
        If CourtStatute IsNot Nothing Then
            CourtChargeLevel = CourtStatute.ChargeLevel
            CourtChargeDegree = CourtStatute.ChargeDegree
            CourtOffenseActivity = CourtStatute.OffenseActivity
            CourtGeneralOffenseCharacter = CourtStatute.GeneralOffenseCharacter
            CourtStatuteDescription = CourtStatute.StatuteShortDescription
            If SetBondAmount = 0 Then
                SetBondAmount = CourtStatute.MinBondAmount
            End If
            CourtEssentialFactID = CourtStatute.DefaultEssentialFactID
            CourtEssentialFacts = CourtStatute.DefaultEssentialFactText
        Else
            CourtChargeLevel = String.Empty
            CourtChargeDegree = String.Empty
            CourtOffenseActivity = String.Empty
            CourtGeneralOffenseCharacter = String.Empty
            CourtStatuteDescription = String.Empty
            CourtEssentialFactID = 0
            CourtEssentialFacts = String.Empty
        End If
    End Sub

    Public Overrides Property ProsecutorStatuteID() As Integer
        Get
            Return MyBase.ProsecutorStatuteID
        End Get
        Set(ByVal value As Integer)
            ' Unlike CourtStatuteID, this setter assigns without checking for a change, so setting
            ' the same ID again can still set the phase and recalculate fees.
            MyBase.ProsecutorStatuteID = value
            If SuppressDirty = False Then
                ' A charge that first enters at the prosecutor stage, with no initial statute and
                ' a nonzero ID, is put in phase "P" and its fees are recalculated with False.
                If _InitialStatuteID = 0 AndAlso value <> 0 Then
                    ChargePhase = "P"
                    UpdateCaseFees(False, "")
                End If
            End If
        End Set
    End Property

    Public Overrides Property CourtStatuteID() As Integer
        Get
            Return MyBase.CourtStatuteID
        End Get
        Set(ByVal value As Integer)
            ' Only a real change runs the logic; a charge with no initial statute that gets a
            ' nonzero court statute moves to phase "C", and fees are recalculated with True.
            If value <> MyBase.CourtStatuteID Then
                MyBase.CourtStatuteID = value
                If SuppressDirty = False Then
                    If _InitialStatuteID = 0 AndAlso value <> 0 Then
                        ChargePhase = "C"
                        UpdateCaseFees(True, "")
                    End If
                End If
            End If
        End Set
    End Property

    Public Overrides Property FineAmount As Decimal
        Get
            Return MyBase.FineAmount
        End Get
        Set(ByVal value As Decimal)
            MyBase.FineAmount = value
            ' When the fine is cleared to 0 while court costs remain, TotalCourtCostsAndFine is
            ' assigned its own value so its setter runs again; SuppressDirty is raised around that
            ' call and then set back to False.
            If SuppressDirty = False AndAlso CourtCostAmount > 0 AndAlso FineAmount = 0 Then
                SuppressDirty = True
                TotalCourtCostsAndFine = TotalCourtCostsAndFine
                SuppressDirty = False
            End If
        End Set
    End Property

    Public Overrides Property RestitutionAmount As Decimal
        Get
            Return MyBase.RestitutionAmount
        End Get
        Set(ByVal value As Decimal)
            ' The base setter is called only when the amount actually differs.
            If MyBase.RestitutionAmount <> value Then
                MyBase.RestitutionAmount = value
            End If
        End Set
    End Property

    Public Overrides Property CourtCostAmount As Decimal
        Get
            Return MyBase.CourtCostAmount
        End Get
        Set(ByVal value As Decimal)
            MyBase.CourtCostAmount = value
        End Set
    End Property

    ''' <summary>
    ''' When True, a new ProbationLengthCode is stored without any of the derived updates that
    ''' follow it.
    ''' </summary>
    Public Property MemoryIgnoreProbationLengthCodeUpdates As Boolean
    Public Overrides Property ProbationLengthCode() As String
        Get
            Return MyBase.ProbationLengthCode
        End Get
        Set(ByVal value As String)
            ' The code is always stored; each of the exits below skips only the derived work.
            MyBase.ProbationLengthCode = value
            If SuppressDirty Then
                Exit Property
            End If
            If MemoryIgnoreProbationLengthCodeUpdates Then
                Exit Property
            End If
            ' Courts whose presentation header format is "prob" (case and surrounding spaces
            ' ignored) do not derive anything from the code.
            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso
                ParentCase.CourtType.CourtTypePresentation IsNot Nothing AndAlso
                 ParentCase.CourtType.CourtTypePresentation.General_HeaderFormat.ToLower.Trim = "prob" Then
                Exit Property
            End If
            ' A case with no probation start date takes the sentence effective date and is saved
            ' immediately, inside this setter.
            If ParentCase IsNot Nothing AndAlso ParentCase.ProbationStartDate = Nothing Then
                ParentCase.ProbationStartDate = SentenceEffectiveDate
                ParentCase.Save()
            End If
            ' The adult lookup group is searched first and the juvenile group only when the adult
            ' group has no match.
            Dim lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "ProbationLengthCode")
            If lLSC Is Nothing Then
                lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "JuvenilleProbationCode")
            End If
            ' A six-digit OBTS code is read as YYMMDD; for example, "020600" gives 2 years, 6
            ' months and 0 days. The manual length fields are zeroed either way.
            If lLSC IsNot Nothing AndAlso IsNumeric(lLSC.OBTSCode) AndAlso lLSC.OBTSCode.Length = 6 Then
                ProbationLengthYears = 0
                ProbationLengthMonths = 0
                ProbationLengthDays = 0
                OBTSProbationLengthYears = CInt(lLSC.OBTSCode.ToString().Substring(0, 2))
                OBTSProbationLengthMonths = CInt(lLSC.OBTSCode.ToString().Substring(2, 2))
                OBTSProbationLengthDays = CInt(lLSC.OBTSCode.ToString().Substring(4, 2))
            Else
                ProbationLengthYears = 0
                ProbationLengthMonths = 0
                ProbationLengthDays = 0
                OBTSProbationLengthDays = Nothing
                OBTSProbationLengthMonths = Nothing
                OBTSProbationLengthYears = Nothing
            End If
        End Set
    End Property

    Public Overrides Property ProbationLengthDays() As Decimal
        Get
            Return MyBase.ProbationLengthDays
        End Get
        Set(ByVal value As Decimal)
            MyBase.ProbationLengthDays = value
        End Set
    End Property

    Public Overrides Property ProbationLengthMonths() As Decimal
        Get
            Return MyBase.ProbationLengthMonths
        End Get
        Set(ByVal value As Decimal)
            MyBase.ProbationLengthMonths = value
        End Set
    End Property

    Public Overrides Property ProbationLengthYears() As Decimal
        Get
            Return MyBase.ProbationLengthYears
        End Get
        Set(ByVal value As Decimal)
            MyBase.ProbationLengthYears = value
        End Set
    End Property

    Public Overrides Property ProbationTypeCode() As String
        Get
            Return MyBase.ProbationTypeCode
        End Get
        Set(ByVal value As String)
            MyBase.ProbationTypeCode = value
        End Set
    End Property

    Public Overrides Property LicenseSuspendedCode() As String
        Get
            Return MyBase.LicenseSuspendedCode
        End Get
        Set(ByVal value As String)
            ' Only a real change runs the derived logic, and a value loaded while SuppressDirty is
            ' set stops right after it is stored.
            If MyBase.LicenseSuspendedCode <> value Then
                MyBase.LicenseSuspendedCode = value
                If SuppressDirty Then
                    Exit Property
                End If
                Dim lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "LicenseSuspendedCode")
                If lLSC Is Nothing Then
                    lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "JuvenilleLicenseSuspendedCode")
                End If
                ' Same six-digit YYMMDD split as the probation code, for example "010000" gives 1
                ' year, and the manual suspension fields are zeroed either way.
                If lLSC IsNot Nothing AndAlso IsNumeric(lLSC.OBTSCode) AndAlso lLSC.OBTSCode.Length = 6 Then
                    LicenseSuspendedYears = 0
                    LicenseSuspendedMonths = 0
                    LicenseSuspendedDays = 0
                    OBTSLicenseSuspendedYears = CInt(lLSC.OBTSCode.ToString().Substring(0, 2))
                    OBTSLicenseSuspendedMonths = CInt(lLSC.OBTSCode.ToString().Substring(2, 2))
                    OBTSLicenseSuspendedDays = CInt(lLSC.OBTSCode.ToString().Substring(4, 2))
                Else
                    LicenseSuspendedYears = 0
                    LicenseSuspendedMonths = 0
                    LicenseSuspendedDays = 0
                    OBTSLicenseSuspendedDays = Nothing
                    OBTSLicenseSuspendedMonths = Nothing
                    OBTSLicenseSuspendedYears = Nothing
                End If
            End If
        End Set
    End Property

    Public Overrides Property CreditTimeServedCode() As String
        Get
            Return MyBase.CreditTimeServedCode
        End Get
        Set(ByVal value As String)
            MyBase.CreditTimeServedCode = value
            If SuppressDirty Then
                Exit Property
            End If
            ' A four-digit OBTS code is taken as a number of hours and is written only when no
            ' hours are set, so hours already entered are kept.
            Dim lCTSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "CreditTimeServedCode")
            If lCTSC IsNot Nothing Then
                If IsNumeric(lCTSC.OBTSCode) AndAlso lCTSC.OBTSCode.Length = 4 Then
                    If OBTSCreditTimeServedHours = 0 Then
                        OBTSCreditTimeServedHours = CInt(lCTSC.OBTSCode.ToString())
                    End If
                End If
            Else
                ' For an unknown code, the hours are reset to 0 only when they still equal the
                ' value of the "UNK" entry, for example "0012" with hours at 12; any other hours
                ' are kept.
                lCTSC = GlobalClass.Lookups.GetByCodeLookupGroup("UNK", "CreditTimeServedCode")
                If lCTSC IsNot Nothing Then
                    If IsNumeric(lCTSC.OBTSCode) AndAlso lCTSC.OBTSCode.Length = 4 Then
                        If OBTSCreditTimeServedHours = CInt(lCTSC.OBTSCode) Then
                            OBTSCreditTimeServedHours = 0
                        End If
                    End If
                End If
            End If
        End Set
    End Property

    Public Overrides Property MinConfinementCode() As String
        Get
            Return MyBase.MinConfinementCode
        End Get
        Set(ByVal value As String)
            MyBase.MinConfinementCode = value
            If SuppressDirty Then
                Exit Property
            End If
            ' Confinement codes have seven digits split 3-2-2; for example, "0010600" gives 1
            ' year, 6 months and 0 days. The manual fields are zeroed either way.
            Dim lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "ConfinementLengthCode")
            If lLSC Is Nothing Then
                lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "JuvenilleConfinementLengthCode")
            End If
            If lLSC IsNot Nothing AndAlso IsNumeric(lLSC.OBTSCode) AndAlso
                lLSC.OBTSCode.Length = 7 Then
                MinConfinementYears = 0
                MinConfinementMonths = 0
                MinConfinementDays = 0
                OBTSMinConfinementYears = CInt(lLSC.OBTSCode.ToString().Substring(0, 3))
                OBTSMinConfinementMonths = CInt(lLSC.OBTSCode.ToString().Substring(3, 2))
                OBTSMinConfinementDays = CInt(lLSC.OBTSCode.ToString().Substring(5, 2))
            Else
                MinConfinementYears = 0
                MinConfinementMonths = 0
                MinConfinementDays = 0
                OBTSMinConfinementYears = Nothing
                OBTSMinConfinementMonths = Nothing
                OBTSMinConfinementDays = Nothing
            End If
            lLSC = Nothing
        End Set
    End Property

    Public Overrides Property MaxConfinementCode() As String
        Get
            Return MyBase.MaxConfinementCode
        End Get
        Set(ByVal value As String)
            MyBase.MaxConfinementCode = value
            If SuppressDirty Then
                Exit Property
            End If
            ' Same seven-digit 3-2-2 split as MinConfinementCode, with the adult lookup group
            ' tried before the juvenile one.
            Dim lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "ConfinementLengthCode")
            If lLSC Is Nothing Then
                lLSC = GlobalClass.Lookups.GetByCodeLookupGroup(value, "JuvenilleConfinementLengthCode")
            End If
            If lLSC IsNot Nothing AndAlso IsNumeric(lLSC.OBTSCode) AndAlso
                    lLSC.OBTSCode.Length = 7 Then
                MaxConfinementYears = 0
                MaxConfinementMonths = 0
                MaxConfinementDays = 0
                OBTSMaxConfinementYears = CInt(lLSC.OBTSCode.ToString().Substring(0, 3))
                OBTSMaxConfinementMonths = CInt(lLSC.OBTSCode.ToString().Substring(3, 2))
                OBTSMaxConfinementDays = CInt(lLSC.OBTSCode.ToString().Substring(5, 2))
            Else
                MaxConfinementYears = 0
                MaxConfinementMonths = 0
                MaxConfinementDays = 0
                OBTSMaxConfinementYears = Nothing
                OBTSMaxConfinementMonths = Nothing
                OBTSMaxConfinementDays = Nothing
            End If
            lLSC = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Sets the fake value silently, then restores the real value with SuppressDirty False, so the
    ''' setter's derived logic runs as though the real value had just been entered. Both the fake
    ''' and the current value must be non-null, and their runtime types must match; otherwise
    ''' nothing happens.
    ''' </summary>
    Private Sub FakeChangeEvent(ByVal fakeValue As Object, ByRef target As Reflection.PropertyInfo)
        Dim realVal = target.GetValue(Me, Nothing)
        If fakeValue.GetType Is realVal.GetType Then
            Me.SuppressDirty = True
            target.SetValue(Me, fakeValue, Nothing)
            Me.SuppressDirty = False
            target.SetValue(Me, realVal, Nothing)
        End If
    End Sub

    Public Overrides Property DispositionJudgeID() As Integer
        Get
            Return MyBase.DispositionJudgeID
        End Get
        Set(ByVal value As Integer)
            ' On a real change made outside loading, the sentencing judge defaults to the
            ' disposition judge, but only when none is set yet.
            If value <> MyBase.DispositionJudgeID Then
                MyBase.DispositionJudgeID = value
                If SuppressDirty = False Then
                    If SentencingJudgeID = 0 Then
                        SentencingJudgeID = MyBase.DispositionJudgeID
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposes the base collection through the IMultiSelectChildren interface; the same pattern
    ''' applies to the three properties below.
    ''' </summary>
    Public Overrides ReadOnly Property CaseChargeProbationConditions As cCaseChargeProbationConditions Implements IMultiSelectChildren.CaseChargeProbationConditions
        Get
            Return MyBase.CaseChargeProbationConditions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSentenceProvisions As cCaseChargeSentenceProvisions Implements IMultiSelectChildren.CaseChargeSentenceProvisions
        Get
            Return MyBase.CaseChargeSentenceProvisions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSpecialSentenceProvisions As cCaseChargeSpecialSentenceProvisions Implements IMultiSelectChildren.CaseChargeSpecialSentenceProvisions
        Get
            Return MyBase.CaseChargeSpecialSentenceProvisions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSentenceStatuses As cCaseChargeSentenceStatuses Implements IMultiSelectChildren.CaseChargeSentenceStatuses
        Get
            Return MyBase.CaseChargeSentenceStatuses
        End Get
    End Property

    ''' <summary>
    ''' mbUpdateCaseFee is cleared only for the duration of the assignment and is always left True
    ''' afterwards, whatever it was before.
    ''' </summary>
    Public Sub SetCourtCostAmount(ByVal pdecCourtCostAmount As Decimal)
        mbUpdateCaseFee = False
        CourtCostAmount = pdecCourtCostAmount
        mbUpdateCaseFee = True
    End Sub

    ''' <summary>
    ''' Same pattern as SetCourtCostAmount, for the fine.
    ''' </summary>
    Public Sub SetFineAmount(ByVal pdecFineAmount As Decimal)
        mbUpdateCaseFee = False
        FineAmount = pdecFineAmount
        mbUpdateCaseFee = True
    End Sub

    ''' <summary>
    ''' Collects the IDs of this charge's case fees and their total outstanding balance, and adds
    ''' one waive batch stamped with the database time only when that total is above 0.
    ''' </summary>
    Public Sub WaiveMyFees(ByVal wr As cWaiveReason)
        Dim fees As List(Of Integer)
        Dim wAmount As Decimal
        If ParentCase IsNot Nothing AndAlso wr IsNot Nothing Then
            fees = (From x In ParentCase.CaseFees Where x.CaseChargeID = CaseChargeID Select x.CaseFeeID).ToList
            wAmount = (From x In ParentCase.CaseFees Where x.CaseChargeID = CaseChargeID Select x.AmountOutstanding).Sum
            If wAmount > 0 Then
                ParentCase.CaseFees.AddWaives(fees, wr.ID, _DB.GetCurrentDateTime, wAmount, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes every waive on this charge's fees whose reason matches wr; waives with other reasons
    ''' stay in place.
    ''' </summary>
    Public Sub UnWaiveMyFees(ByVal wr As cWaiveReason)
        If ParentCase IsNot Nothing AndAlso wr IsNot Nothing Then
            For Each cf In ParentCase.CaseFees
                If cf.CaseChargeID = Me.CaseChargeID Then
                    For Each cfw In cf.CaseFeeWaives
                        If cfw.WaiveReasonID = wr.ID Then
                            cfw.UndoWaive(True)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Acts only when a disposition was updated. The court-action lookups for the case's court type
    ''' are used first, and the generic "courtactiontaken" group only when that type has none.
    ''' </summary>
    Public Sub Waive_unWaive_FeesAccordingToCourtActionTaken(ByVal DispositionUpdated As Boolean, ByVal previousCourtActionTaken As String)
        Dim waive As Boolean = False
        Dim unwaive As Boolean = False
        If DispositionUpdated AndAlso ParentCase IsNot Nothing Then
            Dim cats = (From x In GlobalClass.Lookups Where String.Compare(x.LookupGroup, "courtactiontaken" & ParentCase.CourtTypeCode, True) = 0).ToList
            If cats.Count = 0 Then
                cats = (From x In GlobalClass.Lookups Where String.Compare(x.LookupGroup, "courtactiontaken", True) = 0).ToList
            End If
            Dim cat = (From x In cats Where String.Compare(x.Code, Me.CourtActionTaken, True) = 0).FirstOrDefault
            Dim preCat = (From x In cats Where String.Compare(x.Code, previousCourtActionTaken, True) = 0).FirstOrDefault

            Dim wr As cWaiveReason = Nothing
            Dim warr As cWaiveReason = Nothing
            ' A lookup key such as "disallowsentence|ABC" splits into the action and a
            ' waive-reason code; waiving applies only with exactly two parts, a matching action
            ' (case ignored) and a waive reason that exists.
            If cat IsNot Nothing AndAlso cat.LookupKey.Contains("|") Then
                Dim vals = cat.LookupKey.Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                If vals.Length = 2 Then
                    wr = (From x In GlobalClass.WaiveReasons Where x.Code = vals(1)).FirstOrDefault
                    If String.Compare(vals(0), "disallowsentence", True) = 0 AndAlso wr IsNot Nothing Then
                        waive = True
                    End If
                End If
                Array.Resize(vals, 0)
                vals = Nothing
            End If
            ' The previous action is checked for an unwaive only when the new action does not
            ' waive, so one call never both waives and unwaives.
            If waive = False Then
                If preCat IsNot Nothing AndAlso preCat.LookupKey.Contains("|") Then
                    Dim vals = preCat.LookupKey.Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    If vals.Length = 2 Then
                        warr = (From x In GlobalClass.WaiveReasons Where x.Code = vals(1)).FirstOrDefault
                        If String.Compare(vals(0), "disallowsentence", True) = 0 AndAlso warr IsNot Nothing Then
                            unwaive = True
                        End If
                    End If
                    Array.Resize(vals, 0)
                    vals = Nothing
                End If
            End If

            ' After fees are waived the case may close if every charge is now disposed; after an
            ' unwaive it reopens if any charge is not.
            If waive Then
                Me.WaiveMyFees(wr)
                ParentCase.CloseCaseIfAllChargesDisposed()
            End If
            If unwaive Then
                Me.UnWaiveMyFees(warr)
                ParentCase.OpenCaseIfNotAllChargesDisposed()
            End If
        End If
    End Sub

#End Region

End Class
