' Adds to the citation base class the properties behind TCATS export state, data-entry checkout,
' e-citation skipping, audit stamps and the newer citation fields such as GPS coordinates. Every
' property uses the same setter sequence. An unchanged value exits at once. Otherwise ValueChanged
' receives the column name with the old and new values, the backing field is updated, and the
' property's own Changed event fires unless _bSuppressDirty is True. Every string setter stores a
' trimmed copy, and those with a fixed column width throw MaxLengthExceededException before
' anything is recorded. The DBColumn attributes describe the mapped column's type, width, default
' and name, while Description and Category group the properties in a property grid.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo

#Region "	Citation Partial Class................................................................."

Partial Public MustInherit Class cBaseCitation
	Inherits FENRIZABaseClassItem

#Region "	Public Properties Database................................................................"
	''' <summary>
	''' Holds the ID of the user who finished data entry. The column defaults to 0, and the setter
	''' accepts any Integer, so 0 and negative IDs pass through unchecked.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User who completed data entry", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CompleteByUserID")> _
	<Description("User who completed data entry"), Category("Database Fields")> _
	Public Overridable Property CompleteByUserID() As Integer
		Get
			Return _CompleteByUserID
		End Get
		Set(ByVal Value As Integer)
			' An equal value leaves the property untouched, with no ValueChanged call and no
			' event, so assigning 42 twice reports only the first change.
			If _CompleteByUserID = Value Then Exit Property
			' ValueChanged is given the old value before the field is overwritten; with these two
			' lines swapped it would receive the new value as both old and new.
			ValueChanged("CompleteByUserID", _CompleteByUserID, Value)
			_CompleteByUserID = Value
			' _bSuppressDirty only silences the event. ValueChanged above has already run, so with
			' the flag True a change is still reported there but no CompleteByUserIDChanged
			' listener hears it.
			If _bSuppressDirty = False Then
				RaiseEvent CompleteByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date equality in the setter is exact to the tick, so two stamps a millisecond apart count as
	''' a change and raise the event.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="datestamp for checked out", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckOutDate")> _
	<Description("datestamp for checked out"), Category("Database Fields")> _
	Public Overridable Property CheckOutDate() As Date
		Get
			Return _CheckOutDate
		End Get
		Set(ByVal Value As Date)
			If _CheckOutDate = Value Then Exit Property
			ValueChanged("CheckOutDate", _CheckOutDate, Value)
			_CheckOutDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent CheckOutDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Forms the checkout record together with CheckOutDate, but neither setter touches the other,
	''' so changing the checkout owner leaves CheckOutDate as it was.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="UserID that the citation is checked out to for data entry", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CheckOutByUserID")> _
	<Description("UserID that the citation is checked out to for data entry"), Category("Database Fields")> _
	Public Overridable Property CheckOutByUserID() As Integer
		Get
			Return _CheckOutByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CheckOutByUserID = Value Then Exit Property
			ValueChanged("CheckOutByUserID", _CheckOutByUserID, Value)
			_CheckOutByUserID = Value
			If _bSuppressDirty = False Then
				RaiseEvent CheckOutByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Any Integer is stored, and only equality with the current value is tested, so an ID lower
	''' than the current one is accepted as readily as a higher one.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblTCATS that is the last record sent to TCATS.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TCATSLastID")> _
	<Description("ID from tblTCATS that is the last record sent to TCATS."), Category("Database Fields")> _
	Public Overridable Property TCATSLastID() As Integer
		Get
			Return _TCATSLastID
		End Get
		Set(ByVal Value As Integer)
			If _TCATSLastID = Value Then Exit Property
			ValueChanged("TCATSLastID", _TCATSLastID, Value)
			_TCATSLastID = Value
			If _bSuppressDirty = False Then
				RaiseEvent TCATSLastIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' This setter has no length check, in line with MaxLength -1 in the attribute, so text of any
	''' length is stored.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Pipe Delimited string of TCATS errors that this citation contains.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TCATSErrors")> _
	<Description("Pipe Delimited string of TCATS errors that this citation contains."), Category("Database Fields")> _
	Public Overridable Property TCATSErrors() As String
		Get
			Return _TCATSErrors
		End Get
		Set(ByVal Value As String)
			' The incoming value is compared before trimming. With "E1|E2" stored, assigning
			' "E1|E2 " is unequal, so ValueChanged runs and the event fires although the stored
			' text ends up the same. Nothing equals an empty stored string under VB string
			' comparison and exits here; with non-empty text stored, the Trim below raises
			' NullReferenceException after ValueChanged has run.
			If _TCATSErrors = Value Then Exit Property
			ValueChanged("TCATSErrors", _TCATSErrors, Value)
			' ValueChanged above saw the untrimmed text, while the field keeps the trimmed copy.
			_TCATSErrors = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent TCATSErrorsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Kept as its own column. Neither this setter nor the TCATSErrors setter assigns the other, so
	''' the flag matches the error text only when both are set.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating that that the length of TCATSErrors field > 0.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="TCATSHasErrors")> _
	<Description("Flag indicating that that the length of TCATSErrors field > 0."), Category("Database Fields")> _
	Public Overridable Property TCATSHasErrors() As Boolean
		Get
			Return _TCATSHasErrors
		End Get
		Set(ByVal Value As Boolean)
			If _TCATSHasErrors = Value Then Exit Property
			ValueChanged("TCATSHasErrors", _TCATSHasErrors, Value)
			_TCATSHasErrors = Value
			If _bSuppressDirty = False Then
				RaiseEvent TCATSHasErrorsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Any Int16 is stored, not only the codes 0 to 4 listed in the attribute, and no order between
	''' codes is enforced; a jump from 1 straight to 4 is accepted.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Number indicating what action should be taken in the TCATS export.(  0 = NoAction Necessary, 1 = AddNew,2 = Update,3 = Delete/AddNew, 4 = Delete)", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="TCATSFlag")> _
	<Description("Number indicating what action should be taken in the TCATS export.(  0 = NoAction Necessary, 1 = AddNew,2 = Update,3 = Delete/AddNew, 4 = Delete)"), Category("Database Fields")> _
	Public Overridable Property TCATSFlag() As Int16
		Get
			Return _TCATSFlag
		End Get
		Set(ByVal Value As Int16)
			If _TCATSFlag = Value Then Exit Property
			ValueChanged("TCATSFlag", _TCATSFlag, Value)
			_TCATSFlag = Value
			If _bSuppressDirty = False Then
				RaiseEvent TCATSFlagChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The return from 3 to 2 after sending that the description mentions is not done here. The
	''' setter stores whatever Int16 it is given, and each step, such as 3 followed by 2, is a
	''' separate change with its own event.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Number indicating what action should be taken in the TCATS Disposition export.(  0 = NoAction Necessary, 1 = AddNew,2 = Sent,3 = Update).  3 goes back to 2 after sent.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="TCATSDisposition")> _
	<Description("Number indicating what action should be taken in the TCATS Disposition export.(  0 = NoAction Necessary, 1 = AddNew,2 = Sent,3 = Update).  3 goes back to 2 after sent."), Category("Database Fields")> _
	Public Overridable Property TCATSDisposition() As Int16
		Get
			Return _TCATSDisposition
		End Get
		Set(ByVal Value As Int16)
			If _TCATSDisposition = Value Then Exit Property
			ValueChanged("TCATSDisposition", _TCATSDisposition, Value)
			_TCATSDisposition = Value
			If _bSuppressDirty = False Then
				RaiseEvent TCATSDispositionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Only the flag is recorded. Nothing in this setter looks at TCATSHasErrors or TCATSFlag
	''' before it can be set True.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the citation has been reviewed and is approved to send to TCATS.  Only citations flagged 'True' will be sent to TCATS.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SendToTCATS")> _
	<Description("Indicates if the citation has been reviewed and is approved to send to TCATS.  Only citations flagged 'True' will be sent to TCATS."), Category("Database Fields")> _
	Public Overridable Property SendToTCATS() As Boolean
		Get
			Return _SendToTCATS
		End Get
		Set(ByVal Value As Boolean)
			If _SendToTCATS = Value Then Exit Property
			ValueChanged("SendToTCATS", _SendToTCATS, Value)
			_SendToTCATS = Value
			If _bSuppressDirty = False Then
				RaiseEvent SendToTCATSChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Unbounded like TCATSErrors, so this setter never throws MaxLengthExceededException. Trimming
	''' drops any leading and trailing whitespace from the raw payload before it is stored.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Raw citation data used to create the citation if applicable", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationServiceRawData")> _
	<Description("Raw citation data used to create the citation if applicable"), Category("Database Fields")> _
	Public Overridable Property CitationServiceRawData() As String
		Get
			Return _CitationServiceRawData
		End Get
		Set(ByVal Value As String)
			If _CitationServiceRawData = Value Then Exit Property
			ValueChanged("CitationServiceRawData", _CitationServiceRawData, Value)
			_CitationServiceRawData = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent CitationServiceRawDataChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The attribute gives this bit column no default. SkipReason is a separate property and is
	''' neither cleared nor required when this flag changes.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates this citation should be skipped for processing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ECitationSkip")> _
	<Description("Indicates this citation should be skipped for processing."), Category("Database Fields")> _
	Public Overridable Property ECitationSkip() As Boolean
		Get
			Return _ECitationSkip
		End Get
		Set(ByVal Value As Boolean)
			If _ECitationSkip = Value Then Exit Property
			ValueChanged("ECitationSkip", _ECitationSkip, Value)
			_ECitationSkip = Value
			If _bSuppressDirty = False Then
				RaiseEvent ECitationSkipChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason for skipping ecitation for processing.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SkipReason")> _
	<Description("Reason for skipping ecitation for processing."), Category("Database Fields")> _
	Public Overridable Property SkipReason() As String
		Get
			Return _SkipReason
		End Get
		Set(ByVal Value As String)
			If _SkipReason = Value Then Exit Property
			' The 255 limit applies to the untrimmed value, so 250 characters plus 10 trailing
			' spaces (260) throw even though the trimmed 250 would fit. The check precedes
			' ValueChanged, so a rejected value leaves no change reported. Inside a property
			' setter GetCurrentMethod.Name yields the accessor name, here set_SkipReason.
			If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("SkipReason", _SkipReason, Value)
			' Trimming comes after ValueChanged, so the value reported as new may carry spaces
			' that the field does not.
			_SkipReason = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent SkipReasonChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same 255-character rule as SkipReason, measured before trimming, and the
	''' exception names set_ParkingMeterNumber.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Meter Number on the Parking Ticket.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ParkingMeterNumber")> _
	<Description("The Meter Number on the Parking Ticket."), Category("Database Fields")> _
	Public Overridable Property ParkingMeterNumber() As String
		Get
			Return _ParkingMeterNumber
		End Get
		Set(ByVal Value As String)
			If _ParkingMeterNumber = Value Then Exit Property
			If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("ParkingMeterNumber", _ParkingMeterNumber, Value)
			_ParkingMeterNumber = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent ParkingMeterNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The audit pairs CreateByUserID/CreateDate and ModifyByUserID/ModifyDate are plain settable
	''' properties. No setter here stamps the current user or time; the getdate() defaults in the
	''' attributes describe the column defaults on the database side, not values this object fills
	''' in.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Description("Party ID that created this record."), Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Description("The date/time this record was created."), Category("Database Fields")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Re-assigning the same CreateDate, equal to the tick, is a no-op and raises no event.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The setter does not check this value against CreateByUserID or change ModifyDate.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Description("Party ID that last modified this record."), Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If _bSuppressDirty = False Then
				RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Like CreateDate, this is stored as given. Updating ModifyByUserID does not refresh this
	''' stamp, so each must be assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Description("The last date/time this record was modified."), Category("Database Fields")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The Obsolete marking concerns only the missing column description; the property reads and
	''' writes normally. Any Integer year, including 0, is accepted.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="LicenseExpirationYear")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property LicenseExpirationYear() As Integer
		Get
			Return _LicenseExpirationYear
		End Get
		Set(ByVal Value As Integer)
			If _LicenseExpirationYear = Value Then Exit Property
			ValueChanged("LicenseExpirationYear", _LicenseExpirationYear, Value)
			_LicenseExpirationYear = Value
			If _bSuppressDirty = False Then
				RaiseEvent LicenseExpirationYearChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Carries the same Obsolete marking. Its setter has no link to TCATSDisposition, so recording
	''' a send date does not move the disposition code, nor the reverse.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DispositionSentDate")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property DispositionSentDate() As Date
		Get
			Return _DispositionSentDate
		End Get
		Set(ByVal Value As Date)
			If _DispositionSentDate = Value Then Exit Property
			ValueChanged("DispositionSentDate", _DispositionSentDate, Value)
			_DispositionSentDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent DispositionSentDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The boolean citation fields from here through OfficerDeliveryVerification share one shape: a
	''' bit column defaulting to 0, no cross-checks with other fields, and one event per actual
	''' change.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the citation was issued to a motorist operating a motorcycle (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Motorcycle")> _
	<Description("Indicates if the citation was issued to a motorist operating a motorcycle (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property Motorcycle() As Boolean
		Get
			Return _Motorcycle
		End Get
		Set(ByVal Value As Boolean)
			If _Motorcycle = Value Then Exit Property
			ValueChanged("Motorcycle", _Motorcycle, Value)
			_Motorcycle = Value
			If _bSuppressDirty = False Then
				RaiseEvent MotorcycleChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Stored independently of Motorcycle, so both flags can be True at once; nothing here makes
	''' them exclusive.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the citation was issued to a motorist operating a 16 passenger vehicle (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SixteenPassengerVehicle")> _
	<Description("Indicates if the citation was issued to a motorist operating a 16 passenger vehicle (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property SixteenPassengerVehicle() As Boolean
		Get
			Return _SixteenPassengerVehicle
		End Get
		Set(ByVal Value As Boolean)
			If _SixteenPassengerVehicle = Value Then Exit Property
			ValueChanged("SixteenPassengerVehicle", _SixteenPassengerVehicle, Value)
			_SixteenPassengerVehicle = Value
			If _bSuppressDirty = False Then
				RaiseEvent SixteenPassengerVehicleChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Setting this flag does not alter any other property.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the officer indicated ""Re-Exam"" on the citation (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OfficerReExam")> _
	<Description("Indicates if the officer indicated ""Re-Exam"" on the citation (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property OfficerReExam() As Boolean
		Get
			Return _OfficerReExam
		End Get
		Set(ByVal Value As Boolean)
			If _OfficerReExam = Value Then Exit Property
			ValueChanged("OfficerReExam", _OfficerReExam, Value)
			_OfficerReExam = Value
			If _bSuppressDirty = False Then
				RaiseEvent OfficerReExamChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Holds a single combined flag. No separate DUI or passenger-age property is read or set by
	''' this setter.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if ""Driving Under the Influence"" was checked on the citation with a passenger under 18 (TCATS 6.0 New Field)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUIPassengerUnder18")> _
	<Description("Indicates if ""Driving Under the Influence"" was checked on the citation with a passenger under 18 (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property DUIPassengerUnder18() As Boolean
		Get
			Return _DUIPassengerUnder18
		End Get
		Set(ByVal Value As Boolean)
			If _DUIPassengerUnder18 = Value Then Exit Property
			ValueChanged("DUIPassengerUnder18", _DUIPassengerUnder18, Value)
			_DUIPassengerUnder18 = Value
			If _bSuppressDirty = False Then
				RaiseEvent DUIPassengerUnder18Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Coordinates are kept as text of up to 50 characters and are not parsed or range-checked, so
	''' a value such as 36.1627 is stored exactly as given, after trimming.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GPS Latitude indicated on citation (TCATS 6.0 New Field)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GPSLatitude")> _
	<Description("GPS Latitude indicated on citation (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property GPSLatitude() As String
		Get
			Return _GPSLatitude
		End Get
		Set(ByVal Value As String)
			If _GPSLatitude = Value Then Exit Property
			' A 51-character string throws here before ValueChanged, leaving the field and the
			' change report untouched.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("GPSLatitude", _GPSLatitude, Value)
			_GPSLatitude = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent GPSLatitudeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Independent of GPSLatitude: either coordinate can be set without the other, and each has its
	''' own 50-character limit and event.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="GPS Longitude indicated on the citation (TCATS 6.0 New Field)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GPSLongitude")> _
	<Description("GPS Longitude indicated on the citation (TCATS 6.0 New Field)"), Category("Database Fields")> _
	Public Overridable Property GPSLongitude() As String
		Get
			Return _GPSLongitude
		End Get
		Set(ByVal Value As String)
			If _GPSLongitude = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("GPSLongitude", _GPSLongitude, Value)
			_GPSLongitude = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent GPSLongitudeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Free text of up to 100 characters, checked before trimming, so a device name padded past 100
	''' with spaces is rejected.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Speed measuring device (TCATS 6.0 New Field).", MaxLength:=100, DefaultValue:="((0))", NativeType:="varchar", OBTS:=False, ColumnName:="SpeedMeasuringDevice")> _
	<Description("Speed measuring device (TCATS 6.0 New Field)."), Category("Database Fields")> _
	Public Overridable Property SpeedMeasuringDevice() As String
		Get
			Return _SpeedMeasuringDevice
		End Get
		Set(ByVal Value As String)
			If _SpeedMeasuringDevice = Value Then Exit Property
			If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("SpeedMeasuringDevice", _SpeedMeasuringDevice, Value)
			_SpeedMeasuringDevice = Value.Trim
			If _bSuppressDirty = False Then
				RaiseEvent SpeedMeasuringDeviceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Stored with no dependency on OfficerReExam or any other flag.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if DL was seized at time of violation (TCATS 6.0 New Field).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DLSeized")> _
	<Description("Indicates if DL was seized at time of violation (TCATS 6.0 New Field)."), Category("Database Fields")> _
	Public Overridable Property DLSeized() As Boolean
		Get
			Return _DLSeized
		End Get
		Set(ByVal Value As Boolean)
			If _DLSeized = Value Then Exit Property
			ValueChanged("DLSeized", _DLSeized, Value)
			_DLSeized = Value
			If _bSuppressDirty = False Then
				RaiseEvent DLSeizedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Only records the verification flag; no date or user is stamped alongside it.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates Officer confirmed the citation was delivered to the violator (TCATS 6.0 New Field).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OfficerDeliveryVerification")> _
	<Description("Indicates Officer confirmed the citation was delivered to the violator (TCATS 6.0 New Field)."), Category("Database Fields")> _
	Public Overridable Property OfficerDeliveryVerification() As Boolean
		Get
			Return _OfficerDeliveryVerification
		End Get
		Set(ByVal Value As Boolean)
			If _OfficerDeliveryVerification = Value Then Exit Property
			ValueChanged("OfficerDeliveryVerification", _OfficerDeliveryVerification, Value)
			_OfficerDeliveryVerification = Value
			If _bSuppressDirty = False Then
				RaiseEvent OfficerDeliveryVerificationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Stored as a full Date, so the date part travels with the time. Equality compares both, so
	''' the same clock time on two different days counts as a change.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The time of the traffic violation.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ViolationTime")> _
	<Description("The time of the traffic violation."), Category("Database Fields")> _
	Public Overridable Property ViolationTime() As Date
		Get
			Return _ViolationTime
		End Get
		Set(ByVal Value As Date)
			If _ViolationTime = Value Then Exit Property
			ValueChanged("ViolationTime", _ViolationTime, Value)
			_ViolationTime = Value
			If _bSuppressDirty = False Then
				RaiseEvent ViolationTimeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Only records the flag. No fine is adjusted in this setter, and the attribute gives the
	''' column no default.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this offense occured in a construction zone and the fine should be increased.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ConstructionZone")> _
	<Description("Flag to indicate whether or not this offense occured in a construction zone and the fine should be increased."), Category("Database Fields")> _
	Public Overridable Property ConstructionZone() As Boolean
		Get
			Return _ConstructionZone
		End Get
		Set(ByVal Value As Boolean)
			If _ConstructionZone = Value Then Exit Property
			ValueChanged("ConstructionZone", _ConstructionZone, Value)
			_ConstructionZone = Value
			If _bSuppressDirty = False Then
				RaiseEvent ConstructionZoneChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

End Class

#End Region
