' Exposes a case charge's sentence columns as overridable properties: community control length,
' driver's licence action and suspension, whether the court received the licence, three money
' amounts and five sentence provision slots. Each length appears twice, once as Decimal parts and
' once as Integer OBTS parts, and no setter here copies one set into the other. Every setter
' follows one path: compare the new value with the stored one, and only on a difference call
' ValueChanged with the column name and the old and new values, store the value, then raise that
' column's Changed event unless _bSuppressDirty is set. String setters also turn Nothing into an
' empty string, throw past 50 characters and store a trimmed copy.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeSentence
	Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Member Variables "
#End Region '  Member Variables

#Region "Public Properties: GET, SET"

	''' <summary>
	''' The DBColumn arguments tie the property to the CommunityControlYears column as a decimal
	''' defaulting to zero. Category and Description are the System.ComponentModel attributes a
	''' property grid uses to group and label it, and here they repeat the column description.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlYears"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Community Control (pg 118) in Years")> _
	Public Overridable Property CommunityControlYears As Decimal
		Get
			' Returns the backing field as stored, with no unit conversion and no combination with
			' the months and days values.
			Return _CommunityControlYears
		End Get
		Set(Value As Decimal)
			' Decimal comparison is by value, not by scale: with 1.0 stored, assigning 1.00 counts
			' as equal, so ValueChanged and the event are skipped and the field keeps 1.0.
			' Fractional input such as 1.5 years is accepted as is.
			If _CommunityControlYears <> Value Then
				' ValueChanged runs before the field is overwritten and is given both values
				' explicitly. It runs whether or not _bSuppressDirty is set, because only the
				' event below checks that flag.
				ValueChanged("CommunityControlYears", _CommunityControlYears, Value)
				_CommunityControlYears = Value
				' The event carries EventArgs.Empty, so a handler learns the new value by reading
				' the property. The assignment above has already happened, so the handler sees the
				' new value rather than the old one.
				If Not _bSuppressDirty Then RaiseEvent CommunityControlYearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlMonths"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Community Control (pg 118) in Months")> _
	Public Overridable Property CommunityControlMonths As Decimal
		Get
			Return _CommunityControlMonths
		End Get
		Set(Value As Decimal)
			' Months are compared and stored on their own: assigning 14 is kept as 14 and is not
			' carried into years by this setter, so normalising a length across its three parts is
			' left to the caller.
			If _CommunityControlMonths <> Value Then
				ValueChanged("CommunityControlMonths", _CommunityControlMonths, Value)
				_CommunityControlMonths = Value
				If Not _bSuppressDirty Then RaiseEvent CommunityControlMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlDays"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Community Control (pg 118) in Days")> _
	Public Overridable Property CommunityControlDays As Decimal
		Get
			Return _CommunityControlDays
		End Get
		Set(Value As Decimal)
			If _CommunityControlDays <> Value Then
				ValueChanged("CommunityControlDays", _CommunityControlDays, Value)
				_CommunityControlDays = Value
				' Each of the three community control parts raises its own event, so a caller that
				' sets years, months and days together gets up to three separate notifications,
				' one for each part that actually changed.
				If Not _bSuppressDirty Then RaiseEvent CommunityControlDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The CommunityControlYears setter never writes this Integer field, and this setter derives
	''' nothing from that Decimal property. Setting CommunityControlYears to 2.5 therefore does no
	''' rounding here and leaves this value as it was.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSCommunityControlYears"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Years")> _
	Public Overridable Property OBTSCommunityControlYears As Integer
		Get
			Return _OBTSCommunityControlYears
		End Get
		Set(Value As Integer)
			' Integer comparison is exact, so any numeric difference, including a change of sign,
			' fires the event. No range check is made on negative or very large values.
			If _OBTSCommunityControlYears <> Value Then
				ValueChanged("OBTSCommunityControlYears", _OBTSCommunityControlYears, Value)
				_OBTSCommunityControlYears = Value
				If Not _bSuppressDirty Then RaiseEvent OBTSCommunityControlYearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSCommunityControlMonths"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Months")> _
	Public Overridable Property OBTSCommunityControlMonths As Integer
		Get
			Return _OBTSCommunityControlMonths
		End Get
		Set(Value As Integer)
			If _OBTSCommunityControlMonths <> Value Then
				ValueChanged("OBTSCommunityControlMonths", _OBTSCommunityControlMonths, Value)
				_OBTSCommunityControlMonths = Value
				If Not _bSuppressDirty Then RaiseEvent OBTSCommunityControlMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSCommunityControlDays"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Community Control (pg 118) in Days")> _
	Public Overridable Property OBTSCommunityControlDays As Integer
		Get
			Return _OBTSCommunityControlDays
		End Get
		Set(Value As Integer)
			' This follows the same path as the other OBTS parts. A days value is not bounded to a
			' month, so 45 is stored as given.
			If _OBTSCommunityControlDays <> Value Then
				ValueChanged("OBTSCommunityControlDays", _OBTSCommunityControlDays, Value)
				_OBTSCommunityControlDays = Value
				If Not _bSuppressDirty Then RaiseEvent OBTSCommunityControlDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The setter accepts any text of up to 50 characters and does not check it against the codes
	''' named in the description. "0" and "N", though both described as no action, are therefore
	''' stored and compared as different values.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLActionCode"), _
	 Category("Database Fields"), _
	 Description("Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ")> _
	Public Overridable Property DLActionCode As String
		Get
			Return _DLActionCode
		End Get
		Set(Value As String)
			' VB string comparison treats Nothing and "" as equal, so assigning Nothing over
			' an empty value counts as no change. A Nothing that does differ from the stored
			' value clears the code to an empty string. The test uses the untrimmed value:
			' with "1" stored, setting "1 " counts as a change and records "1 ", yet the
			' stored value stays "1".
			If _DLActionCode <> Value Then
				' Converting Nothing first lets the Length check and the Trim below run without a
				' null reference.
				If Value Is Nothing Then Value = String.Empty
				' The limit is measured before trimming: 48 letters followed by 3 spaces is 51
				' characters and throws, even though the trimmed text would fit. The throw comes
				' before ValueChanged, so the field, the change record and the event are all left
				' as they were. GetCurrentMethod here reports the setter method, named
				' set_DLActionCode.
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("DLActionCode", _DLActionCode, Value)
				' Trim strips leading and trailing white space, so input made only of spaces is
				' stored as an empty string, and " 1 " is stored as "1".
				_DLActionCode = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent DLActionCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Like DLActionCode, this is free text capped at 50 characters. Neither setter reads the
	''' other, so a suspension code can be set while the action code is empty or says no action.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for LicenseSuspended Code (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseSuspendedCode"), _
	 Category("Database Fields"), _
	 Description("Code for LicenseSuspended Code (If applicable)")> _
	Public Overridable Property LicenseSuspendedCode As String
		Get
			Return _LicenseSuspendedCode
		End Get
		Set(Value As String)
			If _LicenseSuspendedCode <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("LicenseSuspendedCode", _LicenseSuspendedCode, Value)
				' Because only the trimmed copy is kept, a padded value never matches it. With
				' "S1" stored, assigning "S1 " twice records a change and raises the event both
				' times.
				_LicenseSuspendedCode = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The suspension length is split into three Decimal parts, as community control is. A matching
	''' set of Integer OBTS parts further down is set through its own setters.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedYears"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
	Public Overridable Property LicenseSuspendedYears As Decimal
		Get
			Return _LicenseSuspendedYears
		End Get
		Set(Value As Decimal)
			' A change of any size, even 0.01, passes this test and raises
			' LicenseSuspendedYearsChanged. No lower or upper bound is placed on the value.
			If _LicenseSuspendedYears <> Value Then
				ValueChanged("LicenseSuspendedYears", _LicenseSuspendedYears, Value)
				_LicenseSuspendedYears = Value
				If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedYearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedMonths"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
	Public Overridable Property LicenseSuspendedMonths As Decimal
		Get
			Return _LicenseSuspendedMonths
		End Get
		Set(Value As Decimal)
			If _LicenseSuspendedMonths <> Value Then
				ValueChanged("LicenseSuspendedMonths", _LicenseSuspendedMonths, Value)
				_LicenseSuspendedMonths = Value
				If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedDays"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
	Public Overridable Property LicenseSuspendedDays As Decimal
		Get
			Return _LicenseSuspendedDays
		End Get
		Set(Value As Decimal)
			If _LicenseSuspendedDays <> Value Then
				ValueChanged("LicenseSuspendedDays", _LicenseSuspendedDays, Value)
				_LicenseSuspendedDays = Value
				If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' A Boolean has no third state, so this flag cannot record that receipt of the licence is
	''' unknown, only True or False.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the DL was collected in court.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="LicenseReceivedByCourt"), _
	 Category("Database Fields"), _
	 Description("Flag to indicate whether or not the DL was collected in court.")> _
	Public Overridable Property LicenseReceivedByCourt As Boolean
		Get
			Return _LicenseReceivedByCourt
		End Get
		Set(Value As Boolean)
			' Assigning the same flag twice raises the event once, and each flip between True and
			' False raises it again.
			If _LicenseReceivedByCourt <> Value Then
				ValueChanged("LicenseReceivedByCourt", _LicenseReceivedByCourt, Value)
				_LicenseReceivedByCourt = Value
				If Not _bSuppressDirty Then RaiseEvent LicenseReceivedByCourtChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' These Integer OBTS suspension parts are kept apart from the Decimal ones above: the
	''' LicenseSuspendedMonths setter does not write OBTSLicenseSuspendedMonths, and the reverse
	''' holds too.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseSuspendedYears"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
	Public Overridable Property OBTSLicenseSuspendedYears As Integer
		Get
			Return _OBTSLicenseSuspendedYears
		End Get
		Set(Value As Integer)
			If _OBTSLicenseSuspendedYears <> Value Then
				ValueChanged("OBTSLicenseSuspendedYears", _OBTSLicenseSuspendedYears, Value)
				_OBTSLicenseSuspendedYears = Value
				If Not _bSuppressDirty Then RaiseEvent OBTSLicenseSuspendedYearsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseSuspendedMonths"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
	Public Overridable Property OBTSLicenseSuspendedMonths As Integer
		Get
			Return _OBTSLicenseSuspendedMonths
		End Get
		Set(Value As Integer)
			If _OBTSLicenseSuspendedMonths <> Value Then
				ValueChanged("OBTSLicenseSuspendedMonths", _OBTSLicenseSuspendedMonths, Value)
				_OBTSLicenseSuspendedMonths = Value
				If Not _bSuppressDirty Then RaiseEvent OBTSLicenseSuspendedMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OBTSLicenseSuspendedDays"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Format of OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
	Public Overridable Property OBTSLicenseSuspendedDays As Integer
		Get
			Return _OBTSLicenseSuspendedDays
		End Get
		Set(Value As Integer)
			If _OBTSLicenseSuspendedDays <> Value Then
				ValueChanged("OBTSLicenseSuspendedDays", _OBTSLicenseSuspendedDays, Value)
				_OBTSLicenseSuspendedDays = Value
				' As with the other OBTS parts, the event fires only for an actual change, so
				' copying an unchanged value over the stored one raises nothing.
				If Not _bSuppressDirty Then RaiseEvent OBTSLicenseSuspendedDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The money columns are Decimal in the object and money in the column. The setter neither
	''' rounds nor rejects negatives, so 12.345 or -5 is stored as given.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Fine (pg 120)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FineAmount"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Fine (pg 120)")> _
	Public Overridable Property FineAmount As Decimal
		Get
			Return _FineAmount
		End Get
		Set(Value As Decimal)
			' Decimal equality ignores scale, so 100 and 100.00 count as the same fine and raise
			' nothing.
			If _FineAmount <> Value Then
				ValueChanged("FineAmount", _FineAmount, Value)
				_FineAmount = Value
				If Not _bSuppressDirty Then RaiseEvent FineAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Court Cost (pg 121)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CourtCostAmount"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Court Cost (pg 121)")> _
	Public Overridable Property CourtCostAmount As Decimal
		Get
			Return _CourtCostAmount
		End Get
		Set(Value As Decimal)
			' Court cost is independent of the fine: none of these setters totals FineAmount,
			' CourtCostAmount and RestitutionAmount.
			If _CourtCostAmount <> Value Then
				ValueChanged("CourtCostAmount", _CourtCostAmount, Value)
				_CourtCostAmount = Value
				If Not _bSuppressDirty Then RaiseEvent CourtCostAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Restitution (pg 122)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmount"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Restitution (pg 122)")> _
	Public Overridable Property RestitutionAmount As Decimal
		Get
			Return _RestitutionAmount
		End Get
		Set(Value As Decimal)
			If _RestitutionAmount <> Value Then
				ValueChanged("RestitutionAmount", _RestitutionAmount, Value)
				_RestitutionAmount = Value
				' Each amount has its own event, so a handler that keeps a total would need to
				' handle all three events.
				If Not _bSuppressDirty Then RaiseEvent RestitutionAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' All five provision slots follow the same rules: at most 50 characters before trimming,
	''' and Nothing over stored text clears the slot. The slots are independent, and nothing
	''' stops the same provision from being entered in more than one slot.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision1"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)")> _
	Public Overridable Property SentenceProvision1 As String
		Get
			Return _SentenceProvision1
		End Get
		Set(Value As String)
			' The setter gives slot order no meaning: clearing slot 1 leaves slots 2 to 5 as they
			' are and does not shift them up.
			If _SentenceProvision1 <> Value Then
				If Value Is Nothing Then Value = String.Empty
				' The exception is given the rejected value, the limit of 50, Me.GetTableName and
				' the setter's own method name, set_SentenceProvision1, which tells the failing
				' slot apart from the other four.
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("SentenceProvision1", _SentenceProvision1, Value)
				' Only the trimmed text is kept, so a provision typed as "  X" is read back as
				' "X".
				_SentenceProvision1 = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent SentenceProvision1Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision2"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)")> _
	Public Overridable Property SentenceProvision2 As String
		Get
			Return _SentenceProvision2
		End Get
		Set(Value As String)
			If _SentenceProvision2 <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("SentenceProvision2", _SentenceProvision2, Value)
				_SentenceProvision2 = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent SentenceProvision2Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision3"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)")> _
	Public Overridable Property SentenceProvision3 As String
		Get
			Return _SentenceProvision3
		End Get
		Set(Value As String)
			If _SentenceProvision3 <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("SentenceProvision3", _SentenceProvision3, Value)
				_SentenceProvision3 = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent SentenceProvision3Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision4"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)")> _
	Public Overridable Property SentenceProvision4 As String
		Get
			Return _SentenceProvision4
		End Get
		Set(Value As String)
			If _SentenceProvision4 <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("SentenceProvision4", _SentenceProvision4, Value)
				_SentenceProvision4 = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent SentenceProvision4Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision5"), _
	 Category("Database Fields"), _
	 Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)")> _
	Public Overridable Property SentenceProvision5 As String
		Get
			Return _SentenceProvision5
		End Get
		Set(Value As String)
			If _SentenceProvision5 <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("SentenceProvision5", _SentenceProvision5, Value)
				' Each slot setter touches only its own field and event, so filling slot 5 while
				' slots 1 to 4 are empty is allowed and leaves the gaps in place.
				_SentenceProvision5 = Value.Trim
				' As in every setter here, the event fires after the trimmed value is stored, so
				' handlers that read SentenceProvision5 see the trimmed text.
				If Not _bSuppressDirty Then RaiseEvent SentenceProvision5Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

End Class
