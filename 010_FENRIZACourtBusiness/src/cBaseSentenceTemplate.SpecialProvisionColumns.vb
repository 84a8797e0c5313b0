Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports FENRIZA.Main
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Private Storage "
#End Region

	''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision3")> _
	Public Overridable Property SpecialSentenceProvision3 As String
		Get
			' This can return Nothing if the slot was never set or was only set to "". Callers
			' that call string members on the result need to allow for that.
			Return _SpecialSentenceProvision3
		End Get
		Set(value As String)
			' VB's string <> treats Nothing and "" as equal. Setting "" on a slot that was never
			' set reports no change, raises no event and leaves the field as Nothing. The
			' comparison is against the stored text, which has been trimmed. If "F " was set
			' earlier, "F" is stored, so setting "F " again counts as a change every time.
			If _SpecialSentenceProvision3 <> value Then
				If value Is Nothing Then value = String.Empty
				' The limit is tested on the untrimmed value. A 53-character value made of 48
				' characters plus 5 spaces is rejected, even though the trimmed text would fit.
				' Keep 50 equal to MaxLength:=50 in the DBColumn attribute above. A Nothing value
				' arrives here as the empty string set on the line above, so it clears the slot.
				If value.Length > 50 Then
					' Inside a property setter the current method name is
					' "set_SpecialSentenceProvision3". The exception is thrown before
					' ValueChanged, so a rejected value leaves the field, the change report and
					' the event untouched.
					Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				End If
				' This runs before the field is overwritten, so it receives the previously stored
				' value as the old one. It runs whether or not _bSuppressDirty is set. Suppression
				' only silences the event below.
				ValueChanged("SpecialSentenceProvision3", _SpecialSentenceProvision3, value)
				' Trim runs after the length check and after ValueChanged. ValueChanged therefore
				' receives the untrimmed text, and the stored text can be shorter. For example,
				' setting "  G  " reports "  G  " as the new value but stores "G".
				_SpecialSentenceProvision3 = value.Trim()
				' The event is raised after the field is written, so a handler that reads the
				' property sees the new, trimmed text. With _bSuppressDirty set, the value is
				' still stored and still reported through ValueChanged. Only this event is
				' skipped.
				If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision3Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision4")> _
	Public Overridable Property SpecialSentenceProvision4 As String
		Get
			' This can return Nothing if slot 4 was never set or was only set to "".
			Return _SpecialSentenceProvision4
		End Get
		Set(value As String)
			' The same rules apply as in SpecialSentenceProvision3. Nothing and "" compare equal,
			' and the comparison is against the trimmed stored text.
			If _SpecialSentenceProvision4 <> value Then
				If value Is Nothing Then value = String.Empty
				' The untrimmed length is checked against 50, which must match the DBColumn
				' MaxLength. Nothing arrives here as an empty string and clears the slot.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged receives the stored value and the untrimmed new one before the
				' field changes.
				ValueChanged("SpecialSentenceProvision4", _SpecialSentenceProvision4, value)
				' The trimmed text is what later comparisons and the getter see.
				_SpecialSentenceProvision4 = value.Trim()
				' The event fires after the write, and only when _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision4Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision5")> _
	Public Overridable Property SpecialSentenceProvision5 As String
		Get
			' This can return Nothing if slot 5 was never set or was only set to "".
			Return _SpecialSentenceProvision5
		End Get
		Set(value As String)
			' Nothing and "" compare equal here, so clearing an unset slot reports nothing.
			If _SpecialSentenceProvision5 <> value Then
				If value Is Nothing Then value = String.Empty
				' The raw length is limited to 50 to match MaxLength:=50. Surrounding spaces count
				' toward it.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged sees the untrimmed value and runs even when events are suppressed.
				ValueChanged("SpecialSentenceProvision5", _SpecialSentenceProvision5, value)
				' Because the trimmed text is stored, re-setting the same padded text counts as a
				' change again.
				_SpecialSentenceProvision5 = value.Trim()
				' The event fires after the write, and only when _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision5Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision6")> _
	Public Overridable Property SpecialSentenceProvision6 As String
		Get
			' This can return Nothing if slot 6 was never set or was only set to "".
			Return _SpecialSentenceProvision6
		End Get
		Set(value As String)
			' Nothing and "" compare equal here, and the comparison is against the trimmed stored
			' text.
			If _SpecialSentenceProvision6 <> value Then
				If value Is Nothing Then value = String.Empty
				' The raw length is limited to 50 to match MaxLength:=50. A Nothing value arrives
				' here as an empty string and clears the slot.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged is called before the write, with the old stored text and the
				' untrimmed new text.
				ValueChanged("SpecialSentenceProvision6", _SpecialSentenceProvision6, value)
				' The stored text can be shorter than the text just reported.
				_SpecialSentenceProvision6 = value.Trim()
				' The event fires after the write, and only when _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision6Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of "Hoax Bomb" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision7")> _
	Public Overridable Property SpecialSentenceProvision7 As String
		Get
			' This can return Nothing if slot 7 was never set or was only set to "".
			Return _SpecialSentenceProvision7
		End Get
		Set(value As String)
			' Nothing and "" compare equal here, and the comparison is against the trimmed stored
			' text.
			If _SpecialSentenceProvision7 <> value Then
				If value Is Nothing Then value = String.Empty
				' The raw length is limited to 50 to match MaxLength:=50. Surrounding spaces count
				' toward it.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged is called before the write, with the old stored text and the
				' untrimmed new text, whatever _bSuppressDirty is.
				ValueChanged("SpecialSentenceProvision7", _SpecialSentenceProvision7, value)
				' The trimmed text is what the getter returns and what the next comparison uses.
				_SpecialSentenceProvision7 = value.Trim()
				' The event fires after the write, and only when _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision7Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Drug Trafficking Term (pg 129) in Years
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength:=9, NativeType:="decimal", OBTS:=False, DefaultValue:="((0))", ColumnName:="DrugTraffickingTermYears")> _
	Public Overridable Property DrugTraffickingTermYears As Decimal
		Get
			Return _DrugTraffickingTermYears
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so 5 and 5.00 compare equal. Setting 5.00 over a
			' stored 5 reports nothing and keeps the stored 5.
			If _DrugTraffickingTermYears <> value Then
				' There is no range check. Negative or fractional values are reported and stored
				' as given.
				ValueChanged("DrugTraffickingTermYears", _DrugTraffickingTermYears, value)
				_DrugTraffickingTermYears = value
				' The event fires after the write, and only when the value differed and
				' _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermYearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Drug Trafficking Term (pg 129) in Months
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength:=9, NativeType:="decimal", OBTS:=False, DefaultValue:="((0))", ColumnName:="DrugTraffickingTermMonths")> _
	Public Overridable Property DrugTraffickingTermMonths As Decimal
		Get
			Return _DrugTraffickingTermMonths
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so 3 and 3.0 are not a change.
			If _DrugTraffickingTermMonths <> value Then
				' No range check is made. A months value above 11 is kept as given and is not
				' moved into years.
				ValueChanged("DrugTraffickingTermMonths", _DrugTraffickingTermMonths, value)
				_DrugTraffickingTermMonths = value
				' The event fires after the write, and only when the value differed and
				' _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Drug Trafficking Term (pg 129) in Days
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength:=9, NativeType:="decimal", OBTS:=False, DefaultValue:="((0))", ColumnName:="DrugTraffickingTermDays")> _
	Public Overridable Property DrugTraffickingTermDays As Decimal
		Get
			Return _DrugTraffickingTermDays
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so 10 and 10.00 are not a change.
			If _DrugTraffickingTermDays <> value Then
				' No range check is made. A days value above a month's length is kept as given.
				ValueChanged("DrugTraffickingTermDays", _DrugTraffickingTermDays, value)
				_DrugTraffickingTermDays = value
				' The event fires after the write, and only when the value differed and
				' _bSuppressDirty is not set.
				If Not _bSuppressDirty Then RaiseEvent DrugTraffickingTermDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
    ''' OBTS Data Element: Cost of Supervision Rate (pg 130)
	''' </summary>
	<Category("Database Fields")> _
	<Description("OBTS Data Element: Cost of Supervision Rate (pg 130)")> _
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Cost of Supervision Rate (pg 130)", MaxLength:=8, NativeType:="money", OBTS:=False, DefaultValue:="((0))", ColumnName:="CostOfSupervisionRate")> _
	Public Overridable Property CostOfSupervisionRate As Decimal
		Get
			Return _CostOfSupervisionRate
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so setting 25.00 over a stored 25 is not a change
			' and the stored 25 is kept.
			If _CostOfSupervisionRate <> value Then
				' ValueChanged gets the unrounded value and runs before the field is written, even
				' when _bSuppressDirty is set.
				ValueChanged("CostOfSupervisionRate", _CostOfSupervisionRate, value)
				' There is no range or rounding check, so negative rates are stored as given.
				_CostOfSupervisionRate = value
				' Handlers run after the write and see the new rate. Only this event depends on
				' _bSuppressDirty.
				If Not _bSuppressDirty Then RaiseEvent CostOfSupervisionRateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

End Class
