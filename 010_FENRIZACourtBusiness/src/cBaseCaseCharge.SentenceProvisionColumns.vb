Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Framework
Imports FENRIZA.Court

#Region "Base Class"
Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Custom Variables"


#End Region

#Region "Properties"

    ''' <summary>
    ''' OBTS Data Element: Restitution (pg 122)
    ''' </summary>
    ''' <value>Decimal.</value>
    ''' <returns>Decimal.</returns>
    ''' <remarks>Database Field tblCaseCharge.RestitutionAmount</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Restitution (pg 122)"), _
    DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Restitution (pg 122)", _
    MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="RestitutionAmount")> _
    Public Overridable Property RestitutionAmount() As Decimal
        Get
            Return _RestitutionAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so assigning 5.00 over a stored 5 counts as no
            ' change. Nothing is recorded, no event fires, and the field keeps the old 5.
            If _RestitutionAmount <> Value Then
                ' The old amount is read from the field here, so this call must stay above the
                ' assignment. Moving it below would pass the new amount as both old and new.
                ValueChanged("RestitutionAmount", _RestitutionAmount, Value)
                ' The amount is stored exactly as given, with no rounding and no range check. The
                ' MaxLength of 8 on the DBColumn attribute is not enforced by this setter.
                _RestitutionAmount = Value
                ' _bSuppressDirty only gates the event; the change is still recorded and stored
                ' when it is set. The event is raised after the store, so a handler reading
                ' RestitutionAmount sees the new amount.
                If Not _bSuppressDirty Then RaiseEvent RestitutionAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SentenceProvision1</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SentenceProvision1")> _
    Public Overridable Property SentenceProvision1() As String
        Get
            ' Returns the trimmed text stored by the setter, which can differ from the text a
            ' caller assigned.
            Return _SentenceProvision1
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning "" to a field that
            ' still holds Nothing is not a change. The untrimmed value is compared: assigning "F "
            ' over a stored "F" passes this test, is recorded and raises the event, though the
            ' stored text stays "F".
            If _SentenceProvision1 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The limit of 50 must match MaxLength:=50 on the DBColumn attribute. It is
                ' applied before trimming. A 48-character code with one space at each end (50)
                ' passes. A 49-character code with two leading spaces and one trailing (52) is
                ' rejected, although it would trim to 49. Exactly 50 is allowed.
                If Value.Length > 50 Then
                    ' The throw comes before anything is recorded or stored, so a rejected value
                    ' leaves both the field and the change record as they were. GetCurrentMethod
                    ' inside a setter names the accessor, so the exception carries
                    ' "set_SentenceProvision1", not "SentenceProvision1".
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' The recorded new value is the untrimmed one, while the field receives the
                    ' trimmed one: "  F" is recorded as "  F" and stored as "F". The old value
                    ' must be passed before the assignment below overwrites it.
                    ValueChanged("SentenceProvision1", _SentenceProvision1, Value)
                    ' Trim removes leading and trailing white space only, so an all-blank value
                    ' such as "   " is stored as "".
                    _SentenceProvision1 = Value.Trim
                    ' When _bSuppressDirty is set, only this event is skipped; the change is still
                    ' recorded and stored. It fires after the store, so handlers read the trimmed
                    ' value.
                    If Not _bSuppressDirty Then RaiseEvent SentenceProvision1Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SentenceProvision2</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SentenceProvision2")> _
    Public Overridable Property SentenceProvision2() As String
        Get
            ' Returns the trimmed text, not necessarily what was assigned.
            Return _SentenceProvision2
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed value, and Nothing equals "" here. Trailing or
            ' leading blanks alone make a value count as changed.
            If _SentenceProvision2 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Measured before trimming; the 50 must stay equal to the attribute's MaxLength. A
                ' value of exactly 50 passes.
                If Value.Length > 50 Then
                    ' No change is recorded or stored when this throws. The method name in the
                    ' exception is "set_SentenceProvision2".
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' Receives the untrimmed new value and the old field value, which is why it
                    ' precedes the assignment.
                    ValueChanged("SentenceProvision2", _SentenceProvision2, Value)
                    _SentenceProvision2 = Value.Trim
                    ' The event depends on _bSuppressDirty; the store and the record above do not.
                    ' Handlers see the stored, trimmed value.
                    If Not _bSuppressDirty Then RaiseEvent SentenceProvision2Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SentenceProvision3</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SentenceProvision3")> _
    Public Overridable Property SentenceProvision3() As String
        Get
            Return _SentenceProvision3
        End Get
        Set(ByVal Value As String)
            ' Untrimmed comparison: " X" against a stored "X" counts as a change. Nothing and ""
            ' compare equal.
            If _SentenceProvision3 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length is checked on the raw text, so surrounding blanks count toward the
                ' limit of 50. It must match MaxLength on the attribute.
                If Value.Length > 50 Then
                    ' The exception names "set_SentenceProvision3" and leaves the field unchanged.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' The old value is passed before it is overwritten. The new value is passed
                    ' untrimmed, so the record and the field can differ by surrounding blanks.
                    ValueChanged("SentenceProvision3", _SentenceProvision3, Value)
                    _SentenceProvision3 = Value.Trim
                    ' Raised only when _bSuppressDirty is off, and only after the trimmed value is
                    ' stored.
                    If Not _bSuppressDirty Then RaiseEvent SentenceProvision3Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SentenceProvision4</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SentenceProvision4")> _
    Public Overridable Property SentenceProvision4() As String
        Get
            Return _SentenceProvision4
        End Get
        Set(ByVal Value As String)
            ' Raw text is compared against the trimmed stored text, so padding alone passes this
            ' test and triggers a record and an event.
            If _SentenceProvision4 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Fifty is inclusive and is applied to the untrimmed length; keep it in step with
                ' the attribute's MaxLength.
                If Value.Length > 50 Then
                    ' The exception carries "set_SentenceProvision4"; nothing is recorded or
                    ' stored on this path.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' This must run before the assignment so the old value is still in the field.
                    ' The new value passed is untrimmed.
                    ValueChanged("SentenceProvision4", _SentenceProvision4, Value)
                    _SentenceProvision4 = Value.Trim
                    ' _bSuppressDirty silences only this event; the value is still stored and
                    ' recorded.
                    If Not _bSuppressDirty Then RaiseEvent SentenceProvision4Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SentenceProvision5</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SentenceProvision5")> _
    Public Overridable Property SentenceProvision5() As String
        Get
            Return _SentenceProvision5
        End Get
        Set(ByVal Value As String)
            ' Comparing untrimmed input with the trimmed field means "Z " over "Z" is treated as a
            ' change. Nothing and "" are treated as equal.
            If _SentenceProvision5 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Blanks count toward the 50 because trimming happens afterward. The limit must
                ' agree with MaxLength:=50.
                If Value.Length > 50 Then
                    ' The method name reported is "set_SentenceProvision5". The field and the
                    ' change record are untouched when this throws.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' The old value is passed before the assignment replaces it. The new value
                    ' goes in as typed, blanks included.
                    ValueChanged("SentenceProvision5", _SentenceProvision5, Value)
                    _SentenceProvision5 = Value.Trim
                    ' Fires after the trimmed store, and only when _bSuppressDirty is not set.
                    If Not _bSuppressDirty Then RaiseEvent SentenceProvision5Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SpecialSentenceProvision1</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision1")> _
    Public Overridable Property SpecialSentenceProvision1() As String
        Get
            Return _SpecialSentenceProvision1
        End Get
        Set(ByVal Value As String)
            ' The setter accepts any text up to 50 characters; it does not check the value against
            ' the letter codes listed in the summary. The untrimmed comparison makes "F " over a
            ' stored "F" count as a change.
            If _SpecialSentenceProvision1 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The length is taken before trimming, so padding can push an otherwise short code
                ' past 50. Keep this in step with MaxLength on the attribute.
                If Value.Length > 50 Then
                    ' The exception reports "set_SpecialSentenceProvision1"; nothing is recorded
                    ' or stored.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' Records the untrimmed text, while the field receives the trimmed text. The
                    ' call must precede the assignment to capture the old value.
                    ValueChanged("SpecialSentenceProvision1", _SpecialSentenceProvision1, Value)
                    _SpecialSentenceProvision1 = Value.Trim
                    ' Only the event is gated by _bSuppressDirty; handlers read the trimmed value.
                    If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision1Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    '''  OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SpecialSentenceProvision2</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description(" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:=" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision2")> _
    Public Overridable Property SpecialSentenceProvision2() As String
        Get
            Return _SpecialSentenceProvision2
        End Get
        Set(ByVal Value As String)
            ' No check against the listed letter codes is made here; any text up to 50 characters
            ' is accepted. Padding alone counts as a change.
            If _SpecialSentenceProvision2 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Fifty is inclusive and is measured on the raw text.
                If Value.Length > 50 Then
                    ' The exception names "set_SpecialSentenceProvision2" and leaves the field as
                    ' it was.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' The old value must be passed before it is overwritten. The new value is
                    ' passed untrimmed.
                    ValueChanged("SpecialSentenceProvision2", _SpecialSentenceProvision2, Value)
                    _SpecialSentenceProvision2 = Value.Trim
                    ' Skipped when _bSuppressDirty is set; the value is stored regardless.
                    If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision2Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SpecialSentenceProvision3</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision3")> _
    Public Overridable Property SpecialSentenceProvision3() As String
        Get
            Return _SpecialSentenceProvision3
        End Get
        Set(ByVal Value As String)
            ' Any text up to 50 characters is accepted, not only the listed codes. The comparison
            ' uses the untrimmed value, and Nothing equals "".
            If _SpecialSentenceProvision3 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Blanks count toward the limit, which must match the attribute's MaxLength.
                If Value.Length > 50 Then
                    ' The exception reports "set_SpecialSentenceProvision3"; no record or store
                    ' happens on this path.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' Passes the untrimmed new value and the old value; it must stay above the
                    ' assignment.
                    ValueChanged("SpecialSentenceProvision3", _SpecialSentenceProvision3, Value)
                    _SpecialSentenceProvision3 = Value.Trim
                    ' Raised after the trimmed store, only when _bSuppressDirty is off.
                    If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision3Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SpecialSentenceProvision4</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision4")> _
    Public Overridable Property SpecialSentenceProvision4() As String
        Get
            Return _SpecialSentenceProvision4
        End Get
        Set(ByVal Value As String)
            ' No restriction to the listed codes applies. Untrimmed input compared with trimmed
            ' storage makes padding alone a change.
            If _SpecialSentenceProvision4 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Fifty is inclusive, counted before trimming, and tied to MaxLength on the
                ' attribute.
                If Value.Length > 50 Then
                    ' The exception carries "set_SpecialSentenceProvision4"; the field keeps its
                    ' value.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' The old value is read here before the assignment below replaces it. The new
                    ' value is recorded with its blanks.
                    ValueChanged("SpecialSentenceProvision4", _SpecialSentenceProvision4, Value)
                    _SpecialSentenceProvision4 = Value.Trim
                    ' _bSuppressDirty affects only this event, not the store or the record.
                    If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision4Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)
    ''' </summary>
    ''' <value>String, Maximum Length: 50.</value>
    ''' <returns>String.</returns>
    ''' <remarks>Database Field tblCaseCharge.SpecialSentenceProvision5</remarks>
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)"), _
    DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision5")> _
    Public Overridable Property SpecialSentenceProvision5() As String
        Get
            Return _SpecialSentenceProvision5
        End Get
        Set(ByVal Value As String)
            ' Any text up to 50 characters is accepted, not only the listed letters. "F " over a
            ' stored "F" passes as a change.
            If _SpecialSentenceProvision5 <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The untrimmed length is checked against 50, which must equal the attribute's
                ' MaxLength.
                If Value.Length > 50 Then
                    ' The exception reports "set_SpecialSentenceProvision5"; nothing is recorded
                    ' or stored.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Else
                    ' Must precede the assignment so the old value is still available. The
                    ' recorded new value keeps any blanks that Trim then removes.
                    ValueChanged("SpecialSentenceProvision5", _SpecialSentenceProvision5, Value)
                    _SpecialSentenceProvision5 = Value.Trim
                    ' Fires after the trimmed value is stored, and only when _bSuppressDirty is
                    ' not set.
                    If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision5Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class

#End Region
