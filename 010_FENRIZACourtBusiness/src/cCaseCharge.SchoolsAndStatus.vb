' Derives display text, status flags and sentencing details for a court charge, mostly from the
' global lookup tables, falling back from a court-type-specific lookup group to the generic one.
' Three sentence-provision flags (two schools and a victim impact panel) are stored in
' SentenceProvision1, SentenceProvision2 and SentenceProvision3. Each change is also mirrored into
' CaseChargeSentenceProvisions through EditSentenceProvisions. Selecting one school clears the
' other and sets SentencingSchoolHours from the chosen school's lookup key. RequiredBy reads and
' writes compliance records on the parent case, keyed by a compliance type that is resolved
' through the "ComplianceType" lookup group.
Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports FENRIZA.Core
Imports FENRIZA.Common
Imports FENRIZA.Interfaces

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region "ProbationConditions_Concat"
    ''' <summary>
    ''' Builds one line per probation condition on this charge. Codes found in the lookup group
    ''' appear as "code - description", and unknown codes appear as the raw code. For example,
    ''' conditions A (known) and B (unknown) give "A - &lt;description&gt;" and "B", separated by a
    ''' newline. No charge conditions gives an empty string.
    ''' </summary>
    Public Property ProbationConditions_Concat As String
        Get
            Dim _retVal As String = ""

            ' Uses the court-type group (for example "ProbationCondition" plus the court type)
            ' only when that group has at least one lookup; otherwise it stays on the generic
            ' "ProbationCondition" group.
            Dim ProbationConditionCodePrefix As String = "ProbationCondition"
            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso _
                GlobalClass.Lookups.Where(Function(x) String.Equals(x.LookupGroup, ProbationConditionCodePrefix & ParentCase.CourtType.CourtType, StringComparison.CurrentCultureIgnoreCase)).Count > 0 Then
                ProbationConditionCodePrefix &= ParentCase.CourtType.CourtType
            End If
            Dim ProbationConditions As List(Of cLookup) = GlobalClass.Lookups.Where(Function(x) String.Equals(x.LookupGroup, ProbationConditionCodePrefix, StringComparison.CurrentCultureIgnoreCase)).ToList

            Dim cPCode As cLookup = Nothing

            ' Takes a snapshot with ToList so the loop runs over a copy of the collection.
            For Each chPC As cCaseChargeProbationCondition In CaseChargeProbationConditions.ToList
                cPCode = ProbationConditions.Where(Function(x) String.Equals(x.Code, chPC.ProbationConditionCode, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault
                If cPCode IsNot Nothing Then
                    ' The separator is added only once text already exists, so there is no leading
                    ' newline and no trailing newline.
                    _retVal &= String.Format("{0}", IIf(_retVal.Length > 0, Environment.NewLine, "")) & cPCode.Code & " - " & cPCode.Description
                Else
                    _retVal &= String.Format("{0}", IIf(_retVal.Length > 0, Environment.NewLine, "")) & chPC.ProbationConditionCode
                End If
            Next

            Return _retVal
        End Get
        Set(value As String)

        End Set
    End Property
#End Region

#Region "New Plea Bargain"
    ''' <summary>
    ''' Raises PropertyChanged on every set, even when the value is unchanged, so bound views
    ''' refresh.
    ''' </summary>
    Public Property ICPSelected As Boolean
        Get
            Return _icpSelected
        End Get
        Set(value As Boolean)
            _icpSelected = value
            RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("ICPSelected"))
        End Set
    End Property
    Public Property ICPSentencingCommitted As Boolean
#End Region

#Region "ChargeFields"
    Public ReadOnly Property ChargeFields As cChargeFields
        Get
            Return _chargeFields
        End Get
    End Property
#End Region

#Region "Current Sentencing"
    ''' <summary>
    ''' Both current-item properties delegate to their child collections, which decide which
    ''' sentence or recommendation counts as current.
    ''' </summary>
    Public ReadOnly Property CurrentSentencing As cCaseChargeSentence
        Get
            Return CaseChargeSentences.GetCurrentSentencing()
        End Get
    End Property

    Public ReadOnly Property CurrentProsecutorRecommendation As cCaseChargeRecommendation
        Get
            Return CaseChargeRecommendations.GetCurrentRecommendation()
        End Get
    End Property
#End Region

#Region "Impoundment"
    ''' <summary>
    ''' Only an ID greater than zero counts as set. Each read constructs and loads a new cParty from
    ''' the ID, so callers needing it more than once should keep the returned object.
    ''' </summary>
    Public ReadOnly Property ImpoundmentLienHolder As cParty
        Get
            If ImpoundmentLienHolderID > 0 Then
                Dim ptyLienHolder As New cParty(Nothing, Nothing)
                ptyLienHolder.Load(ImpoundmentLienHolderID)
                Return ptyLienHolder
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ImpoundmentOwner As cParty
        Get
            If ImpoundmentOwnerID > 0 Then
                Dim ptyOwner As New cParty(Nothing, Nothing)
                ptyOwner.Load(ImpoundmentOwnerID)
                Return ptyOwner
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region "Restitution Properties"
    Public Property bSynchronizeRestitutionFees As Boolean
        Get
            Return _SynchronizeRestitutionFees
        End Get
        Set(value As Boolean)
            _SynchronizeRestitutionFees = value
        End Set
    End Property

    ''' <summary>
    ''' True when any fee on the parent case carries this charge's RestitutionID. It is false when
    ''' the charge is not attached to a case collection or parent case.
    ''' </summary>
    Public ReadOnly Property RestitutionFeesAreCreated As Boolean
        Get
            If ParentCaseCharges Is Nothing OrElse ParentCaseCharges.ParentCase Is Nothing Then
                Return False
            Else
                For i As Integer = 0 To ParentCaseCharges.ParentCase.CaseFees.Count() - 1
                    If ParentCaseCharges.ParentCase.CaseFees.Items(i).RestitutionID = RestitutionID Then Return True
                Next
                Return False
            End If
        End Get
    End Property
#End Region

#Region "ValidateChargeForTCATS"
    Public Property ValidateChargeForTCATS As Boolean
        Get
            Return _ValidateChargeForTCATS
        End Get
        Set(value As Boolean)
            _ValidateChargeForTCATS = value
        End Set
    End Property
#End Region

#Region "Sentence Provisions"
    ''' <summary>
    ''' Resolves the ADI school sentence-provision lookup in three tiers, taking the first match
    ''' from each. First, a "sentenceprovision" entry whose code occurs inside the court's
    ''' sentencing-presentation Provisions text. Next, an entry in "sentenceprovision" plus the
    ''' court type code. Last, any "sentenceprovision" entry. All comparisons are lowercased and
    ''' trimmed, and the key must start with "adischool".
    ''' </summary>
    Public Function ADISchoolLookup() As cLookup
        Dim provisions As String = String.Empty
        Dim courtTypeCode As String = String.Empty
        Dim schoolLookup As cLookup

        If ParentCase IsNot Nothing Then
            courtTypeCode = ParentCase.CourtTypeCode.ToLower().Trim()
            If ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                ' Finds the presentation whose code matches the court type's SentencingFormat; its
                ' Provisions string limits the first lookup tier.
                Dim presentation As cSentencingPresentation = GlobalClass.SentencingPresentations.Where(Function(x) x.Code.ToLower().Trim() = ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower().Trim()).FirstOrDefault()
                If presentation IsNot Nothing Then provisions = presentation.Provisions
            End If
        End If

        ' The match is a substring test on the Provisions text, not an exact token match, so a
        ' code contained in a longer code also qualifies. The And operators evaluate every operand
        ' rather than short-circuiting.
        schoolLookup = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" And provisions.ToLower().Contains(x.Code.ToLower().Trim()) And x.LookupKey.ToLower().Trim().StartsWith("adischool")).FirstOrDefault()
        If schoolLookup Is Nothing Then schoolLookup = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" & courtTypeCode And x.LookupKey.ToLower().Trim().StartsWith("adischool")).FirstOrDefault()
        If schoolLookup Is Nothing Then
            schoolLookup = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" And x.LookupKey.ToLower().Trim().StartsWith("adischool")).FirstOrDefault()
        End If
        Return schoolLookup
    End Function

    ''' <summary>
    ''' Hours come from the part after "|" in the lookup key. A key such as "ADISchool|6" yields 6.
    ''' It defaults to 8 when there is no lookup, no "|", more than one "|", or a non-numeric part.
    ''' </summary>
    Public Function ADISchoolHours() As Integer
        Dim hours As Integer = 8
        Dim schoolLookup As cLookup = ADISchoolLookup()
        If schoolLookup IsNot Nothing AndAlso schoolLookup.LookupKey.Contains("|") Then
            Dim keyParts As String() = Split(schoolLookup.LookupKey, "|")
            If keyParts.Length = 2 Then
                Dim parsedHours As Integer = 0
                If Integer.TryParse(keyParts(1), parsedHours) Then hours = parsedHours
            End If
        End If
        Return hours
    End Function

    ''' <summary>
    ''' Same three-tier resolution as ADISchoolLookup, but for keys starting with "bdischool". It
    ''' uses FirstOrDefault with a predicate instead of Where then FirstOrDefault, which gives the
    ''' same result.
    ''' </summary>
    Public Function BDISchoolLookup() As cLookup
        Dim provisions As String = String.Empty
        Dim courtTypeCode As String = String.Empty
        Dim schoolLookup As cLookup

        If ParentCase IsNot Nothing Then
            courtTypeCode = ParentCase.CourtTypeCode.ToLower().Trim()
            If ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                Dim presentation As cSentencingPresentation = GlobalClass.SentencingPresentations.FirstOrDefault(Function(x) x.Code.ToLower().Trim() = ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower().Trim())
                If presentation IsNot Nothing Then provisions = presentation.Provisions
            End If
        End If

        schoolLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" And provisions.ToLower().Contains(x.Code.ToLower().Trim()) And x.LookupKey.ToLower().Trim().StartsWith("bdischool"))
        If schoolLookup Is Nothing Then schoolLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" & courtTypeCode And x.LookupKey.ToLower().Trim().StartsWith("bdischool"))
        If schoolLookup Is Nothing Then
            schoolLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) x.LookupGroup.ToLower().Trim() = "sentenceprovision" And x.LookupKey.ToLower().Trim().StartsWith("bdischool"))
        End If
        Return schoolLookup
    End Function

    ''' <summary>
    ''' Same three-tier resolution for the victim impact panel, but the key must equal "VIP" and
    ''' comparisons ignore case under the current culture without trimming. The first tier still
    ''' uses the lowercased substring test on Provisions.
    ''' </summary>
    Public Function VictimImpactPanelLookup() As cLookup
        Dim provisions As String = String.Empty
        Dim courtTypeCode As String = String.Empty
        Dim panelLookup As cLookup

        If ParentCase IsNot Nothing Then
            courtTypeCode = ParentCase.CourtTypeCode.ToLower().Trim()
            If ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                Dim presentation As cSentencingPresentation = GlobalClass.SentencingPresentations.FirstOrDefault(Function(x) String.Equals(x.Code, ParentCase.CourtType.CourtTypePresentation.SentencingFormat, StringComparison.CurrentCultureIgnoreCase))
                If presentation IsNot Nothing Then provisions = presentation.Provisions
            End If
        End If

        panelLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) String.Equals(x.LookupGroup, "sentenceprovision", StringComparison.CurrentCultureIgnoreCase) AndAlso provisions.ToLower().Contains(x.Code.ToLower().Trim()) AndAlso String.Equals(x.LookupKey, "VIP", StringComparison.CurrentCultureIgnoreCase))
        If panelLookup Is Nothing Then panelLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) String.Equals(x.LookupGroup, "sentenceprovision" & courtTypeCode, StringComparison.CurrentCultureIgnoreCase) AndAlso String.Equals(x.LookupKey, "VIP", StringComparison.CurrentCultureIgnoreCase))
        If panelLookup Is Nothing Then
            panelLookup = GlobalClass.Lookups.FirstOrDefault(Function(x) String.Equals(x.LookupGroup, "sentenceprovision", StringComparison.CurrentCultureIgnoreCase) AndAlso String.Equals(x.LookupKey, "VIP", StringComparison.CurrentCultureIgnoreCase))
        End If
        Return panelLookup
    End Function

    ''' <summary>
    ''' Parsed like ADISchoolHours from the text after "|", with a default of 4 hours instead of 8.
    ''' </summary>
    Public Function BDISchoolHours() As Integer
        Dim hours As Integer = 4
        Dim schoolLookup As cLookup = BDISchoolLookup()
        If schoolLookup IsNot Nothing AndAlso schoolLookup.LookupKey.Contains("|") Then
            Dim keyParts As String() = Split(schoolLookup.LookupKey, "|")
            If keyParts.Length = 2 Then
                Dim parsedHours As Integer = 0
                If Integer.TryParse(keyParts(1), parsedHours) Then hours = parsedHours
            End If
        End If
        Return hours
    End Function

    ''' <summary>
    ''' Snapshot of the charge's current provisions, keyed by provision code with the code as value.
    ''' The flag setters add or remove one entry and pass the whole collection back to
    ''' EditSentenceProvisions.
    ''' </summary>
    Private Function GetSentenceProvisionNameValueCollection() As NameValueCollection
        Dim provisionCollection As New NameValueCollection
        For Each provision As cCaseChargeSentenceProvision In CaseChargeSentenceProvisions
            provisionCollection.Add(provision.SentenceProvision, provision.SentenceProvision)
        Next
        Return provisionCollection
    End Function

    ''' <summary>
    ''' Selected when SentenceProvision1 equals the resolved ADI code, ignoring case. It is false
    ''' whenever no ADI lookup resolves.
    ''' </summary>
    Public Property ADISchoolSelected As Boolean
        Get
            Dim schoolLookup As cLookup = ADISchoolLookup()
            If schoolLookup IsNot Nothing Then
                Return String.Compare(SentenceProvision1, schoolLookup.Code, True) = 0
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim provisionCollection As NameValueCollection = GetSentenceProvisionNameValueCollection()
            Dim schoolLookup As cLookup = ADISchoolLookup()
            If value Then
                If schoolLookup IsNot Nothing Then
                    SentenceProvision1 = schoolLookup.Code
                    ' NameValueCollection.Add on a key that already exists appends the value to
                    ' that key instead of adding a second key.
                    provisionCollection.Add(schoolLookup.Code, schoolLookup.Description)
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                Else
                    SentenceProvision1 = String.Empty
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                End If
                ' Clearing the BDI flag runs its false branch, which sets SentencingSchoolHours to
                ' 0. It must therefore come before the hours assignment below, or the ADI hours
                ' would be wiped.
                BDISchoolSelected = False
                SentencingSchoolHours = ADISchoolHours()
            Else
                SentenceProvision1 = String.Empty
                ' AllKeys.Contains compares case-sensitively, so the entry is removed only when
                ' its stored key matches the lookup code's exact casing.
                If schoolLookup IsNot Nothing AndAlso provisionCollection.AllKeys.Contains(schoolLookup.Code) Then provisionCollection.Remove(schoolLookup.Code)
                CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                SentencingSchoolHours = 0
            End If
            RaiseEvent ADISchoolSelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Mirror of ADISchoolSelected using SentenceProvision2 and the BDI lookup. Its true branch
    ''' clears ADI before setting hours, and ADI's false branch does not touch BDI, so the two
    ''' setters do not call each other in a loop.
    ''' </summary>
    Public Property BDISchoolSelected As Boolean
        Get
            Dim schoolLookup As cLookup = BDISchoolLookup()
            If schoolLookup IsNot Nothing Then
                Return String.Compare(SentenceProvision2, schoolLookup.Code, True) = 0
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            Dim provisionCollection As NameValueCollection = GetSentenceProvisionNameValueCollection()
            Dim schoolLookup As cLookup = BDISchoolLookup()
            If value Then
                If schoolLookup IsNot Nothing Then
                    SentenceProvision2 = schoolLookup.Code
                    provisionCollection.Add(schoolLookup.Code, schoolLookup.Description)
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                Else
                    SentenceProvision2 = String.Empty
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                End If
                ADISchoolSelected = False
                SentencingSchoolHours = BDISchoolHours()
            Else
                SentenceProvision2 = String.Empty
                If schoolLookup IsNot Nothing AndAlso provisionCollection.AllKeys.Contains(schoolLookup.Code) Then provisionCollection.Remove(schoolLookup.Code)
                CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                SentencingSchoolHours = 0
            End If
            RaiseEvent BDISchoolSelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Same add-or-remove pattern on SentenceProvision3. Unlike the schools, the panel is
    ''' independent of the other flags and leaves SentencingSchoolHours unchanged.
    ''' </summary>
    Public Property VictimImpactPanelSelected As Boolean
        Get
            Dim isSelected As Boolean
            Dim panelLookup As cLookup = VictimImpactPanelLookup()
            If panelLookup IsNot Nothing Then
                isSelected = String.Equals(SentenceProvision3, panelLookup.Code, StringComparison.CurrentCultureIgnoreCase)
            End If
            Return isSelected
        End Get
        Set(value As Boolean)
            Dim provisionCollection As NameValueCollection = GetSentenceProvisionNameValueCollection()
            Dim panelLookup As cLookup = VictimImpactPanelLookup()
            If value Then
                If panelLookup IsNot Nothing Then
                    SentenceProvision3 = panelLookup.Code
                    provisionCollection.Add(panelLookup.Code, panelLookup.Description)
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                Else
                    SentenceProvision3 = String.Empty
                    CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
                End If
            Else
                SentenceProvision3 = String.Empty
                If panelLookup IsNot Nothing AndAlso provisionCollection.AllKeys.Contains(panelLookup.Code) Then provisionCollection.Remove(panelLookup.Code)
                CaseChargeSentenceProvisions.EditSentenceProvisions(provisionCollection)
            End If
            RaiseEvent VictimImpactPanelSelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The getter prefers the ADI compliance ("fineschool") when SentenceProvision1 is set and uses
    ''' the judge-ordered school only otherwise. With neither set, it returns DateTime.MinValue.
    ''' </summary>
    Public Property RequiredBy As DateTime
        Get
            Dim requiredDate As DateTime
            If Not String.IsNullOrWhiteSpace(SentenceProvision1) Then
                requiredDate = GetComplianceDate("fineschool", "FS")
            ElseIf Not String.IsNullOrWhiteSpace(SentenceProvision2) Then
                requiredDate = GetComplianceDate("judgeorderedschool", Nothing)
            End If
            Return requiredDate
        End Get
        Set(value As DateTime)
            ' MinValue is ignored by the setter, and the change event is raised regardless. Unlike
            ' the getter, both compliance records are written when both provisions are set.
            If value > DateTime.MinValue Then
                If Not String.IsNullOrWhiteSpace(SentenceProvision1) Then SetComplianceDate(value, "fineschool", "FS")
                If Not String.IsNullOrWhiteSpace(SentenceProvision2) Then SetComplianceDate(value, "judgeorderedschool", Nothing)
            End If
            RaiseEvent RequiredByChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The compliance type is the trimmed code of the "ComplianceType" lookup with the given key,
    ''' falling back to lookupcode. For "judgeorderedschool" the fallback is Nothing, so a missing
    ''' lookup returns MinValue. The method reads ParentCase without a null check.
    ''' </summary>
    Private Function GetComplianceDate(lookupkey As String, lookupcode As String) As DateTime
        Dim complianceType As String = lookupcode
        If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey) IsNot Nothing Then complianceType = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey).Code.Trim()
        If String.IsNullOrWhiteSpace(complianceType) Then
            Return DateTime.MinValue
        Else
            Dim compliance As cCaseCompliance = ParentCase.CaseCompliances.GetByComplianceType(complianceType)
            If compliance Is Nothing Then
                Return DateTime.MinValue
            Else
                Return compliance.RequiredBy
            End If
        End If
    End Function

    ''' <summary>
    ''' Updates the parent case's compliance of the resolved type, or creates one linked to this
    ''' charge, and saves it immediately. The type resolution is the same as in GetComplianceDate.
    ''' </summary>
    Private Sub SetComplianceDate(value As DateTime, lookupkey As String, lookupcode As String)
        Dim complianceType As String = lookupcode
        If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey) IsNot Nothing Then complianceType = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey).Code.Trim()
        If String.IsNullOrWhiteSpace(complianceType) Then Return
        Dim compliance As cCaseCompliance = ParentCase.CaseCompliances.GetByComplianceType(complianceType)
        If compliance Is Nothing Then
            compliance = ParentCase.CaseCompliances.CreateNew()
            With compliance
                ' A new compliance gets RequiredBy only for a real date, so a MinValue argument
                ' leaves its default in place.
                If value <> DateTime.MinValue Then .RequiredBy = value
                .CaseChargeID = CaseChargeID
                .ComplianceType = complianceType
                .Save()
            End With
        Else
            compliance.RequiredBy = value
            compliance.Save()
        End If
    End Sub
#End Region

#Region "Restitution Instantiated"
    ''' <summary>
    ''' Tests the backing field directly, so reading this flag never goes through the Restitution
    ''' property's getter.
    ''' </summary>
    Public ReadOnly Property RestitutionIsInstantiated As Boolean
        Get
            Return _Restitution IsNot Nothing
        End Get
    End Property
#End Region

#Region "CourtActionTakenDescription"
    Public ReadOnly Property CourtActionTakenDescription As String
        Get
            ' Prefers the "CourtActionTaken" plus court type group when that group exists and
            ' falls back to the generic group. An unmatched code reads "(N/A)".
            If ParentCase IsNot Nothing AndAlso GlobalClass.Lookups.LookupGroupExists("CourtActionTaken" & ParentCase.CourtTypeCode) Then
                Return GlobalClass.Lookups.GetDescriptionForCode(CourtActionTaken, "CourtActionTaken" & ParentCase.CourtTypeCode, "(N/A)")
            Else
                Return GlobalClass.Lookups.GetDescriptionForCode(CourtActionTaken, "CourtActionTaken", "(N/A)")
            End If
        End Get
    End Property
#End Region

#Region "ChargeIsDisposed"

    ''' <summary>
    ''' Disposed unless the phase rules below say otherwise, so any phase other than "I", "P" or "C"
    ''' counts as disposed. Phase "I" is never disposed. Phase "P" is disposed only when the
    ''' prosecutor final action exists and has DisposeCharge set.
    ''' </summary>
    Public ReadOnly Property ChargeIsDisposed As Boolean
        Get
            Dim _retval As Boolean = True

            Select Case ChargePhase
                Case "I"
                    _retval = False
                Case "P"
                    Dim ProsecutorActionTaken As cProsecutorFinalAction = GlobalClass.ProsecutorFinalActions.GetByProsecutorCode(ProsecutorFinalAction)
                    If ProsecutorActionTaken IsNot Nothing Then
                        If Not ProsecutorActionTaken.DisposeCharge Then _retval = False
                    Else
                        _retval = False
                    End If
                Case "C"
                    ' Checks the generic "CourtActionTaken" group first. Only when the code is
                    ' missing there is the court-type group tried.
                    Dim CourtActionTaken As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(Me.CourtActionTaken, "CourtActionTaken")
                    If CourtActionTaken Is Nothing Then
                        ' A code found only in the court-type group counts as disposed without the
                        ' decision-date check below.
                        CourtActionTaken = GlobalClass.Lookups.GetByCodeLookupGroup(Me.CourtActionTaken, "CourtActionTaken" & ParentCase.CourtTypeCode)
                        If CourtActionTaken Is Nothing Then
                            _retval = False
                        End If
                    ElseIf Me.CourtDecisionDate = Nothing Then
                        _retval = False
                    End If
            End Select

            Return _retval

        End Get
    End Property

#End Region

    ''' <summary>
    ''' True when any one of several sentencing components is filled in; checks run in order and
    ''' stop adding once one succeeds. For example, a non-empty ConfinementTypeCode with
    ''' MaxConfinementMonths 6 is enough.
    ''' </summary>
    Public ReadOnly Property HasSentencing As Boolean
        Get

            Dim _HasSentencing As Boolean = False

            ' Supervision counts only when the county, the cost rate and the community service
            ' hours are all greater than zero.
            If (CountyOfSupervision > 0) AndAlso (CostOfSupervisionRate > 0) AndAlso (CommunityServiceHours > 0) Then
                _HasSentencing = True
            End If

            If _HasSentencing = False Then
                ' For confinement, credit time served and licence terms, a non-empty code plus any
                ' one positive unit (days, months or years) is enough.
                If ConfinementTypeCode.Length > 0 AndAlso (MaxConfinementDays > 0 Or MaxConfinementMonths > 0 Or MaxConfinementYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                If ConfinementTypeCode.Length > 0 AndAlso (MinConfinementDays > 0 Or MinConfinementMonths > 0 Or MinConfinementYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                If CreditTimeServedCode.Length > 0 AndAlso (CreditTimeServedDays > 0 Or CreditTimeServedMonths > 0 Or CreditTimeServedYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                If LicenseRestrictedCode.Length > 0 AndAlso (LicenseRestrictedDays > 0 Or LicenseRestrictedMonths > 0 Or LicenseRestrictedYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                If LicenseSuspendedCode.Length > 0 AndAlso (LicenseSuspendedDays > 0 Or LicenseSuspendedMonths > 0 Or LicenseSuspendedYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                ' Drug trafficking and suspended confinement differ: days, months and years must
                ' all be greater than zero.
                If DrugTraffickingTermDays > 0 AndAlso DrugTraffickingTermMonths > 0 AndAlso DrugTraffickingTermYears > 0 Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                ' Probation needs both a length code and a type code as well as at least one
                ' positive unit.
                If ProbationLengthCode.Length > 0 AndAlso ProbationTypeCode.Length > 0 AndAlso (ProbationLengthDays > 0 Or ProbationLengthMonths > 0 Or ProbationLengthYears > 0) Then _HasSentencing = True
            End If

            If _HasSentencing = False Then
                If SuspendConfinementDays > 0 AndAlso SuspendConfinementMonths > 0 AndAlso SuspendConfinementYears > 0 Then _HasSentencing = True
            End If

            Return _HasSentencing
        End Get
    End Property

    Public ReadOnly Property DisposedByUserName As String
        Get

            ' Zero means no disposing user. Otherwise the party is loaded on each read with the
            ' global database, unlike the impoundment parties, which are constructed with Nothing.
            If DisposedByID = 0 Then
                Return String.Empty
            Else
                Dim ptyCharge As New cParty(GlobalClass.Database, GlobalClass)
                ptyCharge.Load(DisposedByID)
                Return ptyCharge.DisplayName
            End If

        End Get
    End Property

    Public ReadOnly Property CourtFinalPleaDescription As String
        Get
            Dim _retVal As String = ""
            ' The court-type group falls back to an empty string for an unmatched code, while the
            ' generic group falls back to "(N/A)".
            If ParentCase IsNot Nothing AndAlso GlobalClass.Lookups.LookupGroupExists("CourtFinalPlea" & ParentCase.CourtTypeCode) Then
                _retVal = GlobalClass.Lookups.GetDescriptionForCode(CourtFinalPlea, "CourtFinalPlea" & ParentCase.CourtTypeCode, "")
            Else
                _retVal = GlobalClass.Lookups.GetDescriptionForCode(CourtFinalPlea, "CourtFinalPlea", "(N/A)")
            End If
            Return _retVal
        End Get
    End Property

#Region "Public Properties"
    Public Property ModifiedProperty As String
        Get
            Return _modifiedProperty
        End Get
        Set(value As String)
            _modifiedProperty = value
        End Set
    End Property

    Public Property PreviousInitialStatuteID As Integer
#End Region

#Region "Court Statute Property"
    ''' <summary>
    ''' Shadows the base property and resolves the statute from the global statute cache by ID. It
    ''' returns Nothing for ID 0 or an ID missing from the cache. The setter writes through the
    ''' CourtStatuteID property rather than the field.
    ''' </summary>
    Public Shadows Property CourtStatute() As cStatute
        Get
            If _CourtStatuteID <> 0 AndAlso GlobalClass.Statutes.Contains(_CourtStatuteID) Then
                Return GlobalClass.Statutes(_CourtStatuteID)
            End If
            Return Nothing
        End Get
        Set(ByVal value As cStatute)
            Me.CourtStatuteID = value.StatuteID
        End Set
    End Property
#End Region

#Region "Initial Statute Property"
    ''' <summary>
    ''' Same cache resolution for the initial statute. The InitialStatute* text properties below
    ''' return an empty string whenever this resolves to Nothing.
    ''' </summary>
    Public Shadows Property InitialStatute() As cStatute
        Get
            If _InitialStatuteID <> 0 AndAlso GlobalClass.Statutes.Contains(_InitialStatuteID) Then
                Return GlobalClass.Statutes(_InitialStatuteID)
            End If
            Return Nothing
        End Get
        Set(ByVal value As cStatute)
            Me.InitialStatuteID = value.StatuteID
        End Set
    End Property
#End Region

#Region "Prosecutor Statute Property"
    ''' <summary>
    ''' Same cache resolution for the prosecutor statute. The ProsecutorStatute* text properties
    ''' below return an empty string when it is unresolved.
    ''' </summary>
    Public Shadows Property ProsecutorStatute() As cStatute
        Get
            If _ProsecutorStatuteID <> 0 AndAlso GlobalClass.Statutes.Contains(_ProsecutorStatuteID) Then
                Return GlobalClass.Statutes(_ProsecutorStatuteID)
            End If
            Return Nothing
        End Get
        Set(ByVal value As cStatute)
            Me.ProsecutorStatuteID = value.StatuteID
        End Set
    End Property
#End Region

#Region "Initial Statute Number"
    Public ReadOnly Property InitialStatuteNumber() As String
        Get
            If InitialStatute IsNot Nothing Then
                ' Each of these text properties re-resolves the statute from the cache on every
                ' read, in both the null check and the return.
                Return InitialStatute.StatuteNumber
            End If
            Return String.Empty
        End Get
    End Property
#End Region

#Region "Initial Statute Short Description"
    Public ReadOnly Property InitialStatuteShortDescription() As String
        Get
            If InitialStatute IsNot Nothing Then
                Return InitialStatute.StatuteShortDescription
            End If
            Return String.Empty
        End Get
    End Property
#End Region

#Region "Initial Statute Long Description"
    Public ReadOnly Property InitialStatuteLongDescription() As String
        Get
            If InitialStatute IsNot Nothing Then
                Return InitialStatute.StatuteLongDescription
            End If
            Return String.Empty
        End Get
    End Property
#End Region

#Region "Statute Number"
    Public ReadOnly Property ProsecutorStatuteNumber() As String
        Get
            If ProsecutorStatute IsNot Nothing Then
                Return ProsecutorStatute.StatuteNumber
            End If
            Return String.Empty
        End Get
    End Property
#End Region

#Region "Statute Short Description"
    Public ReadOnly Property ProsecutorStatuteShortDescription() As String
        Get
            If ProsecutorStatute IsNot Nothing Then
                Return ProsecutorStatute.StatuteShortDescription
            End If
            Return String.Empty
        End Get
    End Property
#End Region

#Region "Statute Long Description"
    Public ReadOnly Property ProsecutorStatuteLongDescription() As String
        Get
            If ProsecutorStatute IsNot Nothing Then
                Return ProsecutorStatute.StatuteLongDescription
            End If
            Return String.Empty
        End Get
    End Property
#End Region

End Class
