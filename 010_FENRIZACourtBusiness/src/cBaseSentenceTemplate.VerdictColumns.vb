' Exposes one entity's sentencing and verdict values as typed properties, each tagged with a
' DBColumn attribute that maps it to a database column and with Category and Description
' attributes for property grids. Every setter follows the same sequence: compare the incoming
' value with the backing field, and return at once if they are equal. String setters then turn
' Nothing into an empty string and enforce a 50-character limit. Each setter next passes the
' property name with the old and new values to ValueChanged, stores the value (trimmed for
' strings), and raises that property's Changed event unless the shared _bSuppressDirty flag is
' set. Option Strict On makes callers convert explicitly when assigning, for example, a Long or an
' Object to these Integer, Decimal or Date properties.
Option Strict On

Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Helpers
Imports FENRIZA.Court.Classes
Imports ElvaRo
Imports FENRIZA.Lib.Helpers

Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZABaseClassItem

#Region " Properties"

    ''' <summary>
    ''' see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, 
    '''41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CountyOfSupervision"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable")>
    Public Overridable Property CountyOfSupervision() As Integer
        Get
            ' The getter returns the stored number as is; nothing here looks it up in a county
            ' table, so the result is whatever was last assigned.
            Return _CountyOfSupervision
        End Get
        Set(ByVal value As Integer)
            ' No range check is made against the code list, so 99 or -1 is stored just like 16.
            ' Assigning the current value skips the whole block: ValueChanged is not called and no
            ' event is raised.
            If _CountyOfSupervision <> value Then
                ' The old-value argument is read from the field before the next line overwrites
                ' it; if the two lines were swapped, ValueChanged would get the new value as both
                ' old and new.
                ValueChanged("CountyOfSupervision", _CountyOfSupervision, value)
                _CountyOfSupervision = value
                ' _bSuppressDirty gates only the event. ValueChanged has already run and the field
                ' already holds the new value, so while the flag is set a change is still reported
                ' to ValueChanged and only event listeners miss it.
                If Not _bSuppressDirty Then RaiseEvent CountyOfSupervisionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number of Hours assigned to Community Service (If applicable)
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Hours assigned to Community Service (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CommunityServiceHours"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Hours assigned to Community Service (If applicable)")>
    Public Overridable Property CommunityServiceHours() As Integer
        Get
            ' Returns the stored hours; no default is applied here, so a value never assigned
            ' reads as whatever the field was initialised to.
            Return _CommunityServiceHours
        End Get
        Set(ByVal value As Integer)
            ' Zero and negative numbers are accepted; for example, -8 differs from 0, so it goes
            ' through ValueChanged and into the field unchanged.
            If _CommunityServiceHours <> value Then
                ValueChanged("CommunityServiceHours", _CommunityServiceHours, value)
                _CommunityServiceHours = value
                ' RaiseEvent does nothing when no handler is attached. Handlers run synchronously
                ' before the setter returns, so a handler that reads CommunityServiceHours already
                ' sees the new number.
                If Not _bSuppressDirty Then RaiseEvent CommunityServiceHoursChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrialType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")>
    Public Overridable Property TrialType() As String
        Get
            ' Returns the trimmed stored text, which can differ from what was assigned: after
            ' assigning " 2 " this returns "2".
            Return _TrialType
        End Get
        Set(ByVal value As String)
            ' The comparison uses the raw value while the field holds trimmed text. So
            ' assigning "G " over a stored "G" still counts as a change: it is recorded,
            ' trimmed back to "G" and raises the event. VB string comparison treats Nothing as
            ' equal to an empty string, so Nothing is ignored while the field is empty.
            ' Otherwise Nothing passes this test and is stored as an empty string, which
            ' clears the field.
            If _TrialType <> value Then
                If value Is Nothing Then value = String.Empty
                ' The limit is tested on the untrimmed text and before ValueChanged or the
                ' assignment. So 48 letters followed by three spaces (51 characters) throws even
                ' though the trimmed 48 would fit, and the field stays as it was. Inside a
                ' property setter GetCurrentMethod.Name yields the accessor name "set_TrialType".
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged gets the value after Nothing has become empty but before trimming,
                ' so it can see surrounding spaces that the field never holds.
                ValueChanged("TrialType", _TrialType, value)
                ' Trimming happens only here, at store time. The next comparison therefore runs
                ' against the trimmed form, not against the text that was last assigned.
                _TrialType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent TrialTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VerdictTypeCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL")>
    Public Overridable Property VerdictTypeCode() As String
        Get
            ' Returns the stored, already trimmed code.
            Return _VerdictTypeCode
        End Get
        Set(ByVal value As String)
            ' The G, N, M and Z codes in the summary are not checked here; any string of at most
            ' 50 characters, including an empty one, is accepted as a verdict code.
            If _VerdictTypeCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("VerdictTypeCode", _VerdictTypeCode, value)
                ' Lookup values read back through the getter never carry leading or trailing
                ' spaces, even when the caller passed them.
                _VerdictTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent VerdictTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppearanceTypeCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY")>
    Public Overridable Property AppearanceTypeCode() As String
        Get
            ' Returns the stored, already trimmed code; the numeric codes in the summary are held
            ' as text, not as a number.
            Return _AppearanceTypeCode
        End Get
        Set(ByVal value As String)
            ' Text made only of whitespace counts as a change when the field is empty: "   "
            ' differs from "", so ValueChanged receives "" and "   ", an event is raised, and the
            ' field ends up "" again.
            If _AppearanceTypeCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("AppearanceTypeCode", _AppearanceTypeCode, value)
                ' The stored value is the trimmed one, so in the whitespace-only case the field's
                ' content does not actually change.
                _AppearanceTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent AppearanceTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' (Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLRestrictedCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("(Needs Research) a Restriction Code (Nothing in tblLookup yet) is this duplicated by LicenseRestrictedCode??")>
    Public Overridable Property DLRestrictedCode() As String
        Get
            ' Returns the stored, already trimmed code.
            Return _DLRestrictedCode
        End Get
        Set(ByVal value As String)
            ' DLRestrictedCode and LicenseRestrictedCode are separate fields with separate events.
            ' Setting one never reads, copies or clears the other.
            If _DLRestrictedCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DLRestrictedCode", _DLRestrictedCode, value)
                _DLRestrictedCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DLRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseRestrictedCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Special Cases Code for License Restricted (If applicable) is this duplicated by DLRestrictedCode?")>
    Public Overridable Property LicenseRestrictedCode() As String
        Get
            ' Returns the stored, already trimmed code.
            Return _LicenseRestrictedCode
        End Get
        Set(ByVal value As String)
            ' Shares the 50-character limit and trimming of the other code setters. An over-long
            ' value throws MaxLengthExceededException before anything is changed.
            If _LicenseRestrictedCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("LicenseRestrictedCode", _LicenseRestrictedCode, value)
                _LicenseRestrictedCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number of Years the License will be restricted
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Years the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedYears"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Years the License will be restricted")>
    Public Overridable Property LicenseRestrictedYears() As Decimal
        Get
            ' Returns the stored Decimal, including any fraction or scale it was assigned with.
            Return _LicenseRestrictedYears
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale. Assigning 1.00 over a stored 1.0 counts as equal, so
            ' nothing runs and the field keeps its old scale. Fractions such as 1.5 years are
            ' stored without rounding.
            If _LicenseRestrictedYears <> value Then
                ValueChanged("LicenseRestrictedYears", _LicenseRestrictedYears, value)
                _LicenseRestrictedYears = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number of Months the License will be restricted
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Months the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedMonths"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Months the License will be restricted")>
    Public Overridable Property LicenseRestrictedMonths() As Decimal
        Get
            Return _LicenseRestrictedMonths
        End Get
        Set(ByVal value As Decimal)
            ' Months are not normalised against years: assigning 14 stores 14 and leaves
            ' LicenseRestrictedYears untouched. The three restriction parts are kept and reported
            ' independently.
            If _LicenseRestrictedMonths <> value Then
                ValueChanged("LicenseRestrictedMonths", _LicenseRestrictedMonths, value)
                _LicenseRestrictedMonths = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number of Days the License will be restricted
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Number of Days the License will be restricted", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseRestrictedDays"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Days the License will be restricted")>
    Public Overridable Property LicenseRestrictedDays() As Decimal
        Get
            Return _LicenseRestrictedDays
        End Get
        Set(ByVal value As Decimal)
            ' Fractional or negative day counts, for example 0.5 or -3, pass straight through to
            ' the field.
            If _LicenseRestrictedDays <> value Then
                ValueChanged("LicenseRestrictedDays", _LicenseRestrictedDays, value)
                _LicenseRestrictedDays = value
                If Not _bSuppressDirty Then RaiseEvent LicenseRestrictedDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number of Days before Term is considered a failure
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Days before Term is considered a failure", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermDays"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Number of Days before Term is considered a failure")>
    Public Overridable Property FailureTermDays() As Integer
        Get
            ' Returns the stored day count.
            Return _FailureTermDays
        End Get
        Set(ByVal value As Integer)
            ' Any Int32 is accepted, including 0 and negative numbers. No relation to other term
            ' fields is enforced here.
            If _FailureTermDays <> value Then
                ValueChanged("FailureTermDays", _FailureTermDays, value)
                _FailureTermDays = value
                If Not _bSuppressDirty Then RaiseEvent FailureTermDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Credit from time Served indicator
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Credit from time Served indicator", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FailureTermCreditTimeServed"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Credit from time Served indicator")>
    Public Overridable Property FailureTermCreditTimeServed() As Integer
        Get
            ' Returns the stored indicator as an Integer, not a Boolean.
            Return _FailureTermCreditTimeServed
        End Get
        Set(ByVal value As Integer)
            ' The setter does not limit the indicator to 0 and 1; 2 differs from 0 and is stored
            ' and reported like any other number.
            If _FailureTermCreditTimeServed <> value Then
                ValueChanged("FailureTermCreditTimeServed", _FailureTermCreditTimeServed, value)
                _FailureTermCreditTimeServed = value
                If Not _bSuppressDirty Then RaiseEvent FailureTermCreditTimeServedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Indicates that the normal guidelines for the citation have been waived.
    '''</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that the normal guidelines for the citation have been waived.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="GuidelinesWaived"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates that the normal guidelines for the citation have been waived.")>
    Public Overridable Property GuidelinesWaived() As Boolean
        Get
            ' Returns the stored flag.
            Return _GuidelinesWaived
        End Get
        Set(ByVal value As Boolean)
            ' A Boolean setter acts only when the flag flips. Assigning True twice in a row raises
            ' one GuidelinesWaivedChanged event, not two.
            If _GuidelinesWaived <> value Then
                ValueChanged("GuidelinesWaived", _GuidelinesWaived, value)
                _GuidelinesWaived = value
                If Not _bSuppressDirty Then RaiseEvent GuidelinesWaivedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Drivers License Re-Examination requried flag
    '''</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Drivers License Re-Examination requried flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DLReExam"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Drivers License Re-Examination requried flag")>
    Public Overridable Property DLReExam() As Boolean
        Get
            ' Returns the stored flag.
            Return _DLReExam
        End Get
        Set(ByVal value As Boolean)
            ' Independent of the license restriction properties; setting this flag does not change
            ' DLRestrictedCode or the restriction period.
            If _DLReExam <> value Then
                ValueChanged("DLReExam", _DLReExam, value)
                _DLReExam = value
                If Not _bSuppressDirty Then RaiseEvent DLReExamChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Type of commitment
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of commitment", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Commitment"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of commitment")>
    Public Overridable Property Commitment() As String
        Get
            ' Returns the stored, trimmed commitment text.
            Return _Commitment
        End Get
        Set(ByVal value As String)
            ' Free text up to 50 characters. Because the length test happens before trimming, the
            ' caller's raw input decides whether the exception is thrown.
            If _Commitment <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Commitment", _Commitment, value)
                _Commitment = value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommitmentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' tblLookup.LookupGroup = 'JuvenileFollowedBy'
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="tblLookup.LookupGroup = 'JuvenileFollowedBy'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FollowedBy"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("tblLookup.LookupGroup = 'JuvenileFollowedBy'")>
    Public Overridable Property FollowedBy() As String
        Get
            ' Returns the stored, trimmed code.
            Return _FollowedBy
        End Get
        Set(ByVal value As String)
            ' The summary names a lookup group, but this setter does not check that the value
            ' exists in that group; any string of at most 50 characters is stored.
            If _FollowedBy <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FollowedBy", _FollowedBy, value)
                _FollowedBy = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FollowedByChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Judicial warning flag
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Judicial warning flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="JudicialWarning"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Judicial warning flag")>
    Public Overridable Property JudicialWarning() As Boolean
        Get
            ' Returns the stored flag.
            Return _JudicialWarning
        End Get
        Set(ByVal value As Boolean)
            ' JudicialWarning, AlternativeCourtSanction and NonJudicial are checked separately. No
            ' setter here clears or rejects another flag, so all three can be True at once.
            If _JudicialWarning <> value Then
                ValueChanged("JudicialWarning", _JudicialWarning, value)
                _JudicialWarning = value
                If Not _bSuppressDirty Then RaiseEvent JudicialWarningChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Alternate court sanctions flag
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Alternate court sanctions flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AlternativeCourtSanction"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Alternate court sanctions flag")>
    Public Overridable Property AlternativeCourtSanction() As Boolean
        Get
            ' Returns the stored flag.
            Return _AlternativeCourtSanction
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip reaches ValueChanged. Toggling False, True, False produces two
            ' calls and, unless suppressed, two events.
            If _AlternativeCourtSanction <> value Then
                ValueChanged("AlternativeCourtSanction", _AlternativeCourtSanction, value)
                _AlternativeCourtSanction = value
                If Not _bSuppressDirty Then RaiseEvent AlternativeCourtSanctionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' non judicial flag
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="non judicial flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NonJudicial"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("non judicial flag")>
    Public Overridable Property NonJudicial() As Boolean
        Get
            ' Returns the stored flag.
            Return _NonJudicial
        End Get
        Set(ByVal value As Boolean)
            ' Changes to this flag are reported through NonJudicialChanged alone; the other
            ' Boolean properties' events are not raised.
            If _NonJudicial <> value Then
                ValueChanged("NonJudicial", _NonJudicial, value)
                _NonJudicial = value
                If Not _bSuppressDirty Then RaiseEvent NonJudicialChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Date verdict was made
    '''</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date verdict was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerdictDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date verdict was made")>
    Public Overridable Property VerdictDate() As Date
        Get
            ' Returns the stored date with whatever time part and Kind it was assigned with.
            Return _VerdictDate
        End Get
        Set(ByVal value As Date)
            ' Date comparison looks only at ticks and ignores Kind. A value with the same ticks
            ' but a different Kind counts as unchanged, and the stored value keeps its original
            ' Kind.
            If _VerdictDate <> value Then
                ValueChanged("VerdictDate", _VerdictDate, value)
                ' Time of day is stored as given. Assigning the same calendar day at a different
                ' time counts as a change.
                _VerdictDate = value
                If Not _bSuppressDirty Then RaiseEvent VerdictDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Indicates IDI School Election
    '''</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates IDI School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IDISchool"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates IDI School Election")>
    Public Overridable Property IDISchool() As Boolean
        Get
            ' Returns the stored flag.
            Return _IDISchool
        End Get
        Set(ByVal value As Boolean)
            ' IDISchool and ChildRestraintSchool are independent; both can be True, and neither
            ' setter affects SentencingSchoolHours.
            If _IDISchool <> value Then
                ValueChanged("IDISchool", _IDISchool, value)
                _IDISchool = value
                If Not _bSuppressDirty Then RaiseEvent IDISchoolChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Indicates Child Restraint School Election
    '''</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates Child Restraint School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ChildRestraintSchool"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates Child Restraint School Election")>
    Public Overridable Property ChildRestraintSchool() As Boolean
        Get
            ' Returns the stored flag.
            Return _ChildRestraintSchool
        End Get
        Set(ByVal value As Boolean)
            ' The flag flips and the event fires exactly as in the other Boolean setters;
            ' _bSuppressDirty silences only the event, not ValueChanged.
            If _ChildRestraintSchool <> value Then
                ValueChanged("ChildRestraintSchool", _ChildRestraintSchool, value)
                _ChildRestraintSchool = value
                If Not _bSuppressDirty Then RaiseEvent ChildRestraintSchoolChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentencingSchoolHours"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.")>
    Public Overridable Property SentencingSchoolHours() As Integer
        Get
            ' Returns the stored hour count.
            Return _SentencingSchoolHours
        End Get
        Set(ByVal value As Integer)
            ' Kept separate from CommunityServiceHours; setting one never changes the other, and
            ' any Int32, including 0, is accepted.
            If _SentencingSchoolHours <> value Then
                ValueChanged("SentencingSchoolHours", _SentencingSchoolHours, value)
                _SentencingSchoolHours = value
                If Not _bSuppressDirty Then RaiseEvent SentencingSchoolHoursChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Date of the recommendation
    '''</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the recommendation", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RecommendationDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date of the recommendation")>
    Public Overridable Property RecommendationDate() As Date
        Get
            ' Returns the stored recommendation date.
            Return _RecommendationDate
        End Get
        Set(ByVal value As Date)
            ' RecommendationDate and RecommendedByID are set independently and in any order. Each
            ' raises only its own event, and neither setter requires the other to be filled.
            If _RecommendationDate <> value Then
                ValueChanged("RecommendationDate", _RecommendationDate, value)
                _RecommendationDate = value
                If Not _bSuppressDirty Then RaiseEvent RecommendationDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' who did the recommendation
    '''</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="who did the recommendation", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecommendedByID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("who did the recommendation")>
    Public Overridable Property RecommendedByID() As Integer
        Get
            ' Returns the stored ID.
            Return _RecommendedByID
        End Get
        Set(ByVal value As Integer)
            ' The ID is not validated against any party or user; 0 and negative values are stored
            ' like any other number.
            If _RecommendedByID <> value Then
                ValueChanged("RecommendedByID", _RecommendedByID, value)
                _RecommendedByID = value
                If Not _bSuppressDirty Then RaiseEvent RecommendedByIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            ' Returns the stored creator ID.
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' Nothing makes this value write-once. Assigning a different ID after creation goes
            ' through ValueChanged and raises CreateByUserIDChanged like any other property.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As Date
        Get
            ' Returns the stored creation date.
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The database default expression in the attribute is not applied by this setter.
            ' Whatever Date is assigned is compared and stored as given.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                ' This is the last Changed event in this group. Listeners see it only after the
                ' field already holds the new date, and only while _bSuppressDirty is False.
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
