' Holds the driver, address, license and vehicle columns of one citation row as string properties,
' each bound to a varchar column through the DBColumn, Category and Description attributes. Every
' setter runs the same sequence: it skips unchanged input, rejects input longer than the column
' limit with MaxLengthExceededException, reports the old and new value through ValueChanged,
' stores the trimmed value, and raises that column's Changed event unless _bSuppressDirty is set.
' ValueChanged, GetTableName and _bSuppressDirty come from the base class and are shared by all
' these setters. The order matters because a rejected value never reaches ValueChanged or the
' backing field. Getters hand back the stored text with no conversion.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>(tblJALVEVIA table has no MS_Description Extended Property) - Individual Row Class for the tblJALVEVIA Table</summary>
Partial Public MustInherit Class cBaseJALVEVIA
	Inherits FENRIZABaseClassItem


#Region "Class Properties"
	''' <summary>AM PM indicator</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="AM PM indicator", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OffenseTimeAMPM"), _
		Category("Database Fields"), _
		Description("AM PM indicator")> _
	Public Overridable Property OffenseTimeAMPM() As String
		Get
			' Returns the value exactly as the setter left it, already trimmed, with no conversion
			' to a time or a flag.
			Return _OffenseTimeAMPM
		End Get
		Set(ByVal value As String)
			' VB string inequality treats Nothing and "" as equal, so assigning Nothing over an
			' empty value does nothing. Assigning Nothing over a non-empty value passes this test
			' and then fails on value.Length with a NullReferenceException, leaving the field as
			' it was.
			If _OffenseTimeAMPM <> value Then
				' The limit is checked on the untrimmed input, so "P " (length 2) is rejected
				' against the 1-character limit even though Trim would leave "P". The number here
				' must match MaxLength in the DBColumn attribute above.
				If value.Length > 1 Then
					' Inside a property setter, GetCurrentMethod reports the accessor name, here
					' "set_OffenseTimeAMPM", which is passed along with the table name and the
					' limit. Throwing at this point means ValueChanged is never called and the
					' field keeps its old value.
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				' Runs before the assignment, so the old value passed is still the stored one. The
				' new value passed is the raw input, not the trimmed text that is about to be
				' stored.
				ValueChanged("OffenseTimeAMPM", _OffenseTimeAMPM, value)
				_OffenseTimeAMPM = value.Trim
				' Raised after the assignment, so a handler that reads the property sees the new
				' trimmed value. _bSuppressDirty silences only this event; ValueChanged above has
				' already run either way.
				If Not _bSuppressDirty Then RaiseEvent OffenseTimeAMPMChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>first name of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=20, Description:="first name of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverFirstName"), _
		Category("Database Fields"), _
		Description("first name of person receiveing the citation")> _
	Public Overridable Property DriverFirstName() As String
		Get
			' Returns the stored first name; any leading or trailing blanks were removed when it
			' was set.
			Return _DriverFirstName
		End Get
		Set(ByVal value As String)
			If _DriverFirstName <> value Then
				' A 21-character name throws, while exactly 20 characters passes. The empty string
				' also passes, since only a length above 20 is tested.
				If value.Length > 20 Then
					Throw New MaxLengthExceededException(value, 20, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverFirstName", _DriverFirstName, value)
				' Trim removes only outer white space, so an inner space, as in a two-part first
				' name, is kept and counts toward the stored length.
				_DriverFirstName = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverFirstNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>middle name of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=20, Description:="middle name of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverMiddleName"), _
		Category("Database Fields"), _
		Description("middle name of person receiveing the citation")> _
	Public Overridable Property DriverMiddleName() As String
		Get
			Return _DriverMiddleName
		End Get
		Set(ByVal value As String)
			' The test compares the raw input with the trimmed stored text, so setting "Lee " over
			' a stored "Lee" counts as a change. In that case ValueChanged and
			' DriverMiddleNameChanged both fire even though the stored text stays "Lee".
			If _DriverMiddleName <> value Then
				' The middle name shares the 20-character limit of the first name; a 21-character
				' input throws before anything is reported.
				If value.Length > 20 Then
					Throw New MaxLengthExceededException(value, 20, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverMiddleName", _DriverMiddleName, value)
				_DriverMiddleName = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverMiddleNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>last name of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=30, Description:="last name of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverLastName"), _
		Category("Database Fields"), _
		Description("last name of person receiveing the citation")> _
	Public Overridable Property DriverLastName() As String
		Get
			' Returns the stored last name as text, trimmed at the time it was set.
			Return _DriverLastName
		End Get
		Set(ByVal value As String)
			If _DriverLastName <> value Then
				' At 30 characters this is the widest of the name columns. A 31-character value
				' raises MaxLengthExceededException and the previous last name stays in place.
				If value.Length > 30 Then
					Throw New MaxLengthExceededException(value, 30, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverLastName", _DriverLastName, value)
				_DriverLastName = value.Trim
				' A listener bound to DriverLastNameChanged receives only the sender and
				' EventArgs.Empty, so it must read DriverLastName itself to learn the new value.
				If Not _bSuppressDirty Then RaiseEvent DriverLastNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>suffix name of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="suffix name of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverSuffix"), _
		Category("Database Fields"), _
		Description("suffix name of person receiveing the citation")> _
	Public Overridable Property DriverSuffix() As String
		Get
			Return _DriverSuffix
		End Get
		Set(ByVal value As String)
			' Equal input, including Nothing when the field is empty, leaves the suffix untouched
			' and raises nothing.
			If _DriverSuffix <> value Then
				' Only a single character fits, so a two-character suffix is rejected here rather
				' than cut down to one.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverSuffix", _DriverSuffix, value)
				_DriverSuffix = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverSuffixChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>address of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=30, Description:="address of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StreetAddress"), _
		Category("Database Fields"), _
		Description("address of person receiveing the citation")> _
	Public Overridable Property StreetAddress() As String
		Get
			Return _StreetAddress
		End Get
		Set(ByVal value As String)
			' Any change passes through the same steps as the other columns; only the 30-character
			' limit below differs.
			If _StreetAddress <> value Then
				' The address is checked before trimming, so a 29-character address with two
				' trailing spaces (31 in all) throws even though it would fit once trimmed.
				If value.Length > 30 Then
					Throw New MaxLengthExceededException(value, 30, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StreetAddress", _StreetAddress, value)
				_StreetAddress = value.Trim
				If Not _bSuppressDirty Then RaiseEvent StreetAddressChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>flag to indicate if license has old address on it</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="flag to indicate if license has old address on it", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddressDiffThanDriverLicense"), _
		Category("Database Fields"), _
		Description("flag to indicate if license has old address on it")> _
	Public Overridable Property AddressDiffThanDriverLicense() As String
		Get
			' The flag comes back as a one-character string, not a Boolean; callers compare the
			' text themselves.
			Return _AddressDiffThanDriverLicense
		End Get
		Set(ByVal value As String)
			If _AddressDiffThanDriverLicense <> value Then
				' Any single character passes; the setter does not restrict it to a fixed set of
				' flag values.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("AddressDiffThanDriverLicense", _AddressDiffThanDriverLicense, value)
				' A lone blank " " passes the length test and is stored as "" after Trim, so an
				' all-blank flag reads back as empty.
				_AddressDiffThanDriverLicense = value.Trim
				If Not _bSuppressDirty Then RaiseEvent AddressDiffThanDriverLicenseChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>city of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=20, Description:="city of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City"), _
		Category("Database Fields"), _
		Description("city of person receiveing the citation")> _
	Public Overridable Property City() As String
		Get
			Return _City
		End Get
		Set(ByVal value As String)
			If _City <> value Then
				' City names longer than 20 characters throw; a 20-character city with one leading
				' blank (21 in all) throws as well, because the raw length is tested.
				If value.Length > 20 Then
					Throw New MaxLengthExceededException(value, 20, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("City", _City, value)
				_City = value.Trim
				If Not _bSuppressDirty Then RaiseEvent CityChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>DL state</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=2, Description:="DL state", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateofDriversAddress"), _
		Category("Database Fields"), _
		Description("DL state")> _
	Public Overridable Property StateofDriversAddress() As String
		Get
			Return _StateofDriversAddress
		End Get
		Set(ByVal value As String)
			If _StateofDriversAddress <> value Then
				' Exactly two characters fit. No check is made that the letters are uppercase or
				' form a known state code.
				If value.Length > 2 Then
					Throw New MaxLengthExceededException(value, 2, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StateofDriversAddress", _StateofDriversAddress, value)
				' Trim can shorten " X" to "X", so a stored state code may be one character even
				' though the column allows two.
				_StateofDriversAddress = value.Trim
				If Not _bSuppressDirty Then RaiseEvent StateofDriversAddressChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>zip of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=9, Description:="zip of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ZipCode"), _
		Category("Database Fields"), _
		Description("zip of person receiveing the citation")> _
	Public Overridable Property ZipCode() As String
		Get
			Return _ZipCode
		End Get
		Set(ByVal value As String)
			If _ZipCode <> value Then
				' Nine characters fits a five- or nine-digit code written without a hyphen;
				' "12345-6789" is 10 characters and throws.
				If value.Length > 9 Then
					Throw New MaxLengthExceededException(value, 9, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("ZipCode", _ZipCode, value)
				_ZipCode = value.Trim
				If Not _bSuppressDirty Then RaiseEvent ZipCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>telephone of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=10, Description:="telephone of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Telephone"), _
		Category("Database Fields"), _
		Description("telephone of person receiveing the citation")> _
	Public Overridable Property Telephone() As String
		Get
			Return _Telephone
		End Get
		Set(ByVal value As String)
			If _Telephone <> value Then
				' Ten characters fits a bare ten-digit number; a formatted "555-123-4567" is 12
				' characters and throws, so separators must be stripped first.
				If value.Length > 10 Then
					Throw New MaxLengthExceededException(value, 10, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Telephone", _Telephone, value)
				_Telephone = value.Trim
				If Not _bSuppressDirty Then RaiseEvent TelephoneChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>Birth date of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=25, Description:="Birth date of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BirthDate"), _
		Category("Database Fields"), _
		Description("Birth date of person receiveing the citation")> _
	Public Overridable Property BirthDate() As String
		Get
			' The birth date comes back as text, not a DateTime; callers that need a date must
			' parse it themselves.
			Return _BirthDate
		End Get
		Set(ByVal value As String)
			If _BirthDate <> value Then
				' The setter does no date parsing, so any string of up to 25 characters is stored,
				' whatever its format.
				If value.Length > 25 Then
					Throw New MaxLengthExceededException(value, 25, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("BirthDate", _BirthDate, value)
				_BirthDate = value.Trim
				If Not _bSuppressDirty Then RaiseEvent BirthDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>race of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="race of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race"), _
		Category("Database Fields"), _
		Description("race of person receiveing the citation")> _
	Public Overridable Property Race() As String
		Get
			Return _Race
		End Get
		Set(ByVal value As String)
			If _Race <> value Then
				' One character only; a longer value throws and the stored code is kept.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Race", _Race, value)
				_Race = value.Trim
				If Not _bSuppressDirty Then RaiseEvent RaceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>gender of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="gender of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Sex"), _
		Category("Database Fields"), _
		Description("gender of person receiveing the citation")> _
	Public Overridable Property Sex() As String
		Get
			Return _Sex
		End Get
		Set(ByVal value As String)
			If _Sex <> value Then
				' One character only, with no check against a fixed set of letters.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Sex", _Sex, value)
				_Sex = value.Trim
				If Not _bSuppressDirty Then RaiseEvent SexChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>height of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=3, Description:="height of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height"), _
		Category("Database Fields"), _
		Description("height of person receiveing the citation")> _
	Public Overridable Property Height() As String
		Get
			Return _Height
		End Get
		Set(ByVal value As String)
			If _Height <> value Then
				' Three characters fits a digits-only height such as "511"; a form with a
				' separator such as "5'11" is four characters and throws.
				If value.Length > 3 Then
					Throw New MaxLengthExceededException(value, 3, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Height", _Height, value)
				_Height = value.Trim
				If Not _bSuppressDirty Then RaiseEvent HeightChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>dl number of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=21, Description:="dl number of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverLicenseNumber"), _
		Category("Database Fields"), _
		Description("dl number of person receiveing the citation")> _
	Public Overridable Property DriverLicenseNumber() As String
		Get
			Return _DriverLicenseNumber
		End Get
		Set(ByVal value As String)
			If _DriverLicenseNumber <> value Then
				' License numbers up to 21 characters are accepted; a 22-character value throws
				' before ValueChanged runs.
				If value.Length > 21 Then
					Throw New MaxLengthExceededException(value, 21, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverLicenseNumber", _DriverLicenseNumber, value)
				_DriverLicenseNumber = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverLicenseNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>dl state of person receiveing the citation</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=2, Description:="dl state of person receiveing the citation", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverLicenseState"), _
		Category("Database Fields"), _
		Description("dl state of person receiveing the citation")> _
	Public Overridable Property DriverLicenseState() As String
		Get
			Return _DriverLicenseState
		End Get
		Set(ByVal value As String)
			If _DriverLicenseState <> value Then
				' This two-character state is held separately from StateofDriversAddress, and the
				' setter never compares the two.
				If value.Length > 2 Then
					Throw New MaxLengthExceededException(value, 2, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverLicenseState", _DriverLicenseState, value)
				_DriverLicenseState = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverLicenseStateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>dl class</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=4, Description:="dl class", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverLicenseClass"), _
		Category("Database Fields"), _
		Description("dl class")> _
	Public Overridable Property DriverLicenseClass() As String
		Get
			Return _DriverLicenseClass
		End Get
		Set(ByVal value As String)
			If _DriverLicenseClass <> value Then
				' The class accepts up to four characters; "ABCDE" (5) throws.
				If value.Length > 4 Then
					Throw New MaxLengthExceededException(value, 4, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverLicenseClass", _DriverLicenseClass, value)
				_DriverLicenseClass = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverLicenseClassChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>year that dl will expire</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=4, Description:="year that dl will expire", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriverLicenseExpireYear"), _
		Category("Database Fields"), _
		Description("year that dl will expire")> _
	Public Overridable Property DriverLicenseExpireYear() As String
		Get
			Return _DriverLicenseExpireYear
		End Get
		Set(ByVal value As String)
			If _DriverLicenseExpireYear <> value Then
				' The expiry year is stored as text: a four-digit year fits, while a
				' five-character value throws. Nothing checks that the text is numeric.
				If value.Length > 4 Then
					Throw New MaxLengthExceededException(value, 4, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DriverLicenseExpireYear", _DriverLicenseExpireYear, value)
				_DriverLicenseExpireYear = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DriverLicenseExpireYearChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>flag to indicate commercial vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="flag to indicate commercial vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommercialVehicleCode"), _
		Category("Database Fields"), _
		Description("flag to indicate commercial vehicle")> _
	Public Overridable Property CommercialVehicleCode() As String
		Get
			Return _CommercialVehicleCode
		End Get
		Set(ByVal value As String)
			If _CommercialVehicleCode <> value Then
				' Like the other one-character flags, any single character is accepted as it is.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("CommercialVehicleCode", _CommercialVehicleCode, value)
				_CommercialVehicleCode = value.Trim
				If Not _bSuppressDirty Then RaiseEvent CommercialVehicleCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>year of vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=4, Description:="year of vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleYear"), _
		Category("Database Fields"), _
		Description("year of vehicle")> _
	Public Overridable Property VehicleYear() As String
		Get
			Return _VehicleYear
		End Get
		Set(ByVal value As String)
			If _VehicleYear <> value Then
				' The vehicle year uses the same four-character text rule as the license expiry
				' year, so non-numeric text of up to four characters is stored unchanged.
				If value.Length > 4 Then
					Throw New MaxLengthExceededException(value, 4, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleYear", _VehicleYear, value)
				_VehicleYear = value.Trim
				If Not _bSuppressDirty Then RaiseEvent VehicleYearChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>make of vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=15, Description:="make of vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleMake"), _
		Category("Database Fields"), _
		Description("make of vehicle")> _
	Public Overridable Property VehicleMake() As String
		Get
			Return _VehicleMake
		End Get
		Set(ByVal value As String)
			If _VehicleMake <> value Then
				' Fifteen characters is the widest vehicle column; a 16-character make throws.
				If value.Length > 15 Then
					Throw New MaxLengthExceededException(value, 15, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleMake", _VehicleMake, value)
				_VehicleMake = value.Trim
				If Not _bSuppressDirty Then RaiseEvent VehicleMakeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>style of vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=10, Description:="style of vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleStyle"), _
		Category("Database Fields"), _
		Description("style of vehicle")> _
	Public Overridable Property VehicleStyle() As String
		Get
			Return _VehicleStyle
		End Get
		Set(ByVal value As String)
			If _VehicleStyle <> value Then
				' Ten characters; longer style text is rejected rather than cut down.
				If value.Length > 10 Then
					Throw New MaxLengthExceededException(value, 10, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleStyle", _VehicleStyle, value)
				_VehicleStyle = value.Trim
				If Not _bSuppressDirty Then RaiseEvent VehicleStyleChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>color of vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=7, Description:="color of vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleColor"), _
		Category("Database Fields"), _
		Description("color of vehicle")> _
	Public Overridable Property VehicleColor() As String
		Get
			Return _VehicleColor
		End Get
		Set(ByVal value As String)
			If _VehicleColor <> value Then
				' Seven characters, so a color longer than seven letters must be shortened or
				' coded by the caller before it is set.
				If value.Length > 7 Then
					Throw New MaxLengthExceededException(value, 7, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleColor", _VehicleColor, value)
				_VehicleColor = value.Trim
				If Not _bSuppressDirty Then RaiseEvent VehicleColorChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>flag to indicate that haz materials are involved.</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=1, Description:="flag to indicate that haz materials are involved.", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HazardousMaterials"), _
		Category("Database Fields"), _
		Description("flag to indicate that haz materials are involved.")> _
	Public Overridable Property HazardousMaterials() As String
		Get
			Return _HazardousMaterials
		End Get
		Set(ByVal value As String)
			If _HazardousMaterials <> value Then
				' Single-character flag; the setter accepts any character, so callers decide which
				' values mean the flag is on.
				If value.Length > 1 Then
					Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("HazardousMaterials", _HazardousMaterials, value)
				_HazardousMaterials = value.Trim
				If Not _bSuppressDirty Then RaiseEvent HazardousMaterialsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>tag number of vehicle</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=10, Description:="tag number of vehicle", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTagNumber"), _
		Category("Database Fields"), _
		Description("tag number of vehicle")> _
	Public Overridable Property VehicleTagNumber() As String
		Get
			Return _VehicleTagNumber
		End Get
		Set(ByVal value As String)
			If _VehicleTagNumber <> value Then
				' The vehicle tag shares the 10-character limit with the trailer tag below.
				If value.Length > 10 Then
					Throw New MaxLengthExceededException(value, 10, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleTagNumber", _VehicleTagNumber, value)
				' Outer blanks are removed, but inner spaces in a tag are kept and stored.
				_VehicleTagNumber = value.Trim
				If Not _bSuppressDirty Then RaiseEvent VehicleTagNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>tag number of trailer</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=10, Description:="tag number of trailer", DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTrailerTagNumber"), _
		Category("Database Fields"), _
		Description("tag number of trailer")> _
	Public Overridable Property VehicleTrailerTagNumber() As String
		Get
			Return _VehicleTrailerTagNumber
		End Get
		Set(ByVal value As String)
			' Independent of VehicleTagNumber: changing one tag never touches the other field or
			' raises the other's event.
			If _VehicleTrailerTagNumber <> value Then
				If value.Length > 10 Then
					Throw New MaxLengthExceededException(value, 10, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleTrailerTagNumber", _VehicleTrailerTagNumber, value)
				_VehicleTrailerTagNumber = value.Trim
				' As with every setter here, the event fires only when _bSuppressDirty is false.
				If Not _bSuppressDirty Then RaiseEvent VehicleTrailerTagNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#End Region


End Class
