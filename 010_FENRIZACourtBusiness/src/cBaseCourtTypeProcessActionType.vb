' Holds one row of tblCourtTypeProcessActionType in memory as protected fields, each exposed
' through an overridable property whose DBColumn attribute records the column name, database type,
' length and default. Every setter follows the same sequence. It compares the new value with the
' stored one, rejects strings over the column limit, passes the column name with the old and new
' values to ValueChanged, stores the value (trimmed for strings), then raises the matching Changed
' event unless _bSuppressDirty is set. The constructor keeps a global settings object and a
' database only when they differ from the shared CourtDataLayer instances. Otherwise GlobalClass
' falls back to the shared object. Init runs at construction, and Dispose drops the held global
' reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports ElvaRo
Imports PTGCSLib

''' <summary>
''' The table metadata names the table and the item and collection class names, flags the row as an
''' admin class with a global pointer, and sets ExcludeAudit and ExcludeModify to False. The
''' Category and Description attributes are standard System.ComponentModel metadata read by property
''' grids and similar tools.
''' </summary>
<FENRIZATableInfo("tblCourtTypeProcessActionType", _
 "Table containg information that relates tblCourtType to tblProcessActionType", _
 FENRIZATableInfo.eClassType.Simple, FENRIZATableInfo.eCollectionOrItem.Item, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCourtTypeProcessActionType", _
 CollectionClassName:="cCourtTypeProcessActionTypes", IsAdminClass:=True, _
 HasGlobalPointer:=True, IsSettingsClass:=False), _
 CategoryAttribute("Foreign Parents"), _
 DescriptionAttribute("Table containg information that relates tblCourtType to tblProcessActionType - Individual Row Class for the tblCourtTypeProcessActionType Table")> _
<Serializable()> _
Public MustInherit Class cBaseCourtTypeProcessActionType
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Stays Nothing unless the constructor received a cGlobal that is neither Nothing nor
	''' CourtDataLayer.GlobalsShared. Nothing here means that GlobalClass resolves to the shared
	''' object, and it does so on every read rather than once.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' One backing field per DBColumn property below. IDs start at 0, flags at False, strings at
	''' String.Empty and dates at DateTime.MinValue, so a row built in code reads as zero or empty
	''' rather than Nothing until values are assigned.
	''' </summary>
	Protected _CourtTypeProcessActionTypeID As Int32 = 0
	Protected _CourtTypeID As Int32 = 0
	Protected _ProcessActionTypeID As Int32 = 0
	Protected _SequenceNumberID As Int32 = 0
	Protected _CourtTypeDefault As Boolean = False
	''' <summary>
	''' Starts False even though the RequiredSignature attribute lists ((1)) as its DefaultValue.
	''' The field initializer does not read the attribute, so a row built in code reports False
	''' until a value is assigned or loaded.
	''' </summary>
	Protected _RequiredSignature As Boolean = False
	Protected _InitialStatusCode As [String] = String.Empty
	Protected _FinalizeStatusCode As [String] = String.Empty
	Protected _IssueToPartyType As [String] = String.Empty
	Protected _DefaultProcessActionReasonCode As [String] = String.Empty
	Protected _Method As [String] = String.Empty
	Protected _ExecutingAgencyPartyID As Int32 = 0
	Protected _ExecutingOfficerPartyID As Int32 = 0
	''' <summary>
	''' Decimal matches the money column declared on BondAmount, so amounts such as 1250.50 keep
	''' their exact cents rather than passing through a binary floating type.
	''' </summary>
	Protected _BondAmount As [Decimal] = 0
	Protected _ReleaseOptions As [String] = String.Empty
	Protected _ChargeReleaseOptions As [String] = String.Empty
	Protected _ChargeExtraditionRadius As [String] = String.Empty
	Protected _StatusCodeTriggeringCourtTypeChange As [String] = String.Empty
	Protected _ChangeToCourtTypeID As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' DateTime.MinValue stands for a date that has not been set. The getdate() default written in
	''' the CreateDate attribute is not applied by this initializer.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	Protected _ReportsToPrint As [String] = String.Empty
	Protected _CurrentStatusDocketCodeID As Int32 = 0
	Protected _ScanDocketCodes As [String] = String.Empty
	Protected _WarrantNumberFormat As [String] = String.Empty
	Protected _StatusCodeTriggeringCourtTypeTransfer As [String] = String.Empty
	Protected _TransferToCourtTypeID As Int32 = 0
	Protected _TransferToCaseTypeID As Int32 = 0
	Protected _CaseTypeID As Int32 = 0

	''' <summary>
	''' Read-only accessor used wherever this row needs global settings. Reading it never stores
	''' anything.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Resolved on each read: the instance-specific object if one was kept, otherwise
			' whatever CourtDataLayer.GlobalsShared holds at that moment. A caller that passed
			' Nothing or the shared object therefore follows the shared instance, including after
			' Dispose.
			If (Not (_GlobalClass) Is Nothing) Then
				GlobalClass = _GlobalClass
			Else
				GlobalClass = CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property


	''' <summary>
	''' The base constructor receives pDB first. Afterwards pGlobal and pDB are kept in _GlobalClass
	''' and _DB_ only when each is non-Nothing and not the shared CourtDataLayer instance. Init runs
	''' last, after both fields are settled.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Example: passing CourtDataLayer.GlobalsShared, or Nothing, leaves _GlobalClass at
		' Nothing, so GlobalClass keeps reading the shared object instead of a captured reference.
		If True = (Not (pGlobal) Is Nothing AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared)) Then
			_GlobalClass = pGlobal
		End If
		' For the shared database or Nothing, this explicit assignment is skipped and _DB_ keeps
		' whatever value the base constructor gave it.
		If True = (Not (pDB) Is CourtDataLayer.DataBaseShared AndAlso Not (pDB) Is Nothing) Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	''' <summary>
	''' Takes no database or global object. The base default constructor runs implicitly, then Init,
	''' and GlobalClass falls back to CourtDataLayer.GlobalsShared because _GlobalClass stays
	''' Nothing.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' Both constructors call this as their last step. Base initialization runs first, so the
	''' assignment below overrides any _HasChildTable value that MyBase.Init sets.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' Set HasChildTable to false by default
		_HasChildTable = False

	End Sub

	''' <summary>
	''' Hidden from browsing and data binding through the Browsable, Bindable and ListBindable
	''' attributes, so grids bound to this row do not show the parent collection as a column.
	''' </summary>
	<Browsable(False), Bindable(False), ListBindable(False), DescriptionAttribute("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCourtTypeProcessActionTypes() As cCourtTypeProcessActionTypes
		Get
			' CType yields Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException when the item sits in a collection that cannot be converted to
			' cCourtTypeProcessActionTypes.
			Return CType(Me.ParentCollection, cCourtTypeProcessActionTypes)
		End Get
	End Property

	''' <summary>
	''' Maps the base-class ID onto the primary-key field.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			' Reads the same field as CourtTypeProcessActionTypeID, so both properties always
			' report the same key.
			Return _CourtTypeProcessActionTypeID
		End Get
		Set(ByVal value As Integer)
			' Writes the field directly. Unlike the CourtTypeProcessActionTypeID setter, this
			' skips the equality check, ValueChanged and the CourtTypeProcessActionTypeIDChanged
			' event, so a key set through ID is not reported as a change.
			_CourtTypeProcessActionTypeID = Value
		End Set
	End Property

	''' <summary>
	''' One EventHandler event per column, each raised only by its own setter with EventArgs.Empty.
	''' None fires when the assigned value equals the stored one, when the setter throws, or while
	''' _bSuppressDirty is True.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeProcessActionTypeID"" property changes.")> Public Event CourtTypeProcessActionTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeID"" property changes.")> Public Event CourtTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ProcessActionTypeID"" property changes.")> Public Event ProcessActionTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""SequenceNumberID"" property changes.")> Public Event SequenceNumberIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeDefault"" property changes.")> Public Event CourtTypeDefaultChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""RequiredSignature"" property changes.")> Public Event RequiredSignatureChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""InitialStatusCode"" property changes.")> Public Event InitialStatusCodeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""FinalizeStatusCode"" property changes.")> Public Event FinalizeStatusCodeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""IssueToPartyType"" property changes.")> Public Event IssueToPartyTypeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""DefaultProcessActionReasonCode"" property changes.")> Public Event DefaultProcessActionReasonCodeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""Method"" property changes.")> Public Event MethodChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ExecutingAgencyPartyID"" property changes.")> Public Event ExecutingAgencyPartyIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ExecutingOfficerPartyID"" property changes.")> Public Event ExecutingOfficerPartyIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""BondAmount"" property changes.")> Public Event BondAmountChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ReleaseOptions"" property changes.")> Public Event ReleaseOptionsChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ChargeReleaseOptions"" property changes.")> Public Event ChargeReleaseOptionsChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ChargeExtraditionRadius"" property changes.")> Public Event ChargeExtraditionRadiusChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""StatusCodeTriggeringCourtTypeChange"" property changes.")> Public Event StatusCodeTriggeringCourtTypeChangeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ChangeToCourtTypeID"" property changes.")> Public Event ChangeToCourtTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ReportsToPrint"" property changes.")> Public Event ReportsToPrintChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CurrentStatusDocketCodeID"" property changes.")> Public Event CurrentStatusDocketCodeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ScanDocketCodes"" property changes.")> Public Event ScanDocketCodesChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""WarrantNumberFormat"" property changes.")> Public Event WarrantNumberFormatChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""StatusCodeTriggeringCourtTypeTransfer"" property changes.")> Public Event StatusCodeTriggeringCourtTypeTransferChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""TransferToCourtTypeID"" property changes.")> Public Event TransferToCourtTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""TransferToCaseTypeID"" property changes.")> Public Event TransferToCaseTypeIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseTypeID"" property changes.")> Public Event CaseTypeIDChanged As EventHandler

	'CourtTypeProcessActionTypeID()
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for tblCourtTypeProcessActionType", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeProcessActionTypeID"), _
	Category("Database Fields"), DescriptionAttribute("Primary Key for tblCourtTypeProcessActionType")> _
	Public Overridable Property CourtTypeProcessActionTypeID() As [Int32]
		Get
			' Same field that ID exposes.
			Return _CourtTypeProcessActionTypeID
		End Get
		Set(ByVal value As [Int32])
			' Reassigning the current key does nothing: no ValueChanged call and no event.
			If Not (_CourtTypeProcessActionTypeID = Value) Then
				' ValueChanged must run before the field is overwritten because it receives the
				' old value. Moving it below the assignment would hand it the new value twice.
				ValueChanged("CourtTypeProcessActionTypeID", _CourtTypeProcessActionTypeID, Value)
				_CourtTypeProcessActionTypeID = Value
				' _bSuppressDirty silences only the event. ValueChanged has already run above
				' whatever the flag is.
				If Not (_bSuppressDirty) Then
					RaiseEvent CourtTypeProcessActionTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CourtTypeID()
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CourtType ID from tblCourtType", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
	Category("Database Fields"), DescriptionAttribute("CourtType ID from tblCourtType")> _
	Public Overridable Property CourtTypeID() As [Int32]
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal value As [Int32])
			' Example: stored 3, assigned 5 calls ValueChanged("CourtTypeID", 3, 5), stores 5 and
			' raises CourtTypeIDChanged unless suppressed. Assigning 5 a second time changes
			' nothing.
			If Not (_CourtTypeID = Value) Then
				ValueChanged("CourtTypeID", _CourtTypeID, Value)
				_CourtTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ProcessActionTypeID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ProcessActionTypeID from tblProcessActionType", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ProcessActionTypeID"), _
	Category("Database Fields"), DescriptionAttribute("ProcessActionTypeID from tblProcessActionType")> _
	Public Overridable Property ProcessActionTypeID() As [Int32]
		Get
			Return _ProcessActionTypeID
		End Get
		Set(ByVal value As [Int32])
			' Any Int32 is accepted. 0, negative and unmatched IDs are stored as given, because
			' this setter has no range or lookup check.
			If Not (_ProcessActionTypeID = Value) Then
				ValueChanged("ProcessActionTypeID", _ProcessActionTypeID, Value)
				_ProcessActionTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ProcessActionTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'SequenceNumberID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblSequenceNumberID to be used to autoassign the warrantnumber.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumberID"), _
	Category("Database Fields"), DescriptionAttribute("tblSequenceNumberID to be used to autoassign the warrantnumber.")> _
	Public Overridable Property SequenceNumberID() As [Int32]
		Get
			Return _SequenceNumberID
		End Get
		Set(ByVal value As [Int32])
			' No range check here either. 0, the initial value, is stored and compared like any
			' other number.
			If Not (_SequenceNumberID = Value) Then
				ValueChanged("SequenceNumberID", _SequenceNumberID, Value)
				_SequenceNumberID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent SequenceNumberIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CourtTypeDefault()
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate which record within a courttype should be used as the default.", MaxLength:=1, _
	DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CourtTypeDefault"), _
	Category("Database Fields"), DescriptionAttribute("Flag to indicate which record within a courttype should be used as the default.")> _
	Public Overridable Property CourtTypeDefault() As [Boolean]
		Get
			Return _CourtTypeDefault
		End Get
		Set(ByVal value As [Boolean])
			' Only a True/False flip passes this test and reaches ValueChanged and
			' CourtTypeDefaultChanged. Assigning the current flag is ignored.
			If Not (_CourtTypeDefault = Value) Then
				ValueChanged("CourtTypeDefault", _CourtTypeDefault, Value)
				_CourtTypeDefault = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CourtTypeDefaultChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'RequiredSignature()
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not a judge's signature is required", MaxLength:=1, _
	DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="RequiredSignature"), _
	Category("Database Fields"), DescriptionAttribute("Determines whether or not a judge's signature is required")> _
	Public Overridable Property RequiredSignature() As [Boolean]
		Get
			Return _RequiredSignature
		End Get
		Set(ByVal value As [Boolean])
			' Same pattern as CourtTypeDefault. Setting True on a newly built row counts as a
			' change because the field starts False.
			If Not (_RequiredSignature = Value) Then
				ValueChanged("RequiredSignature", _RequiredSignature, Value)
				_RequiredSignature = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent RequiredSignatureChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'InitialStatusCode()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LookupCode from tblLookup where lookupgroup = Executestatus", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialStatusCode"), _
	Category("Database Fields"), DescriptionAttribute("LookupCode from tblLookup where lookupgroup = Executestatus")> _
	Public Overridable Property InitialStatusCode() As [String]
		Get
			' Returns the trimmed text stored by the setter, never the raw assigned string.
			Return _InitialStatusCode
		End Get
		Set(ByVal value As [String])
			' VB string equality treats Nothing as equal to String.Empty. Assigning Nothing to an
			' empty field is therefore a no-op, while assigning Nothing to a non-empty field
			' reaches value.Length and throws NullReferenceException.
			If Not (_InitialStatusCode = Value) Then
				' The 50-character limit matches the attribute's MaxLength and is checked before
				' trimming. Example: 48 characters plus 3 trailing spaces (51) throws, although
				' the trimmed text would fit.
				If (value.Length > 50) Then
					' Inside a property setter, MethodInfo.GetCurrentMethod returns the accessor,
					' so the exception receives the name set_InitialStatusCode. The throw comes
					' before ValueChanged and the assignment, so the field stays as it was.
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				' ValueChanged receives the untrimmed new value, while the field keeps the trimmed
				' one.
				ValueChanged("InitialStatusCode", _InitialStatusCode, Value)
				' The comparison above uses the untrimmed value but the field stores the trimmed
				' one. Example: assigning "ABC " over a stored "ABC" counts as a change, calls
				' ValueChanged and raises the event, yet the field still holds "ABC".
				_InitialStatusCode = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent InitialStatusCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'FinalizeStatusCode()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status code to use when the process action is finalized.", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalizeStatusCode"), _
	Category("Database Fields"), DescriptionAttribute("Status code to use when the process action is finalized.")> _
	Public Overridable Property FinalizeStatusCode() As [String]
		Get
			Return _FinalizeStatusCode
		End Get
		Set(ByVal value As [String])
			' Same check-then-trim rule as InitialStatusCode. Exactly 50 characters pass, 51 throw
			' MaxLengthExceededException, and a rejected value leaves the field untouched.
			If Not (_FinalizeStatusCode = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("FinalizeStatusCode", _FinalizeStatusCode, Value)
				_FinalizeStatusCode = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent FinalizeStatusCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'IssueToPartyType()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default IssueToParty Type.  (DEF etcetera).  Benchmark will look in the caseparties for that partytype and assign the first found as the IssueToParty.", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueToPartyType"), _
	Category("Database Fields"), DescriptionAttribute("Default IssueToParty Type.  (DEF etcetera).  Benchmark will look in the caseparties for that partytype and assign the first found as the IssueToParty.")> _
	Public Overridable Property IssueToPartyType() As [String]
		Get
			Return _IssueToPartyType
		End Get
		Set(ByVal value As [String])
			' Example: assigning " DEF " stores "DEF". The 5-character length check runs on the
			' untrimmed text, well inside the 50 allowed.
			If Not (_IssueToPartyType = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("IssueToPartyType", _IssueToPartyType, Value)
				_IssueToPartyType = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent IssueToPartyTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'DefaultProcessActionReasonCode()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default reason codes(comma delimited)", MaxLength:=100, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultProcessActionReasonCode"), _
	Category("Database Fields"), DescriptionAttribute("Default reason codes(comma delimited)")> _
	Public Overridable Property DefaultProcessActionReasonCode() As [String]
		Get
			' Holds the whole comma-delimited list as one string. This class neither splits nor
			' validates the individual codes.
			Return _DefaultProcessActionReasonCode
		End Get
		Set(ByVal value As [String])
			If Not (_DefaultProcessActionReasonCode = Value) Then
				' This column allows 100 characters, not 50. The limit counts the list as given,
				' including any spaces around commas. Trim later removes only leading and trailing
				' whitespace, so inner spaces survive into the stored value.
				If (value.Length > 100) Then
					Throw New MaxLengthExceededException(value, 100, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("DefaultProcessActionReasonCode", _DefaultProcessActionReasonCode, Value)
				_DefaultProcessActionReasonCode = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent DefaultProcessActionReasonCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'Method()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default Method", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Method"), _
	Category("Database Fields"), DescriptionAttribute("Default Method")> _
	Public Overridable Property Method() As [String]
		Get
			Return _Method
		End Get
		Set(ByVal value As [String])
			' The limit is 50, checked on the raw text before Trim, like the other varchar
			' properties here.
			If Not (_Method = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Method", _Method, Value)
				_Method = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent MethodChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ExecutingAgencyPartyID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default Executing Agency PartyID", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExecutingAgencyPartyID"), _
	Category("Database Fields"), DescriptionAttribute("Default Executing Agency PartyID")> _
	Public Overridable Property ExecutingAgencyPartyID() As [Int32]
		Get
			Return _ExecutingAgencyPartyID
		End Get
		Set(ByVal value As [Int32])
			' Any Int32 is accepted, with 0 as the initial value. The setter does not check that
			' the ID refers to an existing party.
			If Not (_ExecutingAgencyPartyID = Value) Then
				ValueChanged("ExecutingAgencyPartyID", _ExecutingAgencyPartyID, Value)
				_ExecutingAgencyPartyID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ExecutingAgencyPartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ExecutingOfficerPartyID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default Executing Officer PartyID", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExecutingOfficerPartyID"), _
	Category("Database Fields"), DescriptionAttribute("Default Executing Officer PartyID")> _
	Public Overridable Property ExecutingOfficerPartyID() As [Int32]
		Get
			Return _ExecutingOfficerPartyID
		End Get
		Set(ByVal value As [Int32])
			' Stored independently of ExecutingAgencyPartyID. No code here ties the officer to the
			' agency.
			If Not (_ExecutingOfficerPartyID = Value) Then
				ValueChanged("ExecutingOfficerPartyID", _ExecutingOfficerPartyID, Value)
				_ExecutingOfficerPartyID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ExecutingOfficerPartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'BondAmount()
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Default bond amount on the caseprocessaction", MaxLength:=8, _
	DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="BondAmount"), _
	Category("Database Fields"), DescriptionAttribute("Default bond amount on the caseprocessaction")> _
	Public Overridable Property BondAmount() As [Decimal]
		Get
			Return _BondAmount
		End Get
		Set(ByVal value As [Decimal])
			' Decimal equality compares numeric value, so 100D and 100.00D count as equal and do
			' not raise BondAmountChanged. Negative amounts pass, because there is no range check.
			If Not (_BondAmount = Value) Then
				ValueChanged("BondAmount", _BondAmount, Value)
				_BondAmount = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent BondAmountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ReleaseOptions()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default release option on the case process action", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReleaseOptions"), _
	Category("Database Fields"), DescriptionAttribute("Default release option on the case process action")> _
	Public Overridable Property ReleaseOptions() As [String]
		Get
			Return _ReleaseOptions
		End Get
		Set(ByVal value As [String])
			' Stored as free text up to 50 characters, checked before trimming. The setter does
			' not check the value against any list of release options.
			If Not (_ReleaseOptions = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("ReleaseOptions", _ReleaseOptions, Value)
				_ReleaseOptions = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent ReleaseOptionsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ChargeReleaseOptions()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default release option for charges assigned to the case process action", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ChargeReleaseOptions"), _
	Category("Database Fields"), DescriptionAttribute("Default release option for charges assigned to the case process action")> _
	Public Overridable Property ChargeReleaseOptions() As [String]
		Get
			Return _ChargeReleaseOptions
		End Get
		Set(ByVal value As [String])
			' Kept separately from ReleaseOptions. Changing one never alters or raises the event
			' of the other.
			If Not (_ChargeReleaseOptions = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("ChargeReleaseOptions", _ChargeReleaseOptions, Value)
				_ChargeReleaseOptions = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent ChargeReleaseOptionsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ChargeExtraditionRadius()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default ExtraditionRadius for any charges assigned to the case process action", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ChargeExtraditionRadius"), _
	Category("Database Fields"), DescriptionAttribute("Default ExtraditionRadius for any charges assigned to the case process action")> _
	Public Overridable Property ChargeExtraditionRadius() As [String]
		Get
			Return _ChargeExtraditionRadius
		End Get
		Set(ByVal value As [String])
			' Although named a radius, this is a varchar of up to 50 characters. It is stored
			' trimmed as text, and the setter does not parse it as a number.
			If Not (_ChargeExtraditionRadius = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("ChargeExtraditionRadius", _ChargeExtraditionRadius, Value)
				_ChargeExtraditionRadius = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent ChargeExtraditionRadiusChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'StatusCodeTriggeringCourtTypeChange()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Determines if changing status to this code changes courttypeid of the case", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusCodeTriggeringCourtTypeChange"), _
	Category("Database Fields"), DescriptionAttribute("Determines if changing status to this code changes courttypeid of the case")> _
	Public Overridable Property StatusCodeTriggeringCourtTypeChange() As [String]
		Get
			Return _StatusCodeTriggeringCourtTypeChange
		End Get
		Set(ByVal value As [String])
			' Limited to 50 characters like the other status codes. An empty string is a valid
			' stored value.
			If Not (_StatusCodeTriggeringCourtTypeChange = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StatusCodeTriggeringCourtTypeChange", _StatusCodeTriggeringCourtTypeChange, Value)
				_StatusCodeTriggeringCourtTypeChange = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent StatusCodeTriggeringCourtTypeChangeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ChangeToCourtTypeID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If changing the status triggers a court type change, this is what the end result court type will be.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChangeToCourtTypeID"), _
	Category("Database Fields"), DescriptionAttribute("If changing the status triggers a court type change, this is what the end result court type will be.")> _
	Public Overridable Property ChangeToCourtTypeID() As [Int32]
		Get
			Return _ChangeToCourtTypeID
		End Get
		Set(ByVal value As [Int32])
			' Stored independently of StatusCodeTriggeringCourtTypeChange. No check here ties the
			' two together, so either can be set without the other.
			If Not (_ChangeToCourtTypeID = Value) Then
				ValueChanged("ChangeToCourtTypeID", _ChangeToCourtTypeID, Value)
				_ChangeToCourtTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ChangeToCourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CreateByUserID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, _
	DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	Category("Database Fields"), DescriptionAttribute("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As [Int32]
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As [Int32])
			' The attribute's DefaultValue is ((0)), and the field also starts at 0, so an unset
			' creator reads 0 here.
			If Not (_CreateByUserID = Value) Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CreateDate()
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Row Creation", MaxLength:=8, _
	DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	Category("Database Fields"), DescriptionAttribute("Date of Row Creation")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime equality compares ticks and ignores Kind. A Utc and a Local value with
			' equal ticks count as the same and raise no event.
			If Not (_CreateDate = Value) Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ModifyByUserID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record", MaxLength:=4, _
	DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	Category("Database Fields"), DescriptionAttribute("Party ID that last modified this record")> _
	Public Overridable Property ModifyByUserID() As [Int32]
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As [Int32])
			' Same 0 default as CreateByUserID. No check against the creator or the current user
			' is made here.
			If Not (_ModifyByUserID = Value) Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ModifyDate()
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this row was last modified", MaxLength:=8, _
	DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	Category("Database Fields"), DescriptionAttribute("Date this row was last modified")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As DateTime)
			' Starts at DateTime.MinValue. The attribute declares no DefaultValue for this column,
			' unlike CreateDate.
			If Not (_ModifyDate = Value) Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ReportsToPrint()
	<DBColumn(True, DbType.String, PrimaryKey:=False, Description:="", MaxLength:=-1, _
	DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="ReportsToPrint"), _
	Category("Database Fields"), DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), _
	Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ReportsToPrint() As [String]
		Get
			Return _ReportsToPrint
		End Get
		Set(ByVal value As [String])
			' There is no length check because the column's MaxLength is -1. Assigning Nothing
			' over a non-empty value passes the comparison and ValueChanged, then throws
			' NullReferenceException at Value.Trim before the field or event change.
			If Not (_ReportsToPrint = Value) Then
				ValueChanged("ReportsToPrint", _ReportsToPrint, Value)
				' Trimming only strips the outer whitespace of the list. Inner separators and
				' spacing are kept as given.
				_ReportsToPrint = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent ReportsToPrintChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CurrentStatusDocketCodeID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The docket code ID for the current warrant status.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CurrentStatusDocketCodeID"), _
	Category("Database Fields"), DescriptionAttribute("The docket code ID for the current warrant status.")> _
	Public Overridable Property CurrentStatusDocketCodeID() As [Int32]
		Get
			Return _CurrentStatusDocketCodeID
		End Get
		Set(ByVal value As [Int32])
			' A single docket code ID, 0 when unset, unlike the text list held in ScanDocketCodes.
			If Not (_CurrentStatusDocketCodeID = Value) Then
				ValueChanged("CurrentStatusDocketCodeID", _CurrentStatusDocketCodeID, Value)
				_CurrentStatusDocketCodeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CurrentStatusDocketCodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'ScanDocketCodes()
	<DBColumn(True, DbType.String, PrimaryKey:=False, Description:="Docket codes that can be scanned to prior to creating the associated active process.", MaxLength:=-1, _
	DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="ScanDocketCodes"), _
	Category("Database Fields"), DescriptionAttribute("Docket codes that can be scanned to prior to creating the associated active process.")> _
	Public Overridable Property ScanDocketCodes() As [String]
		Get
			Return _ScanDocketCodes
		End Get
		Set(ByVal value As [String])
			' An nvarchar(max)-style column with MaxLength -1, so any length is stored after
			' trimming. Nothing behaves as described for ReportsToPrint.
			If Not (_ScanDocketCodes = Value) Then
				ValueChanged("ScanDocketCodes", _ScanDocketCodes, Value)
				_ScanDocketCodes = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent ScanDocketCodesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'WarrantNumberFormat()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply for the warrant number value.", MaxLength:=1500, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WarrantNumberFormat"), _
	Category("Database Fields"), DescriptionAttribute("Format to apply for the warrant number value.")> _
	Public Overridable Property WarrantNumberFormat() As [String]
		Get
			Return _WarrantNumberFormat
		End Get
		Set(ByVal value As [String])
			' This column allows 1500 characters, the largest checked limit in the class, still
			' applied to the untrimmed value. Leading and trailing spaces in a format are removed
			' by the Trim below, so a format cannot keep them.
			If Not (_WarrantNumberFormat = Value) Then
				If (value.Length > 1500) Then
					Throw New MaxLengthExceededException(value, 1500, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("WarrantNumberFormat", _WarrantNumberFormat, Value)
				_WarrantNumberFormat = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent WarrantNumberFormatChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'StatusCodeTriggeringCourtTypeTransfer()
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Process action status code to trigger a transfer to a case of a different court type.", MaxLength:=50, _
	DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusCodeTriggeringCourtTypeTransfer"), _
	Category("Database Fields"), DescriptionAttribute("Process action status code to trigger a transfer to a case of a different court type.")> _
	Public Overridable Property StatusCodeTriggeringCourtTypeTransfer() As [String]
		Get
			Return _StatusCodeTriggeringCourtTypeTransfer
		End Get
		Set(ByVal value As [String])
			' Distinct from StatusCodeTriggeringCourtTypeChange. Each status code has its own
			' field, event and 50-character check.
			If Not (_StatusCodeTriggeringCourtTypeTransfer = Value) Then
				If (value.Length > 50) Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("StatusCodeTriggeringCourtTypeTransfer", _StatusCodeTriggeringCourtTypeTransfer, Value)
				_StatusCodeTriggeringCourtTypeTransfer = Value.Trim
				If Not (_bSuppressDirty) Then
					RaiseEvent StatusCodeTriggeringCourtTypeTransferChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'TransferToCourtTypeID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Tthe CourtTypeID of the case to transfer to when a process action triggers a case transfer.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransferToCourtTypeID"), _
	Category("Database Fields"), DescriptionAttribute("Tthe CourtTypeID of the case to transfer to when a process action triggers a case transfer.")> _
	Public Overridable Property TransferToCourtTypeID() As [Int32]
		Get
			Return _TransferToCourtTypeID
		End Get
		Set(ByVal value As [Int32])
			' Independent of ChangeToCourtTypeID. Setting one does not copy into or validate the
			' other.
			If Not (_TransferToCourtTypeID = Value) Then
				ValueChanged("TransferToCourtTypeID", _TransferToCourtTypeID, Value)
				_TransferToCourtTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent TransferToCourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'TransferToCaseTypeID()
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Tthe CaseTypeID of the case to transfer to when a process action triggers a case transfer.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransferToCaseTypeID"), _
	Category("Database Fields"), DescriptionAttribute("Tthe CaseTypeID of the case to transfer to when a process action triggers a case transfer.")> _
	Public Overridable Property TransferToCaseTypeID() As [Int32]
		Get
			Return _TransferToCaseTypeID
		End Get
		Set(ByVal value As [Int32])
			' Paired by name with TransferToCourtTypeID, but stored and reported separately, with
			' no cross-check.
			If Not (_TransferToCaseTypeID = Value) Then
				ValueChanged("TransferToCaseTypeID", _TransferToCaseTypeID, Value)
				_TransferToCaseTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent TransferToCaseTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	'CaseTypeID()
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseType to which this record is related.", MaxLength:=4, _
	DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), _
	Category("Database Fields"), DescriptionAttribute("ID from tblCaseType to which this record is related.")> _
	Public Overridable Property CaseTypeID() As [Int32]
		Get
			Return _CaseTypeID
		End Get
		Set(ByVal value As [Int32])
			' Declared with False as the first DBColumn argument, like CourtTypeID and the primary
			' key, while the other columns use True. The setter itself treats all of them alike.
			If Not (_CaseTypeID = Value) Then
				ValueChanged("CaseTypeID", _CaseTypeID, Value)
				_CaseTypeID = Value
				If Not (_bSuppressDirty) Then
					RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first, then the held global reference is dropped. Afterwards GlobalClass
	''' returns CourtDataLayer.GlobalsShared instead of the object passed to the constructor.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Only _GlobalClass is cleared here. Column values and _DB_ stay as they were, as far as
		' this class is concerned.
		_GlobalClass = Nothing
	End Sub

End Class
