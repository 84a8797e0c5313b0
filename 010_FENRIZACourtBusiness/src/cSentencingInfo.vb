' Holds one charge's sentencing values as a flat record that can be written to XML, and moves
' those values to and from a cCaseCharge or another instance. Properties marked XmlIgnore are left
' out of the XML, so after deserialization they keep their defaults until
' LoadSerializeIgnoreFieldsFromCharge or one of the Copy methods fills them. Globals is also
' ignored, and it must be set before any call that resolves lookups or fees. Multi-select values
' are kept as lists of codes, or of cFeeInfo. They are filled from combo or lookup lists and
' become code/description pairs against Globals.Lookups when copied to a charge. FieldByName,
' SetFieldByName and GetValueBySentencePanel_LookupGroup_YMD give access by string keys, and the
' setters of ADISchool and BDISchool keep those two flags from both being True.
Option Explicit On
Option Strict On

Imports FENRIZA.eCitation
Imports ElvaRo.Conversion

''' <summary>
''' Serializable affects runtime serialization, while the XmlIgnore attributes below only affect
''' XmlSerializer. A binary or runtime serializer would still include the ignored properties,
''' including Globals.
''' </summary>
<Serializable()>
Public Class cSentencingInfo
#Region "Variables"
#Region "Serialize Ignore"
   ''' <summary>
   ''' Nothing after the parameterless constructor or after XML deserialization. The three
   ''' _NameValue methods, CopyToCaseCharge and SetFeesToAdd dereference it, so it must be assigned
   ''' first or those calls throw a NullReferenceException.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property Globals As cGlobal = Nothing
   ''' <summary>
   ''' The thirteen _Initialized flags are not serialized, and this class never reads them. Only
   ''' ResetInitialized writes them, clearing all of them at once. ClearValues and the Copy methods
   ''' leave them as they are.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property Probation_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property ProbationConditions_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property ConfinementMAX_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property ConfinementMIN_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property Suspended_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property CreditTime_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property DrugTerm_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property CommunityControl_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property DLSuspension_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property DLRestriction_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property CommunityService_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property ProvisionsNotes_Initialized As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property DatesFees_Initialized As Boolean = False

   ''' <summary>
   ''' Filled by LoadSerializeIgnoreFieldsFromCharge, CopyFromCaseCharge and CopyFromSentencingInfo.
   ''' CopyToCaseCharge never writes it back, and ClearValues does not reset it, so it keeps
   ''' identifying the charge across a clear.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property CaseChargeID As Integer = 0
   ''' <summary>
   ''' The three Template IDs are serialized, but no method in this class reads, copies, clears or
   ''' exposes them by name, so they only change through direct assignment or deserialization.
   ''' </summary>
   Public Property TemplateJudgeID As Integer = 0
   Public Property TemplateStatuteID As Integer = 0
   Public Property TemplateSentencingPresentationID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property CourtActionTaken As String = String.Empty
   ''' <summary>
   ''' A Date initialised to Nothing holds Date.MinValue. The same holds after ClearValues and after
   ''' any copy from a source whose date was never set, so an unset date is Date.MinValue rather
   ''' than a null.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property CourtDecisionDate As Date = Nothing
   <Xml.Serialization.XmlIgnore> Public Property CourtFinalPlea As String = String.Empty
   <Xml.Serialization.XmlIgnore> Public Property CourtFinalPleaEnteredDate As Date = Nothing
   <Xml.Serialization.XmlIgnore> Public Property CourtChargeStatus As String = String.Empty
   ''' <summary>
   ''' DispositionPartyNameID, JudgeID and the other ignored IDs are read from a charge but never
   ''' written back by CopyToCaseCharge. They act as context for the sentencing data rather than as
   ''' part of it.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property DispositionPartyNameID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property SentenceImposedDate As Date = Nothing
   <Xml.Serialization.XmlIgnore> Public Property SentenceEffectiveDate As Date = Nothing
   ''' <summary>
   ''' SentenceVerdictDate is reachable only through FieldByName and SetFieldByName. No Copy method,
   ''' load method or ClearValues reads or writes it.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property SentenceVerdictDate As Date = Nothing
   <Xml.Serialization.XmlIgnore> Public Property JudgeID As Integer = 0
   ''' <summary>
   ''' Unlike its neighbours, this field is serialized. It is copied in both directions and reset to
   ''' 0 by ClearValues.
   ''' </summary>
   Public Property JurisdictionRetained As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property SentenceStatus As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property SentenceStatusCaseNumber As String = String.Empty
   <Xml.Serialization.XmlIgnore> Public Property SentenceStatusChargeCount As Integer = 0
   Public Property SentenceNotes As String = String.Empty
   <Xml.Serialization.XmlIgnore> Public Property CourtDocketNumber As String = String.Empty
   ''' <summary>
   ''' The term lengths are stored as separate year, month and day parts and are never combined or
   ''' normalised here. For example, 18 months stays MaxConfinementMonths = 18 rather than becoming
   ''' 1 year and 6 months.
   ''' </summary>
   Public Property MinConfinementCode As String = String.Empty
   Public Property MaxConfinementCode As String = String.Empty
   Public Property MinConfinementYears As Decimal = 0
   Public Property MinConfinementMonths As Decimal = 0
   Public Property MinConfinementDays As Decimal = 0
   Public Property MaxConfinementYears As Decimal = 0
   Public Property MaxConfinementMonths As Decimal = 0
   Public Property MaxConfinementDays As Decimal = 0
   Public Property ConfinementTypeCode As String = String.Empty
   Public Property SuspendConfinementYears As Decimal = 0
   Public Property SuspendConfinementMonths As Decimal = 0
   Public Property SuspendConfinementDays As Decimal = 0
   Public Property CreditTimeServedCode As String = String.Empty
   Public Property CreditTimeServedYears As Decimal = 0
   Public Property CreditTimeServedMonths As Decimal = 0
   Public Property CreditTimeServedDays As Decimal = 0
   ''' <summary>
   ''' Written to the charge by CopyToCaseCharge and reset by ClearValues. Neither
   ''' CopyFromCaseCharge nor CopyFromSentencingInfo reads it, so after either copy it keeps its
   ''' earlier value.
   ''' </summary>
   Public Property OBTSCreditTimeServedHours As Integer = 0
   Public Property ProbationTypeCode As String = String.Empty
   Public Property ProbationLengthCode As String = String.Empty
   Public Property ProbationLengthYears As Decimal = 0
   Public Property ProbationLengthMonths As Decimal = 0
   Public Property ProbationLengthDays As Decimal = 0
   Public Property CommunityControlYears As Decimal = 0
   Public Property CommunityControlMonths As Decimal = 0
   Public Property CommunityControlDays As Decimal = 0
   Public Property DLActionCode As String = String.Empty
   Public Property LicenseSuspendedCode As String = String.Empty
   Public Property LicenseSuspendedYears As Decimal = 0
   Public Property LicenseSuspendedMonths As Decimal = 0
   Public Property LicenseSuspendedDays As Decimal = 0
   Public Property LicenseReceivedByCourt As Boolean = False
   Public Property FineAmount As Decimal = 0
   Public Property CourtCostAmount As Decimal = 0
   Public Property RestitutionAmount As Decimal = 0
   ''' <summary>
   ''' SentenceProvision1 to 5 are positional slots that the cComboItem overload of
   ''' SetSentenceProvisionCodes fills from the first five combo items. The cLookup overload does
   ''' not touch them.
   ''' </summary>
   Public Property SentenceProvision1 As String = String.Empty
   Public Property SentenceProvision2 As String = String.Empty
   Public Property SentenceProvision3 As String = String.Empty
   Public Property SentenceProvision4 As String = String.Empty
   Public Property SentenceProvision5 As String = String.Empty
   ''' <summary>
   ''' SpecialSentenceProvision1 to 7 mirror the first seven items passed to the cComboItem overload
   ''' of SetSpecialSentenceProvisionCodes. The slots are copied to and from a charge like any other
   ''' scalar.
   ''' </summary>
   Public Property SpecialSentenceProvision1 As String = String.Empty
   Public Property SpecialSentenceProvision2 As String = String.Empty
   Public Property SpecialSentenceProvision3 As String = String.Empty
   Public Property SpecialSentenceProvision4 As String = String.Empty
   Public Property SpecialSentenceProvision5 As String = String.Empty
   Public Property SpecialSentenceProvision6 As String = String.Empty
   Public Property SpecialSentenceProvision7 As String = String.Empty
   Public Property DrugTraffickingTermYears As Decimal = 0
   Public Property DrugTraffickingTermMonths As Decimal = 0
   Public Property DrugTraffickingTermDays As Decimal = 0
   Public Property CostOfSupervisionRate As Decimal = 0
   Public Property CountyOfSupervision As Integer = 0
   Public Property CommunityServiceHours As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property RestitutionID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property PlaintiffAttorneyID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property DefendantAttorneyID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property TrialType As String = String.Empty
   <Xml.Serialization.XmlIgnore> Public Property VerdictTypeCode As String = String.Empty
   <Xml.Serialization.XmlIgnore> Public Property AppearanceTypeCode As String = String.Empty
   ''' <summary>
   ''' The license restriction code and its year, month and day parts are served by the
   ''' "DLRestriction" panel in GetValueBySentencePanel_LookupGroup_YMD.
   ''' </summary>
   Public Property LicenseRestrictedCode As String = String.Empty
   Public Property LicenseRestrictedYears As Decimal = 0
   Public Property LicenseRestrictedMonths As Decimal = 0
   Public Property LicenseRestrictedDays As Decimal = 0
   ''' <summary>
   ''' The failure-term values are plain integers, unlike the Decimal year, month and day parts used
   ''' for the other terms.
   ''' </summary>
   Public Property FailureTermDays As Integer = 0
   Public Property FailureTermCreditTimeServed As Integer = 0
   Public Property GuidelinesWaived As Boolean = False
   Public Property DLReExam As Boolean = False
   ''' <summary>
   ''' IsDocketed, DocketSentencingChangesOnly and CaseProcessActionID are read from a charge by the
   ''' Copy methods but never written back to it, and ClearValues leaves them as they are.
   ''' </summary>
   <Xml.Serialization.XmlIgnore> Public Property IsDocketed As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property DocketSentencingChangesOnly As Boolean = False
   <Xml.Serialization.XmlIgnore> Public Property CaseProcessActionID As Integer = 0
   <Xml.Serialization.XmlIgnore> Public Property SentencingJudgeID As Integer = 0
   Public Property Commitment As String = String.Empty
   Public Property FollowedBy As String = String.Empty
   Public Property JudicialWarning As Boolean = False
   Public Property AlternativeCourtSanction As Boolean = False
   Public Property NonJudicial As Boolean = False
   Public Property IDISchool As Boolean = False
   Public Property ChildRestraintSchool As Boolean = False
   ''' <summary>
   ''' Loaded from a charge and reset by ClearValues, but never computed from FineAmount and
   ''' CourtCostAmount here. CopyToCaseCharge does not write it, and CopyFromSentencingInfo does not
   ''' copy it.
   ''' </summary>
   Public Property TotalCourtCostsAndFine As Decimal = 0
   ''' <summary>
   ''' The backing fields let each setter clear the other flag directly, without running the other
   ''' property's setter.
   ''' </summary>
   Dim _adiSchool As Boolean = False
   Dim _bdiSchool As Boolean = False
   ''' <summary>
   ''' Setting True clears BDISchool, while setting False leaves BDISchool alone. The result
   ''' therefore depends on the order of assignments: ADISchool=True then BDISChool=True ends with
   ''' only BDISchool True.
   ''' </summary>
   Public Property ADISchool As Boolean
      Get
         Return _adiSchool
      End Get
      Set(value As Boolean)
         _adiSchool = value
         ' Only a True value enforces the exclusion, so two False assignments in a row are both
         ' kept as given.
         If _adiSchool = True Then
            _bdiSchool = False
         End If
      End Set
   End Property
   Public Property BDISchool As Boolean
      Get
         Return _bdiSchool
      End Get
      Set(value As Boolean)
         ' This is the mirror of the ADISchool setter: a True here drops ADISchool to False.
         _bdiSchool = value
         If _bdiSchool = True Then
            _adiSchool = False
         End If
      End Set
   End Property
   ''' <summary>
   ''' Serialized. It is copied in both directions and reset to Date.MinValue by ClearValues.
   ''' </summary>
   Public Property RequiredBy As Date = Nothing
   ''' <summary>
   ''' The three code lists are serialized and hold plain codes without descriptions. Duplicates are
   ''' not filtered out, and descriptions are looked up only when the _NameValue methods run.
   ''' </summary>
   Public Property SentenceProvisions As New List(Of String)
   Public Property SpecialSentenceProvisions As New List(Of String)
   Public Property ProbationConditions As New List(Of String)
   ''' <summary>
   ''' Filled only by SetFeesToAdd and cleared by ClearValues. No Copy method reads or writes it, so
   ''' fees chosen here do not travel with CopyToCaseCharge.
   ''' </summary>
   Public Property FeesToAdd As New List(Of cFeeInfo)
#End Region
#End Region
#Region "New"
   ''' <summary>
   ''' XmlSerializer needs a public parameterless constructor. This one leaves Globals as Nothing,
   ''' so the caller has to supply it before looking anything up.
   ''' </summary>
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Use this constructor when the instance will resolve lookups or fees, because it stores the
   ''' shared cGlobal that those methods read.
   ''' </summary>
   Public Sub New(pglobals As cGlobal)
      Me.Globals = pglobals
   End Sub
#End Region
#Region "Methods"
   ''' <summary>
   ''' Drops every _Initialized flag back to False without touching any sentencing value. This is
   ''' the only method in the class that writes those flags.
   ''' </summary>
   Public Sub ResetInitialized()
      Me.Probation_Initialized = False
      Me.ProbationConditions_Initialized = False
      Me.ConfinementMAX_Initialized = False
      Me.ConfinementMIN_Initialized = False
      Me.Suspended_Initialized = False
      Me.CreditTime_Initialized = False
      Me.DrugTerm_Initialized = False
      Me.CommunityControl_Initialized = False
      Me.DLSuspension_Initialized = False
      Me.DLRestriction_Initialized = False
      Me.CommunityService_Initialized = False
      Me.ProvisionsNotes_Initialized = False
      Me.DatesFees_Initialized = False
   End Sub
   ''' <summary>
   ''' Returns the live list rather than a copy, so adding to or clearing the result changes this
   ''' object's SentenceProvisions.
   ''' </summary>
   Public Function GetSentenceProvisionCodes() As List(Of String)
      Return SentenceProvisions
   End Function
   ''' <summary>
   ''' Each lookup's Code is added as it stands, with no skipping of empty codes. The legacy
   ''' SentenceProvision1 to 5 slots keep their old values under this overload.
   ''' </summary>
   Public Sub SetSentenceProvisionCodes(plist As List(Of cLookup))
      SentenceProvisions.Clear()
      For Each item As cLookup In plist
         SentenceProvisions.Add(item.Code)
      Next
   End Sub
   ''' <summary>
   ''' Rebuilds the list from combo values, dropping any value whose string form is empty. It then
   ''' refills the five legacy slots from the same combo items by position.
   ''' </summary>
   Public Sub SetSentenceProvisionCodes(plist As List(Of cComboItem))
      SentenceProvisions.Clear()
      Dim svalue As String = String.Empty
      For Each item As cComboItem In plist
         svalue = StringFromObject(item.Value)
         ' Only non-empty strings enter the list. For example, combo values "A", "" and "B" leave
         ' SentenceProvisions as A and B.
         If svalue.Length > 0 Then
            SentenceProvisions.Add(svalue)
         End If
      Next

      'Legacy Stuff - Original code used SentenceProvision1 - 5 instead of a list
      For i As Integer = 1 To 5
         ' The slots follow plist positions, not the filtered list. With seven combo items, slots
         ' 1 to 5 take items 1 to 5, and items 6 and 7 exist only in the list.
         If plist.Count >= i Then
            ' The raw Value is passed through SetFieldByName, which converts it with
            ' StringFromObject for the matching slot.
            SetFieldByName(String.Format("SentenceProvision{0}", i), plist(i - 1).Value)
         Else
            ' Slots past the end of plist are blanked, so a shorter selection does not leave stale
            ' codes behind. For example, two items leave slots 3 to 5 empty.
            SetFieldByName(String.Format("SentenceProvision{0}", i), "")
         End If
      Next
   End Sub
   ''' <summary>
   ''' Resolves each stored code against the "SentenceProvision" lookup group and returns
   ''' code/description pairs. Codes with no lookup entry are left out of the result, and Globals
   ''' must be set.
   ''' </summary>
   Public Function SentenceProvisions_NameValue() As Specialized.NameValueCollection
      Dim res = New Specialized.NameValueCollection
      ' The lookup set is fetched once per call and scanned for each code, rather than being
      ' fetched inside the loop.
      Dim tmp = Globals.Lookups.GetLookups("SentenceProvision", "", "")
      Dim prov As cLookup = Nothing
      For Each item As String In SentenceProvisions
         prov = tmp.GetByCodeLookupGroup(item, "SentenceProvision")
         If prov IsNot Nothing Then
            ' NameValueCollection.Add appends to an existing key, so a code that appears twice in
            ' the list yields one key carrying both descriptions joined by a comma.
            res.Add(prov.Code, prov.Description)
         End If
      Next
      ' The lookup set is disposed only after the loop has copied every Code and Description into
      ' res, so the result does not depend on it afterwards.
      tmp.Dispose()
      prov = Nothing
      Return res
   End Function
   ''' <summary>
   ''' Returns the live list, the same way GetSentenceProvisionCodes does, so changes made by the
   ''' caller affect this instance.
   ''' </summary>
   Public Function GetSpecialSentenceProvisionCodes() As List(Of String)
      Return SpecialSentenceProvisions
   End Function
   ''' <summary>
   ''' This is the lookup overload: it copies codes unfiltered and does not touch the legacy
   ''' SpecialSentenceProvision slots.
   ''' </summary>
   Public Sub SetSpecialSentenceProvisionCodes(plist As List(Of cLookup))
      SpecialSentenceProvisions.Clear()
      For Each item As cLookup In plist
         SpecialSentenceProvisions.Add(item.Code)
      Next
   End Sub
   ''' <summary>
   ''' Works like the combo overload for sentence provisions, but with seven legacy slots instead of
   ''' five.
   ''' </summary>
   Public Sub SetSpecialSentenceProvisionCodes(plist As List(Of cComboItem))
      SpecialSentenceProvisions.Clear()
      Dim svalue As String = String.Empty
      For Each item As cComboItem In plist
         svalue = StringFromObject(item.Value)
         If svalue.Length > 0 Then
            SpecialSentenceProvisions.Add(svalue)
         End If
      Next

      'Legacy Stuff - Original code used SpecialSentenceProvision1 - 7 instead of a list
      For i As Integer = 1 To 7
         ' Slots are filled by the index into plist, so an empty combo value still occupies its
         ' slot position even though it was skipped in the list.
         If plist.Count >= i Then
            SetFieldByName(String.Format("SpecialSentenceProvision{0}", i), plist(i - 1).Value)
         Else
            ' Blanks the slots beyond the number of items passed, so a shorter selection does not
            ' leave stale codes behind.
            SetFieldByName(String.Format("SpecialSentenceProvision{0}", i), "")
         End If
      Next
   End Sub
   ''' <summary>
   ''' Resolves codes against the "SpecialSentenceProvision" lookup group. Unmatched codes are
   ''' dropped and duplicate codes merge under one key, as in SentenceProvisions_NameValue.
   ''' </summary>
   Public Function SpecialSentenceProvisions_NameValue() As Specialized.NameValueCollection
      Dim res = New Specialized.NameValueCollection
      Dim tmp = Globals.Lookups.GetLookups("SpecialSentenceProvision", "", "")
      Dim prov As cLookup = Nothing
      For Each item As String In SpecialSentenceProvisions
         prov = tmp.GetByCodeLookupGroup(item, "SpecialSentenceProvision")
         If prov IsNot Nothing Then
            res.Add(prov.Code, prov.Description)
         End If
      Next
      tmp.Dispose()
      prov = Nothing
      Return res
   End Function
   ''' <summary>
   ''' Returns the live ProbationConditions list, not a copy.
   ''' </summary>
   Public Function GetProbationConditionCodes() As List(Of String)
      Return ProbationConditions
   End Function
   ''' <summary>
   ''' Probation conditions have no legacy positional slots, so this overload and the combo overload
   ''' only rebuild the list.
   ''' </summary>
   Public Sub SetProbationConditionCodes(plist As List(Of cLookup))
      ProbationConditions.Clear()
      For Each item As cLookup In plist
         ProbationConditions.Add(item.Code)
      Next
   End Sub
   ''' <summary>
   ''' Turns selected fee IDs into cFeeInfo entries by looking each one up in Globals.Fees. Globals
   ''' must be set before calling it.
   ''' </summary>
   Public Sub SetFeesToAdd(plist As List(Of cComboItem))
      FeesToAdd.Clear()
      Dim fee As cFee = Nothing
      Dim feeinfo As cFeeInfo = Nothing
      For Each item As cComboItem In plist
         ' Each combo Value is converted to an integer ID. An ID that GetByID does not find gives
         ' Nothing and is skipped without any error.
         fee = Globals.Fees.GetByID(CIntFromObj(item.Value))
         If fee IsNot Nothing Then
            feeinfo = New cFeeInfo
            With feeinfo
               .FeeCode = fee.FeeCode
               ' The ID is read through a cBaseFee cast of the fee. The cast fails at run time if
               ' the returned object is not a cBaseFee.
               .FeeID = DirectCast(fee, cBaseFee).ID
               .FeeShortDescription = fee.FeeShortDescription
            End With
            ' Only the code, the ID and the short description are kept, so a later change to the
            ' fee definition is not reflected in this list.
            FeesToAdd.Add(feeinfo)
         End If
      Next
      fee = Nothing : feeinfo = Nothing
   End Sub
   ''' <summary>
   ''' Works like the other combo overloads: values whose string form is empty are skipped, and no
   ''' positional fields are written.
   ''' </summary>
   Public Sub SetProbationConditionCodes(plist As List(Of cComboItem))
      ProbationConditions.Clear()
      Dim svalue As String = String.Empty
      For Each item As cComboItem In plist
         svalue = StringFromObject(item.Value)
         If svalue.Length > 0 Then
            ProbationConditions.Add(svalue)
         End If
      Next
   End Sub
   ''' <summary>
   ''' Resolves probation condition codes against the "ProbationCondition" group. The result feeds
   ''' EditProbationConditions in CopyToCaseCharge, so codes missing from the lookups never reach
   ''' the charge.
   ''' </summary>
   Public Function ProbationConditions_NameValue() As Specialized.NameValueCollection
      Dim res = New Specialized.NameValueCollection
      Dim tmp = Globals.Lookups.GetLookups("ProbationCondition", "", "")
      Dim prov As cLookup = Nothing
      For Each item As String In ProbationConditions
         prov = tmp.GetByCodeLookupGroup(item, "ProbationCondition")
         If prov IsNot Nothing Then
            res.Add(prov.Code, prov.Description)
         End If
      Next
      tmp.Dispose()
      prov = Nothing
      Return res
   End Function
   ''' <summary>
   ''' Dispatches on a field name to one of the three _NameValue methods. FeesToAdd has no case
   ''' here, although SetMultiSelectField accepts it.
   ''' </summary>
   Public Function GetNameValueCollection(ByVal pFieldName As String) As Specialized.NameValueCollection
      ' String.Replace removes every "M|" and is case-sensitive, so "M|SentenceProvisions" matches
      ' while "m|SentenceProvisions" falls through to Case Else.
      Select Case pFieldName.Replace("M|", "")
         Case "ProbationConditions"
            Return ProbationConditions_NameValue()
         Case "SpecialSentenceProvisions"
            Return SpecialSentenceProvisions_NameValue()
         Case "SentenceProvisions"
            Return SentenceProvisions_NameValue()
         ' Callers get Nothing for a name with no case, not an empty collection, and must check
         ' for it.
         Case Else
            Return Nothing
      End Select
   End Function
   ''' <summary>
   ''' Routes a multi-select field name to its combo setter after stripping "M|". This is the only
   ''' route here that accepts "FeesToAdd".
   ''' </summary>
   Public Sub SetMultiSelectField(ByVal pFieldName As String, pcombos As List(Of cComboItem))
      Select Case pFieldName.Replace("M|", "")
         Case "ProbationConditions"
            SetProbationConditionCodes(pcombos)
         Case "SpecialSentenceProvisions"
            SetSpecialSentenceProvisionCodes(pcombos)
         Case "SentenceProvisions"
            SetSentenceProvisionCodes(pcombos)
         Case "FeesToAdd"
            SetFeesToAdd(pcombos)
         ' An unrecognised name is ignored silently, so a misspelt field name loses the selection
         ' without any error.
         Case Else
      End Select
   End Sub
   ''' <summary>
   ''' Resets the sentencing values, the five and seven legacy slots and all four lists. It leaves
   ''' Globals, the Template IDs, the _Initialized flags and the identity fields untouched,
   ''' including CaseChargeID, JudgeID, the attorney IDs, RestitutionID and the docket flags.
   ''' </summary>
   Public Sub ClearValues()
      Me.CourtActionTaken = String.Empty
      Me.CourtDecisionDate = Nothing
      Me.CourtFinalPlea = String.Empty
      Me.CourtFinalPleaEnteredDate = Nothing
      Me.CourtChargeStatus = String.Empty
      Me.SentenceImposedDate = Nothing
      Me.SentenceEffectiveDate = Nothing
      Me.JurisdictionRetained = 0
      Me.SentenceStatus = 0
      Me.SentenceStatusCaseNumber = String.Empty
      Me.SentenceStatusChargeCount = 0
      Me.SentenceNotes = String.Empty
      Me.MinConfinementCode = String.Empty
      Me.MaxConfinementCode = String.Empty
      Me.MinConfinementYears = 0
      Me.MinConfinementMonths = 0
      Me.MinConfinementDays = 0
      Me.MaxConfinementYears = 0
      Me.MaxConfinementMonths = 0
      Me.MaxConfinementDays = 0
      Me.ConfinementTypeCode = String.Empty
      Me.SuspendConfinementYears = 0
      Me.SuspendConfinementMonths = 0
      Me.SuspendConfinementDays = 0
      Me.CreditTimeServedCode = String.Empty
      Me.CreditTimeServedYears = 0
      Me.CreditTimeServedMonths = 0
      Me.CreditTimeServedDays = 0
      Me.OBTSCreditTimeServedHours = 0
      Me.ProbationTypeCode = String.Empty
      Me.ProbationLengthCode = String.Empty
      Me.ProbationLengthYears = 0
      Me.ProbationLengthMonths = 0
      Me.ProbationLengthDays = 0
      Me.CommunityControlYears = 0
      Me.CommunityControlMonths = 0
      Me.CommunityControlDays = 0
      Me.DLActionCode = String.Empty
      Me.LicenseSuspendedCode = String.Empty
      Me.LicenseSuspendedYears = 0
      Me.LicenseSuspendedMonths = 0
      Me.LicenseSuspendedDays = 0
      Me.LicenseReceivedByCourt = False
      Me.FineAmount = 0
      Me.CourtCostAmount = 0
      Me.RestitutionAmount = 0
      Me.SentenceProvision1 = String.Empty
      Me.SentenceProvision2 = String.Empty
      Me.SentenceProvision3 = String.Empty
      Me.SentenceProvision4 = String.Empty
      Me.SentenceProvision5 = String.Empty
      Me.SpecialSentenceProvision1 = String.Empty
      Me.SpecialSentenceProvision2 = String.Empty
      Me.SpecialSentenceProvision3 = String.Empty
      Me.SpecialSentenceProvision4 = String.Empty
      Me.SpecialSentenceProvision5 = String.Empty
      Me.SpecialSentenceProvision6 = String.Empty
      Me.SpecialSentenceProvision7 = String.Empty
      Me.DrugTraffickingTermYears = 0
      Me.DrugTraffickingTermMonths = 0
      Me.DrugTraffickingTermDays = 0
      Me.CostOfSupervisionRate = 0
      Me.CountyOfSupervision = 0
      Me.CommunityServiceHours = 0
      Me.LicenseRestrictedCode = String.Empty
      Me.LicenseRestrictedYears = 0
      Me.LicenseRestrictedMonths = 0
      Me.LicenseRestrictedDays = 0
      Me.FailureTermDays = 0
      Me.FailureTermCreditTimeServed = 0
      Me.GuidelinesWaived = False
      Me.DLReExam = False
      Me.SentencingJudgeID = 0
      Me.Commitment = String.Empty
      Me.FollowedBy = String.Empty
      Me.JudicialWarning = False
      Me.AlternativeCourtSanction = False
      Me.NonJudicial = False
      Me.IDISchool = False
      Me.ChildRestraintSchool = False
      Me.TotalCourtCostsAndFine = 0
      Me.RequiredBy = Nothing
      ' Both flags end up False whatever their order, because the setters only clear the other
      ' flag on True.
      Me.ADISchool = False
      Me.BDISchool = False
      ' The lists are cleared in place rather than replaced, so any reference a caller obtained
      ' from a Get...Codes method sees them empty too.
      Me.SentenceProvisions.Clear()
      Me.SpecialSentenceProvisions.Clear()
      Me.ProbationConditions.Clear()
      Me.FeesToAdd.Clear()
   End Sub
   ''' <summary>
   ''' Refills a subset of the XmlIgnore properties from a charge and leaves every serialized value,
   ''' such as terms and provisions, as it was. After deserializing a template this restores the
   ''' charge context without overwriting the template's sentencing values.
   ''' </summary>
   Public Sub LoadSerializeIgnoreFieldsFromCharge(pcharge As cCaseCharge)
      ' A Nothing charge makes this a no-op, and the previous values remain.
      If pcharge IsNot Nothing Then
         With pcharge
            Me.CaseChargeID = .CaseChargeID
            Me.CourtActionTaken = .CourtActionTaken
            Me.CourtDecisionDate = .CourtDecisionDate
            Me.CourtFinalPlea = .CourtFinalPlea
            Me.CourtFinalPleaEnteredDate = .CourtFinalPleaEnteredDate
            Me.CourtChargeStatus = .CourtChargeStatus
            Me.DispositionPartyNameID = .DispositionPartyNameID
            Me.SentenceImposedDate = .SentenceImposedDate
            Me.SentenceEffectiveDate = .SentenceEffectiveDate
            Me.JudgeID = .JudgeID
            Me.SentenceStatus = .SentenceStatus
            Me.SentenceStatusCaseNumber = .SentenceStatusCaseNumber
            Me.SentenceStatusChargeCount = .SentenceStatusChargeCount
            Me.CourtDocketNumber = .CourtDocketNumber
            Me.RestitutionID = .RestitutionID
            Me.PlaintiffAttorneyID = .PlaintiffAttorneyID
            Me.DefendantAttorneyID = .DefendantAttorneyID
            Me.TrialType = .TrialType
            ' AppearanceTypeCode, IsDocketed, DocketSentencingChangesOnly, CaseProcessActionID and
            ' SentencingJudgeID are not among the fields loaded here, though CopyFromCaseCharge
            ' loads them.
            Me.VerdictTypeCode = .VerdictTypeCode
         End With
      End If
   End Sub
   ''' <summary>
   ''' Returns a panel's value: its code when pLookupGroup names one of the panel's code fields,
   ''' otherwise the year, month or day part chosen by pterm. For example, ("ConfinementMax", "x",
   ''' "M") returns MaxConfinementMonths, while ("Probation", "ProbationType", "Y") returns
   ''' ProbationTypeCode, because the lookup group is checked before the term.
   ''' </summary>
   Public Function GetValueBySentencePanel_LookupGroup_YMD(PanelName As String, pLookupGroup As String, pterm As String) As Object
      Select Case PanelName
         Case "Probation"
            Select Case pLookupGroup
               Case "ProbationLengthCode"
                  Return ProbationLengthCode
               Case "ProbationType"
                  Return ProbationTypeCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return ProbationLengthYears
                     Case "M"
                        Return ProbationLengthMonths
                     Case "D"
                        Return ProbationLengthDays
                     Case Else
                        ' Case Else returns the Integer 0, while the Y, M and D cases return
                        ' Decimal values, so a caller that compares types sees different boxed
                        ' types for the two results.
                        Return 0
                  End Select
            End Select
         Case "ConfinementMax"
            Select Case pLookupGroup
               Case "ConfinementLengthCode"
                  Return MaxConfinementCode
               ' ConfinementTypeCode is served only by the ConfinementMax panel. ConfinementMin
               ' has no such case, so ("ConfinementMin", "ConfinementType", "Y") returns
               ' MinConfinementYears.
               Case "ConfinementType"
                  Return ConfinementTypeCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return MaxConfinementYears
                     Case "M"
                        Return MaxConfinementMonths
                     Case "D"
                        Return MaxConfinementDays
                     Case Else
                        Return 0
                  End Select
            End Select
         Case "ConfinementMin"
            Select Case pLookupGroup
               Case "ConfinementLengthCode"
                  Return MinConfinementCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return MinConfinementYears
                     Case "M"
                        Return MinConfinementMonths
                     Case "D"
                        Return MinConfinementDays
                     Case Else
                        Return 0
                  End Select
            End Select
         ' Suspended, DrugTerm and CommunityControl have no code fields, so they ignore
         ' pLookupGroup and select only on pterm.
         Case "Suspended"
            Select Case pterm
               Case "Y"
                  Return SuspendConfinementYears
               Case "M"
                  Return SuspendConfinementMonths
               Case "D"
                  Return SuspendConfinementDays
               Case Else
                  Return 0
            End Select
         Case "CreditTimeServed"
            Select Case pLookupGroup
               Case "CreditTimeServedCode"
                  Return CreditTimeServedCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return CreditTimeServedYears
                     Case "M"
                        Return CreditTimeServedMonths
                     Case "D"
                        Return CreditTimeServedDays
                     Case Else
                        Return 0
                  End Select
            End Select
         Case "DrugTerm"
            Select Case pterm
               Case "Y"
                  Return DrugTraffickingTermYears
               Case "M"
                  Return DrugTraffickingTermMonths
               Case "D"
                  Return DrugTraffickingTermDays
               Case Else
                  Return 0
            End Select
         Case "CommunityControl"
            Select Case pterm
               Case "Y"
                  Return CommunityControlYears
               Case "M"
                  Return CommunityControlMonths
               Case "D"
                  Return CommunityControlDays
               Case Else
                  Return 0
            End Select
         ' The DLSuspension panel exposes two codes, LicenseSuspendedCode and DLActionCode. Any
         ' other group name falls through to the Y, M and D parts.
         Case "DLSuspension"
            Select Case pLookupGroup
               Case "LicenseSuspendedCode"
                  Return LicenseSuspendedCode
               Case "DLAction"
                  Return DLActionCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return LicenseSuspendedYears
                     Case "M"
                        Return LicenseSuspendedMonths
                     Case "D"
                        Return LicenseSuspendedDays
                     Case Else
                        Return 0
                  End Select
            End Select
         Case "DLRestriction"
            Select Case pLookupGroup
               ' The group name matched here is "DLRestriction", the same string as the panel
               ' name, not "LicenseRestrictedCode".
               Case "DLRestriction"
                  Return LicenseRestrictedCode
               Case Else
                  Select Case pterm
                     Case "Y"
                        Return LicenseRestrictedYears
                     Case "M"
                        Return LicenseRestrictedMonths
                     Case "D"
                        Return LicenseRestrictedDays
                     Case Else
                        Return 0
                  End Select
            End Select
         ' An unknown panel returns an empty string rather than 0 or Nothing, so callers get a
         ' third kind of default value.
         Case Else
            Return ""
      End Select

   End Function
   ''' <summary>
   ''' Writes the sentencing values onto the charge, then rebuilds its provision and condition child
   ''' collections from resolved lookups. CaseChargeID, JudgeID, TotalCourtCostsAndFine, FeesToAdd
   ''' and the other context IDs are not written, so the caller must pass the charge those values
   ''' belong to.
   ''' </summary>
   Public Sub CopyToCaseCharge(pcc As cCaseCharge)
      With pcc
         .CourtActionTaken = Me.CourtActionTaken
         .CourtDecisionDate = Me.CourtDecisionDate
         .CourtFinalPlea = Me.CourtFinalPlea
         .CourtFinalPleaEnteredDate = Me.CourtFinalPleaEnteredDate
         .CourtChargeStatus = Me.CourtChargeStatus
         .SentenceImposedDate = Me.SentenceImposedDate
         .SentenceEffectiveDate = Me.SentenceEffectiveDate
         .JurisdictionRetained = Me.JurisdictionRetained
         .SentenceStatus = Me.SentenceStatus
         .SentenceStatusCaseNumber = Me.SentenceStatusCaseNumber
         .SentenceStatusChargeCount = Me.SentenceStatusChargeCount
         .SentenceNotes = Me.SentenceNotes
         .MinConfinementCode = Me.MinConfinementCode
         .MaxConfinementCode = Me.MaxConfinementCode
         .MinConfinementYears = Me.MinConfinementYears
         .MinConfinementMonths = Me.MinConfinementMonths
         .MinConfinementDays = Me.MinConfinementDays
         .MaxConfinementYears = Me.MaxConfinementYears
         .MaxConfinementMonths = Me.MaxConfinementMonths
         .MaxConfinementDays = Me.MaxConfinementDays
         .ConfinementTypeCode = Me.ConfinementTypeCode
         .SuspendConfinementYears = Me.SuspendConfinementYears
         .SuspendConfinementMonths = Me.SuspendConfinementMonths
         .SuspendConfinementDays = Me.SuspendConfinementDays
         .CreditTimeServedCode = Me.CreditTimeServedCode
         .CreditTimeServedYears = Me.CreditTimeServedYears
         .CreditTimeServedMonths = Me.CreditTimeServedMonths
         .CreditTimeServedDays = Me.CreditTimeServedDays
         .OBTSCreditTimeServedHours = Me.OBTSCreditTimeServedHours
         .ProbationTypeCode = Me.ProbationTypeCode
         .ProbationLengthCode = Me.ProbationLengthCode
         .ProbationLengthYears = Me.ProbationLengthYears
         .ProbationLengthMonths = Me.ProbationLengthMonths
         .ProbationLengthDays = Me.ProbationLengthDays
         .CommunityControlYears = Me.CommunityControlYears
         .CommunityControlMonths = Me.CommunityControlMonths
         .CommunityControlDays = Me.CommunityControlDays
         .DLActionCode = Me.DLActionCode
         .LicenseSuspendedCode = Me.LicenseSuspendedCode
         .LicenseSuspendedYears = Me.LicenseSuspendedYears
         .LicenseSuspendedMonths = Me.LicenseSuspendedMonths
         .LicenseSuspendedDays = Me.LicenseSuspendedDays
         .LicenseReceivedByCourt = Me.LicenseReceivedByCourt
         .FineAmount = Me.FineAmount
         .CourtCostAmount = Me.CourtCostAmount
         .RestitutionAmount = Me.RestitutionAmount
         .SentenceProvision1 = Me.SentenceProvision1
         .SentenceProvision2 = Me.SentenceProvision2
         .SentenceProvision3 = Me.SentenceProvision3
         .SentenceProvision4 = Me.SentenceProvision4
         .SentenceProvision5 = Me.SentenceProvision5
         .SpecialSentenceProvision1 = Me.SpecialSentenceProvision1
         .SpecialSentenceProvision2 = Me.SpecialSentenceProvision2
         .SpecialSentenceProvision3 = Me.SpecialSentenceProvision3
         .SpecialSentenceProvision4 = Me.SpecialSentenceProvision4
         .SpecialSentenceProvision5 = Me.SpecialSentenceProvision5
         .SpecialSentenceProvision6 = Me.SpecialSentenceProvision6
         .SpecialSentenceProvision7 = Me.SpecialSentenceProvision7
         .DrugTraffickingTermYears = Me.DrugTraffickingTermYears
         .DrugTraffickingTermMonths = Me.DrugTraffickingTermMonths
         .DrugTraffickingTermDays = Me.DrugTraffickingTermDays
         .CostOfSupervisionRate = Me.CostOfSupervisionRate
         .CountyOfSupervision = Me.CountyOfSupervision
         .CommunityServiceHours = Me.CommunityServiceHours
         .LicenseRestrictedCode = Me.LicenseRestrictedCode
         .LicenseRestrictedYears = Me.LicenseRestrictedYears
         .LicenseRestrictedMonths = Me.LicenseRestrictedMonths
         .LicenseRestrictedDays = Me.LicenseRestrictedDays
         .FailureTermDays = Me.FailureTermDays
         .FailureTermCreditTimeServed = Me.FailureTermCreditTimeServed
         .GuidelinesWaived = Me.GuidelinesWaived
         .DLReExam = Me.DLReExam
         ' SentencingJudgeID is written back here, while JudgeID is not.
         .SentencingJudgeID = Me.SentencingJudgeID
         .Commitment = Me.Commitment
         .FollowedBy = Me.FollowedBy
         .JudicialWarning = Me.JudicialWarning
         .AlternativeCourtSanction = Me.AlternativeCourtSanction
         .NonJudicial = Me.NonJudicial
         .IDISchool = Me.IDISchool
         .ChildRestraintSchool = Me.ChildRestraintSchool
         ' The school flags can only be raised on the charge. When ADISchool or BDISchool is False
         ' here, the charge keeps whatever ADISchoolSelected or BDISchoolSelected it already had.
         If Me.ADISchool = True Then
            pcc.ADISchoolSelected = True
         End If
         If Me.BDISchool = True Then
            pcc.BDISchoolSelected = True
         End If
         .RequiredBy = Me.RequiredBy
         ' The three _NameValue calls need Globals and drop codes without a lookup entry, so the
         ' charge receives only resolved code/description pairs. For example, codes A and Z where
         ' only A exists in the lookups pass just A.
         .CaseChargeSentenceProvisions.EditSentenceProvisions(SentenceProvisions_NameValue)
         .CaseChargeSpecialSentenceProvisions.EditSpecialSentenceProvisions(SpecialSentenceProvisions_NameValue)
         .CaseChargeProbationConditions.EditProbationConditions(Me.ProbationConditions_NameValue)
      End With
   End Sub
   ''' <summary>
   ''' Loads every scalar the charge carries, including the XmlIgnore context fields, and rebuilds
   ''' the three code lists from the charge's child collections. FeesToAdd and
   ''' OBTSCreditTimeServedHours are left as they were.
   ''' </summary>
   Public Sub CopyFromCaseCharge(pcc As cCaseCharge)
      With pcc
         Me.CaseChargeID = .CaseChargeID
         Me.CourtActionTaken = .CourtActionTaken
         Me.CourtDecisionDate = .CourtDecisionDate
         Me.CourtFinalPlea = .CourtFinalPlea
         Me.CourtFinalPleaEnteredDate = .CourtFinalPleaEnteredDate
         Me.CourtChargeStatus = .CourtChargeStatus
         Me.DispositionPartyNameID = .DispositionPartyNameID
         Me.SentenceImposedDate = .SentenceImposedDate
         Me.SentenceEffectiveDate = .SentenceEffectiveDate
         Me.JudgeID = pcc.JudgeID
         Me.JurisdictionRetained = .JurisdictionRetained
         Me.SentenceStatus = .SentenceStatus
         Me.SentenceStatusCaseNumber = .SentenceStatusCaseNumber
         Me.SentenceStatusChargeCount = .SentenceStatusChargeCount
         Me.SentenceNotes = .SentenceNotes
         Me.CourtDocketNumber = .CourtDocketNumber
         Me.MinConfinementCode = .MinConfinementCode
         Me.MaxConfinementCode = .MaxConfinementCode
         Me.MinConfinementYears = .MinConfinementYears
         Me.MinConfinementMonths = .MinConfinementMonths
         Me.MinConfinementDays = .MinConfinementDays
         Me.MaxConfinementYears = .MaxConfinementYears
         Me.MaxConfinementMonths = .MaxConfinementMonths
         Me.MaxConfinementDays = .MaxConfinementDays
         Me.ConfinementTypeCode = .ConfinementTypeCode
         Me.SuspendConfinementYears = .SuspendConfinementYears
         Me.SuspendConfinementMonths = .SuspendConfinementMonths
         Me.SuspendConfinementDays = .SuspendConfinementDays
         Me.CreditTimeServedCode = .CreditTimeServedCode
         Me.CreditTimeServedYears = .CreditTimeServedYears
         Me.CreditTimeServedMonths = .CreditTimeServedMonths
         Me.CreditTimeServedDays = .CreditTimeServedDays
         Me.ProbationTypeCode = .ProbationTypeCode
         Me.ProbationLengthCode = .ProbationLengthCode
         Me.ProbationLengthYears = .ProbationLengthYears
         Me.ProbationLengthMonths = .ProbationLengthMonths
         Me.ProbationLengthDays = .ProbationLengthDays
         Me.CommunityControlYears = .CommunityControlYears
         Me.CommunityControlMonths = .CommunityControlMonths
         Me.CommunityControlDays = .CommunityControlDays
         Me.DLActionCode = .DLActionCode
         Me.LicenseSuspendedCode = .LicenseSuspendedCode
         Me.LicenseSuspendedYears = .LicenseSuspendedYears
         Me.LicenseSuspendedMonths = .LicenseSuspendedMonths
         Me.LicenseSuspendedDays = .LicenseSuspendedDays
         Me.LicenseReceivedByCourt = .LicenseReceivedByCourt
         Me.FineAmount = .FineAmount
         Me.CourtCostAmount = .CourtCostAmount
         Me.RestitutionAmount = .RestitutionAmount
         Me.SentenceProvision1 = .SentenceProvision1
         Me.SentenceProvision2 = .SentenceProvision2
         Me.SentenceProvision3 = .SentenceProvision3
         Me.SentenceProvision4 = .SentenceProvision4
         Me.SentenceProvision5 = .SentenceProvision5
         Me.SpecialSentenceProvision1 = .SpecialSentenceProvision1
         Me.SpecialSentenceProvision2 = .SpecialSentenceProvision2
         Me.SpecialSentenceProvision3 = .SpecialSentenceProvision3
         Me.SpecialSentenceProvision4 = .SpecialSentenceProvision4
         Me.SpecialSentenceProvision5 = .SpecialSentenceProvision5
         Me.SpecialSentenceProvision6 = .SpecialSentenceProvision6
         Me.SpecialSentenceProvision7 = .SpecialSentenceProvision7
         Me.DrugTraffickingTermYears = .DrugTraffickingTermYears
         Me.DrugTraffickingTermMonths = .DrugTraffickingTermMonths
         Me.DrugTraffickingTermDays = .DrugTraffickingTermDays
         Me.CostOfSupervisionRate = .CostOfSupervisionRate
         Me.CountyOfSupervision = .CountyOfSupervision
         Me.CommunityServiceHours = .CommunityServiceHours
         Me.RestitutionID = .RestitutionID
         Me.PlaintiffAttorneyID = .PlaintiffAttorneyID
         Me.DefendantAttorneyID = .DefendantAttorneyID
         Me.TrialType = .TrialType
         Me.VerdictTypeCode = .VerdictTypeCode
         Me.AppearanceTypeCode = .AppearanceTypeCode
         Me.LicenseRestrictedCode = .LicenseRestrictedCode
         Me.LicenseRestrictedYears = .LicenseRestrictedYears
         Me.LicenseRestrictedMonths = .LicenseRestrictedMonths
         Me.LicenseRestrictedDays = .LicenseRestrictedDays
         Me.FailureTermDays = .FailureTermDays
         Me.FailureTermCreditTimeServed = .FailureTermCreditTimeServed
         Me.GuidelinesWaived = .GuidelinesWaived
         Me.DLReExam = .DLReExam
         Me.IsDocketed = .IsDocketed
         Me.DocketSentencingChangesOnly = .DocketSentencingChangesOnly
         Me.CaseProcessActionID = .CaseProcessActionID
         Me.SentencingJudgeID = .SentencingJudgeID
         Me.Commitment = .Commitment
         Me.FollowedBy = .FollowedBy
         Me.JudicialWarning = .JudicialWarning
         Me.AlternativeCourtSanction = .AlternativeCourtSanction
         Me.NonJudicial = .NonJudicial
         Me.IDISchool = .IDISchool
         Me.ChildRestraintSchool = .ChildRestraintSchool
         Me.TotalCourtCostsAndFine = .TotalCourtCostsAndFine
         ' Each list is cleared before the refill, so a charge with no child records leaves the
         ' list empty rather than keeping old codes.
         Me.SentenceProvisions.Clear()
         For Each item In .CaseChargeSentenceProvisions
            Me.SentenceProvisions.Add(item.SentenceProvision)
         Next
         Me.SpecialSentenceProvisions.Clear()
         For Each item In .CaseChargeSpecialSentenceProvisions
            Me.SpecialSentenceProvisions.Add(item.SpecialSentenceProvision)
         Next
         Me.ProbationConditions.Clear()
         For Each item In .CaseChargeProbationConditions
            Me.ProbationConditions.Add(item.ProbationConditionCode)
         Next
         ' The order of these two lines matters. If the charge has both flags set, the BDISchool
         ' assignment clears ADISchool, so this instance ends with only BDISchool True.
         Me.ADISchool = pcc.ADISchoolSelected
         Me.BDISchool = pcc.BDISchoolSelected
         Me.RequiredBy = .RequiredBy
      End With
   End Sub
   ''' <summary>
   ''' Copies another instance field by field and list by list. FeesToAdd, TotalCourtCostsAndFine,
   ''' OBTSCreditTimeServedHours, SentenceVerdictDate, the Template IDs, Globals and the
   ''' _Initialized flags are not copied.
   ''' </summary>
   Public Sub CopyFromSentencingInfo(psi As cSentencingInfo)
      With psi
         Me.CaseChargeID = .CaseChargeID
         Me.CourtActionTaken = .CourtActionTaken
         Me.CourtDecisionDate = .CourtDecisionDate
         Me.CourtFinalPlea = .CourtFinalPlea
         Me.CourtFinalPleaEnteredDate = .CourtFinalPleaEnteredDate
         Me.CourtChargeStatus = .CourtChargeStatus
         Me.DispositionPartyNameID = .DispositionPartyNameID
         Me.SentenceImposedDate = .SentenceImposedDate
         Me.SentenceEffectiveDate = .SentenceEffectiveDate
         Me.JudgeID = .JudgeID
         Me.JurisdictionRetained = .JurisdictionRetained
         Me.SentenceStatus = .SentenceStatus
         Me.SentenceStatusCaseNumber = .SentenceStatusCaseNumber
         Me.SentenceStatusChargeCount = .SentenceStatusChargeCount
         Me.SentenceNotes = .SentenceNotes
         Me.CourtDocketNumber = .CourtDocketNumber
         Me.MinConfinementCode = .MinConfinementCode
         Me.MaxConfinementCode = .MaxConfinementCode
         Me.MinConfinementYears = .MinConfinementYears
         Me.MinConfinementMonths = .MinConfinementMonths
         Me.MinConfinementDays = .MinConfinementDays
         Me.MaxConfinementYears = .MaxConfinementYears
         Me.MaxConfinementMonths = .MaxConfinementMonths
         Me.MaxConfinementDays = .MaxConfinementDays
         Me.ConfinementTypeCode = .ConfinementTypeCode
         Me.SuspendConfinementYears = .SuspendConfinementYears
         Me.SuspendConfinementMonths = .SuspendConfinementMonths
         Me.SuspendConfinementDays = .SuspendConfinementDays
         Me.CreditTimeServedCode = .CreditTimeServedCode
         Me.CreditTimeServedYears = .CreditTimeServedYears
         Me.CreditTimeServedMonths = .CreditTimeServedMonths
         Me.CreditTimeServedDays = .CreditTimeServedDays
         Me.ProbationTypeCode = .ProbationTypeCode
         Me.ProbationLengthCode = .ProbationLengthCode
         Me.ProbationLengthYears = .ProbationLengthYears
         Me.ProbationLengthMonths = .ProbationLengthMonths
         Me.ProbationLengthDays = .ProbationLengthDays
         Me.CommunityControlYears = .CommunityControlYears
         Me.CommunityControlMonths = .CommunityControlMonths
         Me.CommunityControlDays = .CommunityControlDays
         Me.DLActionCode = .DLActionCode
         Me.LicenseSuspendedCode = .LicenseSuspendedCode
         Me.LicenseSuspendedYears = .LicenseSuspendedYears
         Me.LicenseSuspendedMonths = .LicenseSuspendedMonths
         Me.LicenseSuspendedDays = .LicenseSuspendedDays
         Me.LicenseReceivedByCourt = .LicenseReceivedByCourt
         Me.FineAmount = .FineAmount
         Me.CourtCostAmount = .CourtCostAmount
         Me.RestitutionAmount = .RestitutionAmount
         Me.SentenceProvision1 = .SentenceProvision1
         Me.SentenceProvision2 = .SentenceProvision2
         Me.SentenceProvision3 = .SentenceProvision3
         Me.SentenceProvision4 = .SentenceProvision4
         Me.SentenceProvision5 = .SentenceProvision5
         Me.SpecialSentenceProvision1 = .SpecialSentenceProvision1
         Me.SpecialSentenceProvision2 = .SpecialSentenceProvision2
         Me.SpecialSentenceProvision3 = .SpecialSentenceProvision3
         Me.SpecialSentenceProvision4 = .SpecialSentenceProvision4
         Me.SpecialSentenceProvision5 = .SpecialSentenceProvision5
         Me.SpecialSentenceProvision6 = .SpecialSentenceProvision6
         Me.SpecialSentenceProvision7 = .SpecialSentenceProvision7
         Me.DrugTraffickingTermYears = .DrugTraffickingTermYears
         Me.DrugTraffickingTermMonths = .DrugTraffickingTermMonths
         Me.DrugTraffickingTermDays = .DrugTraffickingTermDays
         Me.CostOfSupervisionRate = .CostOfSupervisionRate
         Me.CountyOfSupervision = .CountyOfSupervision
         Me.CommunityServiceHours = .CommunityServiceHours
         Me.RestitutionID = .RestitutionID
         Me.PlaintiffAttorneyID = .PlaintiffAttorneyID
         Me.DefendantAttorneyID = .DefendantAttorneyID
         Me.TrialType = .TrialType
         Me.VerdictTypeCode = .VerdictTypeCode
         Me.AppearanceTypeCode = .AppearanceTypeCode
         Me.LicenseRestrictedCode = .LicenseRestrictedCode
         Me.LicenseRestrictedYears = .LicenseRestrictedYears
         Me.LicenseRestrictedMonths = .LicenseRestrictedMonths
         Me.LicenseRestrictedDays = .LicenseRestrictedDays
         Me.FailureTermDays = .FailureTermDays
         Me.FailureTermCreditTimeServed = .FailureTermCreditTimeServed
         Me.GuidelinesWaived = .GuidelinesWaived
         Me.DLReExam = .DLReExam
         Me.IsDocketed = .IsDocketed
         Me.DocketSentencingChangesOnly = .DocketSentencingChangesOnly
         Me.CaseProcessActionID = .CaseProcessActionID
         Me.SentencingJudgeID = .SentencingJudgeID
         Me.Commitment = .Commitment
         Me.FollowedBy = .FollowedBy
         Me.JudicialWarning = .JudicialWarning
         Me.AlternativeCourtSanction = .AlternativeCourtSanction
         Me.NonJudicial = .NonJudicial
         Me.IDISchool = .IDISchool
         Me.ChildRestraintSchool = .ChildRestraintSchool
         ' The code lists are copied element by element into this instance's own lists, so later
         ' edits to either instance's lists do not affect the other.
         Me.SentenceProvisions.Clear()
         For Each item In .SentenceProvisions
            Me.SentenceProvisions.Add(item)
         Next
         Me.SpecialSentenceProvisions.Clear()
         For Each item In .SpecialSentenceProvisions
            Me.SpecialSentenceProvisions.Add(item)
         Next
         Me.ProbationConditions.Clear()
         For Each item In .ProbationConditions
            Me.ProbationConditions.Add(item)
         Next
         ' ADISchool is assigned before BDISchool, so if the source somehow had both set, only
         ' BDISchool stays True here.
         Me.ADISchool = .ADISchool
         Me.BDISchool = .BDISchool
         Me.RequiredBy = .RequiredBy
      End With
   End Sub
   ''' <summary>
   ''' Reads a scalar property by its exact name and returns it boxed. An unknown name returns
   ''' String.Empty, which a caller cannot tell apart from a string field that is really empty.
   ''' </summary>
   Public Function FieldByName(ByVal PropertyName As String) As Object
      Select Case PropertyName
         Case "CourtActionTaken"
            Return CourtActionTaken
         Case "CourtDecisionDate"
            ' Date fields come back as Date values, so an unset date reads as Date.MinValue rather
            ' than Nothing.
            Return CourtDecisionDate
         Case "CourtFinalPlea"
            Return CourtFinalPlea
         Case "CourtFinalPleaEnteredDate"
            Return CourtFinalPleaEnteredDate
         Case "CourtChargeStatus"
            Return CourtChargeStatus
         Case "DispositionPartyNameID"
            Return DispositionPartyNameID
         Case "SentenceImposedDate"
            Return SentenceImposedDate
         Case "SentenceEffectiveDate"
            Return SentenceEffectiveDate
         Case "SentenceVerdictDate"
            Return SentenceVerdictDate
         Case "JudgeID"
            Return JudgeID
         Case "JurisdictionRetained"
            Return JurisdictionRetained
         Case "SentenceStatus"
            Return SentenceStatus
         Case "SentenceStatusCaseNumber"
            Return SentenceStatusCaseNumber
         Case "SentenceStatusChargeCount"
            Return SentenceStatusChargeCount
         Case "SentenceNotes"
            Return SentenceNotes
         Case "CourtDocketNumber"
            Return CourtDocketNumber
         Case "MinConfinementCode"
            Return MinConfinementCode
         Case "MaxConfinementCode"
            Return MaxConfinementCode
         Case "MinConfinementYears"
            Return MinConfinementYears
         Case "MinConfinementMonths"
            Return MinConfinementMonths
         Case "MinConfinementDays"
            Return MinConfinementDays
         Case "MaxConfinementYears"
            Return MaxConfinementYears
         Case "MaxConfinementMonths"
            Return MaxConfinementMonths
         Case "MaxConfinementDays"
            Return MaxConfinementDays
         Case "ConfinementTypeCode"
            Return ConfinementTypeCode
         Case "SuspendConfinementYears"
            Return SuspendConfinementYears
         Case "SuspendConfinementMonths"
            Return SuspendConfinementMonths
         Case "SuspendConfinementDays"
            Return SuspendConfinementDays
         Case "CreditTimeServedCode"
            Return CreditTimeServedCode
         Case "CreditTimeServedYears"
            Return CreditTimeServedYears
         Case "CreditTimeServedMonths"
            Return CreditTimeServedMonths
         Case "CreditTimeServedDays"
            Return CreditTimeServedDays
         Case "OBTSCreditTimeServedHours"
            Return OBTSCreditTimeServedHours
         Case "ProbationTypeCode"
            Return ProbationTypeCode
         Case "ProbationLengthCode"
            Return ProbationLengthCode
         Case "ProbationLengthYears"
            Return ProbationLengthYears
         Case "ProbationLengthMonths"
            Return ProbationLengthMonths
         Case "ProbationLengthDays"
            Return ProbationLengthDays
         Case "CommunityControlYears"
            Return CommunityControlYears
         Case "CommunityControlMonths"
            Return CommunityControlMonths
         Case "CommunityControlDays"
            Return CommunityControlDays
         Case "DLActionCode"
            Return DLActionCode
         Case "LicenseSuspendedCode"
            Return LicenseSuspendedCode
         Case "LicenseSuspendedYears"
            Return LicenseSuspendedYears
         Case "LicenseSuspendedMonths"
            Return LicenseSuspendedMonths
         Case "LicenseSuspendedDays"
            Return LicenseSuspendedDays
         Case "LicenseReceivedByCourt"
            Return LicenseReceivedByCourt
         Case "FineAmount"
            Return FineAmount
         Case "CourtCostAmount"
            Return CourtCostAmount
         Case "RestitutionAmount"
            Return RestitutionAmount
         Case "SentenceProvision1"
            Return SentenceProvision1
         Case "SentenceProvision2"
            Return SentenceProvision2
         Case "SentenceProvision3"
            Return SentenceProvision3
         Case "SentenceProvision4"
            Return SentenceProvision4
         Case "SentenceProvision5"
            Return SentenceProvision5
         Case "SpecialSentenceProvision1"
            Return SpecialSentenceProvision1
         Case "SpecialSentenceProvision2"
            Return SpecialSentenceProvision2
         Case "SpecialSentenceProvision3"
            Return SpecialSentenceProvision3
         Case "SpecialSentenceProvision4"
            Return SpecialSentenceProvision4
         Case "SpecialSentenceProvision5"
            Return SpecialSentenceProvision5
         Case "SpecialSentenceProvision6"
            Return SpecialSentenceProvision6
         Case "SpecialSentenceProvision7"
            Return SpecialSentenceProvision7
         Case "DrugTraffickingTermYears"
            Return DrugTraffickingTermYears
         Case "DrugTraffickingTermMonths"
            Return DrugTraffickingTermMonths
         Case "DrugTraffickingTermDays"
            Return DrugTraffickingTermDays
         Case "CostOfSupervisionRate"
            Return CostOfSupervisionRate
         Case "CountyOfSupervision"
            Return CountyOfSupervision
         Case "CommunityServiceHours"
            Return CommunityServiceHours
         Case "RestitutionID"
            Return RestitutionID
         Case "PlaintiffAttorneyID"
            Return PlaintiffAttorneyID
         Case "DefendantAttorneyID"
            Return DefendantAttorneyID
         Case "TrialType"
            Return TrialType
         Case "VerdictTypeCode"
            Return VerdictTypeCode
         Case "AppearanceTypeCode"
            Return AppearanceTypeCode
         Case "LicenseRestrictedCode"
            Return LicenseRestrictedCode
         Case "LicenseRestrictedYears"
            Return LicenseRestrictedYears
         Case "LicenseRestrictedMonths"
            Return LicenseRestrictedMonths
         Case "LicenseRestrictedDays"
            Return LicenseRestrictedDays
         Case "FailureTermDays"
            Return FailureTermDays
         Case "FailureTermCreditTimeServed"
            Return FailureTermCreditTimeServed
         Case "GuidelinesWaived"
            Return GuidelinesWaived
         Case "DLReExam"
            Return DLReExam
         Case "IsDocketed"
            Return IsDocketed
         Case "DocketSentencingChangesOnly"
            Return DocketSentencingChangesOnly
         Case "CaseProcessActionID"
            Return CaseProcessActionID
         Case "SentencingJudgeID"
            Return SentencingJudgeID
         Case "Commitment"
            Return Commitment
         Case "FollowedBy"
            Return FollowedBy
         Case "JudicialWarning"
            Return JudicialWarning
         Case "AlternativeCourtSanction"
            Return AlternativeCourtSanction
         Case "NonJudicial"
            Return NonJudicial
         Case "IDISchool"
            Return IDISchool
         Case "ChildRestraintSchool"
            Return ChildRestraintSchool
         Case "ADISchool"
            Return ADISchool
         Case "BDISchool"
            Return BDISchool
         Case "RequiredBy"
            Return RequiredBy
         ' The lists, Globals, CaseChargeID, TotalCourtCostsAndFine and the Template IDs have no
         ' case here, so asking for them also yields String.Empty.
         Case Else
            Return String.Empty
      End Select
   End Function
   ''' <summary>
   ''' Sets a scalar property by name, converting pvalue with the StringFromObject, CDateFromObj,
   ''' CIntFromObj, CDecFromObj or CBoolFromObj helper that matches the property's type. An unknown
   ''' name falls through the Select and changes nothing.
   ''' </summary>
   Public Sub SetFieldByName(ByVal PropertyName As String, ByVal pvalue As Object)
      Select Case PropertyName
         Case "CourtActionTaken"
            CourtActionTaken = StringFromObject(pvalue)
         Case "CourtDecisionDate"
            CourtDecisionDate = CDateFromObj(pvalue)
         Case "CourtFinalPlea"
            CourtFinalPlea = StringFromObject(pvalue)
         Case "CourtFinalPleaEnteredDate"
            CourtFinalPleaEnteredDate = CDateFromObj(pvalue)
         Case "CourtChargeStatus"
            CourtChargeStatus = StringFromObject(pvalue)
         Case "DispositionPartyNameID"
            DispositionPartyNameID = CIntFromObj(pvalue)
         Case "SentenceImposedDate"
            SentenceImposedDate = CDateFromObj(pvalue)
         Case "SentenceEffectiveDate"
            SentenceEffectiveDate = CDateFromObj(pvalue)
         Case "SentenceVerdictDate"
            SentenceVerdictDate = CDateFromObj(pvalue)
         Case "JudgeID"
            JudgeID = CIntFromObj(pvalue)
         Case "JurisdictionRetained"
            JurisdictionRetained = CIntFromObj(pvalue)
         Case "SentenceStatus"
            SentenceStatus = CIntFromObj(pvalue)
         Case "SentenceStatusCaseNumber"
            SentenceStatusCaseNumber = StringFromObject(pvalue)
         Case "SentenceStatusChargeCount"
            SentenceStatusChargeCount = CIntFromObj(pvalue)
         Case "SentenceNotes"
            SentenceNotes = StringFromObject(pvalue)
         Case "CourtDocketNumber"
            CourtDocketNumber = StringFromObject(pvalue)
         Case "MinConfinementCode"
            MinConfinementCode = StringFromObject(pvalue)
         Case "MaxConfinementCode"
            MaxConfinementCode = StringFromObject(pvalue)
         Case "MinConfinementYears"
            ' The year, month and day parts go through CDecFromObj, so a combo or grid value
            ' arrives as a Decimal without the caller converting it.
            MinConfinementYears = CDecFromObj(pvalue)
         Case "MinConfinementMonths"
            MinConfinementMonths = CDecFromObj(pvalue)
         Case "MinConfinementDays"
            MinConfinementDays = CDecFromObj(pvalue)
         Case "MaxConfinementYears"
            MaxConfinementYears = CDecFromObj(pvalue)
         Case "MaxConfinementMonths"
            MaxConfinementMonths = CDecFromObj(pvalue)
         Case "MaxConfinementDays"
            MaxConfinementDays = CDecFromObj(pvalue)
         Case "ConfinementTypeCode"
            ConfinementTypeCode = StringFromObject(pvalue)
         Case "SuspendConfinementYears"
            SuspendConfinementYears = CDecFromObj(pvalue)
         Case "SuspendConfinementMonths"
            SuspendConfinementMonths = CDecFromObj(pvalue)
         Case "SuspendConfinementDays"
            SuspendConfinementDays = CDecFromObj(pvalue)
         Case "CreditTimeServedCode"
            CreditTimeServedCode = StringFromObject(pvalue)
         Case "CreditTimeServedYears"
            CreditTimeServedYears = CDecFromObj(pvalue)
         Case "CreditTimeServedMonths"
            CreditTimeServedMonths = CDecFromObj(pvalue)
         Case "CreditTimeServedDays"
            CreditTimeServedDays = CDecFromObj(pvalue)
         Case "OBTSCreditTimeServedHours"
            OBTSCreditTimeServedHours = CIntFromObj(pvalue)
         Case "ProbationTypeCode"
            ProbationTypeCode = StringFromObject(pvalue)
         Case "ProbationLengthCode"
            ProbationLengthCode = StringFromObject(pvalue)
         Case "ProbationLengthYears"
            ProbationLengthYears = CDecFromObj(pvalue)
         Case "ProbationLengthMonths"
            ProbationLengthMonths = CDecFromObj(pvalue)
         Case "ProbationLengthDays"
            ProbationLengthDays = CDecFromObj(pvalue)
         Case "CommunityControlYears"
            CommunityControlYears = CDecFromObj(pvalue)
         Case "CommunityControlMonths"
            CommunityControlMonths = CDecFromObj(pvalue)
         Case "CommunityControlDays"
            CommunityControlDays = CDecFromObj(pvalue)
         Case "DLActionCode"
            DLActionCode = StringFromObject(pvalue)
         Case "LicenseSuspendedCode"
            LicenseSuspendedCode = StringFromObject(pvalue)
         Case "LicenseSuspendedYears"
            LicenseSuspendedYears = CDecFromObj(pvalue)
         Case "LicenseSuspendedMonths"
            LicenseSuspendedMonths = CDecFromObj(pvalue)
         Case "LicenseSuspendedDays"
            LicenseSuspendedDays = CDecFromObj(pvalue)
         Case "LicenseReceivedByCourt"
            LicenseReceivedByCourt = CBoolFromObj(pvalue)
         Case "FineAmount"
            FineAmount = CDecFromObj(pvalue)
         Case "CourtCostAmount"
            CourtCostAmount = CDecFromObj(pvalue)
         Case "RestitutionAmount"
            RestitutionAmount = CDecFromObj(pvalue)
         ' This is the path that the legacy loops in the combo overloads use to fill the numbered
         ' provision slots.
         Case "SentenceProvision1"
            SentenceProvision1 = StringFromObject(pvalue)
         Case "SentenceProvision2"
            SentenceProvision2 = StringFromObject(pvalue)
         Case "SentenceProvision3"
            SentenceProvision3 = StringFromObject(pvalue)
         Case "SentenceProvision4"
            SentenceProvision4 = StringFromObject(pvalue)
         Case "SentenceProvision5"
            SentenceProvision5 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision1"
            SpecialSentenceProvision1 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision2"
            SpecialSentenceProvision2 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision3"
            SpecialSentenceProvision3 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision4"
            SpecialSentenceProvision4 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision5"
            SpecialSentenceProvision5 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision6"
            SpecialSentenceProvision6 = StringFromObject(pvalue)
         Case "SpecialSentenceProvision7"
            SpecialSentenceProvision7 = StringFromObject(pvalue)
         Case "DrugTraffickingTermYears"
            DrugTraffickingTermYears = CDecFromObj(pvalue)
         Case "DrugTraffickingTermMonths"
            DrugTraffickingTermMonths = CDecFromObj(pvalue)
         Case "DrugTraffickingTermDays"
            DrugTraffickingTermDays = CDecFromObj(pvalue)
         Case "CostOfSupervisionRate"
            CostOfSupervisionRate = CDecFromObj(pvalue)
         Case "CountyOfSupervision"
            CountyOfSupervision = CIntFromObj(pvalue)
         Case "CommunityServiceHours"
            CommunityServiceHours = CIntFromObj(pvalue)
         Case "RestitutionID"
            RestitutionID = CIntFromObj(pvalue)
         Case "PlaintiffAttorneyID"
            PlaintiffAttorneyID = CIntFromObj(pvalue)
         Case "DefendantAttorneyID"
            DefendantAttorneyID = CIntFromObj(pvalue)
         Case "TrialType"
            TrialType = StringFromObject(pvalue)
         Case "VerdictTypeCode"
            VerdictTypeCode = StringFromObject(pvalue)
         Case "AppearanceTypeCode"
            AppearanceTypeCode = StringFromObject(pvalue)
         Case "LicenseRestrictedCode"
            LicenseRestrictedCode = StringFromObject(pvalue)
         Case "LicenseRestrictedYears"
            LicenseRestrictedYears = CDecFromObj(pvalue)
         Case "LicenseRestrictedMonths"
            LicenseRestrictedMonths = CDecFromObj(pvalue)
         Case "LicenseRestrictedDays"
            LicenseRestrictedDays = CDecFromObj(pvalue)
         Case "FailureTermDays"
            FailureTermDays = CIntFromObj(pvalue)
         Case "FailureTermCreditTimeServed"
            FailureTermCreditTimeServed = CIntFromObj(pvalue)
         Case "GuidelinesWaived"
            GuidelinesWaived = CBoolFromObj(pvalue)
         Case "DLReExam"
            DLReExam = CBoolFromObj(pvalue)
         Case "IsDocketed"
            IsDocketed = CBoolFromObj(pvalue)
         Case "DocketSentencingChangesOnly"
            DocketSentencingChangesOnly = CBoolFromObj(pvalue)
         Case "CaseProcessActionID"
            CaseProcessActionID = CIntFromObj(pvalue)
         Case "SentencingJudgeID"
            SentencingJudgeID = CIntFromObj(pvalue)
         Case "Commitment"
            Commitment = StringFromObject(pvalue)
         Case "FollowedBy"
            FollowedBy = StringFromObject(pvalue)
         Case "JudicialWarning"
            JudicialWarning = CBoolFromObj(pvalue)
         Case "AlternativeCourtSanction"
            AlternativeCourtSanction = CBoolFromObj(pvalue)
         Case "NonJudicial"
            NonJudicial = CBoolFromObj(pvalue)
         Case "IDISchool"
            IDISchool = CBoolFromObj(pvalue)
         Case "ChildRestraintSchool"
            ChildRestraintSchool = CBoolFromObj(pvalue)
         ' Assigning through the property setters keeps the exclusion, so setting "ADISchool" to
         ' True by name also clears BDISchool.
         Case "BDISchool"
            BDISchool = CBoolFromObj(pvalue)
         Case "ADISchool"
            ADISchool = CBoolFromObj(pvalue)
         Case "RequiredBy"
            ' RequiredBy is the last name handled. Names with no case here, such as
            ' TotalCourtCostsAndFine, cannot be set through this method.
            RequiredBy = CDateFromObj(pvalue)
      End Select
   End Sub
#End Region
End Class
