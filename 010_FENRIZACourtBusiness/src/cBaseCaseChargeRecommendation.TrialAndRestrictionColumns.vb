' Maps one block of trial, verdict, licence-restriction, sentencing-option and audit columns onto
' properties of the charge recommendation base class. Each property has a private backing field
' and DBColumn metadata giving its column name, database type, size and default, and it carries a
' designer category and description. Each setter compares the incoming value with the stored one.
' Only when they differ does it report the old and new values to ValueChanged, store the value,
' and raise that property's own Changed event unless _bSuppressDirty is set. String setters also
' turn Nothing into an empty string, throw MaxLengthExceededException past 50 characters before
' touching any state, and store the text trimmed; the other setters store what they are given with
' no range check.
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


    ' ********************************************************
    ' Declare variable for  CountyOfSupervision
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CountyOfSupervision")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable")> _
Public Overridable Property CountyOfSupervision() As Integer
Get
' The getter returns the backing field with no conversion or loading, so reading any of these
' properties has no side effects.
Return _CountyOfSupervision
End Get
Set(ByVal value As Integer)
' The equality guard makes repeated writes of the same value, such as 48 over 48, skip both
' ValueChanged and the event, so binding code can assign freely without producing change records.
If _CountyOfSupervision <> value Then
	' ValueChanged must run before the assignment: this is the only point where the old value is
	' still in the field and the new one is in the parameter. Moving it below the next line would
	' pass the new value as both old and new.
	ValueChanged("CountyOfSupervision", _CountyOfSupervision, value)
	' No range check is made here. The attribute text lists codes, but any Integer is stored,
	' including 0 (the column default), negative numbers, or codes not in that list.
	_CountyOfSupervision = value
	' _bSuppressDirty only silences the per-property event. By this point ValueChanged has already
	' been called and the field already updated, so a bulk load done with the flag set still
	' reports every differing value there.
	If Not _bSuppressDirty Then
		' Handlers receive only the sender and EventArgs.Empty. They must read the property to
		' learn the new value, which is already stored when the event fires.
		RaiseEvent CountyOfSupervisionChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  CommunityServiceHours
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Number of Hours assigned to Community Service (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CommunityServiceHours")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Hours assigned to Community Service (If applicable)")> _
Public Overridable Property CommunityServiceHours() As Integer
Get
Return _CommunityServiceHours
End Get
Set(ByVal value As Integer)
' Hours are taken as given. Nothing here rejects a negative count, so a caller that needs zero or
' more must check before assigning.
If _CommunityServiceHours <> value Then
	ValueChanged("CommunityServiceHours", _CommunityServiceHours, value)
	_CommunityServiceHours = value
	If Not _bSuppressDirty Then
		RaiseEvent CommunityServiceHoursChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  TrialType
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrialType")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")> _
Public Overridable Property TrialType() As String
Get
Return _TrialType
End Get
Set(ByVal value As String)
' VB string rules apply here, so Nothing and "" count as equal. Assigning either
' one to a field that holds Nothing or "" records nothing and raises no event.
' Nothing assigned over non-empty text passes this test and clears the field to
' an empty string.
If _TrialType <> value Then
	' Nothing has to become an empty string before the length test, because reading Length on
	' Nothing would throw a NullReferenceException.
	If value Is Nothing Then value = String.Empty
	' Length is measured before trimming, so padding counts against the limit. For example, 48
	' letters with two spaces at each end is 52 characters and throws, even though the trimmed 48
	' would fit. The 50 here must stay equal to MaxLength:=50 in the DBColumn attribute above.
	If value.Length > 50 Then
		' The throw happens before ValueChanged and the assignment, so a rejected value leaves
		' both the field and any change record untouched. Inside a property setter,
		' GetCurrentMethod.Name yields the accessor name, such as set_TrialType, which is what the
		' exception receives.
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	' ValueChanged is given the untrimmed text, while the field receives the trimmed text. For " 2
	' " the reported new value is " 2 " but the stored value is "2".
	ValueChanged("TrialType", _TrialType, value)
	' The guard above compares before trimming. So assigning "2 " over a stored "2" counts as a
	' change: ValueChanged is called and the event raised, yet the stored text remains "2".
	_TrialType = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent TrialTypeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  VerdictTypeCode
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VerdictTypeCode")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL")> _
Public Overridable Property VerdictTypeCode() As String
Get
Return _VerdictTypeCode
End Get
Set(ByVal value As String)
' The comparison uses the VB string operator. Under the default Option Compare Binary it is
' case-sensitive, so "g" assigned over "G" passes the guard and is recorded as a change.
If _VerdictTypeCode <> value Then
	If value Is Nothing Then value = String.Empty
	If value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	ValueChanged("VerdictTypeCode", _VerdictTypeCode, value)
	' The code is trimmed but its case is kept as supplied. Anything matching it against a code
	' list sees exactly the letters the caller gave.
	_VerdictTypeCode = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent VerdictTypeCodeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  AppearanceTypeCode
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppearanceTypeCode")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY")> _
Public Overridable Property AppearanceTypeCode() As String
Get
Return _AppearanceTypeCode
End Get
Set(ByVal value As String)
' The guard, null handling, length limit and trim work exactly as in the TrialType setter, and the
' same padded-input and untrimmed-report cases apply.
If _AppearanceTypeCode <> value Then
	If value Is Nothing Then value = String.Empty
	' Whitespace-only input such as three spaces passes this check. It is reported to ValueChanged
	' as three spaces and stored as an empty string.
	If value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	ValueChanged("AppearanceTypeCode", _AppearanceTypeCode, value)
	_AppearanceTypeCode = value.Trim
	If Not _bSuppressDirty Then
		' The event fires after the trimmed value is in the field, so a handler that reads
		' AppearanceTypeCode sees the trimmed text.
		RaiseEvent AppearanceTypeCodeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  DLRestrictedCode
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLRestrictedCode")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??")> _
Public Overridable Property DLRestrictedCode() As String
Get
Return _DLRestrictedCode
End Get
Set(ByVal value As String)
' The setter accepts any text up to 50 characters. No lookup or format check is made, so the
' meaning of the stored code is left to whatever reads it.
If _DLRestrictedCode <> value Then
	If value Is Nothing Then value = String.Empty
	If value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	ValueChanged("DLRestrictedCode", _DLRestrictedCode, value)
	' Trimming happens on store only. A value loaded into the field by some other route keeps
	' whatever spacing it had until the next assignment through this setter.
	_DLRestrictedCode = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent DLRestrictedCodeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  LicenseRestrictedCode
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseRestrictedCode")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?")> _
Public Overridable Property LicenseRestrictedCode() As String
Get
Return _LicenseRestrictedCode
End Get
Set(ByVal value As String)
' LicenseRestrictedCode and DLRestrictedCode are separate fields with separate events. Setting one
' neither reads nor changes the other.
If _LicenseRestrictedCode <> value Then
	If value Is Nothing Then value = String.Empty
	If value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	' As in every string setter here, the value reported to ValueChanged is the normalised but
	' untrimmed one. Nothing assigned over existing text is therefore reported as an empty string,
	' not as Nothing.
	ValueChanged("LicenseRestrictedCode", _LicenseRestrictedCode, value)
	_LicenseRestrictedCode = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent LicenseRestrictedCodeChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  LicenseRestrictedYears
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Decimal, PrimaryKey:=False, Description:="Number of Years the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedYears")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Years the License will be restricted")> _
Public Overridable Property LicenseRestrictedYears() As Decimal
Get
Return _LicenseRestrictedYears
End Get
Set(ByVal value As Decimal)
' Decimal equality ignores scale, so 1.0 assigned over 1.00 counts as equal and nothing happens,
' while 1.5 over 1 is a change. Fractional years are accepted because the type is Decimal, and
' nothing here limits the value to whole or positive numbers.
If _LicenseRestrictedYears <> value Then
	ValueChanged("LicenseRestrictedYears", _LicenseRestrictedYears, value)
	' The value is stored without rounding. Any limit on precision or scale is left to the
	' database column.
	_LicenseRestrictedYears = value
	If Not _bSuppressDirty Then
		RaiseEvent LicenseRestrictedYearsChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  LicenseRestrictedMonths
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Decimal, PrimaryKey:=False, Description:="Number of Months the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedMonths")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Months the License will be restricted")> _
Public Overridable Property LicenseRestrictedMonths() As Decimal
Get
Return _LicenseRestrictedMonths
End Get
Set(ByVal value As Decimal)
' Years, months and days are independent fields. Nothing here converts 14 months into 1 year and 2
' months, so the three values describe the restriction only as entered.
If _LicenseRestrictedMonths <> value Then
	ValueChanged("LicenseRestrictedMonths", _LicenseRestrictedMonths, value)
	_LicenseRestrictedMonths = value
	If Not _bSuppressDirty Then
		RaiseEvent LicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  LicenseRestrictedDays
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Decimal, PrimaryKey:=False, Description:="Number of Days the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedDays")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Days the License will be restricted")> _
Public Overridable Property LicenseRestrictedDays() As Decimal
Get
Return _LicenseRestrictedDays
End Get
Set(ByVal value As Decimal)
' As with months, a day count above 31 or with a fractional part is stored as given. Each of the
' three fields raises its own event, so a handler on one field does not see changes to the others.
If _LicenseRestrictedDays <> value Then
	ValueChanged("LicenseRestrictedDays", _LicenseRestrictedDays, value)
	_LicenseRestrictedDays = value
	If Not _bSuppressDirty Then
		RaiseEvent LicenseRestrictedDaysChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  FailureTermDays
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Number of Days before Term is considered a failure", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermDays")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Days before Term is considered a failure")> _
Public Overridable Property FailureTermDays() As Integer
Get
Return _FailureTermDays
End Get
Set(ByVal value As Integer)
' An Integer with no check, so 0, which is also the column default, and negative counts are stored
' like any other value.
If _FailureTermDays <> value Then
	ValueChanged("FailureTermDays", _FailureTermDays, value)
	_FailureTermDays = value
	If Not _bSuppressDirty Then
		RaiseEvent FailureTermDaysChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  FailureTermCreditTimeServed
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Credit from time Served indicator", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermCreditTimeServed")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Credit from time Served indicator")> _
Public Overridable Property FailureTermCreditTimeServed() As Integer
Get
Return _FailureTermCreditTimeServed
End Get
Set(ByVal value As Integer)
' Although described as an indicator, the property is typed Integer. Any whole number, not only 0
' or 1, passes the guard and is stored.
If _FailureTermCreditTimeServed <> value Then
	ValueChanged("FailureTermCreditTimeServed", _FailureTermCreditTimeServed, value)
	_FailureTermCreditTimeServed = value
	If Not _bSuppressDirty Then
		RaiseEvent FailureTermCreditTimeServedChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  GuidelinesWaived
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates that the normal guidelines for the citation have been waived.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="GuidelinesWaived")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates that the normal guidelines for the citation have been waived.")> _
Public Overridable Property GuidelinesWaived() As Boolean
Get
Return _GuidelinesWaived
End Get
Set(ByVal value As Boolean)
' A Boolean can only flip. Every call that passes this guard therefore stores and reports the
' opposite of the previous state, and a second identical assignment is a no-op.
If _GuidelinesWaived <> value Then
	' Across these setters ValueChanged receives Integer, String, Decimal, Boolean and Date values
	' under the same call shape, so its parameters must accept every one of those types.
	ValueChanged("GuidelinesWaived", _GuidelinesWaived, value)
	_GuidelinesWaived = value
	If Not _bSuppressDirty Then
		RaiseEvent GuidelinesWaivedChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  DLReExam
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Drivers License Re-Examination requried flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DLReExam")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Drivers License Re-Examination requried flag")> _
Public Overridable Property DLReExam() As Boolean
Get
Return _DLReExam
End Get
Set(ByVal value As Boolean)
' The column's DefaultValue is empty and the property is a plain Boolean, so it reads as False
' until something assigns True.
If _DLReExam <> value Then
	ValueChanged("DLReExam", _DLReExam, value)
	_DLReExam = value
	If Not _bSuppressDirty Then
		' The event signals that the flag changed. The handler reads DLReExam to get the current
		' state.
		RaiseEvent DLReExamChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  Commitment
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Type of commitment", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Commitment")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of commitment")> _
Public Overridable Property Commitment() As String
Get
Return _Commitment
End Get
Set(ByVal value As String)
' Commitment is free text. Any string up to 50 characters after null handling is accepted, and no
' lookup is consulted.
If _Commitment <> value Then
	If value Is Nothing Then value = String.Empty
	If value.Length > 50 Then
		' A value that fails the length test throws. The earlier state stays in place and no event
		' is raised, so the caller has to shorten the text and assign again.
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	ValueChanged("Commitment", _Commitment, value)
	_Commitment = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent CommitmentChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  FollowedBy
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="tblLookup.LookupGroup = 'JuvenileFollowedBy'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FollowedBy")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("tblLookup.LookupGroup = 'JuvenileFollowedBy'")> _
Public Overridable Property FollowedBy() As String
Get
Return _FollowedBy
End Get
Set(ByVal value As String)
' The description names a lookup group, but this setter does not check the value against it. Any
' text of 50 characters or fewer is stored after trimming.
If _FollowedBy <> value Then
	If value Is Nothing Then value = String.Empty
	If value.Length > 50 Then
		Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	End If
	ValueChanged("FollowedBy", _FollowedBy, value)
	' The trimmed value stored here is what later comparisons in the guard above are made against.
	_FollowedBy = value.Trim
	If Not _bSuppressDirty Then
		RaiseEvent FollowedByChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  JudicialWarning
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Judicial warning flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="JudicialWarning")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Judicial warning flag")> _
Public Overridable Property JudicialWarning() As Boolean
Get
Return _JudicialWarning
End Get
Set(ByVal value As Boolean)
' The flag is stored independently of the verdict and trial fields. Setting it neither requires
' nor changes any of them.
If _JudicialWarning <> value Then
	ValueChanged("JudicialWarning", _JudicialWarning, value)
	_JudicialWarning = value
	If Not _bSuppressDirty Then
		RaiseEvent JudicialWarningChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  AlternativeCourtSanction
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Alternate court sanctions flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AlternativeCourtSanction")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Alternate court sanctions flag")> _
Public Overridable Property AlternativeCourtSanction() As Boolean
Get
Return _AlternativeCourtSanction
End Get
Set(ByVal value As Boolean)
' No other setter reads this flag, so it can be True alongside any combination of the other
' sanction flags.
If _AlternativeCourtSanction <> value Then
	ValueChanged("AlternativeCourtSanction", _AlternativeCourtSanction, value)
	_AlternativeCourtSanction = value
	If Not _bSuppressDirty Then
		RaiseEvent AlternativeCourtSanctionChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  NonJudicial
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="non judicial flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NonJudicial")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("non judicial flag")> _
Public Overridable Property NonJudicial() As Boolean
Get
Return _NonJudicial
End Get
Set(ByVal value As Boolean)
' JudicialWarning, AlternativeCourtSanction and NonJudicial are set independently. No setter
' clears another, so more than one can be True at the same time.
If _NonJudicial <> value Then
	ValueChanged("NonJudicial", _NonJudicial, value)
	_NonJudicial = value
	If Not _bSuppressDirty Then
		RaiseEvent NonJudicialChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  VerdictDate
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date verdict was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerdictDate")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date verdict was made")> _
Public Overridable Property VerdictDate() As Date
Get
Return _VerdictDate
End Get
Set(ByVal value As Date)
' Date inequality compares ticks and ignores DateTimeKind. A value that differs only by time of
' day, such as midnight against 9:00 on the same day, counts as a change, while equal ticks with
' different Kind do not.
If _VerdictDate <> value Then
	ValueChanged("VerdictDate", _VerdictDate, value)
	' No ordering check is made against RecommendationDate, CreateDate or any other date here. Any
	' Date, including the type's default value, is stored.
	_VerdictDate = value
	If Not _bSuppressDirty Then
		RaiseEvent VerdictDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  IDISchool
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates IDI School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IDISchool")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates IDI School Election")> _
Public Overridable Property IDISchool() As Boolean
Get
Return _IDISchool
End Get
Set(ByVal value As Boolean)
' IDISchool and ChildRestraintSchool are separate flags with separate events, so both can be True
' at once.
If _IDISchool <> value Then
	ValueChanged("IDISchool", _IDISchool, value)
	_IDISchool = value
	If Not _bSuppressDirty Then
		RaiseEvent IDISchoolChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  ChildRestraintSchool
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates Child Restraint School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ChildRestraintSchool")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates Child Restraint School Election")> _
Public Overridable Property ChildRestraintSchool() As Boolean
Get
Return _ChildRestraintSchool
End Get
Set(ByVal value As Boolean)
' Only the flag is stored. Hours for court-ordered school are kept in SentencingSchoolHours, which
' this setter does not touch.
If _ChildRestraintSchool <> value Then
	ValueChanged("ChildRestraintSchool", _ChildRestraintSchool, value)
	_ChildRestraintSchool = value
	If Not _bSuppressDirty Then
		RaiseEvent ChildRestraintSchoolChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  SentencingSchoolHours
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentencingSchoolHours")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.")> _
Public Overridable Property SentencingSchoolHours() As Integer
Get
Return _SentencingSchoolHours
End Get
Set(ByVal value As Integer)
' Unlike CommunityServiceHours, this column's DefaultValue is empty, but the property is an
' Integer. Assigning Nothing to it in VB yields 0, so a missing hour count arrives here as 0 and
' is compared as such.
If _SentencingSchoolHours <> value Then
	ValueChanged("SentencingSchoolHours", _SentencingSchoolHours, value)
	_SentencingSchoolHours = value
	If Not _bSuppressDirty Then
		RaiseEvent SentencingSchoolHoursChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  RecommendationDate
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date of the recommendation", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RecommendationDate")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date of the recommendation")> _
Public Overridable Property RecommendationDate() As Date
Get
Return _RecommendationDate
End Get
Set(ByVal value As Date)
' As with VerdictDate, the comparison includes the time of day. A caller that wants date-only
' behaviour must strip the time before assigning.
If _RecommendationDate <> value Then
	ValueChanged("RecommendationDate", _RecommendationDate, value)
	_RecommendationDate = value
	If Not _bSuppressDirty Then
		RaiseEvent RecommendationDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  RecommendedByID
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="who did the recommendation", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecommendedByID")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("who did the recommendation")> _
Public Overridable Property RecommendedByID() As Integer
Get
Return _RecommendedByID
End Get
Set(ByVal value As Integer)
' The ID is stored as given. Nothing here checks that it refers to an existing record, and 0 is
' treated as an ordinary value.
If _RecommendedByID <> value Then
	ValueChanged("RecommendedByID", _RecommendedByID, value)
	_RecommendedByID = value
	If Not _bSuppressDirty Then
		RaiseEvent RecommendedByIDChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  CreateByUserID
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Integer
Get
Return _CreateByUserID
End Get
Set(ByVal value As Integer)
' This audit column uses the same public setter as every other column. Nothing here stops it from
' changing after creation, and a change raises CreateByUserIDChanged like any other property.
If _CreateByUserID <> value Then
	ValueChanged("CreateByUserID", _CreateByUserID, value)
	_CreateByUserID = value
	If Not _bSuppressDirty Then
		RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property
    ' ********************************************************
    ' Declare variable for  CreateDate
    ' ********************************************************
<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
Get
Return _CreateDate
End Get
Set(ByVal value As Date)
' The getdate() default in the attribute is a database-side expression. This setter does not fill
' in the current time, so the stored value is whatever the caller assigns.
If _CreateDate <> value Then
	ValueChanged("CreateDate", _CreateDate, value)
	_CreateDate = value
	If Not _bSuppressDirty Then
		' This is the last event in the block, and it follows the same suppression rule as the
		' others. With _bSuppressDirty set, the new CreateDate is stored and passed to
		' ValueChanged, but no CreateDateChanged handler runs.
		RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
	End If
End If
End Set
End Property


End Class
