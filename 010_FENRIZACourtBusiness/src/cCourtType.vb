Imports System.Text

#Region "cCourtType Class"
''' <summary>
''' Court Type Base Business Object that extends from Court Type Base Data Object.
''' </summary>
''' <remarks></remarks>
Public Class cCourtType
  Inherits cBaseCourtType
  Implements ElvaRo.IRightsSupport

  ''' <summary>
  ''' Lazily built caches. Each stays Nothing until its property is first read and goes back to
  ''' Nothing when its matching handler below fires, so the next read rebuilds it.
  ''' </summary>
  Protected _Fees As cFees = Nothing
  Protected _NewCaseFees As cFees = Nothing
  Protected _Judges As cPartyJudges = Nothing
  Protected _Statutes As cStatutes = Nothing
  Protected _Divisions As cDivisions = Nothing
  Private _AutoAssignJudgeGroups As cAutoAssignJudgeGroups = Nothing
  Private _docketCodes As cDocketCodes
  Private _eventTypes As cEventTypes
  Private _ICPdocketCodes As cDocketCodes
  Private _NewCasePartyTypes As cCasePartyTypes = Nothing
  Private _processActionTypes As cProcessActionTypes = Nothing
  Private _Court As cCourt = Nothing
  Private _County As cCounty = Nothing

#Region "Constructors"

  Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub
  ''' <summary>
  ''' Error set to True makes the compiler reject every direct call, so only the database and
  ''' global constructor can be used.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
  Public Sub New()
    MyBase.New()
  End Sub
#End Region

  ''' <summary>
  ''' What to display on whatever shows the Court Types
  ''' </summary>
  ''' <returns>A string concatenating CourtType - CourtTypeDescription</returns>
  ''' <remarks></remarks>
  Public Overrides Function ToString() As String
    ' For example, CourtType "TRAF" with its description shows as "TRAF - description".
    Return Me.CourtType & " - " & Me.CourtTypeDescription
  End Function

  ''' <summary>
  ''' ComboBoxDisplayMember from the IPTGGlobalItem, so that the GobalControls DropDown lists will display it.
  ''' </summary>
  ''' <value>Returns Me.ToString</value>
  ''' <remarks></remarks>
  Public ReadOnly Property ComboBoxDisplayMember() As String
    Get
      Return Me.ToString
    End Get
  End Property

#Region "Presentations"

  ''' <summary>
  ''' Gets the appropriate CourtType Presentation for a given case.
  ''' </summary>
  ''' <param name="pCase">The case to check.</param>
  ''' <returns>The presentation that applies to this case, a base/All/Null case type one, or Nothing</returns>
  ''' <remarks></remarks>
  Public Function Presentation(ByVal pCase As cCase) As cCourtTypePresentation
    ' A null case is treated as case type 0, the court-type-wide presentation.
    If pCase IsNot Nothing Then
      Return Presentation(pCase.CaseTypeID)
    Else
      Return Presentation(0)
    End If
  End Function

  ''' <summary>
  '''   Gets the appropriate Court Type Presentation for a given Case Type ID.
  ''' </summary>
  ''' <param name="pCaseTypeID">The case type to use as a guide.</param>
  ''' <returns>The presentation that applies to this case type, an Default/All/Null case type one, or Nothing</returns>
  ''' <remarks></remarks>
  Public Function Presentation(ByVal pCaseTypeID As Integer) As cCourtTypePresentation
    ' A positive ID looks for an exact match first, then falls back to the CaseTypeID 0 row.
    ' Zero or a negative ID looks only for the 0 row. The recursion is at most one level deep,
    ' because Presentation(0) takes the Else branch.
    If pCaseTypeID > 0 Then
      For Each liPresentation As cCourtTypePresentation In CourtTypePresentations
        If liPresentation.CaseTypeID = pCaseTypeID Then
          Return liPresentation
        End If
      Next
      Return Presentation(0)
    Else
      For Each liPresentation As cCourtTypePresentation In CourtTypePresentations
        If liPresentation.CaseTypeID = 0 Then
          Return liPresentation
        End If
      Next
      ' Nothing when this court type has no CaseTypeID 0 presentation, so callers must handle a
      ' missing presentation.
      Return Nothing
    End If

  End Function
#End Region

  ''' <summary>
  ''' List of FeeObjects assigned to this courtType (as default)
  ''' </summary>
  ''' <value>cFees containing cFee type objects matching up 1 to 1 with tblCourtTypeFee</value>
  ''' <returns>cFees list of fees for the courtType in tblCourtTypeFee</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Fees() As cFees
    Get
      ' Built once from active court type fee rows only. Fee IDs missing from GlobalClass.Fees
      ' are skipped, and a fee linked twice is added once.
      If _Fees Is Nothing Then
        _Fees = New cFees(_DB_, _GlobalClass)

        ' Remove then Add keeps a single subscription even after a rebuild. Disposing the global
        ' Fees clears both Fees and NewCaseFees.
        RemoveHandler Me.GlobalClass.Fees.Disposed, AddressOf Me.FeesDisposed
        AddHandler Me.GlobalClass.Fees.Disposed, AddressOf Me.FeesDisposed
        For Each liCType As FENRIZA.Court.Business.cCourtTypeFee In Me.CourtTypeFees
          If liCType.Active Then
            Dim lifee As cFee
            lifee = GlobalClass.Fees(liCType.FeeID)
            If lifee IsNot Nothing AndAlso Not _Fees.Contains(lifee) Then _Fees.Add(lifee)
          End If
        Next
      End If
      Return _Fees
    End Get
  End Property
  Public ReadOnly Property NewCaseFees() As cFees
    Get
      If _NewCaseFees Is Nothing Then
        _NewCaseFees = New cFees(_DB_, _GlobalClass)

        RemoveHandler Me.GlobalClass.Fees.Disposed, AddressOf Me.FeesDisposed
        AddHandler Me.GlobalClass.Fees.Disposed, AddressOf Me.FeesDisposed
        For Each liCType As FENRIZA.Court.Business.cCourtTypeFee In Me.CourtTypeFees
          ' Rows are selected by AddToNewCase alone; Active is not consulted, so this list can
          ' differ from Fees.
          If liCType.AddToNewCase Then
            Dim lifee As cFee
            lifee = GlobalClass.Fees(liCType.FeeID)
            If lifee IsNot Nothing Then _NewCaseFees.Add(lifee)
          End If
        Next
      End If

      Return _NewCaseFees
    End Get
  End Property

  ''' <summary>
  ''' Parties assigned to this courtType as Judges
  ''' </summary>
  ''' <value>cPartyJudges of all judges assigned to this court type.</value>
  ''' <returns>Either by CourtTypeJudges if this CourtType has them in there specifically, or else cCourt.Judges for all in the cCourt this CourtType is assigned to.</returns>
  ''' <remarks>Fills up based on the judges in the tblCourtTypeJudge table for this specific court type. If no judges are assigned to the CourtType, it instances a judges collection containing all the judges in the court.</remarks>
  Public ReadOnly Property Judges() As cPartyJudges
    Get
      If _Judges Is Nothing Then
        _Judges = New cPartyJudges(_DB_, _GlobalClass)
        If _GlobalClass.IsGlobalLoaded("PartyJudges") Then
          ' Removing before adding keeps exactly one subscription per handler, even when this
          ' getter rebuilds the list after a reset. Any judge added to or removed from the
          ' global list clears _Judges, and the next read rebuilds it.
          RemoveHandler GlobalClass.PartyJudges.Disposed, AddressOf Me.JudgesDisposed
          RemoveHandler GlobalClass.PartyJudges.ItemAdded, AddressOf JudgesAdded
          RemoveHandler GlobalClass.PartyJudges.ItemRemoved, AddressOf JudgesRemoved
          AddHandler GlobalClass.PartyJudges.Disposed, AddressOf Me.JudgesDisposed
          AddHandler GlobalClass.PartyJudges.ItemAdded, AddressOf JudgesAdded
          AddHandler GlobalClass.PartyJudges.ItemRemoved, AddressOf JudgesRemoved
        End If
        ' Disposing the global CourtTypeJudges also resets the judge list, since the list is
        ' built from those link rows.
        If _GlobalClass.IsGlobalLoaded("CourtTypeJudges") Then
          RemoveHandler GlobalClass.CourtTypeJudges.Disposed, AddressOf Me.CourtTypeJudgeDisposed
          AddHandler GlobalClass.CourtTypeJudges.Disposed, AddressOf Me.CourtTypeJudgeDisposed
        End If
        ' Sorting by CourtTypeID, then JudgeID, makes this court type's rows contiguous, so the
        ' first and last index bound them exactly. The sort reorders the shared global
        ' CourtTypeJudges collection, not a copy owned by this object.
        GlobalClass.CourtTypeJudges.Sort("CourtTypeID, JudgeID")

        Dim liFirst As Integer = GlobalClass.CourtTypeJudges.FindFirstIndexOf("CourtTypeID", Me.ID)
        Dim liLast As Integer = GlobalClass.CourtTypeJudges.FindLastIndexOf("CourtTypeID", Me.ID)

        ' A -1 index means no row matched. The loop then runs once with -1 and leaves through
        ' the exit test before any item is read.
        For liJudgeCTJ As Integer = liFirst To liLast
          If liJudgeCTJ = -1 Then Exit For
          Dim lcourtTypeJudge As cCourtTypeJudge = GlobalClass.CourtTypeJudges.Items(liJudgeCTJ)
          Dim liParty As cPartyJudge = GlobalClass.PartyJudges(lcourtTypeJudge.JudgeID)
          ' Missing or inactive judges are left out of the list and logged as warnings instead
          ' of failing the read.
          If liParty IsNot Nothing AndAlso liParty.Active Then
            ' The flag is set on the party object taken from GlobalClass.PartyJudges. This code
            ' only ever sets it to True and never clears it.
            If lcourtTypeJudge.AllowAutoAssign Then liParty.AllowAutoAssign = True
            _Judges.Add(liParty)
          Else
            GlobalClass.LogMessage("tblCourtTypeJudge row id " & lcourtTypeJudge.ID.ToString & " links to a party id that is not a judge/does not exist (" & lcourtTypeJudge.JudgeID.ToString & ") for Court Type of " & Me.CourtType, Nothing, TraceEventType.Warning)
          End If
        Next

      End If
      Return _Judges
    End Get
  End Property

  ''' <summary>
  ''' Returns a collection of docket codes that are in this codes docket code group
  ''' </summary>
  ''' <value>cDocketCodes containing docket codes after filtering them out by a docket code group</value>
  ''' <remarks>>Returns a collection of docket codes that are in this codes docket code group</remarks>
  Public ReadOnly Property DocketCodes As cDocketCodes
    Get
      If _docketCodes Is Nothing Then
        _docketCodes = New cDocketCodes(_DB_, _GlobalClass)
        RemoveHandler GlobalClass.DocketCodes.Disposed, AddressOf Me.DocketCodesDisposed
        AddHandler GlobalClass.DocketCodes.Disposed, AddressOf Me.DocketCodesDisposed
        For Each item As cDocketCode In GlobalClass.DocketCodes
          ' Groups are compared case-insensitively. A code with a blank group applies to every
          ' court type. Or evaluates both sides, so every code's DocketCodeGroup must be
          ' non-null for Trim to work.
          If String.Compare(item.DocketCodeGroup, DocketCodeGroup, True) = 0 Or item.DocketCodeGroup.Trim.Length = 0 Then
            _docketCodes.Add(item)
          End If
        Next
      End If
      Return _docketCodes
    End Get
  End Property
  Public ReadOnly Property EventTypes As cEventTypes
    Get
      If _eventTypes Is Nothing Then
        _eventTypes = New cEventTypes(_DB_, _GlobalClass)
        For Each item As cCourtTypeEventType In Me.CourtTypeEventTypes
          ' Membership is checked by EventTypeID, so a type linked more than once appears once.
          If Not _eventTypes.Contains(item.EventTypeID) Then
            _eventTypes.Add(GlobalClass.EventTypes(item.EventTypeID))
          End If
        Next
      End If
      Return _eventTypes
    End Get
  End Property

  ''' <summary>
  ''' Returns a collection of docket code that are available to transfer to ICP to support that is in this codes docket code group
  ''' </summary>
  ''' <value>cDocketCodes containing docket codes after filtering them out by a docket code group</value>
  ''' <remarks>>Returns a collection of docket code that are available to transfer to  ICP to support that is in this codes docket code group</remarks>
  Public ReadOnly Property ICPDocketCodes() As cDocketCodes
    Get
      If _ICPdocketCodes Is Nothing Then
        _ICPdocketCodes = New cDocketCodes(_DB_, _GlobalClass)
        RemoveHandler Me.GlobalClass.DocketCodes.Disposed, AddressOf Me.DocketCodesDisposed
        AddHandler Me.GlobalClass.DocketCodes.Disposed, AddressOf Me.DocketCodesDisposed
        For Each item As cDocketCode In GlobalClass.DocketCodes
          ' ICPEnabled applies only to codes in a matching group. A code with a blank group is
          ' included whatever its ICPEnabled value.
          If (item.ICPEnabled AndAlso String.Compare(item.DocketCodeGroup, DocketCodeGroup, True) = 0) Or item.DocketCodeGroup.Trim.Length = 0 Then
            _ICPdocketCodes.Add(item)
          End If
        Next
      End If
      Return _ICPdocketCodes
    End Get
  End Property

  ''' <summary>
  ''' Returns a collection of divisions that this court type is assigned to.
  ''' </summary>
  ''' <value>cDivisions containing cDivision objects for each division assigned to this court type.</value>
  ''' <remarks></remarks>
  Public ReadOnly Property Divisions() As cDivisions
    Get
      If _Divisions Is Nothing Then
        _Divisions = New cDivisions(_DB_, _GlobalClass)
        RemoveHandler Me.GlobalClass.Divisions.Disposed, AddressOf DivisionsDisposed
        AddHandler Me.GlobalClass.Divisions.Disposed, AddressOf DivisionsDisposed
        For Each lCourtDiv As cCourtTypeDivision In Me.CourtTypeDivisions
          ' A division linked by several rows is added once. TargetCaseLoadPercent is written
          ' for every row, so the last row wins: rows with 40 and then 60 leave 60.
          If Not _Divisions.Contains(lCourtDiv.DivisionID) Then _Divisions.Add(GlobalClass.Divisions(lCourtDiv.DivisionID))
          _Divisions.Item(lCourtDiv.DivisionID).TargetCaseLoadPercent = lCourtDiv.CaseLoadPercent
        Next
      End If
      Return _Divisions
    End Get
  End Property

  ''' <summary>
  ''' Returns a list of Judges for judges link to a judge group that this court type is linked to.
  ''' </summary>
  ''' <value>cAutoAssignJudgeGroups list of judge assignments for this court types judge group</value>
  ''' <remarks>lookes up the judge group of this court type into the GlobalClass.AutoAssignJudgeGroups to retreive the list and filters all but for this court type.</remarks>
  Public ReadOnly Property AutoAssignJudgeGroups() As cAutoAssignJudgeGroups
    Get
      If _AutoAssignJudgeGroups Is Nothing Then
        _AutoAssignJudgeGroups = New cAutoAssignJudgeGroups(_DB_, _GlobalClass)
        RemoveHandler GlobalClass.AutoAssignJudgeGroups.Disposed, AddressOf AutoAssignJudgeGroupsDisposed
        AddHandler GlobalClass.AutoAssignJudgeGroups.Disposed, AddressOf AutoAssignJudgeGroupsDisposed
        For Each lAAJG As cAutoAssignJudgeGroup In GlobalClass.AutoAssignJudgeGroups
          ' Group codes are compared case-insensitively. Each match is fetched again from the
          ' global collection by its own ID.
          If String.Compare(AutoAssignJudgeGroup, lAAJG.JudgeGroupCode, True) = 0 Then
            _AutoAssignJudgeGroups.Add(GlobalClass.AutoAssignJudgeGroups(lAAJG.AutoAssignJudgeGroupID))
          End If
        Next
      End If
      Return _AutoAssignJudgeGroups
    End Get
  End Property

  ''' <summary>
  ''' List of Statute Objects assigned to this courtType (as default)
  ''' </summary>
  ''' <value>cFees containing cStatute type objects matching up 1 to 1 with tblCourtTypeStatutes</value>
  ''' <returns>cFees list of statutes for the courtType in tblCourtTypeStatutes OR if no in that table will user endffects of DefaultCourtType assignment.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Statutes() As cStatutes
    Get
      If _Statutes Is Nothing Then
        _Statutes = New cStatutes(_DB_, _GlobalClass)

        RemoveHandler Me.GlobalClass.Statutes.Disposed, AddressOf Me.StatutesDisposed
        AddHandler Me.GlobalClass.Statutes.Disposed, AddressOf Me.StatutesDisposed
        ' The setting chooses the source: explicit court type statute links, or every statute
        ' whose DefaultCourtTypeID equals this court type.
        If GlobalClass.Settings.UseCourtTypeStatutes Then
          For Each liCType As cCourtTypeStatute In Me.CourtTypeStatutes
            Dim lifee As cStatute = Me.GlobalClass.Statutes(liCType.StatuteID)
            _Statutes.Add(lifee)
          Next
        Else
          For Each item As cStatute In GlobalClass.Statutes
            If item.DefaultCourtTypeID = CourtTypeID Then
              _Statutes.Add(item)
            End If
          Next
        End If
      End If
      Return _Statutes
    End Get
  End Property

  ''' <summary>
  ''' Returns a collection of cCasePartyType objects for this court type.
  ''' </summary>
  ''' <value>cCasePartyTypes containing cCasePartyType objects.</value>
  ''' <remarks></remarks>
  Public ReadOnly Property NewCasePartyTypes() As cCasePartyTypes
    Get
      If _NewCasePartyTypes Is Nothing Then
        _NewCasePartyTypes = New cCasePartyTypes(Me._DB, Me.GlobalClass)
        For Each lCasePartyType As cCasePartyType In CasePartyTypes
          If lCasePartyType.AvailableInNewCase = True Then
            _NewCasePartyTypes.Add(lCasePartyType)
          End If
        Next
      End If
      Return _NewCasePartyTypes
    End Get
  End Property

#Region "Function Special Requests"

  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 17
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property NSFCheckFeeID() As Integer
    Get
      ' Each of these ...FeeID properties returns the FeeID of the active court type fee row
      ' with the given special use code, or 0 when none is active. The lookup runs twice per
      ' read: once to test and once to fetch.
      If CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NSFCHECKFEE) IsNot Nothing Then
        Return CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NSFCHECKFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 3
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks>used directly and required by the restituion party code.</remarks>
  Public ReadOnly Property RestitutionFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.RESTITUTION) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.RESTITUTION).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 1
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property FineFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.FINE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.FINE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 2
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property SecondFineFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.ADDITIONALFINE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.ADDITIONALFINE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 4
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property PartialPaymentFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.PARTIALPAYMENT) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.PARTIALPAYMENT).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 5
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property AffidavitFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.AFFIDAVIT) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.AFFIDAVIT).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the FeeObject (cFee) in the cCourtTypeFees object with Special Use Code # of 5
  ''' <para>this is used by Bankruptcy and tblStatus/Case Action Type stuff - No longer used since 2009 as all were converted to 751 and traget the SUC of 751.</para>
  ''' </summary>
  ''' <value>the FeeObject of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</value>
  ''' <returns>The cFee object with the set Special Use Code of 5</returns>
  ''' <remarks>Coding no longer used anywhere.</remarks>
  Public ReadOnly Property AffidavitFee() As cFee
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.AFFIDAVIT) IsNot Nothing Then
        ' Returns the fee object rather than its ID; Nothing when no active row has code 5.
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.AFFIDAVIT).Fee
      End If
      Return Nothing
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 7
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property D6LateFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.D6LATEFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.D6LATEFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 9
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property SchoolElectionFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.SCHOOLELECTIONFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.SCHOOLELECTIONFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the FeeObject (cFee) in the cCourtTypeFees object with Special Use Code # of 9
  ''' <para>this is used in only a few places in the code</para>
  ''' </summary>
  ''' <value>the FeeObject of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</value>
  ''' <returns>The cFee object with the set Special Use Code of 9</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property SchoolElectionFee() As cFee
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.SCHOOLELECTIONFEE) IsNot Nothing Then
        ' Returns Nothing when no active row has code 9.
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.SCHOOLELECTIONFEE).Fee
      End If
      Return Nothing
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 10
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks>is required by the party code.</remarks>
  Public ReadOnly Property NumberDefendantsFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberDefendants) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberDefendants).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 11
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property NumberSummonsFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberSummons) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberSummons).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 12
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property NumberPagesLisPendensFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberPagesLisPendens) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.NumberPagesLisPendens).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 13
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CollectionFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.COLLECTIONFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.COLLECTIONFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 16
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property PaymentPlanCollectionFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.PAYMENTPLANCOLLECTIONFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.PAYMENTPLANCOLLECTIONFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 14
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property IssueBondsFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.ISSUEBONDSFEEID) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.ISSUEBONDSFEEID).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 18
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ExtensionFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.EXTENSION) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.EXTENSION).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 19
  ''' <para>this is used throughout the court type code - reserved for future use</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property GarnishmentFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.GARNISHMENT) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.GARNISHMENT).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 20
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property FilingFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.FILINGFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.FILINGFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 21
  ''' <para>this is used throughout the court type code - need to not use the nocharge flag here</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property InterestFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.INTERESTFEE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.INTERESTFEE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 22
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property RefundFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.REFUND) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.REFUND).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' Like the RefundFeeID function but returns all Fee IDs in the cCourtTypeFees object with Special Use Code of 22
  ''' </summary>
  ''' <returns>List of Integers for each cCourtTypeFee with a special use code of 22</returns>
  ''' <remarks></remarks>
  Public Function AllRefundFeeIDs() As List(Of Integer)
    ' Unlike RefundFeeID, Active is not checked here. Every row with code 22 is returned, the
    ' list may be empty, and an ID linked twice appears twice.
    Return (From x In Me.CourtTypeFees Where x.SpecialUseCode = FeeSpecialUse.REFUND Select x.FeeID).ToList
  End Function

  ''' <summary>
  ''' returns the Fee ID in the cCourtTypeFees object with Special Use Code # of 23
  ''' <para>this is used throughout the court type code</para>
  ''' </summary>
  ''' <returns>the FeeID of the cCourtTypeFee object with that Special Use Code Number in the tblCourtTypeFee rows.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property OverageFeeID() As Integer
    Get
      If Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.OVERAGE) IsNot Nothing Then
        Return Me.CourtTypeFees.GetByActiveSpecialUseCode(True, FeeSpecialUse.OVERAGE).FeeID
      End If
      Return 0
    End Get
  End Property
  ''' <summary>
  ''' Like the OverageFeeID function but returns all Fee IDs in the cCourtTypeFees object with Special Use Code of 23
  ''' </summary>
  ''' <returns>List of Integers for each cCourtTypeFee with a special use code of 23</returns>
  ''' <remarks></remarks>
  Public Function AllOverageFeeIDs() As List(Of Integer)
    ' As with AllRefundFeeIDs, Active is ignored and the list may be empty or hold repeats.
    Return (From x In Me.CourtTypeFees Where x.SpecialUseCode = FeeSpecialUse.OVERAGE Select x.FeeID).ToList
  End Function

#End Region

  ''' <summary>Gets the appropriate CourtType Presentation for the First Presentation Record.</summary>
  ''' <value>instances of cCourtTypePresentation based on the first pressentation record for this court type.</value>
  ''' <returns>The presentation that applies to this case type.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CourtTypePresentation() As cCourtTypePresentation
    Get
      ' Takes the first row in collection order regardless of case type; Nothing when the
      ' collection is missing or empty.
      Return If(Me.CourtTypePresentations IsNot Nothing AndAlso Me.CourtTypePresentations.Count > 0,
        Me.CourtTypePresentations.Items(0), Nothing
      )
    End Get
  End Property

#Region "Case Party Type Requests"

  ''' <summary>
  ''' Returns the Case Party Type of PLTF or any other defined as "x files"
  ''' </summary>
  ''' <returns>CasePartyType as a string of PLTF if no other type found.</returns>
  ''' <remarks></remarks>
  Default Public ReadOnly Property CasePartyTypeSpecialUseCodePLTF(ByVal CaseParty As String) As String
    Get
      ' Default property, so cCourtType("X") calls it. It returns the argument only when that
      ' type is required and meets the flags below. Otherwise it returns the literal "PLTF",
      ' even when the argument names some other type.
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If CaseParty = lObject.CasePartyType AndAlso lObject.Required AndAlso (lObject.FilingParty OrElse lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Plaintiff) Then
          Return lObject.CasePartyType
        End If
      Next
      Return "PLTF"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of DEF or any other defined as "x respondes"
  ''' </summary>
  ''' <returns>CasePartyType as a string of DEF if no others setting a SUC of 1 are found.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CasePartyTypeSpecialUseCodeDEF(ByVal CaseParty As String) As String
    Get
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        ' Returns the argument only for a required type meeting the flags. Any other argument
        ' yields the literal "DEF".
        If CaseParty = lObject.CasePartyType Then
          If lObject.Required AndAlso (lObject.RespondingParty OrElse lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Defendant) Then
            Return lObject.CasePartyType
          End If
        End If
      Next
      Return "DEF"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of DEF or any other defined as "x respondes"
  ''' </summary>
  ''' <returns>CasePartyType as a string of DEF</returns>
  ''' <remarks>returns "DEF" unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as 'responding' or with a SUC of 1</remarks>
  Public ReadOnly Property CasePartyTypeDEF() As String
    Get
      ' When several types qualify, the one with the lowest PresentationOrder wins. Types that
      ' are not required never count.
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso (lObject.RespondingParty OrElse lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Defendant) Then
          Return lObject.CasePartyType
        End If
      Next
      Return "DEF"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of PLTF or any other defined as "x files"
  ''' </summary>
  ''' <returns>CasePartyType as a string of PLTF</returns>
  ''' <remarks>returns "PLTF" unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as 'filing' or with a SUC of 2</remarks>
  Public ReadOnly Property CasePartyTypePLTF() As String
    Get
      ' Same rule as CasePartyTypeDEF, but checks FilingParty or special use code 2.
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso (lObject.FilingParty OrElse lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Plaintiff) Then
          Return lObject.CasePartyType
        End If
      Next
      Return "PLTF"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of WIT or any other defined with a SUC of 10
  ''' </summary>
  ''' <returns>CasePartyType as a string of WIT</returns>
  ''' <remarks>Returns WIT unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as a SUC of 10</remarks>
  Public ReadOnly Property CasePartyTypeWIT() As String
    Get
      ' The first required type by PresentationOrder with special use code 10 wins; otherwise
      ' the fixed code. The properties below follow the same pattern with codes 9, 7, 8 and 3.
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Witness Then
          Return lObject.CasePartyType
        End If
      Next
      Return "WIT"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of VICT or any other defined with a SUC of 9
  ''' </summary>
  ''' <returns>CasePartyType as a string of VICT</returns>
  ''' <remarks>Returns VICT unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as a SUC of 9</remarks>
  Public ReadOnly Property CasePartyTypeVICT() As String
    Get
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Victim Then
          Return lObject.CasePartyType
        End If
      Next
      Return "VICT"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of BD or any other defined with a SUC of 7
  ''' </summary>
  ''' <returns>CasePartyType as a string of BD</returns>
  ''' <remarks>Returns BD unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as a SUC of 7</remarks>
  Public ReadOnly Property CasePartyTypeBD() As String
    Get
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.BondDepositor Then
          Return lObject.CasePartyType
        End If
      Next
      Return "BD"
    End Get
  End Property
  ''' <summary>
  ''' Returns the Case Party Type of BI or any other defined with a SUC of 8
  ''' </summary>
  ''' <returns>CasePartyType as a string of BI</returns>
  ''' <remarks>Returns BI unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as a SUC of 8</remarks>
  Public ReadOnly Property CasePartyTypeBI() As String
    Get
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.BondInsurance Then
          Return lObject.CasePartyType
        End If
      Next
      Return "BI"
    End Get
  End Property

  ''' <summary>
  ''' Returns the Case Party Type of JDG or any other defined with a SUC of 3
  ''' </summary>
  ''' <returns>CasePartyType as a string of JDG</returns>
  ''' <remarks>Returns JDG unless some other Case Party Type is flagged to me fitting within the criteria of being both a required case party and marked as a SUC of 3</remarks>
  Public ReadOnly Property CasePartyTypeJDG() As String
    Get
      For Each lObject As cCasePartyType In From x As cCasePartyType In Me.CasePartyTypes Order By x.PresentationOrder
        If lObject.Required AndAlso lObject.SpecialUseCode = CasePartyTypeSpecialUseCode.Judge Then
          Return lObject.CasePartyType
        End If
      Next
      Return "JDG"
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Get a list by court type and (optionally) case type
  ''' </summary>
  ''' <param name="courtType">Court Type ID</param>
  ''' <param name="caseType">Case Type ID or Nothing (if no case type criteria needed)</param>
  ''' <returns>Returns list of CourtTypeDivisions</returns>
  Public ReadOnly Property CourtTypeDevisionsByCourtTypeAndCaseType(ByVal courtType As Integer, ByVal caseType As Integer?) As cCourtTypeDivisions
    Get
      Dim collect As New cCourtTypeDivisions(_DB, GlobalClass)
      For Each div As cCourtTypeDivision In Me.CourtTypeDivisions
        ' A Nothing caseType turns the case type filter off. HasValue is tested first, so the
        ' nullable comparison never yields Nothing inside the If.
        If div.CourtTypeID = courtType AndAlso If(caseType.HasValue, div.CaseTypeID = caseType, True) Then collect.Add(div)
      Next
      Return collect
    End Get
  End Property

  ''' <summary>
  ''' Get a list by county branch id
  ''' </summary>
  ''' <param name="countyBranchID">CountyBranch ID</param>
  ''' <returns>Returns list of CourtTypeDivisions</returns>
  Public ReadOnly Property CourtTypeDivisionsByCountyBranchID(ByVal countyBranchID As Integer) As cCourtTypeDivisions
    Get
      Dim collect As New cCourtTypeDivisions(_DB, GlobalClass)
      For Each div As cCourtTypeDivision In Me.CourtTypeDivisions
        ' Every linked division must have a non-null Division, or this throws.
        If div.Division.CountyBranchID = countyBranchID Then collect.Add(div)
      Next
      Return collect
    End Get
  End Property

  ''' <summary>
  ''' Takes a Judge Group Name and returns a concatenated list of the court types assigned to that judge group from the collection already loaded.
  ''' </summary>
  ''' <param name="JudgeAssignGroup">The name of the judge group to bury through and rertieve a list of the court type IDs</param>
  ''' <returns>A string containning a concatenated list of court types that is being search for (or to be) assigned to that judge group name.</returns>
  ''' <remarks>The judge group name is compared through: Me.ParentCourtTypes.AutoAssignJudgeGroup</remarks>
  Public Function CourtTypesInJudgeAssignGroup(ByVal JudgeAssignGroup As String) As String
    Dim strB As New Text.StringBuilder
    For Each ct As cCourtType In Me.ParentCourtTypes
      ' Group names are compared case-insensitively. Court types 3 and 7 build ",3,7", which is
      ' returned as "3,7". No match returns an empty string.
      If String.Compare(ct.AutoAssignJudgeGroup, JudgeAssignGroup, True) = 0 Then
        strB.Append("," & ct.CourtTypeID.ToString)
      End If
    Next
    If strB.Length = 0 Then
      Return String.Empty
    Else
      Return strB.ToString.Substring(1)
    End If
  End Function

  ''' <summary>
  ''' Enumerates the current court type assignments for process action types 
  ''' - it then checks against the cache of court type assignments for a court type id and
  ''' - returns a cProcessActionTypes collection for the current court type
  ''' - keeps a reference to the current instance for clean up upon dispose
  ''' </summary>
  ''' <value></value>
  ''' <returns>cProcessActionTypes collection (read-only)</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ProcessActionTypes() As cProcessActionTypes
    Get
      If _processActionTypes Is Nothing Then

        _processActionTypes = New cProcessActionTypes(Me._DB, Me.GlobalClass)

        ' enumerate
        For Each lcourttypeprocessactiontype As cProcessActionType In (
        From ctpat As cCourtTypeProcessActionType In _
             GlobalClass.CourtTypeProcessActionTypes _
          Where ctpat.CourtTypeID = Me.CourtTypeID _
          Select ctpat.ProcessActionType
        )
          ' add to collection
          _processActionTypes.AddItemNoEvents(lcourttypeprocessactiontype)
        Next

      End If
      Return _processActionTypes
    End Get
  End Property

  ''' <summary>
  ''' Returns the tblCourt record that is the parent of this court type or Nothing.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Single court object that matches up with the tblCourt table row this court typoe is assigned to.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Court() As cCourt
    Get
      ' Not cached; every read looks the court up again in GlobalClass.Courts.
      Return GlobalClass.Courts(CourtID)
    End Get
  End Property

  ''' <summary>
  ''' Returns the tblCounty record that is the parent of this court type or Nothing.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property County() As cCounty
    Get
      ' Nothing when the court cannot be found, so no county lookup is tried with a missing
      ' court.
      Return If(Me.Court IsNot Nothing, GlobalClass.Counties(Me.Court.CountyID), Nothing)
    End Get
  End Property

  ''' <summary>
  ''' Gets the max number of a particular case party type that can occur for the courttype.  If it is not 
  ''' a plaintiff,defendant, or judge case party then 0 will be returned.
  ''' </summary>
  ''' <param name="psCode">Useful values: PLTF, DEF, JDG (though I don't believe the code currnetly allows for more than one judge)</param>
  ''' <returns>0 or 1 with Judge, otherwise appropraite max defined per court type for a PLTF or DEF.</returns>
  ''' <remarks></remarks>
  Public Function MaxForCasePartyType(ByVal psCode As String) As Integer
    ' Input is normalized, so " def " matches "DEF". A null psCode throws here. Any code other
    ' than JDG, PLTF or DEF returns 0.
    psCode = psCode.ToUpper.Trim
    Dim liMax As Integer = 0
    Select Case psCode
      Case "JDG"
        liMax = 1
      Case "PLTF"
        liMax = Me.MaxPlaintiffCount
      Case "DEF"
        liMax = Me.MaxDefendantCount
    End Select
    Return liMax
  End Function

  ''' <summary>
  ''' returns the next sequence number for this court type - or threts to (if there is a similar case type for that year already deleted - then it will use the 
  ''' lowest deleted case's sequence number out of it's parent court types (if more than one) and use that cases sequecne number instead of just plowing up the sequence number until use.
  ''' </summary>
  ''' <returns>the next sequence number for the court type.</returns>
  ''' <remarks>When a case is deleted under this court type, or a similar or forked one, then it will use that sequence number instead of iterating the sequence number causing a gap.</remarks>
  Public Function GetNextSequence(ByVal pdtCaseOpenDate As Date) As Integer
    ' A zero SequenceNumberID means no sequence record is linked. This throws before any query,
    ' outside the Try, so this exception is not rewrapped.
    If Me.SequenceNumberID = 0 Then Throw New ArgumentNullException("Could not get Next Sequence Number for Court Type " & Me.ToString & " (ID#" & Me.ID & "): SequenceID is 0 for the court type!")
    ' A deleted number is tried before a new one is drawn, so gaps left by deleted cases are
    ' filled first. The lookup can delete rows even if the returned number is never used.
    Try
      Dim liReturnSequence As Integer = 0

      ' find a deleted sequence number for this court type and/or it's fork like court types: TRAF, NTRAF, CVPRCSTRAF, rest TRAF
      liReturnSequence = GetDeletedSequenceNumber(pdtCaseOpenDate)

      ' nope, get the next sequence number from this sequence number record.
      If liReturnSequence = 0 Then liReturnSequence = GlobalClass.SequenceNumbers.GetNextSequenceNumber(Me.SequenceNumberID)

      Return liReturnSequence
    Catch ex As Exception
      ' Any failure in the lookup or the draw is rewrapped as ArgumentException. Its ParamName
      ' is the SequenceNumberID and the original exception is kept as the inner exception.
      Throw New ArgumentException("Could not get Next Sequence Number for Court Type " & Me.ToString & " (ID#" & Me.ID & "): " & ex.Message, Me.SequenceNumberID.ToString, ex)
    End Try
  End Function

  ''' <summary>
  ''' Finds a previously deleted case and will use that sequence number for the court type for case open year passed.
  ''' </summary>
  ''' <param name="pdtCaseOpenDate">The open date for the case</param>
  ''' <returns>the Deleted Sequence Number, if it exists, from deleted cases and then once it finds the specific one, deletes that case out of the data.</returns>
  ''' <remarks></remarks>
  Private Function GetDeletedSequenceNumber(ByVal pdtCaseOpenDate As Date) As Integer
    ' use the first parent court type with this same sequence number id, assuming no clashing shared sequence numbers

    Dim lSBCourtTypeIDs As New StringBuilder
    ' Gathers every parent court type that draws from the same sequence number record, so a
    ' number freed by a deleted case in any of them can be reused here. Each ID is appended with
    ' a leading comma, for example ",4,9".
    For Each CT As cCourtType In Me.ParentCourtTypes
      If CT.SequenceNumberID = Me.SequenceNumberID Then
        lSBCourtTypeIDs.Append(String.Concat(",", CT.CourtTypeID))
      End If
    Next

    ' Only deleted cases opened in the same calendar year as pdtCaseOpenDate are considered.
    ' Substring(1) drops the leading comma, so ",4,9" becomes "4,9". At least one parent court
    ' type must share this SequenceNumberID. Otherwise the builder is empty, Substring(1) throws
    ' ArgumentOutOfRangeException, and GetNextSequence rewraps it as an ArgumentException.
    Dim lsSQL As String = "SELECT MIN(CaseNumber) FROM tblCase WITH (NOLOCK) WHERE CourtTypeID IN (" & lSBCourtTypeIDs.ToString.Substring(1) & ") AND CaseOpenYear=" & pdtCaseOpenDate.Year & " AND CaseStatus='DELETED'"

    ' MIN over zero rows yields a single NULL, so "no deleted case" arrives here as DBNull
    ' rather than as an empty result.
    Dim liResult As Object = _DB.ExecuteScalar(lsSQL)
    Dim liSequence As Integer = 0
    ' Zero tells GetNextSequence that nothing can be reused, so it draws a fresh number from the
    ' sequence record.
    If IsDBNull(liResult) Then
      Return 0
    ElseIf String.Compare(liResult.ToString, String.Empty) = 0 Then
      Return liSequence
    Else
      ' need the cCase directly because I do not know yet if this will be the lowest number and assign it to the case.
      Dim lCase As New cCase(Me._DB, Me.GlobalClass)
      ' Single quotes are doubled because the number is spliced into SQL string literals below;
      ' O'X becomes O''X.
      Dim liCaseNumber As String = liResult.ToString.Replace("'", "''")
      ' find the case with the lowest case id matching that sequence number for deleted cases without a look alike non-deleted count (validated by the delete process when it went through there)
      lCase.Load("SELECT TOP 1 * FROM tblCase WITH(NOLOCK) WHERE CaseNumber='" & liCaseNumber & "' AND CaseStatus='DELETED' AND NOT EXISTS(SELECT CaseID FROM tblCase WITH(NOLOCK) WHERE CaseNumber='" & liCaseNumber & "' AND CaseStatus<>'DELETED') ORDER BY CaseID")
      ' A zero sequence here means the lowest deleted case number cannot be reused. The branch
      ' below removes every deleted row with that number, so the next call moves on to the
      ' next-lowest deleted number. This call still returns 0, and the caller then draws a fresh
      ' number.
      liSequence = lCase.CaseSequenceNumber

      ' no Deleted sequences for this one but it is showing up....
      If liSequence = 0 Then
        ' remove any version of that deleted and other shadow version for this case number
        Using lCases As New cCases(Me._DB, GlobalClass)
          lCases.Load("SELECT * FROM tblCase WITH(NOLOCK) WHERE CaseNumber='" & liCaseNumber & "' AND CaseStatus='DELETED'")
          ' Walks from the last index down to 0; when Count is 0 no iteration runs.
          For liLoop As Integer = (lCases.Count - 1) To 0 Step -1
            lCases.Items(liLoop).Delete()
          Next
        End Using
      Else
        ' Deletes the reused deleted case so it is not found again; a second call then picks the
        ' next-lowest deleted number. This runs before the caller has used the number, so
        ' reading a sequence number always has this side effect.
        lCase.Delete()
      End If
      Return liSequence
    End If
  End Function

  ''' <summary>
  ''' Returns all of the Case Types that can be added to for this court (or not)
  ''' </summary>
  ''' <value></value>
  ''' <returns>cCaseTypes of a list of case types this can be added to (or not) in this court type</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CaseTypesByPermissions() As cCaseTypes
    Get
      Dim lCTs As New cCaseTypes(_DB_, _GlobalClass)
      For Each ct As cCaseType In CaseTypes
        If ct.CanAdd AndAlso ct.Active Then lCTs.Add(ct)
      Next
      Return lCTs
    End Get
  End Property

#Region "IRightsSupport Members"

  ''' <summary>
  ''' This will check if logged in user has rights to Access the case
  ''' </summary>
  ''' <returns>true if user has rights to Access the case</returns>
  ''' <remarks></remarks>
  Public Function CanAccess() As Boolean Implements ElvaRo.IRightsSupport.CanAccess
    ' The user's own rights take precedence, and the logged-in party's rights are consulted only
    ' when the user has none. When neither has rights, the function reaches its end and returns
    ' False, the Boolean default.
    If _DB.CurrentUser.Rights IsNot Nothing Then
      Return _DB.CurrentUser.Rights.CanAccess(Me.GetRightName)
    ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso GlobalClass.LoggedInParty.Rights IsNot Nothing Then
      Return GlobalClass.LoggedInParty.Rights.CanAccess(Me.GetRightName)
    End If
  End Function
  ''' <summary>
  ''' This will check if logged in user has rights to update the case
  ''' </summary>
  ''' <returns>true if user has rights to update the case</returns>
  ''' <remarks></remarks>
  Public Function CanUpdate() As Boolean Implements ElvaRo.IRightsSupport.CanUpdate
    ' Same precedence as CanAccess; returns False when neither source has rights.
    If _DB.CurrentUser.Rights IsNot Nothing Then
      Return _DB.CurrentUser.Rights.CanUpdate(Me.GetRightName)
    ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso GlobalClass.LoggedInParty.Rights IsNot Nothing Then
      Return GlobalClass.LoggedInParty.Rights.CanUpdate(Me.GetRightName)
    End If
  End Function
  ''' <summary>
  ''' This will check if logged in user has rights to add the case
  ''' </summary>
  ''' <returns>true if user has rights to add the case</returns>
  ''' <remarks></remarks>
  Public Function CanAdd() As Boolean Implements ElvaRo.IRightsSupport.CanAdd
    ' Same precedence as CanAccess; returns False when neither source has rights.
    If _DB.CurrentUser.Rights IsNot Nothing Then
      Return _DB.CurrentUser.Rights.CanAdd(Me.GetRightName)
    ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso GlobalClass.LoggedInParty.Rights IsNot Nothing Then
      Return GlobalClass.LoggedInParty.Rights.CanAdd(Me.GetRightName)
    End If
  End Function
  ''' <summary>
  ''' This will check if logged in user has rights to delete the case
  ''' </summary>
  ''' <returns>true if user has rights to delete the case</returns>
  ''' <remarks></remarks>
  Public Function CanDelete() As Boolean Implements ElvaRo.IRightsSupport.CanDelete
    ' Same precedence as CanAccess; returns False when neither source has rights.
    If _DB.CurrentUser.Rights IsNot Nothing Then
      Return _DB.CurrentUser.Rights.CanDelete(Me.GetRightName)
    ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso GlobalClass.LoggedInParty.Rights IsNot Nothing Then
      Return GlobalClass.LoggedInParty.Rights.CanDelete(Me.GetRightName)
    End If
  End Function
  Public Function GetRightPermission() As ElvaRo.FENRIZARight.PermissionEnum Implements ElvaRo.IRightsSupport.GetRightPermission
    ' Same precedence as CanAccess. With no rights at all it returns the enum's zero value.
    If _DB.CurrentUser.Rights IsNot Nothing Then
      Return _DB.CurrentUser.Rights.Permission(Me.GetRightName)
    ElseIf GlobalClass.LoggedInParty IsNot Nothing AndAlso GlobalClass.LoggedInParty.Rights IsNot Nothing Then
      Return GlobalClass.LoggedInParty.Rights.Permission(Me.GetRightName)
    End If
  End Function
  ''' <summary>
  ''' This will return the right name for this Case
  ''' </summary>
  ''' <returns>Right name as string</returns>
  ''' <remarks></remarks>
  Public Function GetRightName() As String Implements ElvaRo.IRightsSupport.GetRightName
    ' One right per court type code: CourtType "TRAF" gives "AccessCourtType_TRAF".
    Return String.Concat("AccessCourtType_", Me.CourtType)
  End Function

#End Region

#Region "Cleanup"
  ''' <summary>
  ''' The cached lists are emptied and released; their items were taken from GlobalClass
  ''' collections. Handlers are removed only from globals that are already loaded.
  ''' </summary>
  Public Overrides Sub Dispose()

    If _Fees IsNot Nothing Then
      _Fees.Clear()
      _Fees = Nothing
    End If
    If _NewCaseFees IsNot Nothing Then
      _NewCaseFees.Clear()
      _NewCaseFees = Nothing
    End If
    If GlobalClass.IsGlobalLoaded("Fees") Then RemoveHandler GlobalClass.Fees.Disposed, AddressOf Me.FeesDisposed
    If GlobalClass.IsGlobalLoaded("PartyJudges") Then
      RemoveHandler GlobalClass.PartyJudges.Disposed, AddressOf Me.JudgesDisposed
      RemoveHandler GlobalClass.PartyJudges.ItemAdded, AddressOf JudgesAdded
      RemoveHandler GlobalClass.PartyJudges.ItemRemoved, AddressOf JudgesRemoved
    End If
    If GlobalClass.IsGlobalLoaded("CourtTypeJudges") Then RemoveHandler GlobalClass.CourtTypeJudges.Disposed, AddressOf Me.CourtTypeJudgeDisposed
    If GlobalClass.IsGlobalLoaded("Statutes") Then RemoveHandler GlobalClass.Statutes.Disposed, AddressOf Me.StatutesDisposed
    If GlobalClass.IsGlobalLoaded("DocketCodes") Then RemoveHandler GlobalClass.DocketCodes.Disposed, AddressOf Me.DocketCodesDisposed
    If GlobalClass.IsGlobalLoaded("Divisions") Then RemoveHandler GlobalClass.Divisions.Disposed, AddressOf Me.DivisionsDisposed
    If GlobalClass.IsGlobalLoaded("AutoAssignJudgeGroups") Then RemoveHandler GlobalClass.AutoAssignJudgeGroups.Disposed, AddressOf Me.AutoAssignJudgeGroupsDisposed

    If _ICPdocketCodes IsNot Nothing Then
      _ICPdocketCodes.Clear()
    End If
    MyBase.Dispose()
  End Sub
  ''' <summary>
  ''' A single global Fees disposal resets both fee caches; the next read of either rebuilds it
  ''' and subscribes again.
  ''' </summary>
  Protected Sub FeesDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _Fees IsNot Nothing Then
      _Fees.Clear()
      _Fees = Nothing
    End If
    If _NewCaseFees IsNot Nothing Then
      _NewCaseFees.Clear()
      _NewCaseFees = Nothing
    End If
  End Sub
  Protected Sub StatutesDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _Statutes IsNot Nothing Then
      _Statutes.Clear()
      _Statutes = Nothing
    End If
  End Sub
  Protected Sub DivisionsDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _Divisions IsNot Nothing Then
      _Divisions.Clear()
      _Divisions = Nothing
    End If
  End Sub
  Protected Sub AutoAssignJudgeGroupsDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _AutoAssignJudgeGroups IsNot Nothing Then
      _AutoAssignJudgeGroups.Clear()
      _AutoAssignJudgeGroups = Nothing
    End If
  End Sub
  Protected Sub DocketCodesDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _docketCodes IsNot Nothing Then
      _docketCodes.Clear()
      _docketCodes = Nothing
    End If
    If _ICPdocketCodes IsNot Nothing Then
      _ICPdocketCodes.Clear()
      _ICPdocketCodes = Nothing
    End If
  End Sub
  ''' <summary>
  ''' Any change to the global judge list invalidates this court type's list instead of patching
  ''' it in place.
  ''' </summary>
  Protected Sub JudgesAdded(ByVal sender As Object, ByVal e As SharedRemoting.ItemAddedEventArgs)
    If _Judges IsNot Nothing Then
      _Judges.Clear()
      _Judges = Nothing
    End If
  End Sub
  Protected Sub JudgesRemoved(ByVal sender As Object, ByVal e As SharedRemoting.ItemRemovedEventArgs)
    If _Judges IsNot Nothing Then
      _Judges.Clear()
      _Judges = Nothing
    End If
  End Sub
  Protected Sub JudgesDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _Judges IsNot Nothing Then
      _Judges.Clear()
      _Judges = Nothing
    End If
  End Sub
  Protected Sub CourtTypeJudgeDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
    If _Judges IsNot Nothing Then
      _Judges.Clear()
      _Judges = Nothing
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Assignes the case number per the court type, or case type rules.
  ''' </summary>
  ''' <param name="CaseObject">The case object to assign the calculated case number to.</param>
  ''' <param name="pbUniformCaseNumber">An override attribute passed to determine if to use the Case or CaseType (unifiormCase=True) case number format.</param>
  ''' <returns>Returns the caculated cse number as a string.</returns>
  ''' <remarks>Defaults to assignment of CourtType.CaseNumberFormat unless the Case Type has a Case Number Format defined.  Then, it assigns the CaseType's case number format.</remarks>
  Public Function AssignCaseNumber(ByVal CaseObject As cCase, Optional ByVal pbUniformCaseNumber As Boolean = False) As String
    If CaseObject Is Nothing Then
      Throw New ArgumentNullException("ptTargetCase", "Null Target Object Passed to Assign Case Number on CourtType " & Me.CourtType)
    End If
    Dim lsT As String = String.Empty
    Using lParser As New ElvaRo.FENRIZAParser(False, False)
      ' The flag chooses which pair of formats is used. Within a pair, a non-blank case type
      ' format wins over the court type's. A case type's format must be non-null, because Trim
      ' runs on it.
      If pbUniformCaseNumber Then
        If CaseObject.CaseType IsNot Nothing AndAlso CaseObject.CaseType.UniformCaseNumberFormat.Trim.Length > 0 Then
          lParser.Text = CaseObject.CaseType.UniformCaseNumberFormat
        Else
          lParser.Text = Me.UniformCaseNumberFormat
        End If
      Else
        If CaseObject.CaseType IsNot Nothing AndAlso CaseObject.CaseType.CaseNumberFormat.Trim.Length > 0 Then
          lParser.Text = CaseObject.CaseType.CaseNumberFormat
        Else
          lParser.Text = Me.CaseNumberFormat
        End If
      End If
      ' Tags in the format are resolved against the case object, so the number depends on the
      ' case's values at this moment.
      lParser.OwnerObject = CaseObject
      Dim lbPBased As Boolean = False
      lsT = lParser.Run(lbPBased, True)
    End Using
    Return lsT
  End Function

  ''' <summary>
  ''' Returns the case style string we pull out of the stored procedure...
  ''' </summary>
  ''' <param name="ptTargetCase">The case object to build the resultant case style from.</param>
  ''' <returns>The case style as built by the CaseStyleFormat</returns>
  ''' <remarks>the respective tag with :xxxx formatting is required (just like any other tag)</remarks>
  Public Function GetCaseStyle(ByVal ptTargetCase As Object) As String
    Dim lsT As String = String.Empty
    If ptTargetCase Is Nothing Then
      Throw New ArgumentNullException("ptTargetCase", "Null Target Object Passed to Get Case Style on CourtType " & Me.CourtType)
    End If
    Using lParser As New ElvaRo.FENRIZAParser(False, False)
      ' Only the court type's CaseStyleFormat is used; no case type override is consulted. The
      ' target is typed Object and is handed to the parser as is.
      lParser.Text = Me.CaseStyleFormat
      lParser.OwnerObject = ptTargetCase
      Dim lbPBased As Boolean = False
      lsT = lParser.Run(lbPBased, True)
    End Using
    Return lsT

  End Function

  ''' <summary>
  ''' Takes the bond type id and checks to see first in the collection if the BondTypeBondStatuses collection has them in it ( no queries).
  ''' </summary>
  ''' <param name="pBondTypeID">The Bond type object to check to see if it is in the list of valid collection of bondtypebondstatuses classed to THIS court type.</param>
  ''' <returns>True or False of if this Bond Type ID is found in the collection of BondTypeBondStatuses for this court type</returns>
  ''' <remarks></remarks>
  Public Function HasBondTypeBondStatusesForBondTypeID(ByVal pBondTypeID As Integer) As Boolean
    Return Me.BondTypeBondStatuses.GetByBondTypeID(pBondTypeID) IsNot Nothing
  End Function

  ''' <summary>
  ''' Gets all of the bondtypebondstatuses for a bondtypeobject
  ''' </summary>
  ''' <param name="pBondTypeID">The Bond Type object of records to find in the BondTypeBondStatuses classed data object collection assigned to this courttype</param>
  ''' <returns>cBondTypeBondStatuses collection of matching cBondTypeBondStatus objects Where Me.BondTypeBondStatuses.BondTypeID = BondType.BondTypeID</returns>
  ''' <remarks>Do not use the inbuilt court type function of .BondTypeBondStatuses for this as it creates an infinate feedback loop.</remarks>
  Public Function GetBondTypeBondStatusesByBondTypeID(ByVal pBondTypeID As Integer) As cBondTypeBondStatuses
    Dim lBondTypeBondStatuses As cBondTypeBondStatuses = Nothing

    ' Returns Nothing, not an empty collection, when the bond type has no statuses here, so
    ' callers must test for Nothing.
    If Me.BondTypeBondStatuses.GetByBondTypeID(pBondTypeID) IsNot Nothing Then
      lBondTypeBondStatuses = New cBondTypeBondStatuses(_DB_, GlobalClass)
      For Each juris As cBondTypeBondStatus In Me.BondTypeBondStatuses
        If juris.BondTypeID = pBondTypeID Then
          lBondTypeBondStatuses.Add(juris)
          ' Set after Add, so each item's ParentCollection ends up as the court type's full
          ' collection rather than the returned subset.
          juris.ParentCollection = Me.BondTypeBondStatuses
        End If
      Next
    End If

    Return lBondTypeBondStatuses
  End Function

  ''' <summary>
  ''' Shared function to add default jurisdictions
  ''' </summary>
  ''' <param name="AgencyID">Passed from the Django ADL when the customer selected an agency during ADL. Else, we need to use the JurisdictionID to get the AgencyID.</param>
  ''' <param name="oldJurisdictionID">existing jurisdiction</param>
  ''' <param name="courtType">selected court type</param>
  ''' <param name="GlobalClass">The output of the called function - DetermineJurisdiction(causeLookupCourtTypeAndCounty, oldCase.JurisdictionID, CType(cboCourtType.SelectedItem, cCourtType), _GlobalClass)</param>
  ''' <returns></returns>
  Public Shared Function DetermineJurisdiction(ByVal AgencyID As Integer, ByVal oldJurisdictionID As Integer, ByVal courtType As cCourtType, ByVal GlobalClass As cGlobal) As Integer
    Dim jurisdictionID As Integer = 0
    Dim lbFnd As Boolean = True
    ' A positive court type default wins outright, and the agency logic is skipped entirely.
    If courtType IsNot Nothing AndAlso courtType.DefaultJurisdictionID > 0 Then
      jurisdictionID = courtType.DefaultJurisdictionID
      lbFnd = False
    End If
    If lbFnd Then
      Dim agcyObject As cPartyAgency
      ' AgencyID is matched as a party ID. When no agency matches, the result stays 0.
      agcyObject = GlobalClass.PartyAgencies.GetByPartyID(AgencyID)
      If agcyObject IsNot Nothing Then
        If oldJurisdictionID > 0 Then
          If Not agcyObject.Jurisdictions.Contains(oldJurisdictionID) Then jurisdictionID = 0
        End If
      Else
        If oldJurisdictionID > 0 Then
          If Not GlobalClass.Jurisdictions.Contains(oldJurisdictionID) Then jurisdictionID = 0
        End If
      End If
      If agcyObject IsNot Nothing Then
        ' An agency with exactly one jurisdiction link uses that link whether or not it is
        ' flagged default. Otherwise the first link flagged DefaultJurisdiction is used, or 0
        ' when none is flagged.
        If GlobalClass.AgencyJurisdictions.AgencyJusrisdictionCount(agcyObject.PartyID) = 1 Then
          Dim agcyJurisdiction As cAgencyJurisdiction = GlobalClass.AgencyJurisdictions.GetByAgencyID(agcyObject.PartyID)
          If agcyJurisdiction IsNot Nothing Then
            jurisdictionID = agcyJurisdiction.JurisdictionID
          End If
          agcyJurisdiction = Nothing
        Else
          For Each agcyJurisdiction As cAgencyJurisdiction In GlobalClass.AgencyJurisdictions
            If agcyJurisdiction.AgencyID = agcyObject.PartyID AndAlso agcyJurisdiction.DefaultJurisdiction Then
              jurisdictionID = agcyJurisdiction.JurisdictionID
              Exit For
            End If
          Next
        End If
      End If
    End If
    ' Only the court type default or an agency jurisdiction can make the result non-zero.
    ' oldJurisdictionID is never itself returned.
    Return jurisdictionID
  End Function

End Class
#End Region
