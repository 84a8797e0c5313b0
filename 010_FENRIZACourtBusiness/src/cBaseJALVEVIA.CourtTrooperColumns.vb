' Maps each column of the court and trooper record to a string, integer or decimal property, and
' each property's DBColumn attribute gives the column name, database type and maximum length.
' Every setter runs the same sequence: it returns early when the incoming value equals the stored
' one, rejects strings longer than the column limit, reports the old and new values through
' ValueChanged, and stores the value, trimmed for strings. It then raises the property's own
' Changed event unless _bSuppressDirty is set. _bSuppressDirty is the one flag every setter reads,
' so whatever sets it decides whether any of these per-property events fire.
Imports FENRIZA.DBCommon
Imports System.ComponentModel

Partial Public MustInherit Class cBaseJALVEVIA
   Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	#Region "Properties"

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=30, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtName")> _
	Public Overridable Property CourtName As String
		Get
			' Returns the backing field as the setter stored it, which for strings is the trimmed
			' form; assigning "Main St " and reading back yields "Main St".
			Return _CourtName
		End Get
		Set(value As String)
			' VB string equality treats Nothing and "" as equal, so switching between them is not
			' a change. The test compares the untrimmed input with the trimmed stored text, so
			' assigning "Main St " when "Main St" is stored passes this test and goes on to report
			' and raise a change, even though the field ends up holding the same text.
			If _CourtName = value Then Exit Property
			' The limit is measured before trimming, so a 31-character value that ends in a space
			' throws here although its trimmed form would fit in 30. A Nothing value that differs
			' from the stored one reaches .Length and throws NullReferenceException. Inside a
			' setter GetCurrentMethod.Name yields "set_CourtName", and that name is what the
			' exception receives. The literal 30 must stay equal to MaxLength in the attribute
			' above.
			If value.Length > 30 Then Throw New ElvaRo.MaxLengthExceededException(value, 30, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			' Called before the assignment so that it still receives the previous value. It gets
			' the untrimmed new value, not the text that is stored next. It runs even when
			' _bSuppressDirty is set, because that flag is only checked afterwards.
			Me.ValueChanged("CourtName", _CourtName, value)
			' Trim removes leading and trailing white space, so an all-blank input such as "   "
			' is stored as "".
			_CourtName = value.Trim
			' _bSuppressDirty only silences the CourtNameChanged event; the field update and the
			' ValueChanged call above have already happened by this point.
			If _bSuppressDirty Then Exit Property
			' The event carries EventArgs.Empty, with no old or new value, so subscribers must
			' read CourtName again and get the trimmed text.
			RaiseEvent CourtNameChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtTimeAMPM")> _
	Public Overridable Property CourtTimeAMPM As String
		Get
			Return _CourtTimeAMPM
		End Get
		Set(value As String)
			' As with CourtName, the test compares the raw input, so assigning " " over a stored
			' "" counts as a change even though Trim stores "" again.
			If _CourtTimeAMPM = value Then Exit Property
			' With a limit of 1, "PM" throws, and so does " A" because the length is taken before
			' Trim removes the space.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("CourtTimeAMPM", _CourtTimeAMPM, value)
			_CourtTimeAMPM = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CourtTimeAMPMChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtAddress1")> _
	Public Overridable Property CourtAddress1 As String
		Get
			Return _CourtAddress1
		End Get
		Set(value As String)
			' Same early exit as the other string setters: no ValueChanged call and no event when
			' the text is unchanged.
			If _CourtAddress1 = value Then Exit Property
			' Limit 50 matches MaxLength in the attribute; a 51-character address throws before
			' anything is reported or stored.
			If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			' The old and new values are passed as raw strings; nothing here records which value
			' the database holds.
			Me.ValueChanged("CourtAddress1", _CourtAddress1, value)
			_CourtAddress1 = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CourtAddress1Changed(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtCity")> _
	Public Overridable Property CourtCity As String
		Get
			Return _CourtCity
		End Get
		Set(value As String)
			If _CourtCity = value Then Exit Property
			' Limit 20 matches the attribute, so a city of 21 characters is rejected here rather
			' than truncated.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("CourtCity", _CourtCity, value)
			' A city entered with surrounding spaces, such as " Springfield ", is stored as
			' "Springfield".
			_CourtCity = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CourtCityChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtState")> _
	Public Overridable Property CourtState As String
		Get
			Return _CourtState
		End Get
		Set(value As String)
			If _CourtState = value Then Exit Property
			' With a limit of 2, "NC " (3 characters including the trailing space) throws even
			' though Trim would reduce it to 2.
			If value.Length > 2 Then Throw New ElvaRo.MaxLengthExceededException(value, 2, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("CourtState", _CourtState, value)
			' Only Trim is applied; case is not changed, so "nc" is stored as typed.
			_CourtState = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CourtStateChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=9, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtZip")> _
	Public Overridable Property CourtZip As String
		Get
			Return _CourtZip
		End Get
		Set(value As String)
			If _CourtZip = value Then Exit Property
			' Nine characters is the limit, so "123456789" is accepted while "12345-6789" (10
			' characters) throws; the setter does not strip the hyphen.
			If value.Length > 9 Then Throw New ElvaRo.MaxLengthExceededException(value, 9, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("CourtZip", _CourtZip, value)
			' No digit check is made, so any text of up to 9 characters is stored.
			_CourtZip = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CourtZipChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=22, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestDeliveredTo")> _
	Public Overridable Property ArrestDeliveredTo As String
		Get
			Return _ArrestDeliveredTo
		End Get
		Set(value As String)
			If _ArrestDeliveredTo = value Then Exit Property
			' Limit 22 matches the attribute for this column.
			If value.Length > 22 Then Throw New ElvaRo.MaxLengthExceededException(value, 22, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("ArrestDeliveredTo", _ArrestDeliveredTo, value)
			_ArrestDeliveredTo = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent ArrestDeliveredToChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestDeliveredDate")> _
	Public Overridable Property ArrestDeliveredDate As String
		Get
			Return _ArrestDeliveredDate
		End Get
		Set(value As String)
			' The value is held as text, so "1/2/2020" and "01/02/2020" are different values to
			' this test and switching between them reports a change.
			If _ArrestDeliveredDate = value Then Exit Property
			' Limit 25 applies to the text as given; the setter neither parses nor reformats a
			' date.
			If value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(value, 25, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("ArrestDeliveredDate", _ArrestDeliveredDate, value)
			_ArrestDeliveredDate = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent ArrestDeliveredDateChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperRank")> _
	Public Overridable Property TrooperRank As String
		Get
			Return _TrooperRank
		End Get
		Set(value As String)
			If _TrooperRank = value Then Exit Property
			' Limit 10 matches the attribute.
			If value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(value, 10, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperRank", _TrooperRank, value)
			_TrooperRank = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperRankChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=15, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperFirstName")> _
	Public Overridable Property TrooperFirstName As String
		Get
			Return _TrooperFirstName
		End Get
		Set(value As String)
			If _TrooperFirstName = value Then Exit Property
			' Limit 15 applies before Trim, as in the other string setters.
			If value.Length > 15 Then Throw New ElvaRo.MaxLengthExceededException(value, 15, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperFirstName", _TrooperFirstName, value)
			_TrooperFirstName = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperFirstNameChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=15, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperMiddleName")> _
	Public Overridable Property TrooperMiddleName As String
		Get
			Return _TrooperMiddleName
		End Get
		Set(value As String)
			If _TrooperMiddleName = value Then Exit Property
			' Limit 15 matches the attribute, the same limit as TrooperFirstName.
			If value.Length > 15 Then Throw New ElvaRo.MaxLengthExceededException(value, 15, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperMiddleName", _TrooperMiddleName, value)
			_TrooperMiddleName = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperMiddleNameChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperLastName")> _
	Public Overridable Property TrooperLastName As String
		Get
			Return _TrooperLastName
		End Get
		Set(value As String)
			If _TrooperLastName = value Then Exit Property
			' Limit 20, larger than the 15 allowed for first and middle names, following each
			' column's MaxLength.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperLastName", _TrooperLastName, value)
			_TrooperLastName = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperLastNameChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperBadgeNumber")> _
	Public Overridable Property TrooperBadgeNumber As String
		Get
			Return _TrooperBadgeNumber
		End Get
		Set(value As String)
			If _TrooperBadgeNumber = value Then Exit Property
			' The badge number is text, so leading zeros such as "00123" are kept as entered.
			If value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(value, 10, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperBadgeNumber", _TrooperBadgeNumber, value)
			_TrooperBadgeNumber = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperBadgeNumberChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="placeholder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TrooperID")> _
	Public Overridable Property TrooperID As Integer
		Get
			Return _TrooperID
		End Get
		Set(value As Integer)
			' Integer comparison, so 0 over a stored 0 is not a change; there is no null case for
			' a value type.
			If _TrooperID = value Then Exit Property
			' No length check here: MaxLength 4 in the attribute is the byte size of an int
			' column, not a digit limit, so any Integer is accepted.
			Me.ValueChanged("TrooperID", _TrooperID, value)
			' Stored as given, with no Trim step because the value is not a string.
			_TrooperID = value
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperIDChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=15, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TrooperUnit")> _
	Public Overridable Property TrooperUnit As String
		Get
			Return _TrooperUnit
		End Get
		Set(value As String)
			If _TrooperUnit = value Then Exit Property
			' Limit 15 matches the attribute.
			If value.Length > 15 Then Throw New ElvaRo.MaxLengthExceededException(value, 15, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("TrooperUnit", _TrooperUnit, value)
			_TrooperUnit = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent TrooperUnitChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BAL08orAbove")> _
	Public Overridable Property BAL08orAbove As String
		Get
			Return _BAL08orAbove
		End Get
		Set(value As String)
			If _BAL08orAbove = value Then Exit Property
			' Single-character column; "Y" or "N" fit, but "Yes" (3 characters) throws.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("BAL08orAbove", _BAL08orAbove, value)
			_BAL08orAbove = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent BAL08orAboveChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIRefuse")> _
	Public Overridable Property DUIRefuse As String
		Get
			Return _DUIRefuse
		End Get
		Set(value As String)
			If _DUIRefuse = value Then Exit Property
			' Single-character limit, checked before Trim like the other flags.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIRefuse", _DUIRefuse, value)
			_DUIRefuse = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIRefuseChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIlicensesurrenderedYes")> _
	Public Overridable Property DUIlicensesurrenderedYes As String
		Get
			Return _DUIlicensesurrenderedYes
		End Get
		Set(value As String)
			If _DUIlicensesurrenderedYes = value Then Exit Property
			' Limit 1; this column and DUIlicensesurrenderedNo are separate columns, and the
			' setters do not keep them consistent with each other.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIlicensesurrenderedYes", _DUIlicensesurrenderedYes, value)
			_DUIlicensesurrenderedYes = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIlicensesurrenderedYesChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIlicensesurrenderedNo")> _
	Public Overridable Property DUIlicensesurrenderedNo As String
		Get
			Return _DUIlicensesurrenderedNo
		End Get
		Set(value As String)
			If _DUIlicensesurrenderedNo = value Then Exit Property
			' Limit 1, the same check as DUIlicensesurrenderedYes.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIlicensesurrenderedNo", _DUIlicensesurrenderedNo, value)
			_DUIlicensesurrenderedNo = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIlicensesurrenderedNoChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIlicenseRSN")> _
	Public Overridable Property DUIlicenseRSN As String
		Get
			Return _DUIlicenseRSN
		End Get
		Set(value As String)
			If _DUIlicenseRSN = value Then Exit Property
			' Limit 20 matches the attribute.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIlicenseRSN", _DUIlicenseRSN, value)
			_DUIlicenseRSN = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIlicenseRSNChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIeligibleY")> _
	Public Overridable Property DUIeligibleY As String
		Get
			Return _DUIeligibleY
		End Get
		Set(value As String)
			If _DUIeligibleY = value Then Exit Property
			' Limit 20 follows this column's MaxLength, unlike the 1-character limit on
			' DUIeligibleN.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIeligibleY", _DUIeligibleY, value)
			_DUIeligibleY = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIeligibleYChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIeligibleN")> _
	Public Overridable Property DUIeligibleN As String
		Get
			Return _DUIeligibleN
		End Get
		Set(value As String)
			If _DUIeligibleN = value Then Exit Property
			' Limit 1 matches the attribute.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIeligibleN", _DUIeligibleN, value)
			_DUIeligibleN = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIeligibleNChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIeligibleRSN")> _
	Public Overridable Property DUIeligibleRSN As String
		Get
			Return _DUIeligibleRSN
		End Get
		Set(value As String)
			If _DUIeligibleRSN = value Then Exit Property
			' Limit 20 matches the attribute.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIeligibleRSN", _DUIeligibleRSN, value)
			_DUIeligibleRSN = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIeligibleRSNChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIBARoff")> _
	Public Overridable Property DUIBARoff As String
		Get
			Return _DUIBARoff
		End Get
		Set(value As String)
			If _DUIBARoff = value Then Exit Property
			' Limit 20; the value is stored as text, so numeric-looking input is neither parsed
			' nor normalised.
			If value.Length > 20 Then Throw New ElvaRo.MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("DUIBARoff", _DUIBARoff, value)
			_DUIBARoff = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent DUIBARoffChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
	Public Overridable Property Status As String
		Get
			Return _Status
		End Get
		Set(value As String)
			If _Status = value Then Exit Property
			' Single-character limit, so a status longer than one character throws before anything
			' is reported.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("Status", _Status, value)
			' Stored trimmed; a status of " " becomes "".
			_Status = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent StatusChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AggressiveDriverFlag")> _
	Public Overridable Property AggressiveDriverFlag As String
		Get
			Return _AggressiveDriverFlag
		End Get
		Set(value As String)
			If _AggressiveDriverFlag = value Then Exit Property
			' Limit 1, checked before Trim.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("AggressiveDriverFlag", _AggressiveDriverFlag, value)
			_AggressiveDriverFlag = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent AggressiveDriverFlagChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Criminalindicator")> _
	Public Overridable Property Criminalindicator As String
		Get
			Return _Criminalindicator
		End Get
		Set(value As String)
			If _Criminalindicator = value Then Exit Property
			' Limit 1 matches the attribute.
			If value.Length > 1 Then Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			Me.ValueChanged("Criminalindicator", _Criminalindicator, value)
			_Criminalindicator = value.Trim
			If _bSuppressDirty Then Exit Property
			RaiseEvent CriminalindicatorChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' placeholder
	''' </summary>
	<Category("Database Fields")> _
	<Description("placeholder")> _
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="placeholder", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FineAmount")> _
	Public Overridable Property FineAmount As Decimal
		Get
			Return _FineAmount
		End Get
		Set(value As Decimal)
			' Decimal equality compares numeric value, not scale, so assigning 12.50 when 12.5 is
			' stored exits here and the stored scale is kept.
			If _FineAmount = value Then Exit Property
			' No range or length check: MaxLength 8 is the byte size of a money column, and
			' negative or zero amounts are accepted as given.
			Me.ValueChanged("FineAmount", _FineAmount, value)
			' The decimal is stored unrounded; the setter does not limit the number of decimal
			' places.
			_FineAmount = value
			If _bSuppressDirty Then Exit Property
			' Raised only when _bSuppressDirty is False, like every other Changed event in this
			' class.
			RaiseEvent FineAmountChanged(Me, System.EventArgs.Empty)
		End Set
	End Property

	#End Region 'properties
End Class
