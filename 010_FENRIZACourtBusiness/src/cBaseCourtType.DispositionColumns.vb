' Exposes a court type's database-backed settings as overridable properties, and lazily loads the
' auto-disposition rows linked to the court type. Each getter returns a backing field. Each setter
' runs the same sequence: skip when the value is unchanged, reject over-long input for strings,
' call ValueChanged with the old and new values, store the value (trimmed for strings), then raise
' the matching Changed event unless _bSuppressDirty is set. The DBColumn, Category and Description
' attributes carry each column's type, length, default and name. AutoDispositions queries once,
' caches the collection and links it back to this object as its parent.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCourtType
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Column Properties - auto generated "

	''' <summary>Setting to update the CaseOpenDate when the ArrestDate on one of the charges is set. Or to update the ArrestDate for all the charges when the CaseOpenDate is set.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Setting to update the CaseOpenDate when the ArrestDate on one of the charges is set. Or to update the ArrestDate for all the charges when the CaseOpenDate is set.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UpdateOnArrestDateCaseOpenDate")> _
	<Category("Database Fields")> _
	<Description("Setting to update the CaseOpenDate when the ArrestDate on one of the charges is set. Or to update the ArrestDate for all the charges when the CaseOpenDate is set.")> _
	Public Overridable Property UpdateOnArrestDateCaseOpenDate() As Boolean
		Get
			' The getter does no database work or validation; it returns whatever was last placed
			' in the backing field.
			Return _UpdateOnArrestDateCaseOpenDate
		End Get
		Set(ByVal Value As Boolean)
			' Assigning the value the property already holds does nothing at all: ValueChanged is
			' not called and no event fires, so setting True twice in a row produces exactly one
			' notification.
			If _UpdateOnArrestDateCaseOpenDate <> Value Then
				' ValueChanged runs before the field is overwritten, so at that moment the backing
				' field and the second argument both still hold the previous value; moving the
				' assignment above this call would make both report the new value.
				ValueChanged("UpdateOnArrestDateCaseOpenDate", _UpdateOnArrestDateCaseOpenDate, Value)
				_UpdateOnArrestDateCaseOpenDate = Value
				' When _bSuppressDirty is True only the Changed event is skipped; ValueChanged is
				' still called and the new value is still stored.
				If Not _bSuppressDirty Then
					' EventArgs.Empty carries no data, so a handler has to read the property to
					' learn the new value, which is already in place because the assignment comes
					' before the event.
					RaiseEvent UpdateOnArrestDateCaseOpenDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if cases with this court type should be excluded from the Benchmark Credit Card Service.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if cases with this court type should be excluded from the Benchmark Credit Card Service.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromBCCS")> _
	<Category("Database Fields")> _
	<Description("Indicates if cases with this court type should be excluded from the Benchmark Credit Card Service.")> _
	Public Overridable Property ExcludeFromBCCS() As Boolean
		Get
			Return _ExcludeFromBCCS
		End Get
		Set(ByVal Value As Boolean)
			' Same guard, record and notify order as UpdateOnArrestDateCaseOpenDate; since a
			' Boolean has two states, any assignment that passes this check simply flips the flag.
			If _ExcludeFromBCCS <> Value Then
				ValueChanged("ExcludeFromBCCS", _ExcludeFromBCCS, Value)
				_ExcludeFromBCCS = Value
				If Not _bSuppressDirty Then
					RaiseEvent ExcludeFromBCCSChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Flag to indicate to automatically add the affadavit fee when school is elected as opposed to waiting for user to decide to print the form or not in the cashier screen.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate to automatically add the affadavit fee when school is elected as opposed to waiting for user to decide to print the form or not in the cashier screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutomaticallyAddAffadavitFeeWhenSchoolElected")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate to automatically add the affadavit fee when school is elected as opposed to waiting for user to decide to print the form or not in the cashier screen.")> _
	Public Overridable Property AutomaticallyAddAffadavitFeeWhenSchoolElected() As Boolean
		Get
			Return _AutomaticallyAddAffadavitFeeWhenSchoolElected
		End Get
		Set(ByVal Value As Boolean)
			' The DBColumn attribute lists a column default of ((0)), but this setter applies no
			' default; the property holds only what has been assigned.
			If _AutomaticallyAddAffadavitFeeWhenSchoolElected <> Value Then
				ValueChanged("AutomaticallyAddAffadavitFeeWhenSchoolElected", _AutomaticallyAddAffadavitFeeWhenSchoolElected, Value)
				_AutomaticallyAddAffadavitFeeWhenSchoolElected = Value
				If Not _bSuppressDirty Then
					RaiseEvent AutomaticallyAddAffadavitFeeWhenSchoolElectedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Allow cancel of case during creation.  The only real difference is that casenumber will not be assigned and storage item (if applicable) will not be created until the finish button (of some flavor) is clicked.  If canceled prior to the finish button, the case record and all child records will be deleted from the database.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow cancel of case during creation.  The only real difference is that casenumber will not be assigned and storage item (if applicable) will not be created until the finish button (of some flavor) is clicked.  If canceled prior to the finish button, the case record and all child records will be deleted from the database.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowCancelNewCase")> _
	<Category("Database Fields")> _
	<Description("Allow cancel of case during creation.  The only real difference is that casenumber will not be assigned and storage item (if applicable) will not be created until the finish button (of some flavor) is clicked.  If canceled prior to the finish button, the case record and all child records will be deleted from the database.")> _
	Public Overridable Property AllowCancelNewCase() As Boolean
		Get
			Return _AllowCancelNewCase
		End Get
		Set(ByVal Value As Boolean)
			' The setter only records the flag; it does not itself defer case-number assignment or
			' delete any case records.
			If _AllowCancelNewCase <> Value Then
				ValueChanged("AllowCancelNewCase", _AllowCancelNewCase, Value)
				_AllowCancelNewCase = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowCancelNewCaseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Associated Check Account from tblCheckAccount to use for Garnishment for this Court Type</summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Associated Check Account from tblCheckAccount to use for Garnishment for this Court Type", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="GarnishmentCheckAccountID")> _
	<Category("Database Fields")> _
	<Description("Associated Check Account from tblCheckAccount to use for Garnishment for this Court Type")> _
	Public Overridable Property GarnishmentCheckAccountID() As Integer
		Get
			Return _GarnishmentCheckAccountID
		End Get
		Set(ByVal Value As Integer)
			' Any Integer is accepted, including 0 and negative numbers, and the setter does not
			' check that a matching check account exists, so changing 0 to 7 records the change
			' and raises GarnishmentCheckAccountIDChanged without any lookup.
			If _GarnishmentCheckAccountID <> Value Then
				ValueChanged("GarnishmentCheckAccountID", _GarnishmentCheckAccountID, Value)
				_GarnishmentCheckAccountID = Value
				If Not _bSuppressDirty Then
					RaiseEvent GarnishmentCheckAccountIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if the SRS Category field will be displayed on the Manage Reopens screen.  To be used for SRS reporting.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the SRS Category field will be displayed on the Manage Reopens screen.  To be used for SRS reporting.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowSRSCategoryOnCaseReopen")> _
	<Category("Database Fields")> _
	<Description("Indicates if the SRS Category field will be displayed on the Manage Reopens screen.  To be used for SRS reporting.")> _
	Public Overridable Property AllowSRSCategoryOnCaseReopen() As Boolean
		Get
			Return _AllowSRSCategoryOnCaseReopen
		End Get
		Set(ByVal Value As Boolean)
			' Changing this flag raises AllowSRSCategoryOnCaseReopenChanged for listeners to react
			' to; the setter itself shows or hides nothing.
			If _AllowSRSCategoryOnCaseReopen <> Value Then
				ValueChanged("AllowSRSCategoryOnCaseReopen", _AllowSRSCategoryOnCaseReopen, Value)
				_AllowSRSCategoryOnCaseReopen = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowSRSCategoryOnCaseReopenChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>flag to indicate whether or not a tranferred case is editable.  default = true to allow normal operation of BM without changes required.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag to indicate whether or not a tranferred case is editable.  default = true to allow normal operation of BM without changes required.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="AllowEditForTransferredCase")> _
	<Category("Database Fields")> _
	<Description("flag to indicate whether or not a tranferred case is editable.  default = true to allow normal operation of BM without changes required.")> _
	Public Overridable Property AllowEditForTransferredCase() As Boolean
		Get
			Return _AllowEditForTransferredCase
		End Get
		Set(ByVal Value As Boolean)
			' The attribute's DefaultValue of ((1)) differs from the ((0)) on most flags in this
			' file, yet the setter treats True and False exactly like the others.
			If _AllowEditForTransferredCase <> Value Then
				ValueChanged("AllowEditForTransferredCase", _AllowEditForTransferredCase, Value)
				_AllowEditForTransferredCase = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowEditForTransferredCaseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if the Arrest Name should be used as the display name for the case.  If True, then the name selected on the Initial charge tab will be used as the display name throughout the case, if False, then the Primary name will be used as the display name.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the Arrest Name should be used as the display name for the case.  If True, then the name selected on the Initial charge tab will be used as the display name throughout the case, if False, then the Primary name will be used as the display name.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseArrestNameAsDisplayName")> _
	<Category("Database Fields")> _
	<Description("Indicates if the Arrest Name should be used as the display name for the case.  If True, then the name selected on the Initial charge tab will be used as the display name throughout the case, if False, then the Primary name will be used as the display name.")> _
	Public Overridable Property UseArrestNameAsDisplayName() As Boolean
		Get
			Return _UseArrestNameAsDisplayName
		End Get
		Set(ByVal Value As Boolean)
			' Only the stored flag changes here; which name is displayed is decided wherever this
			' value is read, not in the setter.
			If _UseArrestNameAsDisplayName <> Value Then
				ValueChanged("UseArrestNameAsDisplayName", _UseArrestNameAsDisplayName, Value)
				_UseArrestNameAsDisplayName = Value
				If Not _bSuppressDirty Then
					RaiseEvent UseArrestNameAsDisplayNameChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if the court type should add fees at disposition</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the court type should add fees at disposition", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AddFeesAtDisposition")> _
	<Category("Database Fields")> _
	<Description("Indicates if the court type should add fees at disposition")> _
	Public Overridable Property AddFeesAtDisposition() As Boolean
		Get
			Return _AddFeesAtDisposition
		End Get
		Set(ByVal Value As Boolean)
			' No fees are added or removed by this setter; the flag is just stored and announced
			' like the other flags.
			If _AddFeesAtDisposition <> Value Then
				ValueChanged("AddFeesAtDisposition", _AddFeesAtDisposition, Value)
				_AddFeesAtDisposition = Value
				If Not _bSuppressDirty Then
					RaiseEvent AddFeesAtDispositionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>The defendantIdentifier to be used on the base case.</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The defendantIdentifier to be used on the base case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstDefendantIdentifier")> _
	<Category("Database Fields")> _
	<Description("The defendantIdentifier to be used on the base case.")> _
	Public Overridable Property FirstDefendantIdentifier() As String
		Get
			Return _FirstDefendantIdentifier
		End Get
		Set(ByVal Value As String)
			' Under VB string comparison Nothing and an empty string compare equal, so assigning
			' "" while the field holds Nothing, or the reverse, counts as no change.
			If _FirstDefendantIdentifier <> Value Then
				' The limit is checked on the raw value before trimming, so a 48-character
				' identifier followed by three spaces (51 characters) throws even though its
				' trimmed form would fit; when it throws, the field, ValueChanged and the event
				' are all left untouched. GetCurrentMethod inside the accessor yields the setter's
				' method name, set_FirstDefendantIdentifier.
				If value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("FirstDefendantIdentifier", _FirstDefendantIdentifier, Value)
				' The field stores the trimmed string while ValueChanged received the untrimmed
				' Value, so the two can differ; and since the guard compares the untrimmed input
				' with the trimmed field, assigning "A1 " when "A1" is stored counts as a change
				' and repeats the notification.
				_FirstDefendantIdentifier = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent FirstDefendantIdentifierChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Default payment location to be used for cashiering - future functionality.</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default payment location to be used for cashiering - future functionality.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultPaymentLocation")> _
	<Category("Database Fields")> _
	<Description("Default payment location to be used for cashiering - future functionality.")> _
	Public Overridable Property DefaultPaymentLocation() As String
		Get
			Return _DefaultPaymentLocation
		End Get
		Set(ByVal Value As String)
			If _DefaultPaymentLocation <> Value Then
				' Same 50-character rule as FirstDefendantIdentifier; the exception is given the
				' table name from GetTableName alongside the setter's method name.
				If value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("DefaultPaymentLocation", _DefaultPaymentLocation, Value)
				_DefaultPaymentLocation = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent DefaultPaymentLocationChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Flag to indicate whether or not to delete images when finalizing a purge.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to delete images when finalizing a purge.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PurgeDeleteImages")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate whether or not to delete images when finalizing a purge.")> _
	Public Overridable Property PurgeDeleteImages() As Boolean
		Get
			Return _PurgeDeleteImages
		End Get
		Set(ByVal Value As Boolean)
			If _PurgeDeleteImages <> Value Then
				ValueChanged("PurgeDeleteImages", _PurgeDeleteImages, Value)
				_PurgeDeleteImages = Value
				If Not _bSuppressDirty Then
					RaiseEvent PurgeDeleteImagesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicate whether the CourtType should allow partial payments to be processed from the Benchmark Credit Card Web Service.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicate whether the CourtType should allow partial payments to be processed from the Benchmark Credit Card Web Service.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="BCCSAllowPartialPayment")> _
	<Category("Database Fields")> _
	<Description("Indicate whether the CourtType should allow partial payments to be processed from the Benchmark Credit Card Web Service.")> _
	Public Overridable Property BCCSAllowPartialPayment() As Boolean
		Get
			Return _BCCSAllowPartialPayment
		End Get
		Set(ByVal Value As Boolean)
			' BCCSAllowPartialPayment and ExcludeFromBCCS are separate fields; setting one neither
			' changes nor checks the other, so both can be True at once.
			If _BCCSAllowPartialPayment <> Value Then
				ValueChanged("BCCSAllowPartialPayment", _BCCSAllowPartialPayment, Value)
				_BCCSAllowPartialPayment = Value
				If Not _bSuppressDirty Then
					RaiseEvent BCCSAllowPartialPaymentChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Don't send Court Type to redaction</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Don't send Court Type to redaction", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DontSendToRedaction")> _
	<Category("Database Fields")> _
	<Description("Don't send Court Type to redaction")> _
	Public Overridable Property DontSendToRedaction() As Boolean
		Get
			Return _DontSendToRedaction
		End Get
		Set(ByVal Value As Boolean)
			If _DontSendToRedaction <> Value Then
				ValueChanged("DontSendToRedaction", _DontSendToRedaction, Value)
				_DontSendToRedaction = Value
				If Not _bSuppressDirty Then
					RaiseEvent DontSendToRedactionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Utilized by CCIS 3.0 for controlling access to cases.</summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Utilized by CCIS 3.0 for controlling access to cases.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CCISCaseMatrixType")> _
	<Category("Database Fields")> _
	<Description("Utilized by CCIS 3.0 for controlling access to cases.")> _
	Public Overridable Property CCISCaseMatrixType() As Integer
		Get
			Return _CCISCaseMatrixType
		End Get
		Set(ByVal Value As Integer)
			' Integer values such as 0 or 3 are stored without validation; this setter does not
			' define what each number means.
			If _CCISCaseMatrixType <> Value Then
				ValueChanged("CCISCaseMatrixType", _CCISCaseMatrixType, Value)
				_CCISCaseMatrixType = Value
				If Not _bSuppressDirty Then
					RaiseEvent CCISCaseMatrixTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Allow this court type to send to OCR without sending to redaction.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow this court type to send to OCR without sending to redaction.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="OCROnly")> _
	<Category("Database Fields")> _
	<Description("Allow this court type to send to OCR without sending to redaction.")> _
	Public Overridable Property OCROnly() As Boolean
		Get
			Return _OCROnly
		End Get
		Set(ByVal Value As Boolean)
			' OCROnly is set independently of DontSendToRedaction; neither setter looks at the
			' other field.
			If _OCROnly <> Value Then
				ValueChanged("OCROnly", _OCROnly, Value)
				_OCROnly = Value
				If Not _bSuppressDirty Then
					RaiseEvent OCROnlyChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if the case can be closed while there are still undisposed charges on the case.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case can be closed while there are still undisposed charges on the case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowCloseCaseWithUndisposedCharges")> _
	<Category("Database Fields")> _
	<Description("Indicates if the case can be closed while there are still undisposed charges on the case.")> _
	Public Overridable Property AllowCloseCaseWithUndisposedCharges() As Boolean
		Get
			Return _AllowCloseCaseWithUndisposedCharges
		End Get
		Set(ByVal Value As Boolean)
			If _AllowCloseCaseWithUndisposedCharges <> Value Then
				ValueChanged("AllowCloseCaseWithUndisposedCharges", _AllowCloseCaseWithUndisposedCharges, Value)
				_AllowCloseCaseWithUndisposedCharges = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowCloseCaseWithUndisposedChargesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Used for CCOC reporting</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Used for CCOC reporting", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCOCSubType")> _
	<Category("Database Fields")> _
	<Description("Used for CCOC reporting")> _
	Public Overridable Property CCOCSubType() As String
		Get
			Return _CCOCSubType
		End Get
		Set(ByVal Value As String)
			If _CCOCSubType <> Value Then
				' CCOCSubType shares the 50-character limit; a 60-character value throws
				' MaxLengthExceededException before ValueChanged, leaving the previous subtype in
				' place.
				If value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("CCOCSubType", _CCOCSubType, Value)
				' Trim removes leading and trailing spaces, so " FEL " is stored as "FEL", and a
				' value of only spaces is stored as an empty string.
				_CCOCSubType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CCOCSubTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Application name used for display Court Type Applications on the web</summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Application name used for display Court Type Applications on the web", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Application")> _
	<Category("Database Fields")> _
	<Description("Application name used for display Court Type Applications on the web")> _
	Public Overridable Property Application() As String
		Get
			Return _Application
		End Get
		Set(ByVal Value As String)
			If _Application <> Value Then
				' Application allows up to 255 characters, matching the MaxLength in its DBColumn
				' attribute: a 255-character value passes, a 256-character value throws.
				If value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("Application", _Application, Value)
				_Application = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ApplicationChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Indicates if this court type can be filed as an online application.</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this court type can be filed as an online application.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowEFileNew")> _
	<Category("Database Fields")> _
	<Description("Indicates if this court type can be filed as an online application.")> _
	Public Overridable Property AllowEFileNew() As Boolean
		Get
			Return _AllowEFileNew
		End Get
		Set(ByVal Value As Boolean)
			If _AllowEFileNew <> Value Then
				ValueChanged("AllowEFileNew", _AllowEFileNew, Value)
				_AllowEFileNew = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowEFileNewChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Foreign key to tblCourt record</summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCourt record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
	<Category("Database Fields")> _
	<Description("Foreign key to tblCourt record")> _
	Public Overridable Property CourtID() As Integer
		Get
			Return _CourtID
		End Get
		Set(ByVal Value As Integer)
			' CourtID is accepted as given; the setter does not load or verify the related
			' tblCourt record.
			If _CourtID <> Value Then
				ValueChanged("CourtID", _CourtID, Value)
				_CourtID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>ID of default Pro Se party </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of default Pro Se party ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ProSePartyID")> _
	<Category("Database Fields")> _
	<Description("ID of default Pro Se party ")> _
	Public Overridable Property ProSePartyID() As Integer
		Get
			Return _ProSePartyID
		End Get
		Set(ByVal Value As Integer)
			' ProSePartyID follows the same unchecked Integer pattern; 0 is stored like any other
			' number.
			If _ProSePartyID <> Value Then
				ValueChanged("ProSePartyID", _ProSePartyID, Value)
				_ProSePartyID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ProSePartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>Default attorney to Pro Se when creating new case of this type if it has a ProSePartyID assigned</summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Default attorney to Pro Se when creating new case of this type if it has a ProSePartyID assigned", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefaultToProSe")> _
	<Category("Database Fields")> _
	<Description("Default attorney to Pro Se when creating new case of this type if it has a ProSePartyID assigned")> _
	Public Overridable Property DefaultToProSe() As Boolean
		Get
			Return _DefaultToProSe
		End Get
		Set(ByVal Value As Boolean)
			' The setter does not check ProSePartyID, so DefaultToProSe can be True while no Pro
			' Se party is assigned.
			If _DefaultToProSe <> Value Then
				ValueChanged("DefaultToProSe", _DefaultToProSe, Value)
				_DefaultToProSe = Value
				If Not _bSuppressDirty Then
					RaiseEvent DefaultToProSeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Obsolete with False makes the compiler warn, not fail, wherever this property is referenced;
	''' it still reads and writes like the other flags.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreateGarnishmentCheckWhenPaymentIsMade")> _
	<Category("Database Fields")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE")> _
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class", False)> _
	Public Overridable Property CreateGarnishmentCheckWhenPaymentIsMade() As Boolean
		Get
			Return _CreateGarnishmentCheckWhenPaymentIsMade
		End Get
		Set(ByVal Value As Boolean)
			If _CreateGarnishmentCheckWhenPaymentIsMade <> Value Then
				ValueChanged("CreateGarnishmentCheckWhenPaymentIsMade", _CreateGarnishmentCheckWhenPaymentIsMade, Value)
				_CreateGarnishmentCheckWhenPaymentIsMade = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateGarnishmentCheckWhenPaymentIsMadeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' ExhibitIDFormat carries the same Obsolete warning and has the largest length limit in this
	''' file, 500 characters.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExhibitIDFormat")> _
	<Category("Database Fields")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE")> _
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class", False)> _
	Public Overridable Property ExhibitIDFormat() As String
		Get
			Return _ExhibitIDFormat
		End Get
		Set(ByVal Value As String)
			If _ExhibitIDFormat <> Value Then
				' As with the other string columns, the 500 limit applies to the input before
				' Trim, so surrounding spaces count toward it.
				If value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("ExhibitIDFormat", _ExhibitIDFormat, Value)
				_ExhibitIDFormat = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ExhibitIDFormatChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region

#Region " Foreign Keys - auto generated "

	''' <summary>Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID </summary>
	<Description("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), Category("ForeignKeyChildProperty")> _
	<ForeignKeyTable("tblAutoDisposition", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=True)> _
	Public Overridable ReadOnly Property AutoDispositions() As cAutoDispositions
		Get
			' The collection is built on first access and cached in _FKT_AutoDispositions; later
			' reads return the same instance without querying again, so rows added to the table
			' afterwards are not seen until the field is cleared.
			If _FKT_AutoDispositions Is Nothing Then
				' Use a constructor to get a reference to our DB.
				_FKT_AutoDispositions = New cAutoDispositions(_DB_, _GlobalClass)
				' Only an ID greater than zero triggers a query. The SELECT lists the collection's
				' own fields from GetCSVListofDBFields and uses the SQL Server NOLOCK hint, which
				' reads without taking shared locks and can therefore return rows from uncommitted
				' transactions.
				If ID > 0 Then
					' Create the SQL Statement.
					Dim StrSQLFKT As String = "SELECT " & _FKT_AutoDispositions.GetCSVListofDBFields & " " & _
					   "FROM " & _FKT_AutoDispositions.GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					' Use a DBCommand Object from the base class and specify the SQL Statement.
					Dim cmd As System.Data.Common.DbCommand = _DB_.GetCommand(StrSQLFKT)
					' The court type value is passed as a command parameter rather than
					' concatenated into the SQL text, so the statement text is identical for every
					' court type.
					cmd.Parameters.Add(_DB_.Param("@CourtTypeID", CourtTypeID))
					Try
						' Load fills the collection from the command; if it throws, the Catch
						' below runs before the exception leaves this property.
						_FKT_AutoDispositions.Load(cmd)
					Catch
						' Clearing the cache on failure makes the next read of AutoDispositions
						' start over and query again instead of returning a partly filled
						' collection.
						_FKT_AutoDispositions = Nothing
						' A bare Throw rethrows the original exception with its stack trace
						' intact.
						Throw
					Finally
						' The command is disposed whether the load succeeded or failed.
						cmd.Dispose()
					End Try
				End If
				' ParentItem and ParentCourtType are both set to this object, once, on the first
				' successful build; a failed load rethrows above and never reaches these lines.
				_FKT_AutoDispositions.ParentItem = Me
				_FKT_AutoDispositions.ParentCourtType = Me
				' InitChildClass is called last, after the rows are loaded and the parent links
				' are set, so it sees the finished collection.
				InitChildClass(_FKT_AutoDispositions)
			End If
			' Returns the cached collection; for an unsaved court type this is the empty
			' collection created above.
			Return _FKT_AutoDispositions
		End Get
	End Property

#End Region

End Class
