Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


Partial Public MustInherit Class cBaseSentenceTemplate
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Properties"
	''' <summary>
	''' Each property maps to one column through its DBColumn attribute. Every setter follows the
	''' same order: return if unchanged, check the length, record the change, store, then notify.
	''' Keep the length limit in each setter equal to the MaxLength in its attribute, or the
	''' database and the object will disagree on what fits.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense activitiy for court phase.", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CourtOffenseActivity")> _
	<Category("Database Fields"), Description("Offense activitiy for court phase.")> _
	Public Overridable Property CourtOffenseActivity() As String
		Get
			Return _CourtOffenseActivity
		End Get
		Set(ByVal value As String)
			' VB string comparison treats Nothing and "" as equal, so assigning Nothing to an
			' empty field counts as no change. Assigning the same text also returns early, with
			' nothing recorded and no event raised. The untrimmed value is compared with the
			' trimmed stored one, so "ABC " against a stored "ABC" counts as a change: the rest of
			' the setter runs and "ABC" is stored again.
			If _CourtOffenseActivity <> value Then
				If value Is Nothing Then value = String.Empty
				' The limit is checked before trimming, so 48 characters plus 3 trailing spaces
				' (51 in all) are rejected even though the trimmed text would fit. Because the
				' check comes first, a value that is too long leaves both the field and the change
				' record untouched.
				If value.Length > 50 Then
					' Inside a setter, GetCurrentMethod.Name gives the accessor name, here
					' "set_CourtOffenseActivity", not the bare property name.
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				' ValueChanged runs before the assignment so it still sees the old value. It
				' receives the untrimmed new value, not the text stored on the next line. It runs
				' even when _bSuppressDirty is set, because that flag only silences the event
				' below.
				ValueChanged("CourtOffenseActivity", _CourtOffenseActivity, value)
				_CourtOffenseActivity = value.Trim
				' With _bSuppressDirty set, the value is still stored and recorded, but no
				' listener is told of the change.
				If Not _bSuppressDirty Then
					RaiseEvent CourtOffenseActivityChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Any integer is accepted; the codes 1, 2, 3, 4 and 8 listed in the description are not
	''' checked here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", NativeType:="int", MaxLength:=4, DefaultValue:="((8))", OBTS:=False, ColumnName:="SentenceStatus")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A")> _
	Public Overridable Property SentenceStatus() As Integer
		Get
			' The getter hands back the raw integer code; nothing here maps it to a meaning, so
			' callers see 1, 2, 8 or any other number exactly as it was stored.
			Return _SentenceStatus
		End Get
		Set(ByVal value As Integer)
			' Integers compare exactly, so assigning 2 over a stored 2 returns at once with no
			' ValueChanged call and no event. Because Integer cannot hold Nothing, assigning
			' Nothing in Visual Basic arrives here as 0, which is stored like any other number.
			If _SentenceStatus <> value Then
				' The old value is still in the field at this point. Changing the status from 8 to
				' 2 calls ValueChanged("SentenceStatus", 8, 2).
				ValueChanged("SentenceStatus", _SentenceStatus, value)
				' No range check is made before the store. A negative number or a value such as 99
				' is kept as given.
				_SentenceStatus = value
				' Only the event depends on _bSuppressDirty. The store and the ValueChanged call
				' above have already happened whichever way this test goes.
				If Not _bSuppressDirty Then
					' The event comes after the store, so a handler that reads SentenceStatus sees
					' the new code, not the old one.
					RaiseEvent SentenceStatusChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Nothing here ties this value to SentenceStatus; it is stored whatever status is set.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For concurrent Charges, the case number that it is related to (For in court)", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="SentenceStatusCaseNumber")> _
	<Category("Database Fields"), Description("For concurrent Charges, the case number that it is related to (For in court)")> _
	Public Overridable Property SentenceStatusCaseNumber() As String
		Get
			' After any assignment that gets past the comparison in the setter, this returns
			' trimmed text and never Nothing, because the setter turns Nothing into an empty
			' string before trimming.
			Return _SentenceStatusCaseNumber
		End Get
		Set(ByVal value As String)
			' The incoming text is compared untrimmed, so "CF123 " over a stored "CF123" runs the
			' whole setter, passes the padded text to ValueChanged and stores "CF123" again.
			If _SentenceStatusCaseNumber <> value Then
				' This conversion sits inside the branch, so it runs only when the value differs.
				' Nothing over an empty field has already returned at the comparison.
				If value Is Nothing Then value = String.Empty
				' The limit of 50 is the MaxLength in the attribute. A 51-character case number
				' throws here, before ValueChanged, so neither the field nor any listener sees the
				' rejected text.
				If value.Length > 50 Then
					' GetCurrentMethod.Name inside this accessor yields
					' "set_SentenceStatusCaseNumber", so the exception carries the accessor name
					' rather than the bare property name.
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				' ValueChanged is given the untrimmed input, which can differ from what the next
				' line stores. For example, "  CF123  " is passed in while "CF123" is kept.
				ValueChanged("SentenceStatusCaseNumber", _SentenceStatusCaseNumber, value)
				' Trim strips leading and trailing white space only, so inner spaces in a case
				' number such as "CF 123" survive unchanged.
				_SentenceStatusCaseNumber = value.Trim
				' The event is skipped while _bSuppressDirty is True, but the stored value and the
				' ValueChanged call already reflect the change.
				If Not _bSuppressDirty Then
					RaiseEvent SentenceStatusCaseNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The charge count is a plain Int32 column. Its setter accepts zero and negative counts alike,
	''' because no range check is made.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Charge count for the sentence status (For in court)", NativeType:="int", MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="SentenceStatusChargeCount")> _
	<Category("Database Fields"), Description("Charge count for the sentence status (For in court)")> _
	Public Overridable Property SentenceStatusChargeCount() As Integer
		Get
			Return _SentenceStatusChargeCount
		End Get
		Set(ByVal value As Integer)
			' An equal count returns at once. Assigning 3 over 3 neither calls ValueChanged nor
			' raises the event.
			If _SentenceStatusChargeCount <> value Then
				' The previous count is passed as the old value. Going from 0 to 2 calls
				' ValueChanged("SentenceStatusChargeCount", 0, 2).
				ValueChanged("SentenceStatusChargeCount", _SentenceStatusChargeCount, value)
				_SentenceStatusChargeCount = value
				' When _bSuppressDirty is True, the count is still stored and passed to
				' ValueChanged, and only the notification is dropped.
				If Not _bSuppressDirty Then
					RaiseEvent SentenceStatusChargeCountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' MaxLength -1 marks an unbounded varchar column, so unlike the other text fields this setter
	''' has no length check.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Allows for special notes and conditions to be added to any sentence.", NativeType:="varchar", MaxLength:=-1, DefaultValue:="", OBTS:=False, ColumnName:="SentenceNotes")> _
	<Category("Database Fields"), Description("Allows for special notes and conditions to be added to any sentence.")> _
	Public Overridable Property SentenceNotes() As String
		Get
			' The getter returns the notes as stored, which is the trimmed form of the last
			' assignment that reached the store.
			Return _SentenceNotes
		End Get
		Set(ByVal value As String)
			' Whole notes are compared untrimmed. A note that differs from the stored text only by
			' a trailing line break counts as a change, even though Trim then strips that break
			' and stores the same text again.
			If _SentenceNotes <> value Then
				If value Is Nothing Then value = String.Empty
				' No length test stands between the comparison and this call, so input of any size
				' reaches ValueChanged, in its untrimmed form.
				ValueChanged("SentenceNotes", _SentenceNotes, value)
				' Trim is called on the incoming value; Nothing was turned into an empty string
				' above, so it clears the notes.
				_SentenceNotes = value.Trim
				' As in the other setters, this test decides only whether listeners hear of the
				' change. The new notes are already stored.
				If Not _bSuppressDirty Then
					RaiseEvent SentenceNotesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region

#Region "Incarceration Confinement"
	''' <summary>
	''' The minimum confinement code is free text of up to 50 characters. No list of allowed codes
	''' is checked in this setter.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Minimum Confinement (If applicable)", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="MinConfinementCode")> _
	<Category("Database Fields"), Description("Code for Minimum Confinement (If applicable)")> _
	Public Overridable Property MinConfinementCode() As String
		Get
			Return _MinConfinementCode
		End Get
		Set(ByVal value As String)
			' The comparison uses the untrimmed input, so surrounding spaces alone are enough to
			' make this branch run.
			If _MinConfinementCode <> value Then
				If value Is Nothing Then value = String.Empty
				' The raw length is tested, so 49 characters plus 2 spaces (51) throws even though
				' the trimmed text would fit the column.
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("MinConfinementCode", _MinConfinementCode, value)
				' The trimmed code is stored, while the untrimmed one went to ValueChanged on the
				' line above.
				_MinConfinementCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent MinConfinementCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The maximum confinement code is stored on its own. Nothing compares it with
	''' MinConfinementCode, so the two may hold any pair of codes.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Maximum Confinement (If applicable)", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="MaxConfinementCode")> _
	<Category("Database Fields"), Description("Code for Maximum Confinement (If applicable)")> _
	Public Overridable Property MaxConfinementCode() As String
		Get
			Return _MaxConfinementCode
		End Get
		Set(ByVal value As String)
			If _MaxConfinementCode <> value Then
				If value Is Nothing Then value = String.Empty
				' The limit of 50 must stay equal to MaxLength in the attribute above. Otherwise
				' text could pass this check and still not fit the column, or the reverse.
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("MaxConfinementCode", _MaxConfinementCode, value)
				_MaxConfinementCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent MaxConfinementCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Years, months and days are kept as three separate columns and are never normalised against
	''' each other, so 0 years and 18 months stays 0 and 18 rather than becoming 1 and 6. Decimal
	''' also allows fractions and negative numbers, and no range check is made here.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum Length of Confinement (pg 112) in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MinConfinementYears")> _
	<Category("Database Fields"), Description("OBTS Data Element: Minimum Length of Confinement (pg 112) in Years")> _
	Public Overridable Property MinConfinementYears() As Decimal
		Get
			' The decimal is returned exactly as assigned, with no rounding, so a fraction such as
			' 1.5 years comes back as 1.5.
			Return _MinConfinementYears
		End Get
		Set(ByVal value As Decimal)
			' Decimal equality compares numeric value, not scale. Assigning 1.00 over a stored 1.0
			' counts as no change, so the field keeps 1.0 and no event is raised.
			If _MinConfinementYears <> value Then
				' ValueChanged receives the old and new decimals before the store. Changing 0 to
				' 2.5 passes 0 and 2.5.
				ValueChanged("MinConfinementYears", _MinConfinementYears, value)
				' The value is stored without rounding or a range check, so -1 or 0.25 years is
				' kept as given.
				_MinConfinementYears = value
				' The event is raised only when _bSuppressDirty is False, after the new value is
				' in place.
				If Not _bSuppressDirty Then
					RaiseEvent MinConfinementYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MinConfinementMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month")> _
	Public Overridable Property MinConfinementMonths() As Decimal
		Get
			Return _MinConfinementMonths
		End Get
		Set(ByVal value As Decimal)
			' The months are not carried into years. Setting 14 months leaves MinConfinementYears
			' unchanged, and the getter keeps returning 14.
			If _MinConfinementMonths <> value Then
				ValueChanged("MinConfinementMonths", _MinConfinementMonths, value)
				_MinConfinementMonths = value
				If Not _bSuppressDirty Then
					RaiseEvent MinConfinementMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MinConfinementDays")> _
	<Category("Database Fields"), Description("OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days")> _
	Public Overridable Property MinConfinementDays() As Decimal
		Get
			Return _MinConfinementDays
		End Get
		Set(ByVal value As Decimal)
			' Days also stay as given. 400 days is stored as 400 and does not become a year and a
			' remainder.
			If _MinConfinementDays <> value Then
				ValueChanged("MinConfinementDays", _MinConfinementDays, value)
				_MinConfinementDays = value
				If Not _bSuppressDirty Then
					RaiseEvent MinConfinementDaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The maximum values are not compared with the minimum values, so a maximum lower than its
	''' minimum is accepted.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MaxConfinementYears")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years")> _
	Public Overridable Property MaxConfinementYears() As Decimal
		Get
			Return _MaxConfinementYears
		End Get
		Set(ByVal value As Decimal)
			' Each maximum is compared only with its own previous value. Setting
			' MaxConfinementYears to 1 while MinConfinementYears is 5 passes through unchanged.
			If _MaxConfinementYears <> value Then
				ValueChanged("MaxConfinementYears", _MaxConfinementYears, value)
				_MaxConfinementYears = value
				If Not _bSuppressDirty Then
					RaiseEvent MaxConfinementYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MaxConfinementMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months")> _
	Public Overridable Property MaxConfinementMonths() As Decimal
		Get
			Return _MaxConfinementMonths
		End Get
		Set(ByVal value As Decimal)
			' A month count that equals the stored one by value, such as 6 over 6.0, returns
			' without an event.
			If _MaxConfinementMonths <> value Then
				ValueChanged("MaxConfinementMonths", _MaxConfinementMonths, value)
				_MaxConfinementMonths = value
				If Not _bSuppressDirty Then
					RaiseEvent MaxConfinementMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="MaxConfinementDays")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Days")> _
	Public Overridable Property MaxConfinementDays() As Decimal
		Get
			Return _MaxConfinementDays
		End Get
		Set(ByVal value As Decimal)
			' Maximum days follow the same rule as the minimum days: any decimal is accepted and
			' kept in its own column.
			If _MaxConfinementDays <> value Then
				ValueChanged("MaxConfinementDays", _MaxConfinementDays, value)
				_MaxConfinementDays = value
				If Not _bSuppressDirty Then
					RaiseEvent MaxConfinementDaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The letter codes in the description are not enforced. "X" or any other text of up to 50
	''' characters is stored after trimming.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="ConfinementTypeCode")> _
	<Category("Database Fields"), Description("OBTS Data Element: Type Confinement (pg 114) C - County Jail, P - State Prison Facility, H - Confined to hospital facility, J - Confined to juvenile facility, O - Confined to other diversionary facility, N - Not applicable")> _
	Public Overridable Property ConfinementTypeCode() As String
		Get
			Return _ConfinementTypeCode
		End Get
		Set(ByVal value As String)
			' Nothing over an empty type code is treated as equal and returns here. Nothing over a
			' code such as "P" clears it to an empty string.
			If _ConfinementTypeCode <> value Then
				If value Is Nothing Then value = String.Empty
				' A 51-character code throws before anything is recorded, leaving the previous
				' code in place.
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ConfinementTypeCode", _ConfinementTypeCode, value)
				_ConfinementTypeCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ConfinementTypeCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The suspended length is stored on its own; nothing here checks it against the confinement
	''' lengths above.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="SuspendConfinementYears")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Years")> _
	Public Overridable Property SuspendConfinementYears() As Decimal
		Get
			Return _SuspendConfinementYears
		End Get
		Set(ByVal value As Decimal)
			' The suspended years are compared only with their own previous value. A suspension
			' longer than the confinement is accepted.
			If _SuspendConfinementYears <> value Then
				ValueChanged("SuspendConfinementYears", _SuspendConfinementYears, value)
				_SuspendConfinementYears = value
				If Not _bSuppressDirty Then
					RaiseEvent SuspendConfinementYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="SuspendConfinementMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Months")> _
	Public Overridable Property SuspendConfinementMonths() As Decimal
		Get
			Return _SuspendConfinementMonths
		End Get
		Set(ByVal value As Decimal)
			' Months and days of suspension are stored as separate decimals, so 0 years, 18 months
			' stays 0 and 18.
			If _SuspendConfinementMonths <> value Then
				ValueChanged("SuspendConfinementMonths", _SuspendConfinementMonths, value)
				_SuspendConfinementMonths = value
				If Not _bSuppressDirty Then
					RaiseEvent SuspendConfinementMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="SuspendConfinementDays")> _
	<Category("Database Fields"), Description("OBTS Data Element:  Length of Confinement Suspended (pg 115) in Days")> _
	Public Overridable Property SuspendConfinementDays() As Decimal
		Get
			Return _SuspendConfinementDays
		End Get
		Set(ByVal value As Decimal)
			' The new days value is passed to ValueChanged before the store. The event, when not
			' suppressed, follows the store.
			If _SuspendConfinementDays <> value Then
				ValueChanged("SuspendConfinementDays", _SuspendConfinementDays, value)
				_SuspendConfinementDays = value
				If Not _bSuppressDirty Then
					RaiseEvent SuspendConfinementDaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The credit code is free text of up to 50 characters and is not linked to the three credit
	''' unit values below.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for Credit Time Served (If applicable)", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CreditTimeServedCode")> _
	<Category("Database Fields"), Description("Code for Credit Time Served (If applicable)")> _
	Public Overridable Property CreditTimeServedCode() As String
		Get
			Return _CreditTimeServedCode
		End Get
		Set(ByVal value As String)
			If _CreditTimeServedCode <> value Then
				If value Is Nothing Then value = String.Empty
				' The length is tested before trimming, so padded input over 50 characters throws
				' even if the trimmed code would fit.
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("CreditTimeServedCode", _CreditTimeServedCode, value)
				_CreditTimeServedCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CreditTimeServedCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Credit for time served uses the same three separate unit columns as confinement, with the
	''' same lack of normalisation or range checks.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="CreditTimeServedYears")> _
	<Category("Database Fields"), Description("Credit for Timed Served in Years")> _
	Public Overridable Property CreditTimeServedYears() As Decimal
		Get
			Return _CreditTimeServedYears
		End Get
		Set(ByVal value As Decimal)
			' Credit years take any decimal, including negatives and fractions. Equal values by
			' number return without an event.
			If _CreditTimeServedYears <> value Then
				ValueChanged("CreditTimeServedYears", _CreditTimeServedYears, value)
				_CreditTimeServedYears = value
				If Not _bSuppressDirty Then
					RaiseEvent CreditTimeServedYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Months", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="CreditTimeServedMonths")> _
	<Category("Database Fields"), Description("Credit for Timed Served in Months")> _
	Public Overridable Property CreditTimeServedMonths() As Decimal
		Get
			Return _CreditTimeServedMonths
		End Get
		Set(ByVal value As Decimal)
			' Months of credit are never folded into years. 12 months stays 12 rather than
			' becoming one year.
			If _CreditTimeServedMonths <> value Then
				ValueChanged("CreditTimeServedMonths", _CreditTimeServedMonths, value)
				_CreditTimeServedMonths = value
				If Not _bSuppressDirty Then
					RaiseEvent CreditTimeServedMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Credit for Timed Served in Days", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="CreditTimeServedDays")> _
	<Category("Database Fields"), Description("Credit for Timed Served in Days")> _
	Public Overridable Property CreditTimeServedDays() As Decimal
		Get
			Return _CreditTimeServedDays
		End Get
		Set(ByVal value As Decimal)
			' Days of credit follow the same change test, store and event order as the other
			' decimal properties.
			If _CreditTimeServedDays <> value Then
				ValueChanged("CreditTimeServedDays", _CreditTimeServedDays, value)
				_CreditTimeServedDays = value
				If Not _bSuppressDirty Then
					RaiseEvent CreditTimeServedDaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region

#Region "Probation Community Control"
	''' <summary>
	''' This code column allows 20 characters rather than the 50 of the other codes, and the setter
	''' checks the same 20.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING", NativeType:="varchar", MaxLength:=20, DefaultValue:="", OBTS:=False, ColumnName:="ProbationTypeCode")> _
	<Category("Database Fields"), Description("Probation Type Code (See tblLookup->Probation Type) Ie. C - COURTS, D - DRUG OFFENDER, N - NONREPORTING, R - REPORTING")> _
	Public Overridable Property ProbationTypeCode() As String
		Get
			' The probation type code comes back trimmed, or as an empty string after Nothing was
			' assigned over a stored code.
			Return _ProbationTypeCode
		End Get
		Set(ByVal value As String)
			' The comparison does not consult any lookup table. Any text that differs from the
			' stored code continues into the setter.
			If _ProbationTypeCode <> value Then
				If value Is Nothing Then value = String.Empty
				' The limit here is 20, not 50, matching this column's MaxLength. "NONREPORTING"
				' (12 characters) passes, while 21 characters throw.
				If value.Length > 20 Then
					Throw New MaxLengthExceededException(value, 20, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ProbationTypeCode", _ProbationTypeCode, value)
				' The trimmed code is stored, so " R " is kept as "R". The untrimmed " R " is what
				' ValueChanged received.
				_ProbationTypeCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ProbationTypeCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Special Cases Code for Probation (If applicable)", NativeType:="varchar", MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="ProbationLengthCode")> _
	<Category("Database Fields"), Description("Special Cases Code for Probation (If applicable)")> _
	Public Overridable Property ProbationLengthCode() As String
		Get
			Return _ProbationLengthCode
		End Get
		Set(ByVal value As String)
			' The comparison uses untrimmed text, so a code that differs only by surrounding
			' spaces runs the whole setter again.
			If _ProbationLengthCode <> value Then
				If value Is Nothing Then value = String.Empty
				' The length check applies before trimming. A rejected value leaves the field and
				' ValueChanged untouched.
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ProbationLengthCode", _ProbationLengthCode, value)
				_ProbationLengthCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ProbationLengthCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="ProbationLengthYears")> _
	<Category("Database Fields"), Description("OBTS Data Element: Length of Probation (pg 117) in Years")> _
	Public Overridable Property ProbationLengthYears() As Decimal
		Get
			Return _ProbationLengthYears
		End Get
		Set(ByVal value As Decimal)
			' Probation years take any decimal. 1.5 years is stored as 1.5, and no conversion into
			' months takes place.
			If _ProbationLengthYears <> value Then
				ValueChanged("ProbationLengthYears", _ProbationLengthYears, value)
				_ProbationLengthYears = value
				If Not _bSuppressDirty Then
					RaiseEvent ProbationLengthYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Months", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="ProbationLengthMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element: Length of Probation (pg 117) in Months")> _
	Public Overridable Property ProbationLengthMonths() As Decimal
		Get
			Return _ProbationLengthMonths
		End Get
		Set(ByVal value As Decimal)
			' Probation months are kept separately from years. 24 months stays 24 and is not
			' merged into two years.
			If _ProbationLengthMonths <> value Then
				ValueChanged("ProbationLengthMonths", _ProbationLengthMonths, value)
				_ProbationLengthMonths = value
				If Not _bSuppressDirty Then
					RaiseEvent ProbationLengthMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Probation (pg 117) in Days", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="ProbationLengthDays")> _
	<Category("Database Fields"), Description("OBTS Data Element: Length of Probation (pg 117) in Days")> _
	Public Overridable Property ProbationLengthDays() As Decimal
		Get
			Return _ProbationLengthDays
		End Get
		Set(ByVal value As Decimal)
			' Probation days are compared by numeric value, so 30 over 30.0 returns without a
			' change or an event.
			If _ProbationLengthDays <> value Then
				ValueChanged("ProbationLengthDays", _ProbationLengthDays, value)
				_ProbationLengthDays = value
				If Not _bSuppressDirty Then
					RaiseEvent ProbationLengthDaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Years", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="CommunityControlYears")> _
	<Category("Database Fields"), Description("OBTS Data Element: Length of Community Control (pg 118) in Years")> _
	Public Overridable Property CommunityControlYears() As Decimal
		Get
			Return _CommunityControlYears
		End Get
		Set(ByVal value As Decimal)
			' Community control years follow the same rule as the other decimals: compare by
			' value, pass old and new to ValueChanged, store, then notify unless suppressed.
			If _CommunityControlYears <> value Then
				ValueChanged("CommunityControlYears", _CommunityControlYears, value)
				_CommunityControlYears = value
				If Not _bSuppressDirty Then
					RaiseEvent CommunityControlYearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Months", NativeType:="decimal", MaxLength:=9, DefaultValue:="((0))", OBTS:=False, ColumnName:="CommunityControlMonths")> _
	<Category("Database Fields"), Description("OBTS Data Element: Length of Community Control (pg 118) in Months")> _
	Public Overridable Property CommunityControlMonths() As Decimal
		Get
			Return _CommunityControlMonths
		End Get
		Set(ByVal value As Decimal)
			' Community control months are not checked against the years or against the probation
			' lengths. Any decimal is stored as given.
			If _CommunityControlMonths <> value Then
				ValueChanged("CommunityControlMonths", _CommunityControlMonths, value)
				_CommunityControlMonths = value
				If Not _bSuppressDirty Then
					' The event fires after the store, so a handler that reads
					' CommunityControlMonths gets the new value.
					RaiseEvent CommunityControlMonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region

End Class
