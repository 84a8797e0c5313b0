Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Partial Public Class cBaseCaseChargeRecommendation
    Inherits SharedRemoting.FENRIZABaseClassItem

    #Region " Member Variables "
    #End Region 'Member Variables

    ''' <summary>
    ''' Slot 3 of five text slots, 3 to 7, whose setters follow the same steps and differ only in
    ''' field, column name and event. A change to one setter's rules has to be repeated in the other
    ''' four to keep them alike.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
          Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision3")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision3() As String
        Get
            ' Returns Nothing until a non-empty string has been assigned.
            Return _SpecialSentenceProvision3
        End Get
        Set(ByVal value As String)
            ' VB string <> treats Nothing and "" as equal, so assigning Nothing over an empty or
            ' Nothing field is ignored. Assigning Nothing over a non-empty value passes this test
            ' and clears the slot to an empty string.
            If _SpecialSentenceProvision3 <> value Then
                ' Without this replacement, value.Length and value.Trim below would throw on
                ' Nothing. Because of the test above, value can only be Nothing here when the slot
                ' holds non-empty text, so ValueChanged then sees the old text and "" rather than
                ' Nothing.
                If value Is Nothing Then value = ""
                ' The limit is checked before trimming. A value of 48 characters plus 3 trailing
                ' spaces is 51 long and is rejected, although it would be stored as 48. The check
                ' comes before ValueChanged, so a rejected value reaches neither ValueChanged nor
                ' the field. GetCurrentMethod.Name here gives the setter name,
                ' set_SpecialSentenceProvision3.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' This is called before the field is overwritten, so it still receives the old
                ' value. It is passed the untrimmed new value, which can differ from what the next
                ' line stores.
                ValueChanged("SpecialSentenceProvision3", _SpecialSentenceProvision3, value)
                ' The stored value is trimmed, but the test above compares the untrimmed value.
                ' Assigning "F " over a stored "F" therefore counts as a change: ValueChanged runs
                ' and the event fires, yet the field stays "F".
                _SpecialSentenceProvision3 = value.Trim
                ' _bSuppressDirty gates only the event. ValueChanged above has already run,
                ' whatever the flag holds.
                If Not _bSuppressDirty Then
                    ' The event carries EventArgs.Empty, so a handler gets neither the old nor the
                    ' new value and must read the property itself.
                    RaiseEvent SpecialSentenceProvision3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 4 follows the same rules as slot 3. Nothing equals empty, the 50-character limit
    ''' applies before trimming, and the exception receives set_SpecialSentenceProvision4.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
          Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision4")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision4() As String
        Get
            ' A value set through the setter below reads back trimmed at both ends. Assigning " K
            ' " and then reading the property gives "K", not the string that was passed in.
            Return _SpecialSentenceProvision4
        End Get
        Set(ByVal value As String)
            ' Assigning the string the slot already holds stops here, with no ValueChanged call
            ' and no event. An event handler that assigns the property its current value also ends
            ' here, so it does not re-enter ValueChanged or raise the event again.
            If _SpecialSentenceProvision4 <> value Then
                ' Nothing becomes "" here so the length check and Trim have a string to work on.
                ' For example, Nothing assigned over a stored "P" reaches ValueChanged as
                ' ("SpecialSentenceProvision4", "P", "") and leaves the slot empty.
                If value Is Nothing Then value = ""
                ' The limit counts the characters of the raw string, so exactly 50 passes and 51
                ' throws. The exception arguments, including the table name from GetTableName and
                ' the reflected method name, are evaluated only when the limit is exceeded. The
                ' throw leaves the stored value as it was.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' The first argument is the same text as ColumnName in the DBColumn attribute
                ' above. A copy of this setter made for another slot has to change this string and
                ' the event name together, or ValueChanged receives the wrong slot's name.
                ValueChanged("SpecialSentenceProvision4", _SpecialSentenceProvision4, value)
                ' Trimming here means a value with trailing spaces always reads back shorter than
                ' the length that was checked above.
                _SpecialSentenceProvision4 = value.Trim
                ' The event comes after the field is written, so a handler that reads
                ' SpecialSentenceProvision4 sees the trimmed new text, not the value that was
                ' passed in.
                If Not _bSuppressDirty Then
                    ' Me is passed as the sender, so one handler attached to several records can
                    ' tell them apart by the sender argument.
                    RaiseEvent SpecialSentenceProvision4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 5 follows the same rules as slot 3. Nothing equals empty, the 50-character limit
    ''' applies before trimming, and the exception receives set_SpecialSentenceProvision5.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
          Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision5")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision5() As String
        Get
            ' After Nothing has been assigned over existing text, this returns "" rather than
            ' Nothing, because the setter replaced Nothing before storing it.
            Return _SpecialSentenceProvision5
        End Get
        Set(ByVal value As String)
            ' Worked case: stored "F", new value Nothing. VB treats Nothing as "" here, and "F" <>
            ' "" is true, so the body runs. With a stored "" and a new Nothing the two compare
            ' equal and the body is skipped.
            If _SpecialSentenceProvision5 <> value Then
                ' In the worked case above, value becomes "" here, and that empty string is what
                ' ValueChanged receives and what the slot then stores.
                If value Is Nothing Then value = ""
                ' A 51-character value throws here before anything else runs, so slot 5 keeps its
                ' prior text. The check is on the raw string, so a caller who wants to pass 50
                ' meaningful characters with padding around them has to trim before assigning.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' If ValueChanged throws, the assignment below never happens and the event is not
                ' raised, so slot 5 keeps its old value.
                ValueChanged("SpecialSentenceProvision5", _SpecialSentenceProvision5, value)
                ' Trim removes leading as well as trailing white space, so " G" is stored as "G"
                ' and "G " is stored as "G".
                _SpecialSentenceProvision5 = value.Trim
                ' With the flag set, slot 5 still changes and ValueChanged still runs. Only
                ' listeners of SpecialSentenceProvision5Changed miss the update and would have to
                ' reread the property themselves.
                If Not _bSuppressDirty Then
                    ' EventArgs.Empty is a shared instance, so no new argument object is created
                    ' for each change.
                    RaiseEvent SpecialSentenceProvision5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 6 follows the same rules as slot 3. Nothing equals empty, the 50-character limit
    ''' applies before trimming, and the exception receives set_SpecialSentenceProvision6.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
          Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision6")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision6() As String
        Get
            ' The getter does no work of its own. Trimming and the handling of Nothing happen only
            ' in the setter, so what is returned is exactly what the field holds.
            Return _SpecialSentenceProvision6
        End Get
        Set(ByVal value As String)
            ' Worked case: stored "" and new value "  " (two spaces). The strings differ, so the
            ' body runs even though the stored result below ends up as the same "".
            If _SpecialSentenceProvision6 <> value Then
                ' In the two-space case value is already a string, and this line changes nothing.
                If value Is Nothing Then value = ""
                ' Two characters are within the 50 limit, so the two-space case goes on to
                ' ValueChanged.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' In the two-space case this is called with ("SpecialSentenceProvision6", "", "
                ' "). It reports a change even though the slot ends up holding "" again.
                ValueChanged("SpecialSentenceProvision6", _SpecialSentenceProvision6, value)
                ' Here the two spaces trim to "", so the field is rewritten with the same empty
                ' text it already had.
                _SpecialSentenceProvision6 = value.Trim
                ' The flag is read at the time of each assignment, so it decides for this
                ' assignment alone whether listeners hear about it.
                If Not _bSuppressDirty Then
                    ' In the two-space case this event still fires, so a handler can receive a
                    ' Changed event even though the property reads the same before and after.
                    RaiseEvent SpecialSentenceProvision6Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 7 follows the same rules as slot 3. Nothing equals empty, the 50-character limit
    ''' applies before trimming, and the exception receives set_SpecialSentenceProvision7.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
          Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision7")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)")> _
    Public Overridable Property SpecialSentenceProvision7() As String
        Get
            ' Slot 7 is the last of the five text slots. Its getter and setter match slots 3 to 6
            ' apart from the field, column name and event.
            Return _SpecialSentenceProvision7
        End Get
        Set(ByVal value As String)
            ' Nothing over Nothing, Nothing over "" and "" over Nothing all compare equal here.
            ' Clearing an already empty slot 7 therefore has no effect and raises no event.
            If _SpecialSentenceProvision7 <> value Then
                ' Value is Nothing at this point only when slot 7 holds text that the assignment
                ' is clearing.
                If value Is Nothing Then value = ""
                ' Worked case: a 60-character value throws here with 50 as the limit and
                ' set_SpecialSentenceProvision7 as the method name. Slot 7 keeps its old text and
                ' no event fires.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' The new value passed here is the untrimmed string with Nothing already replaced.
                ' It is at most 50 characters long and may still have surrounding spaces.
                ValueChanged("SpecialSentenceProvision7", _SpecialSentenceProvision7, value)
                ' After this line slot 7 holds at most 50 characters, and fewer when the value had
                ' leading or trailing white space.
                _SpecialSentenceProvision7 = value.Trim
                ' Changing the flag between two assignments decides, for each assignment
                ' separately, whether its event is raised.
                If Not _bSuppressDirty Then
                    ' The event is raised last, after ValueChanged and the write. A handler that
                    ' throws passes the exception to the caller but does not undo either of those
                    ' steps.
                    RaiseEvent SpecialSentenceProvision7Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Years part of the drug trafficking term. The setter has no range check, so negative and
    ''' fractional values are stored as given. The MaxLength of 9 in the attribute is not enforced
    ''' by this setter.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
          Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermYears")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
    Public Overridable Property DrugTraffickingTermYears() As Decimal
        Get
            ' Returns 0 for a record whose term has never been set.
            Return _DrugTraffickingTermYears
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores scale. Assigning 1.00 over a stored 1.0 counts as no
            ' change, and the field keeps 1.0 as it was.
            If _DrugTraffickingTermYears <> value Then
                ' Same order as the text slots: ValueChanged sees the old value before the field
                ' is written, and the event follows only after the write.
                ValueChanged("DrugTraffickingTermYears", _DrugTraffickingTermYears, value)
                ' The value is stored as given. For example, -2.5 years is kept as -2.5.
                _DrugTraffickingTermYears = value
                ' As with the text slots, the flag suppresses only the event; ValueChanged has
                ' already run.
                If Not _bSuppressDirty Then
                    ' When a caller sets years, months and days in turn, a handler on this event
                    ' runs while months and days still hold their previous values.
                    RaiseEvent DrugTraffickingTermYearsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Months part of the term. It is independent of years and days, so a value of 12 or more is
    ''' not carried into the years.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
          Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermMonths")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
    Public Overridable Property DrugTraffickingTermMonths() As Decimal
        Get
            ' The three term parts are read separately, and nothing here combines them into one
            ' length. Setting 1 year, 18 months and 45 days reads back as 1, 18 and 45.
            Return _DrugTraffickingTermMonths
        End Get
        Set(ByVal value As Decimal)
            ' Unlike the text slots there is no Nothing case, because a Decimal always holds a
            ' number. The test either finds a numeric difference or stops the assignment.
            If _DrugTraffickingTermMonths <> value Then
                ' Setting months from 6 to 18 calls this with ("DrugTraffickingTermMonths", 6,
                ' 18). The old value is read before the field is written below.
                ValueChanged("DrugTraffickingTermMonths", _DrugTraffickingTermMonths, value)
                ' No rounding or trimming is applied: the value that passed the comparison is the
                ' value stored.
                _DrugTraffickingTermMonths = value
                ' Setting months to 18 while the flag is set still updates the field and still
                ' calls ValueChanged. Only DrugTraffickingTermMonthsChanged stays silent.
                If Not _bSuppressDirty Then
                    ' Each term part has its own event, so a listener that needs the whole term
                    ' has to subscribe to the years, months and days events separately.
                    RaiseEvent DrugTraffickingTermMonthsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Days part of the term. No check ties it to a month length, so 45 days is stored as 45.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
          Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="DrugTraffickingTermDays")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
    Public Overridable Property DrugTraffickingTermDays() As Decimal
        Get
            ' Returns the days part as stored, so 45 is returned as 45 and not as one month and 15
            ' days.
            Return _DrugTraffickingTermDays
        End Get
        Set(ByVal value As Decimal)
            ' Setting days from 0 to 45 passes this test. Setting 45 again is ignored, with no
            ' ValueChanged call and no event.
            If _DrugTraffickingTermDays <> value Then
                ' In the 0 to 45 case this receives ("DrugTraffickingTermDays", 0, 45).
                ValueChanged("DrugTraffickingTermDays", _DrugTraffickingTermDays, value)
                ' From this write on, the getter returns 45 in that case.
                _DrugTraffickingTermDays = value
                ' When the flag is set, the days field and ValueChanged are updated while this
                ' event stays silent.
                If Not _bSuppressDirty Then
                    ' Handlers run after the write, so reading DrugTraffickingTermDays inside one
                    ' gives the new number.
                    RaiseEvent DrugTraffickingTermDaysChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute maps this to a money column, but the setter has no range or scale check. A
    ''' value such as 12.34567 is held here with all five decimal places.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, _
          Description:="OBTS Data Element: Cost of Supervision Rate (pg 130)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CostOfSupervisionRate")> _
    <Category("Database Fields"), _
     Description("OBTS Data Element: Cost of Supervision Rate (pg 130)")> _
    Public Overridable Property CostOfSupervisionRate() As Decimal
        Get
            ' The rate is returned with the scale it was given. Values 25.50 and 25.5 set on
            ' different records compare equal but show different trailing zeros when formatted.
            Return _CostOfSupervisionRate
        End Get
        Set(ByVal value As Decimal)
            ' As with the term fields, 25 and 25.00 compare equal, so assigning one over the other
            ' does nothing.
            If _CostOfSupervisionRate <> value Then
                ' ValueChanged is passed the full-precision Decimal, so a value of 12.34567
                ' reaches it unrounded, not cut to money scale.
                ValueChanged("CostOfSupervisionRate", _CostOfSupervisionRate, value)
                ' All fractional digits are kept in the field. For example, 12.34567 is stored and
                ' read back as 12.34567.
                _CostOfSupervisionRate = value
                ' As in the other setters, the flag only decides whether
                ' CostOfSupervisionRateChanged is raised. The new rate has already been stored by
                ' this point.
                If Not _bSuppressDirty Then
                    ' The event is raised after the write, so a handler reading
                    ' CostOfSupervisionRate gets the new rate with the scale it was given.
                    RaiseEvent CostOfSupervisionRateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class 'cBaseCaseChargeRecommendation
