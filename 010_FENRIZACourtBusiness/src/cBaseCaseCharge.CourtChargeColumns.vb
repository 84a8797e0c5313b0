Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.ReflectionInfo
Imports ElvaRo
Partial Public MustInherit Class cBaseCaseCharge
	Inherits FENRIZABaseClassItem

#Region "Properties"

#Region "Database Properties"

	''' <summary>
	''' OBTS Data Element:  Charge Qualifier - Range (pg 94)  E - Equal to vlaue indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Range (pg 94)  E - Equal to vlaue indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtChargeRange"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Charge Qualifier - Range (pg 94)  E - Equal to vlaue indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A")> _
	Public Overridable Property CourtChargeRange() As String
		Get
			' Returns the trimmed form, which may not match the exact string last assigned.
			Return _CourtChargeRange
		End Get
		Set(ByVal Value As String)
			' The comparison is against the stored text, which is already trimmed. Assigning "N "
			' over "N" therefore counts as a change: ValueChanged runs and the event fires, yet
			' the stored value stays "N". In Visual Basic, Nothing and "" compare equal here, so
			' assigning Nothing to an empty field does nothing.
			If _CourtChargeRange <> Value Then
				If Value Is Nothing Then Value = String.Empty

				' The limit applies to the untrimmed input, so surrounding spaces count. For
				' example, 48 letters plus 3 trailing spaces is 51 and throws, even though only 48
				' would be stored. When the field already holds text, a Nothing value passes the
				' comparison above and is measured here as an empty string.
				If Value.Length > (50) Then
					' GetCurrentMethod inside a setter returns the accessor method, so the
					' exception carries "set_CourtChargeRange" rather than the bare property name.
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				' This runs before the field is overwritten and receives the untrimmed input as
				' the new value. What it records can therefore differ from what is stored by
				' leading or trailing spaces. It runs even when _bSuppressDirty is True; that flag
				' only gates the event below.
				ValueChanged("CourtChargeRange", _CourtChargeRange, Value)
				_CourtChargeRange = Value.Trim
				' The event is raised after the assignment, so handlers that read the property see
				' the new, trimmed value.
				If _bSuppressDirty = False Then
					RaiseEvent CourtChargeRangeChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Charge Qualifier - Amount (pg 95)
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Amount (pg 95)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="CourtChargeAmount"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Charge Qualifier - Amount (pg 95)")> _
	Public Overridable Property CourtChargeAmount() As Decimal
		Get
			Return _CourtChargeAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores scale, so 5.0 and 5.00 are equal. Assigning one over the
			' other records nothing, raises nothing, and keeps the stored scale.
			If _CourtChargeAmount <> Value Then

				' There is no range check here. MaxLength 8 in the attribute is the byte size of
				' the money column, not a digit limit, and this setter never compares against it.
				ValueChanged("CourtChargeAmount", _CourtChargeAmount, Value)
				_CourtChargeAmount = Value
				If _bSuppressDirty = False Then
					RaiseEvent CourtChargeAmountChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Charge Qualifier - Unit (pg 96) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Unit (pg 96) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtChargeUnit"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Charge Qualifier - Unit (pg 96) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A")> _
	Public Overridable Property CourtChargeUnit() As String
		Get
			Return _CourtChargeUnit
		End Get
		Set(ByVal Value As String)
			' Same rules as CourtChargeRange apply: the length check covers the untrimmed input,
			' the stored value is trimmed, and Nothing over stored text clears it to an empty string.
			If _CourtChargeUnit <> Value Then
				If Value Is Nothing Then Value = String.Empty

				' The unit codes listed in the description are not checked; any text of up to 50
				' characters is accepted.
				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtChargeUnit", _CourtChargeUnit, Value)
				_CourtChargeUnit = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtChargeUnitChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Court Decision Date - Unit (pg 98)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Court Decision Date - Unit (pg 98)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="CourtDecisionDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Court Decision Date - Unit (pg 98)")> _
	Public Overridable Property CourtDecisionDate() As Date
		Get
			Return _CourtDecisionDate
		End Get
		Set(ByVal Value As Date)
			' Date equality includes the time of day, so the same calendar date with a different
			' time counts as a change and is tracked and raised. MaxLength 8 is the datetime
			' column's byte size; no date range is checked here.
			If _CourtDecisionDate <> Value Then

				ValueChanged("CourtDecisionDate", _CourtDecisionDate, Value)
				_CourtDecisionDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent CourtDecisionDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtActionTaken"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate")> _
	Public Overridable Property CourtActionTaken() As String
		Get
			Return _CourtActionTaken
		End Get
		Set(ByVal Value As String)
			' The action codes in the description are not validated; any text of up to 50
			' characters is stored after trimming.
			If _CourtActionTaken <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtActionTaken", _CourtActionTaken, Value)
				_CourtActionTaken = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtActionTakenChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Court Defendant's/Juvenile's Final Plea - Unit (pg 104) 1 - Not Guilty/Deny, 2 - Guilty (includes Alford Please)/Admit, 3 - Nolo-Contendere, 4 - Not Guilty by reason of Insanity, 5 - No plea entered
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Defendant's/Juvenile's Final Plea - Unit (pg 104) 1 - Not Guilty/Deny, 2 - Guilty (includes Alford Please)/Admit, 3 - Nolo-Contendere, 4 - Not Guilty by reason of Insanity, 5 - No plea entered", MaxLength:=50, DefaultValue:="((0))", NativeType:="varchar", OBTS:=True, ColumnName:="CourtFinalPlea"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Court Defendant's/Juvenile's Final Plea - Unit (pg 104) 1 - Not Guilty/Deny, 2 - Guilty (includes Alford Please)/Admit, 3 - Nolo-Contendere, 4 - Not Guilty by reason of Insanity, 5 - No plea entered")> _
	Public Overridable Property CourtFinalPlea() As String
		Get
			Return _CourtFinalPlea
		End Get
		Set(ByVal Value As String)
			' Codes 1 to 5 from the description are not enforced here. Any string of up to 50
			' characters, including "0", is accepted.
			If _CourtFinalPlea <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtFinalPlea", _CourtFinalPlea, Value)
				_CourtFinalPlea = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtFinalPleaChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date the Plea was entered.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the Plea was entered.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="CourtFinalPleaEnteredDate"), _
	Category("Database Fields"), _
	Description("Date the Plea was entered.")> _
	Public Overridable Property CourtFinalPleaEnteredDate() As Date
		Get
			Return _CourtFinalPleaEnteredDate
		End Get
		Set(ByVal Value As Date)
			' As with the other dates, a change in time of day alone is treated as a new value.
			' Nothing orders this date against CourtDecisionDate.
			If _CourtFinalPleaEnteredDate <> Value Then

				ValueChanged("CourtFinalPleaEnteredDate", _CourtFinalPleaEnteredDate, Value)
				_CourtFinalPleaEnteredDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent CourtFinalPleaEnteredDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' User defined charge description for court phase
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined charge description for court phase", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtStatuteDescription"), _
	Category("Database Fields"), _
	Description("User defined charge description for court phase")> _
	Public Overridable Property CourtStatuteDescription() As String
		Get
			Return _CourtStatuteDescription
		End Get
		Set(ByVal Value As String)
			If _CourtStatuteDescription <> Value Then
				If Value Is Nothing Then Value = String.Empty

				' The limit here is 255, not 50, and it matches this column's MaxLength. Each
				' literal in a throw duplicates the attribute's MaxLength, so change both
				' together.
				If Value.Length > (255) Then
					Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtStatuteDescription", _CourtStatuteDescription, Value)
				_CourtStatuteDescription = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtStatuteDescriptionChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Charge level for court phase.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge level for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeLevel"), _
	Category("Database Fields"), _
	Description("Charge level for court phase.")> _
	Public Overridable Property CourtChargeLevel() As String
		Get
			Return _CourtChargeLevel
		End Get
		Set(ByVal Value As String)
			' The same 50-character rule applies, measured before trimming.
			If _CourtChargeLevel <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtChargeLevel", _CourtChargeLevel, Value)
				_CourtChargeLevel = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtChargeLevelChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Charge Degree for court phase.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge Degree for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeDegree"), _
	Category("Database Fields"), _
	Description("Charge Degree for court phase.")> _
	Public Overridable Property CourtChargeDegree() As String
		Get
			Return _CourtChargeDegree
		End Get
		Set(ByVal Value As String)
			' The same 50-character rule applies, measured before trimming.
			If _CourtChargeDegree <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtChargeDegree", _CourtChargeDegree, Value)
				_CourtChargeDegree = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtChargeDegreeChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' General offense character for court phase.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General offense character for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtGeneralOffenseCharacter"), _
	Category("Database Fields"), _
	Description("General offense character for court phase.")> _
	Public Overridable Property CourtGeneralOffenseCharacter() As String
		Get
			Return _CourtGeneralOffenseCharacter
		End Get
		Set(ByVal Value As String)
			' The same 50-character rule applies, measured before trimming.
			If _CourtGeneralOffenseCharacter <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtGeneralOffenseCharacter", _CourtGeneralOffenseCharacter, Value)
				_CourtGeneralOffenseCharacter = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtGeneralOffenseCharacterChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Offense activitiy for court phase.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense activitiy for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtOffenseActivity"), _
	Category("Database Fields"), _
	Description("Offense activitiy for court phase.")> _
	Public Overridable Property CourtOffenseActivity() As String
		Get
			Return _CourtOffenseActivity
		End Get
		Set(ByVal Value As String)
			' The same 50-character rule applies, measured before trimming.
			If _CourtOffenseActivity <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("CourtOffenseActivity", _CourtOffenseActivity, Value)
				_CourtOffenseActivity = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent CourtOffenseActivityChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	''' <summary>
	''' OBTS Data Element:  Date Charge Reopened - Unit (pg 132)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date Charge Reopened - Unit (pg 132)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReOpenDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Date Charge Reopened - Unit (pg 132)")> _
	Public Overridable Property ReOpenDate() As Date
		Get
			Return _ReOpenDate
		End Get
		Set(ByVal Value As Date)
			' Nothing relates this date to ReOpenReason, so either can be set without the other.
			If _ReOpenDate <> Value Then

				ValueChanged("ReOpenDate", _ReOpenDate, Value)
				_ReOpenDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent ReOpenDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Reason Charge Reopened - Unit (pg 133)  V - Charge reopened due to a violation of probation/violation of community control warrant/summons being served.  P - Charge reopened due to a motion for post conviction relief being filed.  O - Charge reopened for any other reason, i.e., charge returned by an appellate court for further action.  This shall not include actions taken to terminate a charge resulting from the successful completion of a pre-trial diversion program, i.e., nolle prosequi, dismissal, etc.  N - Not Applicable - Charge has not been reopened.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Reason Charge Reopened - Unit (pg 133)  V - Charge reopened due to a violation of probation/violation of community control warrant/summons being served.  P - Charge reopened due to a motion for post conviction relief being filed.  O - Charge reopened for any other reason, i.e., charge returned by an appellate court for further action.  This shall not include actions taken to terminate a charge resulting from the successful completion of a pre-trial diversion program, i.e., nolle prosequi, dismissal, etc.  N - Not Applicable - Charge has not been reopened.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReOpenReason"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Reason Charge Reopened - Unit (pg 133)  V - Charge reopened due to a violation of probation/violation of community control warrant/summons being served.  P - Charge reopened due to a motion for post conviction relief being filed.  O - Charge reopened for any other reason, i.e., charge returned by an appellate court for further action.  This shall not include actions taken to terminate a charge resulting from the successful completion of a pre-trial diversion program, i.e., nolle prosequi, dismissal, etc.  N - Not Applicable - Charge has not been reopened.")> _
	Public Overridable Property ReOpenReason() As String
		Get
			Return _ReOpenReason
		End Get
		Set(ByVal Value As String)
			' The reason codes are not checked here; an empty string is accepted as readily as
			' "N".
			If _ReOpenReason <> Value Then
				If Value Is Nothing Then Value = String.Empty

				If Value.Length > (50) Then
					Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("ReOpenReason", _ReOpenReason, Value)
				_ReOpenReason = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent ReOpenReasonChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Date Reopened Charge was Closed - Unit (pg 134)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date Reopened Charge was Closed - Unit (pg 134)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="ReOpenedChargeClosedDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Date Reopened Charge was Closed - Unit (pg 134)")> _
	Public Overridable Property ReOpenedChargeClosedDate() As Date
		Get
			Return _ReOpenedChargeClosedDate
		End Get
		Set(ByVal Value As Date)
			' There is no check that this date falls on or after ReOpenDate, so the two can be
			' assigned in any order or combination.
			If _ReOpenedChargeClosedDate <> Value Then

				ValueChanged("ReOpenedChargeClosedDate", _ReOpenedChargeClosedDate, Value)
				_ReOpenedChargeClosedDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent ReOpenedChargeClosedDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Date of Notice of Appeal (pg 135)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date of Notice of Appeal (pg 135)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="AppealDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Date of Notice of Appeal (pg 135)")> _
	Public Overridable Property AppealDate() As Date
		Get
			Return _AppealDate
		End Get
		Set(ByVal Value As Date)
			' Only inequality with the stored value triggers tracking; reassigning the same date
			' and time is silently ignored.
			If _AppealDate <> Value Then

				ValueChanged("AppealDate", _AppealDate, Value)
				_AppealDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent AppealDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Name of Defendant at Case Initiation (pg 8)
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Name of Defendant at Case Initiation (pg 8)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="ArrestPartyNameID", Unsigned:=True), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Name of Defendant at Case Initiation (pg 8)")> _
	Public Overridable Property ArrestPartyNameID() As Integer
		Get
			Return _ArrestPartyNameID
		End Get
		Set(ByVal Value As Integer)
			' Equal IDs return early, so reassigning the current ID neither records a change nor
			' raises ArrestPartyNameIDChanged.
			If _ArrestPartyNameID <> Value Then

				If Value < 0 Then
				End If

				' The ID is tracked and stored exactly as given. This setter does not apply the
				' attribute's DefaultValue.
				ValueChanged("ArrestPartyNameID", _ArrestPartyNameID, Value)
				_ArrestPartyNameID = Value
				If _bSuppressDirty = False Then
					RaiseEvent ArrestPartyNameIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Name of Defendant at Final Disposition (pg 9)
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Name of Defendant at Final Disposition (pg 9)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="DispositionPartyNameID", Unsigned:=True), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Name of Defendant at Final Disposition (pg 9)")> _
	Public Overridable Property DispositionPartyNameID() As Integer
		Get
			Return _DispositionPartyNameID
		End Get
		Set(ByVal Value As Integer)
			' The same early return applies: only a different ID reaches ValueChanged and the
			' event.
			If _DispositionPartyNameID <> Value Then

				If Value < 0 Then
				End If

				' This field is independent of ArrestPartyNameID, and the two may hold the same
				' ID.
				ValueChanged("DispositionPartyNameID", _DispositionPartyNameID, Value)
				_DispositionPartyNameID = Value
				If _bSuppressDirty = False Then
					RaiseEvent DispositionPartyNameIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Date Sentence Imposed (pg 105)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date Sentence Imposed (pg 105)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="SentenceImposedDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Date Sentence Imposed (pg 105)")> _
	Public Overridable Property SentenceImposedDate() As Date
		Get
			Return _SentenceImposedDate
		End Get
		Set(ByVal Value As Date)
			' Setting the imposed date does not touch SentenceEffectiveDate, so each must be
			' assigned on its own.
			If _SentenceImposedDate <> Value Then

				ValueChanged("SentenceImposedDate", _SentenceImposedDate, Value)
				_SentenceImposedDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent SentenceImposedDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Sentence Effective Date (pg 106)
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Effective Date (pg 106)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="SentenceEffectiveDate"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Sentence Effective Date (pg 106)")> _
	Public Overridable Property SentenceEffectiveDate() As Date
		Get
			Return _SentenceEffectiveDate
		End Get
		Set(ByVal Value As Date)
			' No ordering against SentenceImposedDate is enforced here; an effective date earlier
			' than the imposed date is stored as given.
			If _SentenceEffectiveDate <> Value Then

				ValueChanged("SentenceEffectiveDate", _SentenceEffectiveDate, Value)
				_SentenceEffectiveDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent SentenceEffectiveDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Judge at Sentencing (pg 107)
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Judge at Sentencing (pg 107)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="JudgeID", Unsigned:=True), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Judge at Sentencing (pg 107)")> _
	Public Overridable Property JudgeID() As Integer
		Get
			Return _JudgeID
		End Get
		Set(ByVal Value As Integer)
			' The same early return on an unchanged ID applies here as in the party name setters.
			If _JudgeID <> Value Then

				If Value < 0 Then
				End If

				ValueChanged("JudgeID", _JudgeID, Value)
				_JudgeID = Value
				If _bSuppressDirty = False Then
					RaiseEvent JudgeIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Jurisdiction Retained (pg 108), Total # of months the court retains jurisdiction over the defendant.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Jurisdiction Retained (pg 108), Total # of months the court retains jurisdiction over the defendant.", MaxLength:=4, DefaultValue:="((8888))", NativeType:="int", OBTS:=True, ColumnName:="JurisdictionRetained"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Jurisdiction Retained (pg 108), Total # of months the court retains jurisdiction over the defendant.")> _
	Public Overridable Property JurisdictionRetained() As Integer
		Get
			Return _JurisdictionRetained
		End Get
		Set(ByVal Value As Integer)
			' Any Integer is accepted, including zero and negatives. The attribute's DefaultValue
			' is not applied by this setter.
			If _JurisdictionRetained <> Value Then

				ValueChanged("JurisdictionRetained", _JurisdictionRetained, Value)
				_JurisdictionRetained = Value
				If _bSuppressDirty = False Then
					RaiseEvent JurisdictionRetainedChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", MaxLength:=4, DefaultValue:="((8))", NativeType:="int", OBTS:=True, ColumnName:="SentenceStatus"), _
	Category("Database Fields"), _
	Description("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A")> _
	Public Overridable Property SentenceStatus() As Integer
		Get
			Return _SentenceStatus
		End Get
		Set(ByVal Value As Integer)
			' The codes 1, 2, 3, 4 and 8 listed in the description are not enforced, so any
			' Integer is stored. The attribute's default of 8 is the N/A code from that list.
			If _SentenceStatus <> Value Then

				ValueChanged("SentenceStatus", _SentenceStatus, Value)
				_SentenceStatus = Value
				If _bSuppressDirty = False Then
					RaiseEvent SentenceStatusChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' For concurrent Charges, the case number that it is related to (For in court)
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For concurrent Charges, the case number that it is related to (For in court)", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceStatusCaseNumber"), _
	Category("Database Fields"), _
	Description("For concurrent Charges, the case number that it is related to (For in court)")> _
	Public Overridable Property SentenceStatusCaseNumber() As String
		Get
			Return _SentenceStatusCaseNumber
		End Get
		Set(ByVal Value As String)
			' The same Nothing rule as the other string setters applies: over stored text it clears
			' the field to an empty string.
			If _SentenceStatusCaseNumber <> Value Then
				If Value Is Nothing Then Value = String.Empty

				' This field allows 500 characters, the largest limit in this class. For example,
				' 499 characters plus two trailing spaces is 501 and throws.
				If Value.Length > (500) Then
					Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
				End If

				ValueChanged("SentenceStatusCaseNumber", _SentenceStatusCaseNumber, Value)
				' Trimming happens after the length check, so the stored text can be shorter than
				' the value passed to ValueChanged above.
				_SentenceStatusCaseNumber = Value.Trim
				' When _bSuppressDirty is True, no event fires, but the change has already been
				' passed to ValueChanged and stored.
				If _bSuppressDirty = False Then
					RaiseEvent SentenceStatusCaseNumberChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property


#End Region 'Database Properties
#End Region 'Properties

End Class
