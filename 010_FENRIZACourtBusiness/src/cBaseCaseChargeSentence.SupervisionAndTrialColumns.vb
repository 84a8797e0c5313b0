' Holds one slice of an abstract charge-sentence entity: one column-mapped property for each
' sentence detail. The details are a special sentence provision slot, drug trafficking terms in
' decimal and integer form, supervision cost and county, community service hours, linked record
' IDs, trial, verdict and appearance codes, and licence restriction codes and terms. On each
' property, the DBColumn attribute records the column name, database type, size and default.
' Category and Description show the same text in property grids. Every setter follows one path: it
' returns early when the value is unchanged, calls ValueChanged with the old and new values,
' stores the new value, then raises that property's Changed event unless _bSuppressDirty is set.
' String setters also turn Nothing into an empty string, check a 50-character limit, and store the
' trimmed text.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' The DBColumn description and the component-model Description hold the same long text as two
    ''' separate literals, so an edit to the provision list must be made in both to keep the
    ''' database metadata and the property-grid text matching. MaxLength:=50 in the attribute is the
    ''' same limit the setter enforces by hand.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  " & _
        "(Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - D" & _
        "efendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with secti" & _
        "on 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " & _
        "W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Pub" & _
        "lic Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accord" & _
        "ance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision7"), Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  " & _
        "(Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - D" & _
        "efendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with secti" & _
        "on 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " & _
        "W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Pub" & _
        "lic Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accord" & _
        "ance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision7() As String 'Slot 7
        Get
            Return _SpecialSentenceProvision7
        End Get
        Set(value As String)
            ' The comparison runs before Nothing is turned into an empty string, and VB string
            ' comparison treats Nothing and an empty string as equal, so assigning Nothing over an
            ' empty value does nothing. A value that differs only in surrounding spaces still
            ' counts as a change: setting "F " when "F" is stored goes through ValueChanged and
            ' the event, even though "F" is stored again.
            If _SpecialSentenceProvision7 <> value Then
                ' Nothing has to become an empty string before the length test, otherwise
                ' value.Length would throw a NullReferenceException instead of the intended
                ' exception.
                If value Is Nothing Then value = String.Empty
                ' The limit is tested on the untrimmed value, so 48 characters plus three trailing
                ' spaces (51 in all) throws even though the trimmed text would fit.
                ' GetCurrentMethod called inside this setter returns the accessor name
                ' set_SpecialSentenceProvision7, which is passed to the exception together with
                ' the table name.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged runs while the field still holds the old value, and it receives the
                ' untrimmed new value, so the text it sees can differ from what is finally stored.
                ValueChanged("SpecialSentenceProvision7", _SpecialSentenceProvision7, value)
                ' Only the trimmed text is kept; after assigning " F " the getter returns "F".
                _SpecialSentenceProvision7 = value.Trim
                ' The event is skipped only when _bSuppressDirty is set, but ValueChanged above is
                ' called either way, so suppression affects listeners of this event and not the
                ' ValueChanged call.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision7Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held as a Decimal, so a fractional term such as 1.5 years is kept as given. The setter
    ''' applies no length or range rule, and the attribute's MaxLength:=9 is not checked here.
    ''' DefaultValue uses the parenthesised form SQL Server uses for column defaults.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermYears"), Category("Database Fields"), _
        Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
    Public Overridable Property DrugTraffickingTermYears() As Decimal 'in years
        Get
            Return _DrugTraffickingTermYears
        End Get
        Set(value As Decimal)
            ' Decimal equality compares by value, so assigning 1.00 over a stored 1.0 counts as no
            ' change and raises nothing, and the stored scale stays as it was.
            If _DrugTraffickingTermYears <> value Then
                ' No range check is made, so negative or very large values go straight to
                ' ValueChanged and the field.
                ValueChanged("DrugTraffickingTermYears", _DrugTraffickingTermYears, value)
                _DrugTraffickingTermYears = value
                If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Months are stored apart from years and days with no carrying, so a term entered as 18 months
    ''' stays 18 here rather than becoming 1 year and 6 months.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermMonths"), Category("Database Fields"), _
        Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
    Public Overridable Property DrugTraffickingTermMonths() As Decimal  'in months
        Get
            Return _DrugTraffickingTermMonths
        End Get
        Set(value As Decimal)
            ' As with the years value, equal decimals of different scale, such as 6 and 6.0, do
            ' not count as a change.
            If _DrugTraffickingTermMonths <> value Then
                ValueChanged("DrugTraffickingTermMonths", _DrugTraffickingTermMonths, value)
                _DrugTraffickingTermMonths = value
                If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Days are kept in their own decimal field, and fractional days are accepted unchanged.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermDays"), Category("Database Fields"), _
        Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
    Public Overridable Property DrugTraffickingTermDays() As Decimal  'in days
        Get
            Return _DrugTraffickingTermDays
        End Get
        Set(value As Decimal)
            ' The setter never touches the years or months fields, so the three parts of the term
            ' change independently.
            If _DrugTraffickingTermDays <> value Then
                ValueChanged("DrugTraffickingTermDays", _DrugTraffickingTermDays, value)
                _DrugTraffickingTermDays = value
                If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer counterpart of DrugTraffickingTermYears. This setter reads and writes only its own
    ''' field, so nothing here keeps it in step with the decimal property; a decimal 2.5 years must
    ''' be turned into a whole number by whoever sets this value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSDrugTraffickingTermYears"), Category("Database Fields"), _
    Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
    Public Overridable Property OBTSDrugTraffickingTermYears() As Integer   'in years OBTS format
        Get
            Return _OBTSDrugTraffickingTermYears
        End Get
        Set(value As Integer)
            ' Integer comparison is exact, so every different whole number, negatives included,
            ' goes through ValueChanged and the event.
            If _OBTSDrugTraffickingTermYears <> value Then
                ValueChanged("OBTSDrugTraffickingTermYears", _OBTSDrugTraffickingTermYears, value)
                _OBTSDrugTraffickingTermYears = value
                If Not _bSuppressDirty Then RaiseEvent OBTSDrugTraffickingTermYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer month count that sits beside DrugTraffickingTermMonths. Like the years pair, the two
    ''' are stored independently, and no carrying into years is done.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSDrugTraffickingTermMonths"), Category("Database Fields"), _
    Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
    Public Overridable Property OBTSDrugTraffickingTermMonths() As Integer  'in months OBTS format
        Get
            Return _OBTSDrugTraffickingTermMonths
        End Get
        Set(value As Integer)
            ' Setting the same number again raises nothing; any other integer is accepted without
            ' a range check.
            If _OBTSDrugTraffickingTermMonths <> value Then
                ValueChanged("OBTSDrugTraffickingTermMonths", _OBTSDrugTraffickingTermMonths, value)
                _OBTSDrugTraffickingTermMonths = value
                If Not _bSuppressDirty Then RaiseEvent OBTSDrugTraffickingTermMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer day count that sits beside DrugTraffickingTermDays. Any fraction held by the decimal
    ''' form has no place here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSDrugTraffickingTermDays"), Category("Database Fields"), _
    Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
    Public Overridable Property OBTSDrugTraffickingTermDays() As Integer    'in days OBTS format
        Get
            Return _OBTSDrugTraffickingTermDays
        End Get
        Set(value As Integer)
            ' The event fires only when _bSuppressDirty is not set, but ValueChanged runs on every
            ' real change.
            If _OBTSDrugTraffickingTermDays <> value Then
                ValueChanged("OBTSDrugTraffickingTermDays", _OBTSDrugTraffickingTermDays, value)
                _OBTSDrugTraffickingTermDays = value
                If Not _bSuppressDirty Then RaiseEvent OBTSDrugTraffickingTermDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is declared as DbType.Currency with native type money, while the property is a
    ''' plain Decimal. The setter does no rounding, so a rate with more decimal places than the
    ''' money type holds is kept in memory exactly as given.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Cost of Supervision Rate (pg 130)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CostOfSupervisionRate"), Category("Database Fields"), _
    Description("OBTS Data Element: Cost of Supervision Rate (pg 130)")> _
    Public Overridable Property CostOfSupervisionRate() As Decimal
        Get
            Return _CostOfSupervisionRate
        End Get
        Set(value As Decimal)
            ' Any change in value, including a change to zero or a negative rate, goes through
            ' ValueChanged and the event; no validation is applied.
            If _CostOfSupervisionRate <> value Then
                ValueChanged("CostOfSupervisionRate", _CostOfSupervisionRate, value)
                _CostOfSupervisionRate = value
                If Not _bSuppressDirty Then RaiseEvent CostOfSupervisionRateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The county is held as an Integer, so two-digit codes in the description such as 01 are
    ''' stored as 1. The setter does not check that a value appears in the list; 77, 88 and any
    ''' other number are ordinary values to it.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & _
    vbCrLf & _
    "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable", _
    MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CountyOfSupervision"), Category("Database Fields"), Description("see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlo" & _
    "tte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - High" & _
    "lands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & _
     "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable")> _
    Public Overridable Property CountyOfSupervision() As Integer
        Get
            Return _CountyOfSupervision
        End Get
        Set(value As Integer)
            ' The comparison and the store treat the code as a plain number, so a county code
            ' change is handled exactly like any other integer property in this class.
            If _CountyOfSupervision <> value Then
                ValueChanged("CountyOfSupervision", _CountyOfSupervision, value)
                _CountyOfSupervision = value
                If Not _bSuppressDirty Then RaiseEvent CountyOfSupervisionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whole hours only, because the type is Integer. Zero is the column default, and the setter
    ''' accepts negatives as well.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Hours assigned to Community Service (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CommunityServiceHours"), Category("Database Fields"), _
        Description("Number of Hours assigned to Community Service (If applicable)")> _
    Public Overridable Property CommunityServiceHours() As Integer
        Get
            Return _CommunityServiceHours
        End Get
        Set(value As Integer)
            ' Unchanged hours skip ValueChanged and the event, so setting the same count twice has
            ' no effect on change tracking.
            If _CommunityServiceHours <> value Then
                ValueChanged("CommunityServiceHours", _CommunityServiceHours, value)
                _CommunityServiceHours = value
                If Not _bSuppressDirty Then RaiseEvent CommunityServiceHoursChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Link to tblRestitution if Restitution is a result of this Charge
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblRestitution if Restitution is a result of this Charge", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionID"), Category("Database Fields"), Description("Link to tblRestitution if Restitution is a result of this Charge")> _
    Public Overridable Property RestitutionID() As Integer
        Get
            Return _RestitutionID
        End Get
        Set(value As Integer)
            ' The setter stores any integer, including 0, and does not check that a matching
            ' restitution row exists.
            If _RestitutionID <> value Then
                ValueChanged("RestitutionID", _RestitutionID, value)
                _RestitutionID = value
                If Not _bSuppressDirty Then RaiseEvent RestitutionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PartyID of plaintiff's attorney present at sentencing.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of plaintiff's attorney present at sentencing.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PlaintiffAttorneyID"), Category("Database Fields"), Description("PartyID of plaintiff's attorney present at sentencing.")> _
    Public Overridable Property PlaintiffAttorneyID() As Integer
        Get
            Return _PlaintiffAttorneyID
        End Get
        Set(value As Integer)
            ' Only the ID number is stored. Nothing here checks that it names a party or that the
            ' party is an attorney.
            If _PlaintiffAttorneyID <> value Then
                ValueChanged("PlaintiffAttorneyID", _PlaintiffAttorneyID, value)
                _PlaintiffAttorneyID = value
                If Not _bSuppressDirty Then RaiseEvent PlaintiffAttorneyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PartyID of defendant's attorney present at sentencing.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of defendant's attorney present at sentencing.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefendantAttorneyID"), Category("Database Fields"), Description("PartyID of defendant's attorney present at sentencing.")> _
    Public Overridable Property DefendantAttorneyID() As Integer
        Get
            Return _DefendantAttorneyID
        End Get
        Set(value As Integer)
            ' Works like PlaintiffAttorneyID with its own field and event, so assigning the same
            ' ID to both properties is not prevented.
            If _DefendantAttorneyID <> value Then
                ValueChanged("DefendantAttorneyID", _DefendantAttorneyID, value)
                _DefendantAttorneyID = value
                If Not _bSuppressDirty Then RaiseEvent DefendantAttorneyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The trial type codes listed in the description are digits but are stored as text, so "2" and
    ''' " 2" differ in the change test yet both end up stored as "2". The setter does not check the
    ''' value against the listed codes.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrialType"), Category("Database Fields"), Description("OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")> _
    Public Overridable Property TrialType() As String
        Get
            Return _TrialType
        End Get
        Set(value As String)
            If _TrialType <> value Then
                ' Nothing becomes an empty string here, before the length test needs value.Length.
                If value Is Nothing Then value = String.Empty
                ' The 50-character limit is tested before trimming, so surrounding spaces count
                ' toward it.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("TrialType", _TrialType, value)
                _TrialType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent TrialTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The verdict code is stored as typed apart from trimming. No case folding or lookup check is
    ''' done, so "g" is kept as "g".
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VerdictTypeCode"), Category("Database Fields"), Description("Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL")> _
    Public Overridable Property VerdictTypeCode() As String
        Get
            Return _VerdictTypeCode
        End Get
        Set(value As String)
            If _VerdictTypeCode <> value Then
                ' Same null handling as the other string properties: after any change the field
                ' holds a string, never Nothing.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("VerdictTypeCode", _VerdictTypeCode, value)
                ' The trimmed value is stored after ValueChanged has already seen the untrimmed
                ' one.
                _VerdictTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent VerdictTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Appearance codes are numeric in the description but held as text, so leading zeros or spaces
    ''' matter to the change test. The setter only trims surrounding spaces and does not check the
    ''' code against the listed values.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppearanceTypeCode"), Category("Database Fields"), Description("Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY")> _
    Public Overridable Property AppearanceTypeCode() As String
        Get
            Return _AppearanceTypeCode
        End Get
        Set(value As String)
            If _AppearanceTypeCode <> value Then
                ' Nothing is normalized first so that the length test below cannot fail on a null
                ' reference.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("AppearanceTypeCode", _AppearanceTypeCode, value)
                _AppearanceTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppearanceTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DLRestrictedCode and LicenseRestrictedCode each have their own field, event and ValueChanged
    ''' name, so setting one leaves the other untouched.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLRestrictedCode"), Category("Database Fields"), Description("(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??")> _
    Public Overridable Property DLRestrictedCode() As String
        Get
            Return _DLRestrictedCode
        End Get
        Set(value As String)
            If _DLRestrictedCode <> value Then
                ' The same normalize, check, notify, trim and store order as the other string
                ' setters; reordering it would either break the null case or let untrimmed text
                ' reach the field.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DLRestrictedCode", _DLRestrictedCode, value)
                _DLRestrictedCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DLRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter takes free text up to 50 characters and does not check it against
    ''' DLRestrictedCode or any list.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseRestrictedCode"), _
    Category("Database Fields"), Description("Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?")> _
    Public Overridable Property LicenseRestrictedCode() As String
        Get
            Return _LicenseRestrictedCode
        End Get
        Set(value As String)
            If _LicenseRestrictedCode <> value Then
                ' Nothing turns into an empty string, so clearing the code with Nothing and
                ' clearing it with "" give the same stored result.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("LicenseRestrictedCode", _LicenseRestrictedCode, value)
                _LicenseRestrictedCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The restriction length is split into three decimal parts with no carrying between them: 14
    ''' months stays 14 months rather than 1 year and 2 months, and 0.5 years is kept as a fraction.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Years the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedYears"), Category("Database Fields"), Description("Number of Years the License will be restricted")> _
    Public Overridable Property LicenseRestrictedYears() As Decimal
        Get
            Return _LicenseRestrictedYears
        End Get
        Set(value As Decimal)
            ' There is no range check, so negative values are accepted and passed on.
            If _LicenseRestrictedYears <> value Then
                ValueChanged("LicenseRestrictedYears", _LicenseRestrictedYears, value)
                _LicenseRestrictedYears = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from the years and days parts; the setter never adjusts them.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Months the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedMonths"), Category("Database Fields"), Description("Number of Months the License will be restricted")> _
    Public Overridable Property LicenseRestrictedMonths() As Decimal
        Get
            Return _LicenseRestrictedMonths
        End Get
        Set(value As Decimal)
            ' As with the other decimal properties, 3 and 3.0 compare as equal, so swapping one
            ' for the other raises nothing.
            If _LicenseRestrictedMonths <> value Then
                ValueChanged("LicenseRestrictedMonths", _LicenseRestrictedMonths, value)
                _LicenseRestrictedMonths = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the day part of the restriction term on its own; the total length is spread across the
    ''' years, months and days properties.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Days the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedDays"), Category("Database Fields"), Description("Number of Days the License will be restricted")> _
    Public Overridable Property LicenseRestrictedDays() As Decimal
        Get
            Return _LicenseRestrictedDays
        End Get
        Set(value As Decimal)
            ' A real change calls ValueChanged every time but raises LicenseRestrictedDaysChanged
            ' only when _bSuppressDirty is not set.
            If _LicenseRestrictedDays <> value Then
                ValueChanged("LicenseRestrictedDays", _LicenseRestrictedDays, value)
                _LicenseRestrictedDays = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

End Class
