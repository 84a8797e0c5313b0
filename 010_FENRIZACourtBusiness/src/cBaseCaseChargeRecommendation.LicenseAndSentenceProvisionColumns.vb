' Holds the license, financial and sentence-provision columns of a charge recommendation as
' overridable properties, each tagged with DBColumn metadata that gives its column name, database
' type, size and default for mapping to a row. Every setter follows one path: it does nothing when
' the new value equals the stored one, otherwise it reports the old and new value through
' ValueChanged, stores the value, and raises that property's Changed event unless _bSuppressDirty
' is set. String setters add two earlier steps, turning Nothing into an empty string and throwing
' for input over 50 characters before any state changes, and they store the trimmed text. Numeric
' and Boolean setters store the value exactly as given, with no range check against the sizes in
' the metadata. Because ValueChanged runs before the assignment in every setter, the field still
' holds the previous value while it runs.
Imports System.Data.SqlClient
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZABaseClassItem

#Region "Class Fields"

    ''' <summary>
    ''' DBColumn carries the mapping to the decimal column CommunityControlMonths with a zero
    ''' default, while Category and Description group and label the property for
    ''' System.ComponentModel consumers such as a property grid; the description text is written
    ''' twice, once per attribute, so editing one does not change the other.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlMonths")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Community Control (pg 118) in Months")> _
    Public Overridable Property CommunityControlMonths As Decimal
        Get
            Return _CommunityControlMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so assigning 3.0 when 3 is stored counts as no
            ' change: ValueChanged is not called, the field keeps 3 and no event fires.
            If _CommunityControlMonths <> Value Then
                ' The property name is passed as a literal string, so renaming the property
                ' without editing this text would report its changes under the old name.
                ValueChanged("CommunityControlMonths", _CommunityControlMonths, Value)
                _CommunityControlMonths = Value
                ' _bSuppressDirty silences only the event; by this point ValueChanged has already
                ' run and the field already holds the new value, so a suppressed set still changes
                ' the object.
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlMonthsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Days is a column of its own beside Months and is not derived from it, so a term of one month
    ''' and fifteen days is held as CommunityControlMonths = 1 and CommunityControlDays = 15; the
    ''' setter accepts any Decimal, including values above a month's length or below zero.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlDays")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Community Control (pg 118) in Days")> _
    Public Overridable Property CommunityControlDays As Decimal
        Get
            Return _CommunityControlDays
        End Get
        Set(ByVal Value As Decimal)
            ' With 0 stored, assigning 0 again is stopped by this guard and leaves the object
            ' untouched.
            If _CommunityControlDays <> Value Then
                ValueChanged("CommunityControlDays", _CommunityControlDays, Value)
                _CommunityControlDays = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlDaysChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is varchar of up to 50 characters; the Description lists lookup codes, but the
    ''' setter does not compare the input with them, so any text of 50 characters or fewer is
    ''' accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLActionCode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ")> _
    Public Overridable Property DLActionCode As String
        Get
            Return _DLActionCode
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string comparison treats Nothing and the empty string as equal, so
            ' assigning Nothing while an empty code is stored, or the reverse, skips the whole
            ' setter and raises no event.
            If _DLActionCode <> Value Then
                ' Nothing is replaced before the length test so that Value.Length can be read, and
                ' it means a set that passes the guard never leaves Nothing in the field.
                If Value Is Nothing Then Value = String.Empty
                ' Length is measured before trimming, so padding counts: "2" followed by 49 spaces
                ' is 50 characters and passes, while "2" followed by 50 spaces is 51 and throws
                ' although the trimmed text is one character.
                If Value.Length > 50 Then
                    ' Throwing here leaves both the field and the change report untouched, since
                    ' ValueChanged and the assignment come later; GetCurrentMethod called inside a
                    ' property setter returns the accessor, so the name passed is
                    ' "set_DLActionCode", together with the table name from GetTableName.
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed input while the field receives the trimmed
                ' text, so for " 1 " the reported new value is " 1 " but DLActionCode then returns
                ' "1".
                ValueChanged("DLActionCode", _DLActionCode, Value)
                ' Trim removes only leading and trailing white space; spaces inside the code are
                ' kept.
                _DLActionCode = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent DLActionCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string rules as DLActionCode: 50-character varchar, empty default in the metadata,
    ''' Nothing stored as an empty string, trimmed on assignment.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for LicenseSuspended Code (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseSuspendedCode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Code for LicenseSuspended Code (If applicable)")> _
    Public Overridable Property LicenseSuspendedCode As String
        Get
            Return _LicenseSuspendedCode
        End Get
        Set(ByVal Value As String)
            ' Since the field holds trimmed text, a later set with the same padded input, such as
            ' " S" after "S" was stored, still differs from the field, so ValueChanged and the
            ' event run again even though the stored value stays "S".
            If _LicenseSuspendedCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    ' The limit 50 passed here matches MaxLength:=50 in the attribute; the
                    ' exception reports the accessor name "set_LicenseSuspendedCode".
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("LicenseSuspendedCode", _LicenseSuspendedCode, Value)
                _LicenseSuspendedCode = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Years, Months and Days are three independent columns with no normalisation between them: a
    ''' two-year, six-month suspension is held as 2, 6 and 0, eighteen months entered as months
    ''' stays 18 rather than becoming 1 and 6, and any total has to be computed from all three.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedYears")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
    Public Overridable Property LicenseSuspendedYears As Decimal
        Get
            Return _LicenseSuspendedYears
        End Get
        Set(ByVal Value As Decimal)
            ' Changing Years alone raises only LicenseSuspendedYearsChanged; handlers that need
            ' the whole term must read the other two properties as well.
            If _LicenseSuspendedYears <> Value Then
                ValueChanged("LicenseSuspendedYears", _LicenseSuspendedYears, Value)
                _LicenseSuspendedYears = Value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedYearsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal type with a zero default in the metadata; fractional values such as 1.5 are stored
    ''' unchanged because the setter does no rounding.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedMonths")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
    Public Overridable Property LicenseSuspendedMonths As Decimal
        Get
            Return _LicenseSuspendedMonths
        End Get
        Set(ByVal Value As Decimal)
            ' Setting 6 and then 6.00 reports one change, because the second value compares equal
            ' to the first.
            If _LicenseSuspendedMonths <> Value Then
                ValueChanged("LicenseSuspendedMonths", _LicenseSuspendedMonths, Value)
                _LicenseSuspendedMonths = Value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedMonthsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the three term parts; like the others it is stored as given and never carried into
    ''' Months.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedDays")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
    Public Overridable Property LicenseSuspendedDays As Decimal
        Get
            Return _LicenseSuspendedDays
        End Get
        Set(ByVal Value As Decimal)
            ' The guard compares numeric value only, so replacing 0 with 0.0 produces no event.
            If _LicenseSuspendedDays <> Value Then
                ValueChanged("LicenseSuspendedDays", _LicenseSuspendedDays, Value)
                _LicenseSuspendedDays = Value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseSuspendedDaysChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit column mapped to Boolean; the metadata gives MaxLength 1 and an empty default, and the
    ''' setter enforces neither.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the DL was collected in court.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="LicenseReceivedByCourt")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the DL was collected in court.")> _
    Public Overridable Property LicenseReceivedByCourt As Boolean
        Get
            Return _LicenseReceivedByCourt
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real flip passes this test, so setting True twice in a row reports one change
            ' and raises one event.
            If _LicenseReceivedByCourt <> Value Then
                ValueChanged("LicenseReceivedByCourt", _LicenseReceivedByCourt, Value)
                _LicenseReceivedByCourt = Value
                If Not _bSuppressDirty Then
                    RaiseEvent LicenseReceivedByCourtChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Currency amount mapped to the native money type; MaxLength 8 is the column size in the
    ''' metadata, and the object keeps full Decimal precision, so 10.12345 is held as given.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Fine (pg 120)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FineAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Fine (pg 120)")> _
    Public Overridable Property FineAmount As Decimal
        Get
            Return _FineAmount
        End Get
        Set(ByVal Value As Decimal)
            ' 100.00 and 100 compare equal as Decimal, so re-entering an amount with extra
            ' trailing zeros changes nothing.
            If _FineAmount <> Value Then
                ValueChanged("FineAmount", _FineAmount, Value)
                _FineAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FineAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Court cost is independent of the fine; no total is computed in this class, and changing one
    ''' amount raises only its own event.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Court Cost (pg 121)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CourtCostAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Court Cost (pg 121)")> _
    Public Overridable Property CourtCostAmount As Decimal
        Get
            Return _CourtCostAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Same guard as the other amounts; a negative value passes it and is stored, since no
            ' sign check is made.
            If _CourtCostAmount <> Value Then
                ValueChanged("CourtCostAmount", _CourtCostAmount, Value)
                _CourtCostAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtCostAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Third money column, with the same zero default and the same setter pattern as FineAmount and
    ''' CourtCostAmount.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Restitution (pg 122)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Restitution (pg 122)")> _
    Public Overridable Property RestitutionAmount As Decimal
        Get
            Return _RestitutionAmount
        End Get
        Set(ByVal Value As Decimal)
            ' ValueChanged sees the previous restitution amount because the field is not assigned
            ' until the next statement.
            If _RestitutionAmount <> Value Then
                ValueChanged("RestitutionAmount", _RestitutionAmount, Value)
                _RestitutionAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RestitutionAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slots 1 to 5 are five parallel columns of identical shape; setters do not look at the other
    ''' slots, so one provision may appear in two slots, and clearing slot 2 does not move slots 3
    ''' to 5 down.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision1")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)")> _
    Public Overridable Property SentenceProvision1 As String
        Get
            Return _SentenceProvision1
        End Get
        Set(ByVal Value As String)
            ' Clearing a slot by assigning Nothing stores an empty string, or does nothing if the
            ' slot is already empty.
            If _SentenceProvision1 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SentenceProvision1", _SentenceProvision1, Value)
                _SentenceProvision1 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceProvision1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 2 repeats the slot 1 rules: 50 varchar characters, trimmed on store, empty default in
    ''' the metadata.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision2")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)")> _
    Public Overridable Property SentenceProvision2 As String
        Get
            Return _SentenceProvision2
        End Get
        Set(ByVal Value As String)
            ' Changes to this slot are reported under the name "SentenceProvision2", which must
            ' match the name in the attribute's ColumnName for the two to line up.
            If _SentenceProvision2 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SentenceProvision2", _SentenceProvision2, Value)
                _SentenceProvision2 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceProvision2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 3 follows the same rules as the earlier slots and raises only its own event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision3")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)")> _
    Public Overridable Property SentenceProvision3 As String
        Get
            Return _SentenceProvision3
        End Get
        Set(ByVal Value As String)
            ' Input made only of spaces, such as "   ", differs from an empty slot, so it is
            ' reported through ValueChanged and then stored as an empty string.
            If _SentenceProvision3 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SentenceProvision3", _SentenceProvision3, Value)
                _SentenceProvision3 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceProvision3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 4 follows the same rules; filling slots out of order is allowed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision4")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)")> _
    Public Overridable Property SentenceProvision4 As String
        Get
            Return _SentenceProvision4
        End Get
        Set(ByVal Value As String)
            ' A 50-character value passes; one more character throws before anything is stored in
            ' this slot.
            If _SentenceProvision4 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SentenceProvision4", _SentenceProvision4, Value)
                _SentenceProvision4 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceProvision4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 5 is the last of the ordinary provision slots; any further provision has no column
    ''' here.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision5")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)")> _
    Public Overridable Property SentenceProvision5 As String
        Get
            Return _SentenceProvision5
        End Get
        Set(ByVal Value As String)
            ' As in the other slots, the stored text is trimmed while ValueChanged receives the
            ' text as passed.
            If _SentenceProvision5 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SentenceProvision5", _SentenceProvision5, Value)
                _SentenceProvision5 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceProvision5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Description string is built from two literals joined with &amp; across lines and lists
    ''' single-letter codes, yet the column holds up to 50 characters and the setter accepts any
    ''' text of that length, not only one of the listed letters.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas " & _
        "prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision1")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas " & _
        "prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision1 As String
        Get
            Return _SpecialSentenceProvision1
        End Get
        Set(ByVal Value As String)
            ' The Nothing-versus-empty rule applies here too: assigning Nothing to an empty slot
            ' is skipped entirely.
            If _SpecialSentenceProvision1 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length check counts surrounding spaces, so a single code letter padded to 51
                ' characters is rejected.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SpecialSentenceProvision1", _SpecialSentenceProvision1, Value)
                _SpecialSentenceProvision1 = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent SpecialSentenceProvision1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 2 of the special provisions mirrors slot 1 and is independent of it; the same code may
    ''' be entered in both.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:=" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas " & _
        "prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision2")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description(" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas " & _
        "prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision2 As String
        Get
            Return _SpecialSentenceProvision2
        End Get
        Set(ByVal Value As String)
            ' Comparison uses the stored, already trimmed text, so setting the same unpadded code
            ' again is a no-op.
            If _SpecialSentenceProvision2 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' Reports the untrimmed new value with the old one still in the field, keeping the
                ' same order as every other setter in the class.
                ValueChanged("SpecialSentenceProvision2", _SpecialSentenceProvision2, Value)
                _SpecialSentenceProvision2 = Value.Trim()
                If Not _bSuppressDirty Then
                    ' Raised only when not suppressed, after the trimmed value is stored, so a
                    ' handler reading SpecialSentenceProvision2 sees the new text.
                    RaiseEvent SpecialSentenceProvision2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
