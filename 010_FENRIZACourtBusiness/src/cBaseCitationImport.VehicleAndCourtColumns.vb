Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClassItem
Imports ElvaRo

Partial Public MustInherit Class cBaseCitationImport
	Inherits FENRIZABaseClassItem
#Region "Public properties Fields"
	''' <summary>
	''' Every setter in this class follows the same order: compare with the current value, check
	''' the length (text only), pass old and new values to ValueChanged, store the value (text
	''' trimmed), then raise the matching event unless _bSuppressDirty is set. The properties
	''' are Overridable, so a derived class can replace a setter; keep this order when doing so.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, ColumnName:="DriversLicenseClass", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Drivers License Class of person receiving the ticket")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Drivers License Class of person receiving the ticket")> _
	Public Overridable Property DriversLicenseClass As String
		Get
			' Returns the field exactly as the setter last stored it, which is the trimmed text.
			' For example, after assigning "  C  " the getter gives "C". Nothing is converted or
			' defaulted on read.
			Return _DriversLicenseClass
		End Get
		Set(value As String)
			' Nothing equals an empty string in a Visual Basic string comparison, so assigning
			' Nothing while the field holds "" changes nothing and raises no event. The
			' untrimmed value is compared with the stored trimmed one, so assigning "B " over
			' "B" passes this test, reaches ValueChanged and raises the event, even though the
			' stored text stays "B".
			If _DriversLicenseClass <> value Then
				' Nothing only reaches this line when the field holds non-empty text, because the
				' test above treats Nothing and "" as equal. Replacing it with "" lets Length and
				' Trim run on it, and ValueChanged then receives "" rather than Nothing as the new
				' value.
				If value Is Nothing Then value = String.Empty
				' The limit is checked before trimming. For example, 250 characters followed
				' by 6 spaces (256) is rejected even though the trimmed text would fit. The
				' 255 here repeats MaxLength in the DBColumn attribute, so change both
				' together.
				If value.Length > 255 Then
					' The throw comes before ValueChanged and the assignment, so a rejected
					' value leaves the field as it was and ValueChanged is not called. Inside
					' a setter, GetCurrentMethod.Name yields "set_DriversLicenseClass", not
					' the bare property name.
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				' ValueChanged is given the old field value, so it must run before the field
				' is overwritten. It receives the untrimmed new value, not the text that ends
				' up stored.
				ValueChanged("DriversLicenseClass", _DriversLicenseClass, value)
				' Trim removes only leading and trailing whitespace. Inner spaces and letter
				' case are kept, so "ford" and "Ford" are distinct values.
				_DriversLicenseClass = value.Trim
				' _bSuppressDirty only silences the event. The field is still set and
				' ValueChanged is still called.
				If Not _bSuppressDirty Then
					' The event is raised after the field is stored, so a handler reading
					' DriversLicenseClass sees the new value.
					RaiseEvent DriversLicenseClassChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The DBColumn attribute for VehicleType states the same 255 limit that its setter hard-codes.
	''' The Category and Description attributes only label the property, and the setter reads none
	''' of the three attributes.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleType", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Type of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Type of Vehicle involved")> _
	Public Overridable Property VehicleType As String
		Get
			' Gives back the trimmed stored text, never the padded form that the setter compared
			' and measured.
			Return _VehicleType
		End Get
		Set(value As String)
			' A value made only of spaces shows how this test and the trim interact. For example,
			' "   " over an empty field passes this test and the length check, reaches
			' ValueChanged as "   ", and raises VehicleTypeChanged, yet the field is stored as ""
			' again.
			If _VehicleType <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					' The exception carries the whole untrimmed value, the limit 255, the table
					' name from GetTableName and the setter's name. A caller that catches it can
					' therefore tell which column rejected the input without parsing a message.
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				' The old argument is the trimmed stored text and the new one is the untrimmed
				' input. So when the input differs from the field only by padding, ValueChanged
				' still receives two unequal strings.
				ValueChanged("VehicleType", _VehicleType, value)
				' The same rules as DriversLicenseClass apply: the untrimmed value is compared
				' and length-checked, and the trimmed value is stored.
				_VehicleType = value.Trim
				' Every setter shown here checks this same flag. While it is set, no Changed event
				' fires for this property or any other, but values are still stored and reported.
				If Not _bSuppressDirty Then
					' EventArgs.Empty carries neither the old nor the new value. A handler learns
					' the change only by reading VehicleType from the sender, which by now returns
					' the trimmed text.
					RaiseEvent VehicleTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' HazardousMaterials is a bit column whose attribute gives an empty DefaultValue, while
	''' WorkersPresent gives "((0))". The setter reads neither attribute, so this difference does
	''' not change how values are accepted here.
	''' </summary>
	<DBColumn(True, DbType.Boolean, ColumnName:="HazardousMaterials", PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, Description:="Whether the vehicle contains Hazardous Materials")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Whether the vehicle contains Hazardous Materials")> _
	Public Overridable Property HazardousMaterials As Boolean
		Get
			' The field is a plain Boolean with no third state, so reading this property cannot
			' tell an unset flag apart from False.
			Return _HazardousMaterials
		End Get
		Set(value As Boolean)
			' Boolean properties skip the length check and trimming. Only a flip between False
			' and True reaches ValueChanged and the event.
			If _HazardousMaterials <> value Then
				' Only a flip reaches this call, so the old value passed here is always the
				' opposite of value.
				ValueChanged("HazardousMaterials", _HazardousMaterials, value)
				_HazardousMaterials = value
				' Suppressing the event does not undo the assignment just made; the flag holds its
				' new value either way.
				If Not _bSuppressDirty Then
					RaiseEvent HazardousMaterialsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' VehicleYear is declared as an AnsiString varchar column, so throughout this class the year
	''' is carried as text and never converted to a number.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleYear", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Year of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Year of Vehicle involved")> _
	Public Overridable Property VehicleYear As String
		Get
			Return _VehicleYear
		End Get
		Set(value As String)
			' VehicleYear is plain text. Any string up to 255 characters is accepted, with no
			' check that it is a year.
			If _VehicleYear <> value Then
				If value Is Nothing Then value = String.Empty
				' For example, "2019" is 4 characters and passes. " 2019 " passes at 6 characters
				' and is stored as "2019". Any value longer than 255 characters throws before
				' ValueChanged is called, and the field keeps its previous text.
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				' In the example above, ValueChanged is told the new value is " 2019 ", while the
				' field receives "2019" on the next line.
				ValueChanged("VehicleYear", _VehicleYear, value)
				_VehicleYear = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleYearChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleMake", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Make of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Make of Vehicle involved")> _
	Public Overridable Property VehicleMake As String
		Get
			Return _VehicleMake
		End Get
		Set(value As String)
			' The input is compared with the stored field, not with the previous input. Assigning
			' "Ford" twice reports only the first assignment. Assigning " Ford" over a stored
			' "Ford" is reported every time, because the trimmed "Ford" is stored again and the
			' next padded input again differs from it.
			If _VehicleMake <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleMake", _VehicleMake, value)
				_VehicleMake = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleMakeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleStyle", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Style of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Style of Vehicle involved")> _
	Public Overridable Property VehicleStyle As String
		Get
			Return _VehicleStyle
		End Get
		Set(value As String)
			' The comparison is an ordinary string comparison, so values that differ in anything,
			' including inner spacing, count as a change and reach ValueChanged.
			If _VehicleStyle <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleStyle", _VehicleStyle, value)
				_VehicleStyle = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleStyleChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleColor", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Color of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Color of Vehicle involved")> _
	Public Overridable Property VehicleColor As String
		Get
			Return _VehicleColor
		End Get
		Set(value As String)
			' Colour names are not checked against any list, so any text up to 255 characters,
			' padding included, is accepted.
			If _VehicleColor <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleColor", _VehicleColor, value)
				_VehicleColor = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleColorChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	''' <summary>
	''' VehicleOwner and VehicleAddress are separate columns, each with its own 255 limit. Nothing
	''' in either setter links them, so changing one leaves the other as it was.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleOwner", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Owner of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Owner of Vehicle involved")> _
	Public Overridable Property VehicleOwner As String
		Get
			Return _VehicleOwner
		End Get
		Set(value As String)
			If _VehicleOwner <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleOwner", _VehicleOwner, value)
				_VehicleOwner = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleOwnerChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleAddress", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Owner Address of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Owner Address of Vehicle involved")> _
	Public Overridable Property VehicleAddress As String
		Get
			Return _VehicleAddress
		End Get
		Set(value As String)
			If _VehicleAddress <> value Then
				If value Is Nothing Then value = String.Empty
				' Input over the limit is rejected whole rather than cut to fit. The setter never
				' truncates; it only trims whitespace after the check has passed.
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleAddress", _VehicleAddress, value)
				_VehicleAddress = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleAddressChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleTagNumber", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Tag Number of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Tag Number of Vehicle involved")> _
	Public Overridable Property VehicleTagNumber As String
		Get
			Return _VehicleTagNumber
		End Get
		Set(value As String)
			If _VehicleTagNumber <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleTagNumber", _VehicleTagNumber, value)
				' Trim keeps inner characters. For example, "ABC 123" is stored with its space,
				' while " ABC123 " becomes "ABC123", and the two are stored as different tag
				' numbers.
				_VehicleTagNumber = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleTagNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleState", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="State of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("State of Vehicle involved")> _
	Public Overridable Property VehicleState As String
		Get
			Return _VehicleState
		End Get
		Set(value As String)
			' No code table is consulted. A two-letter code and a full name are both accepted as
			' given, and they count as different values.
			If _VehicleState <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleState", _VehicleState, value)
				_VehicleState = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleStateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="VehicleTagExpirationYear", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Tag Expiration Year of Vehicle involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Tag Expiration Year of Vehicle involved")> _
	Public Overridable Property VehicleTagExpirationYear As String
		Get
			Return _VehicleTagExpirationYear
		End Get
		Set(value As String)
			' Like VehicleYear, this is plain text with no check that it is a year.
			If _VehicleTagExpirationYear <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("VehicleTagExpirationYear", _VehicleTagExpirationYear, value)
				' As in the other text setters, the trimmed value is what later reads of
				' VehicleTagExpirationYear return.
				_VehicleTagExpirationYear = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent VehicleTagExpirationYearChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="ViolationLocation", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Location of the citation violation")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Location of the citation violation")> _
	Public Overridable Property ViolationLocation As String
		Get
			Return _ViolationLocation
		End Get
		Set(value As String)
			If _ViolationLocation <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("ViolationLocation", _ViolationLocation, value)
				' The location is free text, so a long description up to 255 characters before
				' trimming is accepted unchanged apart from surrounding whitespace.
				_ViolationLocation = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ViolationLocationChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' StatuteNumber and StatuteDescription are stored independently. Changing the number leaves
	''' the description as it was, and no lookup ties them together.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, ColumnName:="StatuteNumber", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Statute Number being violated")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Statute Number being violated")> _
	Public Overridable Property StatuteNumber As String
		Get
			Return _StatuteNumber
		End Get
		Set(value As String)
			If _StatuteNumber <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StatuteNumber", _StatuteNumber, value)
				_StatuteNumber = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent StatuteNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="StatuteDescription", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Description of statute being violated")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Description of statute being violated")> _
	Public Overridable Property StatuteDescription As String
		Get
			Return _StatuteDescription
		End Get
		Set(value As String)
			If _StatuteDescription <> value Then
				If value Is Nothing Then value = String.Empty
				' The 255 limit applies to the description as typed. For example, a 255-character
				' description with one leading space (256 characters) throws, although the trimmed
				' text would fit.
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StatuteDescription", _StatuteDescription, value)
				_StatuteDescription = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent StatuteDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="ActualSpeed", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Actual Speed vehile was traveling")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Actual Speed vehile was traveling")> _
	Public Overridable Property ActualSpeed As String
		Get
			Return _ActualSpeed
		End Get
		Set(value As String)
			' ActualSpeed and PostedSpeed are text. No numeric check is made here, and the two
			' are never compared with each other.
			If _ActualSpeed <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				' For example, "65 mph" and "65" are both accepted and are different stored
				' values. The text is reported here untrimmed.
				ValueChanged("ActualSpeed", _ActualSpeed, value)
				_ActualSpeed = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ActualSpeedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="PostedSpeed", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Posted speed where citation occured")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Posted speed where citation occured")> _
	Public Overridable Property PostedSpeed As String
		Get
			Return _PostedSpeed
		End Get
		Set(value As String)
			' A speed equal in meaning but different in text, such as "55" over "055", counts as a
			' change because the comparison is on strings.
			If _PostedSpeed <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("PostedSpeed", _PostedSpeed, value)
				_PostedSpeed = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent PostedSpeedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' BAC is a Decimal column. The attribute gives no precision or scale, and the setter does no
	''' rounding, so any Decimal value is kept as supplied.
	''' </summary>
	<DBColumn(True, DbType.Decimal, ColumnName:="BAC", PrimaryKey:=False, MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, Description:="Blood Alcohol Level of person driving")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Blood Alcohol Level of person driving")> _
	Public Overridable Property BAC As Decimal
		Get
			Return _BAC
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so setting 0.080 over 0.08 counts as no change.
			' Nothing is passed to ValueChanged, the stored value keeps its old scale, and no
			' event is raised. There is no range check here; negative values are accepted.
			If _BAC <> value Then
				ValueChanged("BAC", _BAC, value)
				' When the value really differs, it is stored exactly as given, including its
				' scale. For example, 0.0800 replacing 0.05 keeps its four decimal places.
				_BAC = value
				If Not _bSuppressDirty Then
					RaiseEvent BACChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="UCRCode", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="UCR Code")> <CategoryAttribute("Database Fields"), DescriptionAttribute("UCR Code")> _
	Public Overridable Property UCRCode As String
		Get
			Return _UCRCode
		End Get
		Set(value As String)
			If _UCRCode <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("UCRCode", _UCRCode, value)
				' UCRCode is stored as trimmed text with no check against a list of codes.
				_UCRCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent UCRCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="MileNo", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Mile Number")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Mile Number")> _
	Public Overridable Property MileNo As String
		Get
			Return _MileNo
		End Get
		Set(value As String)
			' MileNo is text, so "12.5" over "12.50" counts as a change, although the two would be
			' equal as numbers.
			If _MileNo <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("MileNo", _MileNo, value)
				_MileNo = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent MileNoChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="RoadCd", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Type of Road")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Type of Road")> _
	Public Overridable Property RoadCd As String
		Get
			Return _RoadCd
		End Get
		Set(value As String)
			' RoadCd follows the same text rules as the other string columns: Nothing is stored as
			' "" and surrounding spaces are removed.
			If _RoadCd <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("RoadCd", _RoadCd, value)
				_RoadCd = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent RoadCdChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' BACRefused and BAC are set independently; setting BACRefused to True leaves BAC as it
	''' was.
	''' </summary>
	<DBColumn(True, DbType.Boolean, ColumnName:="BACRefused", PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, Description:="Indicates whether person refused Blood Alcohol Test")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Indicates whether person refused Blood Alcohol Test")> _
	Public Overridable Property BACRefused As Boolean
		Get
			Return _BACRefused
		End Get
		Set(value As Boolean)
			' Only a change between False and True passes this test. Assigning the current value
			' does nothing and raises no event.
			If _BACRefused <> value Then
				ValueChanged("BACRefused", _BACRefused, value)
				_BACRefused = value
				If Not _bSuppressDirty Then
					RaiseEvent BACRefusedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Boolean, ColumnName:="CompanionCitation", PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, Description:="Indicates whether this is a companion citation")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Indicates whether this is a companion citation")> _
	Public Overridable Property CompanionCitation As Boolean
		Get
			Return _CompanionCitation
		End Get
		Set(value As Boolean)
			' CompanionCitation is a bit column like BACRefused and Crash. Its setter does no
			' check against any other column before storing.
			If _CompanionCitation <> value Then
				ValueChanged("CompanionCitation", _CompanionCitation, value)
				_CompanionCitation = value
				If Not _bSuppressDirty Then
					RaiseEvent CompanionCitationChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Boolean, ColumnName:="Crash", PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, Description:="Indicates whether a Crash was involved")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Indicates whether a Crash was involved")> _
	Public Overridable Property Crash As Boolean
		Get
			Return _Crash
		End Get
		Set(value As Boolean)
			If _Crash <> value Then
				' ValueChanged runs before the field is overwritten, so it receives the old flag
				' alongside the new one, which is always its opposite.
				ValueChanged("Crash", _Crash, value)
				_Crash = value
				If Not _bSuppressDirty Then
					RaiseEvent CrashChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="CourtHouse", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Courthouse where person should appear")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Courthouse where person should appear")> _
	Public Overridable Property CourtHouse As String
		Get
			Return _CourtHouse
		End Get
		Set(value As String)
			' Courthouse text is stored independently of the two address lines. Changing it leaves
			' CourtAddressLine1 and CourtAddressLine2 as they were.
			If _CourtHouse <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtHouse", _CourtHouse, value)
				_CourtHouse = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtHouseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="CourtAddressLine1", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Courthouse address line1 where person should appear")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Courthouse address line1 where person should appear")> _
	Public Overridable Property CourtAddressLine1 As String
		Get
			Return _CourtAddressLine1
		End Get
		Set(value As String)
			If _CourtAddressLine1 <> value Then
				' Assigning Nothing over non-empty address text stores "" and raises the event.
				' Assigning Nothing again then does nothing, because Nothing equals the stored "".
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtAddressLine1", _CourtAddressLine1, value)
				_CourtAddressLine1 = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtAddressLine1Changed(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, ColumnName:="CourtAddressLine2", PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, Description:="Courthouse address line2  where person should appear")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Courthouse address line2  where person should appear")> _
	Public Overridable Property CourtAddressLine2 As String
		Get
			Return _CourtAddressLine2
		End Get
		Set(value As String)
			If _CourtAddressLine2 <> value Then
				If value Is Nothing Then value = String.Empty
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtAddressLine2", _CourtAddressLine2, value)
				_CourtAddressLine2 = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtAddressLine2Changed(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' CourtDate shares MaxLength 8 and the datetime native type with CitationDate, ViolationDate
	''' and DueDate, and its setter follows the same compare, report, store and notify order.
	''' </summary>
	<DBColumn(True, DbType.DateTime, ColumnName:="CourtDate", PrimaryKey:=False, MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, Description:="Court Date when person should appear")> <CategoryAttribute("Database Fields"), DescriptionAttribute("Court Date when person should appear")> _
	Public Overridable Property CourtDate As Date
		Get
			Return _CourtDate
		End Get
		Set(value As Date)
			' DateTime equality compares ticks only, so a value that differs only in Kind
			' counts as unchanged and the old Kind is kept. The time of day is stored as
			' given, and no range check is made.
			If _CourtDate <> value Then
				ValueChanged("CourtDate", _CourtDate, value)
				' The value is stored as given, date and time together, so later comparisons
				' against it again count a different time of day as a change.
				_CourtDate = value
				If Not _bSuppressDirty Then
					RaiseEvent CourtDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region
End Class
