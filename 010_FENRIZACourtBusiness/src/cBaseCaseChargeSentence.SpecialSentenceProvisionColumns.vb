Imports System
Imports System.Data
Imports System.Reflection
Imports System.ComponentModel

Imports FENRIZA
Imports FENRIZA.Constants
Imports FENRIZA.Utilities
Imports FENRIZA.DataAccess
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZAProxy
Imports ElvaRo

Imports FENRIZA.Court.Constants
Imports FENRIZA.Court.SharedFunctions

Partial Public MustInherit Class cBaseCaseChargeSentence

    Inherits FENRIZABaseClassItem

#Region " Class Variables "

#End Region
    '/**********************************************************************************
    '* Abstract: OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision1")> _
    <Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision1() As String
        Get
            ' Returns the field as stored. A value that came through the setter is already
            ' trimmed, but one written straight to the field by a derived class is returned
            ' exactly as written. The result is Nothing if nothing has been assigned since
            ' construction.
            Return _SpecialSentenceProvision1
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, string <> treats Nothing and "" as equal. So assigning "" to an
            ' unset slot, or Nothing to an empty one, does nothing at all: there is no length
            ' check, no change record and no event. The test uses the raw Value rather than its
            ' trimmed form, so "F " over a stored "F" counts as a change even though the stored
            ' text ends up the same.
            If _SpecialSentenceProvision1 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit applies to the untrimmed input. Exactly 50 characters are accepted and
                ' 51 are rejected, even when they are "F" followed by 50 spaces that Trim would
                ' remove. Keep this 50 equal to MaxLength:=50 in the DBColumn attribute above.
                If Value.Length > 50 Then
                    ' This throws before ValueChanged and before the assignment, so a rejected
                    ' value leaves the field, the change record and any listeners untouched.
                    ' Inside a property setter, GetCurrentMethod returns the accessor method
                    ' itself, so the name reported is set_SpecialSentenceProvision1 and not the
                    ' bare property name.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' This runs before the field is overwritten, while _SpecialSentenceProvision1
                ' still holds the old value, and that old value is passed along with the new one.
                ' The new value passed is the untrimmed Value, so it can differ from what is
                ' stored next. For example, with "G  " over "G" the record carries "G  " while the
                ' field keeps "G". The first argument must stay in step with the property name and
                ' ColumnName.
                ValueChanged("SpecialSentenceProvision1", _SpecialSentenceProvision1, Value)
                ' Leading and trailing whitespace is dropped before storing, so " Y " is kept as
                ' "Y". Input made only of spaces trims to "", so "   " over a stored "F" clears
                ' the slot.
                _SpecialSentenceProvision1 = Value.Trim
                ' The field and the change record are updated even while _bSuppressDirty is True;
                ' only this notification is withheld. The event is raised after the new value is
                ' stored, so a handler that reads SpecialSentenceProvision1 sees the trimmed
                ' value.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
	
    '/**********************************************************************************
    '* Abstract:  OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:=" OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision2")> _
    <Category("Database Fields"), Description(" OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision2() As String
        Get
            ' Same rule as slot 1: this is trimmed text if it came through the setter, and Nothing
            ' if the slot was never assigned.
            Return _SpecialSentenceProvision2
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal here, and the raw Value, not its trimmed form, decides
            ' whether anything happens at all.
            If _SpecialSentenceProvision2 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The 50-character limit is checked on the untrimmed text. It must match
                ' MaxLength:=50 on this property's DBColumn attribute.
                If Value.Length > 50 Then
                    ' The member name reported is set_SpecialSentenceProvision2. When this throws,
                    ' nothing is recorded or stored.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' The name passed must match ColumnName:="SpecialSentenceProvision2". The old
                ' value is read here, before the overwrite below.
                ValueChanged("SpecialSentenceProvision2", _SpecialSentenceProvision2, Value)
                ' The trim happens after the change is recorded, so the record holds the untrimmed
                ' text while the field holds the trimmed one.
                _SpecialSentenceProvision2 = Value.Trim
                ' Raised last, after the store, and skipped only while _bSuppressDirty is True.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
	
    '/**********************************************************************************
    '* Abstract: OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision3")> _
    <Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision3() As String
        Get
            ' Returns Nothing until the slot is first assigned. Otherwise it returns the value as
            ' last stored.
            Return _SpecialSentenceProvision3
        End Get
        Set(ByVal Value As String)
            ' "" over Nothing, or Nothing over "", is treated as no change. A value that differs
            ' only by surrounding spaces is treated as a change.
            If _SpecialSentenceProvision3 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length is measured before trimming, so padding counts toward the
                ' 50-character limit.
                If Value.Length > 50 Then
                    ' The exception names set_SpecialSentenceProvision3 and this record's table.
                    ' The stored value is unchanged when it is thrown.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' The string name must stay identical to ColumnName:="SpecialSentenceProvision3".
                ' The field still holds the previous value at this point.
                ValueChanged("SpecialSentenceProvision3", _SpecialSentenceProvision3, Value)
                ' An input of only spaces is stored as "", which empties the slot.
                _SpecialSentenceProvision3 = Value.Trim
                ' Handlers receive Me and EventArgs.Empty, and must read SpecialSentenceProvision3
                ' to learn the new value.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision3Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
	
    '/**********************************************************************************
    '* Abstract: OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision4")> _
    <Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision4() As String
        Get
            ' Returns the stored value, trimmed when it was set through the property.
            Return _SpecialSentenceProvision4
        End Get
        Set(ByVal Value As String)
            ' The equality test uses Visual Basic string rules, so Nothing matches "" and neither
            ' assignment does any work.
            If _SpecialSentenceProvision4 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' A 50-character value passes and a 51-character value throws, whatever whitespace
                ' it contains.
                If Value.Length > 50 Then
                    ' Throwing here leaves the field, the change record and the listeners exactly
                    ' as they were.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' The change record gets the old stored value and the raw new Value, in that
                ' order.
                ValueChanged("SpecialSentenceProvision4", _SpecialSentenceProvision4, Value)
                ' Trimming here means a later assignment of the same text with extra spaces still
                ' passes the inequality test above.
                _SpecialSentenceProvision4 = Value.Trim
                ' While _bSuppressDirty is True the new value is still stored and recorded; only
                ' listeners are left unnotified.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision4Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
	
    '/**********************************************************************************
    '* Abstract: OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision5")> _
    <Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision5() As String
        Get
            ' Returns Nothing if the slot has not been assigned, otherwise the last stored text.
            Return _SpecialSentenceProvision5
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal, so switching between them is ignored. A trailing-space
            ' variant of the stored code is not ignored.
            If _SpecialSentenceProvision5 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The 50 here and MaxLength:=50 in the attribute describe the same limit and must
                ' change together.
                If Value.Length > 50 Then
                    ' The member name reported is set_SpecialSentenceProvision5.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' The change is recorded under "SpecialSentenceProvision5", with the previous
                ' field value and the untrimmed new value.
                ValueChanged("SpecialSentenceProvision5", _SpecialSentenceProvision5, Value)
                ' For example, "  P" is stored as "P".
                _SpecialSentenceProvision5 = Value.Trim
                ' The event is raised only after the field has been updated, and only when
                ' _bSuppressDirty is False.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision5Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
	
    '/**********************************************************************************
    '* Abstract: OBTS Data Element: Special Sentence Provisions (pg 126)
	'* F - Firearms Offense (section 775.087, FS.),
	'* Y - Youthful Offender Act (section 958.04, FS.),
	'* M - Capital Offense ,R - Resentencing,
	'* D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).,
	'* G - Defendant/Juvenile sentenced under Sentencing Guidelines.,
	'* C - Controlled Substance Within 1,000 Feet of School,
	'* S - Short-Barreled Rifle, Shotgun, Machine Gun,
	'* E - Continuing Criminal Enterprise,
	'* P - Prison Credit,
	'* L - Law Enforcement Protection Act,
	'* T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).,
	'* J - Junny-Rios-Martinez, Jr. Act of 1992.,
	'* O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).,
	'* W - Making, Throwing a Destructive Device,
	'* B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after),
	'* K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.,
	'* Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.,
	'* U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)
    '* </Summary>
    '***********************************************************************************
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision6")> _
    <Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) " + _
    "F - Firearms Offense (section 775.087, FS.), " + _
    "Y - Youthful Offender Act (section 958.04, FS.), " + _
    "M - Capital Offense ,R - Resentencing, " + _
    "D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., " + _
    "G - Defendant/Juvenile sentenced under Sentencing Guidelines., " + _
    "C - Controlled Substance Within 1,000 Feet of School, " + _
    "S - Short-Barreled Rifle, Shotgun, Machine Gun, " + _
    "E - Continuing Criminal Enterprise, " + _
    "P - Prison Credit, " + _
    "L - Law Enforcement Protection Act, " + _
    "T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., " + _
    "J - Junny-Rios-Martinez, Jr. Act of 1992., " + _
    "O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., " + _
    "W - Making, Throwing a Destructive Device, " + _
    "B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), " + _
    "K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., " + _
    "Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., " + _
    "U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision6() As String
        Get
            ' Returns the stored value, or Nothing if no assignment has reached this slot.
            Return _SpecialSentenceProvision6
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string inequality treats Nothing and "" as the same value, so moving
            ' between them runs none of the steps below.
            If _SpecialSentenceProvision6 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Leading and trailing spaces count toward the limit because the check runs before
                ' Trim.
                If Value.Length > 50 Then
                    ' Nothing is recorded or stored when this throws. The reported member is
                    ' set_SpecialSentenceProvision6.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ' This is recorded before the assignment, so it sees the old value. Keep the name
                ' equal to ColumnName:="SpecialSentenceProvision6".
                ValueChanged("SpecialSentenceProvision6", _SpecialSentenceProvision6, Value)
                ' Text that is all spaces becomes "", so such input clears the slot.
                _SpecialSentenceProvision6 = Value.Trim
                ' The event is raised last, and only while _bSuppressDirty is False. The new value
                ' is already stored when handlers run.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision6Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
End Class
