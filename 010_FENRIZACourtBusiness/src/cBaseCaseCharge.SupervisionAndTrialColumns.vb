Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection

Partial Public MustInherit Class cBaseCaseCharge
	Inherits FENRIZABaseClassItem

	#Region "Property Declarations"

	'special sentences provisions
	'F - Firearms Offense (section 775.087, FS.)
	'Y - Youthful Offender Act (section 958.04, FS.)
	'M - Capital Offense 
	'R - Resentencing
	'D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).
	'G - Defendant/Juvenile sentenced under Sentencing Guidelines.
	'C - Controlled Substance Within 1,000 Feet of School
	'S - Short-Barreled Rifle, Shotgun, Machine Gun
	'E - Continuing Criminal Enterprise
	'P - Prison Credit
	'L - Law Enforcement Protection Act
	'T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).
	'J - Junny-Rios-Martinez, Jr. Act of 1992.
	'O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm	provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).
	'A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).
	'W - Making, Throwing a Destructive Device 
	'B - Planting of ''Hoax Bomb'' requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after)
	'K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.
	'Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.
	'U - Wearing mask while committing offense; enhanced penalties in accordance with section 77
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision6")> _
	<Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 6 (May be replaced with new table)")> _
	Public Overridable Property SpecialSentenceProvision6() As String
		Get
			Return _SpecialSentenceProvision6
		End Get
		Set(ByVal value As String)
			' VB string "=" treats Nothing and "" as equal, so assigning "" to an unset field
			' returns here and reports no change. The comparison uses the untrimmed value against
			' the trimmed stored one, so assigning "F " over a stored "F" goes on and is reported
			' as a change, while the stored text stays "F".
			If _SpecialSentenceProvision6 = value Then Return
			If value Is Nothing Then value = String.Empty
			' The length is checked before trimming. A 51-character value that would trim to 10
			' characters is still rejected. The column holds at most 50 characters.
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			' This must run before the assignment because it is given the previous value, which
			' the next line overwrites. It receives the untrimmed value, so what it sees can
			' differ from what is stored.
			ValueChanged("SpecialSentenceProvision6", _SpecialSentenceProvision6, value)
			_SpecialSentenceProvision6 = value.Trim
			' When dirty tracking is suppressed, the field is still updated and ValueChanged has
			' already run. Only the per-property Changed event is skipped.
			If _bSuppressDirty Then Return
			RaiseEvent SpecialSentenceProvision6Changed(Me, EventArgs.Empty)
		End Set
	End Property
	
	'special sentences provisions
	'F - Firearms Offense (section 775.087, FS.)
	'Y - Youthful Offender Act (section 958.04, FS.)
	'M - Capital Offense 
	'R - Resentencing
	'D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989).
	'G - Defendant/Juvenile sentenced under Sentencing Guidelines.
	'C - Controlled Substance Within 1,000 Feet of School
	'S - Short-Barreled Rifle, Shotgun, Machine Gun
	'E - Continuing Criminal Enterprise
	'P - Prison Credit
	'L - Law Enforcement Protection Act
	'T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86).
	'J - Junny-Rios-Martinez, Jr. Act of 1992.
	'O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm	provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after).
	'A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after).
	'W - Making, Throwing a Destructive Device 
	'B - Planting of ''Hoax Bomb'' requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after)
	'K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases.
	'Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS.
	'U - Wearing mask while committing offense; enhanced penalties in accordance with section 77
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="SpecialSentenceProvision7")> _
	<Category("Database Fields"), Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 7 (May be replaced with new table)")> _
	Public Overridable Property SpecialSentenceProvision7() As String
		Get
			Return _SpecialSentenceProvision7
		End Get
		Set(ByVal value As String)
			' The checks, trimming and event order are the same as SpecialSentenceProvision6.
			' Nothing stops the same provision code from being stored in more than one slot.
			If _SpecialSentenceProvision7 = value Then Return
			If value Is Nothing Then value = String.Empty
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("SpecialSentenceProvision7", _SpecialSentenceProvision7, value)
			_SpecialSentenceProvision7 = value.Trim
			If _bSuppressDirty Then Return
			RaiseEvent SpecialSentenceProvision7Changed(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description := "OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength := 9, DefaultValue := "((0))", NativeType := "decimal", OBTS := True, ColumnName := "DrugTraffickingTermYears")> _
	<Category("Database Fields"), Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
	Public Overridable Property DrugTraffickingTermYears() As Decimal
		Get
			Return _DrugTraffickingTermYears
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores scale. Assigning 2.00 over a stored 2 exits here, and the
			' stored value keeps its original scale.
			If _DrugTraffickingTermYears = Value Then Exit Property
			ValueChanged("DrugTraffickingTermYears", _DrugTraffickingTermYears, Value)
			' This decimal field is separate from OBTSDrugTraffickingTermYears. Setting it does
			' not update the integer OBTS field, so each must be set on its own.
			_DrugTraffickingTermYears = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent DrugTraffickingTermYearsChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description := "OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength := 9, DefaultValue := "((0))", NativeType := "decimal", OBTS := True, ColumnName := "DrugTraffickingTermMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
	Public Overridable Property DrugTraffickingTermMonths() As Decimal
		Get
			Return _DrugTraffickingTermMonths
		End Get
		Set(ByVal Value As Decimal)
			If _DrugTraffickingTermMonths = Value Then Exit Property
			ValueChanged("DrugTraffickingTermMonths", _DrugTraffickingTermMonths, Value)
			' Months are not folded into years. A value of 14 stays 14 and is not turned into 1
			' year 2 months.
			_DrugTraffickingTermMonths = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent DrugTraffickingTermMonthsChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description := "OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength := 9, DefaultValue := "((0))", NativeType := "decimal", OBTS := True, ColumnName := "DrugTraffickingTermDays")> _
	<Category("Database Fields"), Description("OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
	Public Overridable Property DrugTraffickingTermDays() As Decimal
		Get
			Return _DrugTraffickingTermDays
		End Get
		Set(ByVal Value As Decimal)
			If _DrugTraffickingTermDays = Value Then Exit Property
			ValueChanged("DrugTraffickingTermDays", _DrugTraffickingTermDays, Value)
			' Days are not folded into months. A value of 45 stays 45.
			_DrugTraffickingTermDays = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent DrugTraffickingTermDaysChanged(Me, System.EventArgs.Empty)
		End Set
	End Property


	''' <summary>
	''' This is the Integer OBTS form of the decimal term above. Nothing in this class converts
	''' between the two, so a term such as 2.5 years has no automatic counterpart here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSDrugTraffickingTermYears")> _
	<Category("Database Fields"), Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Years")> _
	Public Overridable Property OBTSDrugTraffickingTermYears() As Integer
		Get
			Return _OBTSDrugTraffickingTermYears
		End Get
		Set(ByVal value As Integer)
			' The same change-then-event order as the decimal fields applies. The integer and
			' decimal forms are compared and stored independently.
			If _OBTSDrugTraffickingTermYears = value Then Exit Property
			ValueChanged("OBTSDrugTraffickingTermYears", _OBTSDrugTraffickingTermYears, value)
			_OBTSDrugTraffickingTermYears = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent OBTSDrugTraffickingTermYearsChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSDrugTraffickingTermMonths")> _
	<Category("Database Fields"), Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Months")> _
	Public Overridable Property OBTSDrugTraffickingTermMonths() As Integer
		Get
			Return _OBTSDrugTraffickingTermMonths
		End Get
		Set(ByVal value As Integer)
			If _OBTSDrugTraffickingTermMonths = value Then Exit Property
			ValueChanged("OBTSDrugTraffickingTermMonths", _OBTSDrugTraffickingTermMonths, value)
			_OBTSDrugTraffickingTermMonths = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent OBTSDrugTraffickingTermMonthsChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="OBTSDrugTraffickingTermDays")> _
	<Category("Database Fields"), Description("OBTS Data Format of OBTS Data Element: Drug Trafficking Term (pg 129) in Days")> _
	Public Overridable Property OBTSDrugTraffickingTermDays() As Integer
		Get
			Return _OBTSDrugTraffickingTermDays
		End Get
		Set(ByVal value As Integer)
			If _OBTSDrugTraffickingTermDays = value Then Exit Property
			ValueChanged("OBTSDrugTraffickingTermDays", _OBTSDrugTraffickingTermDays, value)
			_OBTSDrugTraffickingTermDays = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent OBTSDrugTraffickingTermDaysChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The money column keeps four decimal places, while the Decimal property accepts any scale.
	''' The setter does not check for negative rates.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Cost of Supervision Rate (pg 130)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="CostOfSupervisionRate")> _
	<Category("Database Fields"), Description("OBTS Data Element: Cost of Supervision Rate (pg 130)")> _
	Public Overridable Property CostOfSupervisionRate() As Decimal
		Get
			Return _CostOfSupervisionRate
		End Get
		Set(ByVal value As Decimal)
			If _CostOfSupervisionRate = value Then Exit Property
			ValueChanged("CostOfSupervisionRate", _CostOfSupervisionRate, value)
			_CostOfSupervisionRate = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CostOfSupervisionRateChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	'see tblCounty
	'	OBTS Data Element: County of Supervision (pg 131) 
	'	01 - Alachua
	'	02 - Baker
	'	03 - Bay
	'	04 - Bradford		
	'	05 - Brevard
	'	06 - Broward
	'	07 - Calhoun
	'	08 - Charlotte
	'	09 - Citrus
	'	10 - Clay
	'	11 - Collier
	'	12 - Columbia
	'	13 - Dade
	'	14 - DeSoto
	'	15 - Dixie
	'	16 - Duval
	'	17 - Escambia
	'	18 - Flagler
	'	19 - Franklin
	'	20 - Gadsden
	'	21 - Gilchrist
	'	22 - Glades
	'	23 - Gulf
	'	24 - Hamilton
	'	25 - Hardee
	'	26 - Hendry
	'	27 - Hernando
	'	28 - Highlands
	'	29 - Hillsborough
	'	30 - Holmes
	'	31 - Indian River
	'	32 - Jackson
	'	33 - Jefferson
	'	34 - Lafayette
	'	35 - Lake
	'	36 - Lee
	'	37 - Leon
	'	38 - Levy
	'	39 - Liberty
	'	40 - Madison
	'	41 - Manatee
	'	42 - Marion
	'	43 - Martin
	'	44 - Monroe
	'	45 - Nassau
	'	46 - Okaloosa
	'	47 - Okeechobee
	'	48 - Orange
	'	49 - Osceola
	'	50 - Palm Beach
	'	51 - Pasco
	'	52 - Pinellas
	'	53 - Polk
	'	54 - Putnam
	'	55 - St. Johns
	'	56 - St. Lucie
	'	57 - Santa Rosa
	'	58 - Zendano
	'	59 - Seminole
	'	60 - Sumter
	'	61 - Suwannee
	'	62 - Taylor
	'	63 - Union
	'	64 - Volusia
	'	65 - Wakulla
	'	66 - Walton
	'	67 - Washington
	'	77 - Out of State/Federal
	'	88 - Not Applicable 
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="CountyOfSupervision")> _
	<Category("Database Fields"), Description("see tblCounty -- OBTS Data Element: County of Supervision (pg 131) 01 - Alachua, 02 - Baker, 03 - Bay, 04 - Bradford, 05 - Brevard, 06 - Broward, 07 - Calhoun, 08 - Charlotte, 09 - Citrus, 10 - Clay, 11 - Collier, 12 - Columbia, 13 - Dade, 14 - DeSoto, 15 - Dixie, 16 - Duval, 17 - Escambia, 18 - Flagler, 19 - Franklin, 20 - Gadsden, 21 - Gilchrist, 22 - Glades, 23 - Gulf, 24 - Hamilton, 25 - Hardee, 26 - Hendry, 27 - Hernando, 28 - Highlands, 29 - Hillsborough, 30 - Holmes, 31 - Indian River, 32 - Jackson, 33 - Jefferson, 34 - Lafayette, 35 - Lake, 36 - Lee, 37 - Leon, 38 - Levy, 39 - Liberty, 40 - Madison, " & vbCrLf & "41 - Manatee, 42 - Marion, 43 - Martin, 44 - Monroe, 45 - Nassau, 46 - Okaloosa, 47 - Okeechobee, 48 - Orange, 49 - Osceola, 50 - Palm Beach, 51 - Pasco, 52 - Pinellas, 53 - Polk, 54 - Putnam, 55 - St. Johns, 56 - St. Lucie, 57 - Santa Rosa, 58 - Zendano, 59 - Seminole, 60 - Sumter, 61 - Suwannee, 62 - Taylor, 63 - Union, 64 - Volusia, 65 - Wakulla, 66 - Walton, 67 - Washington, 77 - Out of State/Federal, 88 - Not Applicable")> _
	Public Overridable Property CountyOfSupervision() As Integer
		Get
			Return _CountyOfSupervision
		End Get
		Set(ByVal value As Integer)
			' The value is held as an Integer, so list code 01 is stored as 1. The setter does no
			' range check: 0 (the column default), negative numbers and codes not in the list are
			' all accepted. The list jumps from 67 to 77 and 88.
			If _CountyOfSupervision = value Then Exit Property
			ValueChanged("CountyOfSupervision", _CountyOfSupervision, value)
			_CountyOfSupervision = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CountyOfSupervisionChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of Hours assigned to Community Service (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="CommunityServiceHours")> _
	<Category("Database Fields"), Description("Number of Hours assigned to Community Service (If applicable)")> _
	Public Overridable Property CommunityServiceHours() As Integer
		Get
			Return _CommunityServiceHours
		End Get
		Set(ByVal value As Integer)
			' There is no lower or upper bound, so negative hours are accepted. 0 is the column
			' default.
			If _CommunityServiceHours = value Then Exit Property
			ValueChanged("CommunityServiceHours", _CommunityServiceHours, value)
			_CommunityServiceHours = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CommunityServiceHoursChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblRestitution if Restitution is a result of this Charge", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, Unsigned:=True, ColumnName:="RestitutionID")> _
	<Category("Database Fields"), Description("Link to tblRestitution if Restitution is a result of this Charge")> _
	Public Overridable Property RestitutionID() As Integer
		Get
			Return _RestitutionID
		End Get
		Set(ByVal value As Integer)
			' 0 is the column default. The value is stored as given, with no lookup against the
			' restitution table.
			If _RestitutionID = value Then Exit Property
			If value < 0 Then
			End If
			ValueChanged("RestitutionID", _RestitutionID, value)
			_RestitutionID = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent RestitutionIDChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of plaintiff's attorney present at sentencing.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, Unsigned:=True, ColumnName:="PlaintiffAttorneyID")> _
	<Category("Database Fields"), Description("PartyID of plaintiff's attorney present at sentencing.")> _
	Public Overridable Property PlaintiffAttorneyID() As Integer
		Get
			Return _PlaintiffAttorneyID
		End Get
		Set(ByVal value As Integer)
			' Nothing here stops the same PartyID from being stored in both PlaintiffAttorneyID
			' and DefendantAttorneyID.
			If _PlaintiffAttorneyID = value Then Exit Property
			If value < 0 Then
			End If
			ValueChanged("PlaintiffAttorneyID", _PlaintiffAttorneyID, value)
			_PlaintiffAttorneyID = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent PlaintiffAttorneyIDChanged(Me, System.EventArgs.Empty)
		End Set
	End Property
	
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of defendant's attorney present at sentencing.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, Unsigned:=True, ColumnName:="DefendantAttorneyID")> _
	<Category("Database Fields"), Description("PartyID of defendant's attorney present at sentencing.")> _
	Public Overridable Property DefendantAttorneyID() As Integer
		Get
			Return _DefendantAttorneyID
		End Get
		Set(ByVal value As Integer)
			' This field is independent of PlaintiffAttorneyID. Changing one never changes or
			' checks the other.
			If _DefendantAttorneyID = value Then Exit Property
			If value < 0 Then
			End If
			ValueChanged("DefendantAttorneyID", _DefendantAttorneyID, value)
			_DefendantAttorneyID = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent DefendantAttorneyIDChanged(Me, System.EventArgs.Empty)
		End Set
	End Property
	
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrialType")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")> _
	Public Overridable Property TrialType() As String
		Get
			Return _TrialType
		End Get
		Set(ByVal value As String)
			' The trial type codes 1, 2 and 3 are stored as text, and any string up to 50
			' characters is accepted. It is trimmed the same way as the other string fields.
			If _TrialType = value Then Exit Property
			If value Is Nothing Then value = String.Empty
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("TrialType", _TrialType, value)
			_TrialType = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrialTypeChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="VerdictTypeCode")> _
	<Category("Database Fields"), Description("Verdict Code (see tblLookup->Verdict) Ie. G - GUILTY, N - NOT GUILTY, M - MISTRIAL, Z - NO TRIAL")> _
	Public Overridable Property VerdictTypeCode() As String
		Get
			Return _VerdictTypeCode
		End Get
		Set(ByVal value As String)
			' The value is trimmed but its case is not changed, so "g" is stored as "g", not "G".
			' The setter does not check the value against the lookup list.
			If _VerdictTypeCode = value Then Exit Property
			If value Is Nothing Then value = String.Empty
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("VerdictTypeCode", _VerdictTypeCode, value)
			_VerdictTypeCode = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent VerdictTypeCodeChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="AppearanceTypeCode")> _
	<Category("Database Fields"), Description("Appearance (Ie did the defendant appear) code, (See tblLookup->AppearanceType) Ie 1 - FAILURE TO APPEAR, 2 - PRESENT WITHOUT ATTORNEY, 3 - PRESENT WITH ATTORNEY, 4  - PRESENT BY ATTORNEY")> _
	Public Overridable Property AppearanceTypeCode() As String
		Get
			Return _AppearanceTypeCode
		End Get
		Set(ByVal value As String)
			' Appearance codes are stored as text, so "1" and "01" are different values. The
			' setter does not check either against the lookup list.
			If _AppearanceTypeCode = value Then Exit Property
			If value Is Nothing Then value = String.Empty
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("AppearanceTypeCode", _AppearanceTypeCode, value)
			_AppearanceTypeCode = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent AppearanceTypeCodeChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	#End Region


End Class
