''' <summary>
''' Holds one row of the tblCaseForeclosure table as an editable object. Each column is a protected
''' field behind an overridable property. Its setter skips unchanged values, passes the old and new
''' values to the inherited ValueChanged, stores the value and then raises a matching Changed event
''' unless _bSuppressDirty is set. The three 50-character varchar setters reject longer input, and
''' every string setter trims. A cGlobal and database passed in are kept only when they differ from
''' GlobalsShared and DataBaseShared. Both constructors end with Init, and Dispose drops the stored
''' cGlobal.
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseForeclosure", "(tblCaseForeclosure table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseForeclosure", CollectionClassName:="cCaseForeclosures", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("(tblCaseForeclosure table has no MS_Description Extended Property) - Individual Row Class for the tblCaseForeclosure Table"), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1020")> _
Public MustInherit Class cBaseCaseForeclosure
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Per-instance cGlobal. Nothing means "use GlobalsShared", so the field is only set when a
	''' caller supplies a different instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	' Global Base Property
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The fallback is read at call time, not at construction. An object built without its
			' own cGlobal therefore follows whatever GlobalsShared returns when GlobalClass is
			' read, including after Dispose has cleared _GlobalClass.
			If Not (_GlobalClass Is Nothing) Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Builds the object against a specific database and cGlobal. Either argument may be Nothing or
	''' the shared instance; in both cases the shared one is used through the inherited members and
	''' GlobalClass.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New()
		' Storing GlobalsShared itself is skipped on purpose. For example, passing GlobalsShared
		' leaves _GlobalClass as Nothing, and GlobalClass still returns GlobalsShared through its
		' fallback, so no separate reference is held.
		If Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		' Same rule as for the cGlobal: _DB_ is only assigned for a non-Nothing database that is
		' not DataBaseShared. Otherwise it keeps whatever value the base class gave it.
		If Not (pDB Is DataBaseShared) AndAlso Not (pDB Is Nothing) Then _DB_ = pDB
		' Init runs after MyBase.New and after this class's field initializers, so the column
		' fields already hold their defaults (0, empty string, False, Date.MinValue). It also runs
		' after the optional cGlobal and database have been recorded.
		Init()
	End Sub

	''' <summary>
	''' Parameterless form: no per-instance cGlobal or database is recorded, so GlobalClass resolves
	''' to GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Called at the end of both constructors; overrides in derived classes also run from there.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

		' Assigned after MyBase.Init so that this row type reports no child table regardless of
		' what the base Init set.
		_HasChildTable = False
	End Sub

    ' Base Properties
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseForeclosures() As cCaseForeclosures
		Get
			' Returns the collection inherited from the base class as a cCaseForeclosures; this
			' class adds nothing of its own.
			Return Me.ParentCollection
		End Get
    End Property

    ''' <summary>
    ''' The generic key accessor maps straight onto _CaseForeclosureID, so ID and CaseForeclosureID
    ''' always read the same value.
    ''' </summary>
    Public Overrides Property ID() As Integer
		Get
			Return _CaseForeclosureID
		End Get
		Set(ByVal value As Integer)
			' Writing through ID bypasses the CaseForeclosureID setter. No ValueChanged call is
			' made and no CaseForeclosureIDChanged event is raised. Code that must record the
			' change should set CaseForeclosureID instead.
			_CaseForeclosureID = value
		End Set
	End Property

	' Base Events

	<System.ComponentModel.Description("Event fired when the value in the ""CaseForeclosureID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseForeclosureIDChanged As EventHandler

	''' <summary>
	''' Each of these events is raised only from its own property setter, after the new value is
	''' stored and only while _bSuppressDirty is False. Handlers reading the property therefore see
	''' the new value. The arguments are always EventArgs.Empty, so the old value is not carried in
	''' the event.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""AttorneyFileNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event AttorneyFileNumberChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""BreachDescription"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event BreachDescriptionChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""LoanNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event LoanNumberChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""LoanType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event LoanTypeChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""OriginalLoanAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event OriginalLoanAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""LegalAttached"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event LegalAttachedChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""OpeningBid"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event OpeningBidChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""TotalBidDue"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event TotalBidDueChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""BidOverDeficiency"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event BidOverDeficiencyChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Comments"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CommentsChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""InterestRate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event InterestRateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""InterestPaidThruDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event InterestPaidThruDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IntentToCureDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IntentToCureDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IntentToCureFiled"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IntentToCureFiledChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IntentToRedeemDue"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IntentToRedeemDueChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IntentToRedeemFiled"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IntentToRedeemFiledChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SaleAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event SaleAmountChanged As EventHandler

	''' <summary>
	''' The audit-column events fire like any other. No setter in this class touches CreateByUserID,
	''' CreateDate, ModifyByUserID or ModifyDate on its own, so these only fire when those
	''' properties are set directly.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""UnpaidPrincipalBalance"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event UnpaidPrincipalBalanceChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""DateOfDeedOfTrust"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DateOfDeedOfTrustChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""OriginalSaleDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event OriginalSaleDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CurrentSaleDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CurrentSaleDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""MaxSaleDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event MaxSaleDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ProofOfPublication"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ProofOfPublicationChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""WrittenBid"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event WrittenBidChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Deficiency"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DeficiencyChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""BankruptcyReliefOfStayDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event BankruptcyReliefOfStayDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IntentToRedeemDeadline"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IntentToRedeemDeadlineChanged As EventHandler

	''' <summary>
	''' Last field-change event. Each event from CaseForeclosureIDChanged to PublisherPartyIDChanged
	''' matches exactly one property below.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""PublisherPartyID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event PublisherPartyIDChanged As EventHandler


' DataColumn properties
#Region "DataColumn"

	' Protected Variables
	Protected _CaseForeclosureID As Integer = 0
	''' <summary>
	''' Backing fields start at the .NET defaults for a new object. These do not reflect the SQL
	''' column defaults in the DBColumn attributes; for example, CreateDate starts at Date.MinValue
	''' here, not at getdate().
	''' </summary>
	Protected _CaseID As Integer = 0
	''' <summary>
	''' Strings start as String.Empty rather than Nothing. The first comparison in each string
	''' setter therefore works against an empty value, and getters never return Nothing unless
	''' Nothing has been stored.
	''' </summary>
	Protected _AttorneyFileNumber As String = String.Empty
	Protected _BreachDescription As String = String.Empty
	Protected _LoanNumber As String = String.Empty
	Protected _LoanType As String = String.Empty
	Protected _OriginalLoanAmount As Decimal = 0
	''' <summary>
	''' The integer 0 converts to False, so the Boolean columns start unset.
	''' </summary>
	Protected _LegalAttached As Boolean = 0
	Protected _OpeningBid As Decimal = 0
	Protected _TotalBidDue As Decimal = 0
	Protected _BidOverDeficiency As Decimal = 0
	Protected _Comments As String = String.Empty
	Protected _InterestRate As Decimal = 0
	''' <summary>
	''' Assigning Nothing to a Date yields Date.MinValue (1 January 0001, midnight), not a null. "No
	''' date" is represented by that value throughout this class.
	''' </summary>
	Protected _InterestPaidThruDate As Date = Nothing
	Protected _IntentToCureDate As Date = Nothing
	Protected _IntentToCureFiled As Boolean = 0
	Protected _IntentToRedeemDue As Date = Nothing
	Protected _IntentToRedeemFiled As Boolean = 0
	Protected _SaleAmount As Decimal = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Left at Date.MinValue until something sets it. No code in this class stamps the current
	''' time.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing
	Protected _UnpaidPrincipalBalance As Decimal = 0
	Protected _DateOfDeedOfTrust As Date = Nothing
	Protected _OriginalSaleDate As Date = Nothing
	Protected _CurrentSaleDate As Date = Nothing
	Protected _MaxSaleDate As Date = Nothing
	Protected _ProofOfPublication As Boolean = 0
	Protected _WrittenBid As Decimal = 0
	Protected _Deficiency As Decimal = 0
	Protected _BankruptcyReliefOfStayDate As Date = Nothing
	Protected _IntentToRedeemDeadline As Date = Nothing
	Protected _PublisherPartyID As Integer = 0

	''' <summary>
	''' Primary key column. Its setter follows the same change-tracking path as the other columns,
	''' unlike the ID property above.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseForeclosureID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CaseForeclosureID() As Integer
		<DebuggerStepThrough()> _
		Get
			Return _CaseForeclosureID
		End Get
		Set(ByVal Value As Integer)
			' The setter pattern shared by every column: compare with the stored value and do
			' nothing when equal. Otherwise report the change, store it, and raise the event.
			' Assigning the current value again therefore neither calls ValueChanged nor raises an
			' event.
			If _CaseForeclosureID <> Value Then
				' Called before the assignment so ValueChanged receives both the outgoing and
				' incoming values. Moving it after the assignment would pass the new value twice.
				ValueChanged("CaseForeclosureID", _CaseForeclosureID, Value)
				_CaseForeclosureID = Value
				' _bSuppressDirty only gates the event. ValueChanged above is still called while
				' it is set.
				If Not _bSuppressDirty Then RaiseEvent CaseForeclosureIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Per its DBColumn attribute, holds the CaseID from tblCase; nothing here checks that such a
	''' case exists.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CaseID from tblCase")> _
	Public Overridable Property CaseID() As Integer
		<DebuggerStepThrough()> _
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			' A plain integer comparison, so setting 0 on a new object (which starts at 0) is a
			' no-op.
			If _CaseID <> Value Then
				ValueChanged("CaseID", _CaseID, Value)
				_CaseID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AttorneyFileNumber"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property AttorneyFileNumber() As String
		<DebuggerStepThrough()> _
		Get
			Return _AttorneyFileNumber
		End Get
		Set(ByVal Value As String)
			If _AttorneyFileNumber <> Value Then
				' The length is checked on the untrimmed input, before Trim. For example, 48
				' characters with 3 trailing spaces (51 total) throws MaxLengthExceededException
				' even though 48 would be stored. Exactly 50 characters passes.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("AttorneyFileNumber", _AttorneyFileNumber, Value)
				' ValueChanged received the untrimmed Value, while the field keeps the trimmed
				' one. Setting "AB12  " stores "AB12".
				_AttorneyFileNumber = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent AttorneyFileNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' MaxLength -1 marks an unbounded varchar column, which is why this setter has no length
	''' check.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BreachDescription"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property BreachDescription() As String
		<DebuggerStepThrough()> _
		Get
			Return _BreachDescription
		End Get
		Set(ByVal Value As String)
			' The VB string comparison treats Nothing as equal to an empty string. Passing Nothing
			' while the field is empty does nothing; passing Nothing while it holds text reaches
			' Value.Trim and throws NullReferenceException.
			If _BreachDescription <> Value Then
				ValueChanged("BreachDescription", _BreachDescription, Value)
				' Trimming happens on store, so leading and trailing spaces never reach the field.
				' A value that is only spaces ends up as String.Empty.
				_BreachDescription = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent BreachDescriptionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LoanNumber"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property LoanNumber() As String
		<DebuggerStepThrough()> _
		Get
			Return _LoanNumber
		End Get
		Set(ByVal Value As String)
			If _LoanNumber <> Value Then
				' Same 50-character rule as AttorneyFileNumber, applied before trimming. The limit
				' matches the MaxLength:=50 in the attribute above.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("LoanNumber", _LoanNumber, Value)
				_LoanNumber = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent LoanNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LoanType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property LoanType() As String
		<DebuggerStepThrough()> _
		Get
			Return _LoanType
		End Get
		Set(ByVal Value As String)
			If _LoanType <> Value Then
				' Same rule again: more than 50 raw characters throws, even if trimming would
				' bring the value under the limit.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("LoanType", _LoanType, Value)
				_LoanType = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent LoanTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="OriginalLoanAmount"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property OriginalLoanAmount() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _OriginalLoanAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal comparison is by numeric value, so assigning 1000.00 when 1000 is stored
			' counts as unchanged. No event fires and the stored scale stays as it was.
			If _OriginalLoanAmount <> Value Then
				ValueChanged("OriginalLoanAmount", _OriginalLoanAmount, Value)
				_OriginalLoanAmount = Value
				If Not _bSuppressDirty Then RaiseEvent OriginalLoanAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="LegalAttached"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property LegalAttached() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return _LegalAttached
		End Get
		Set(ByVal Value As Boolean)
			' For Booleans the setter fires only on an actual flip between True and False.
			If _LegalAttached <> Value Then
				ValueChanged("LegalAttached", _LegalAttached, Value)
				_LegalAttached = Value
				If Not _bSuppressDirty Then RaiseEvent LegalAttachedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The column default ((0)) matches the in-memory starting value of 0, so a new object and a
	''' fresh row agree here.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="OpeningBid"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property OpeningBid() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _OpeningBid
		End Get
		Set(ByVal Value As Decimal)
			If _OpeningBid <> Value Then
				ValueChanged("OpeningBid", _OpeningBid, Value)
				_OpeningBid = Value
				If Not _bSuppressDirty Then RaiseEvent OpeningBidChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' None of the bid or amount setters recompute another field. TotalBidDue, BidOverDeficiency,
	''' SaleAmount, WrittenBid and Deficiency are each stored exactly as given, and any relation
	''' between them must be kept by the caller.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalBidDue"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property TotalBidDue() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _TotalBidDue
		End Get
		Set(ByVal Value As Decimal)
			If _TotalBidDue <> Value Then
				ValueChanged("TotalBidDue", _TotalBidDue, Value)
				_TotalBidDue = Value
				If Not _bSuppressDirty Then RaiseEvent TotalBidDueChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BidOverDeficiency"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property BidOverDeficiency() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _BidOverDeficiency
		End Get
		Set(ByVal Value As Decimal)
			' Negative values are accepted; no setter in this class checks the sign or range of a
			' Decimal.
			If _BidOverDeficiency <> Value Then
				ValueChanged("BidOverDeficiency", _BidOverDeficiency, Value)
				_BidOverDeficiency = Value
				If Not _bSuppressDirty Then RaiseEvent BidOverDeficiencyChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Comments() As String
		<DebuggerStepThrough()> _
		Get
			Return _Comments
		End Get
		Set(ByVal Value As String)
			' Unbounded like BreachDescription, so only the Nothing precondition and trimming
			' apply.
			If _Comments <> Value Then
				ValueChanged("Comments", _Comments, Value)
				_Comments = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent CommentsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="InterestRate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property InterestRate() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _InterestRate
		End Get
		Set(ByVal Value As Decimal)
			' Stored as given with no range check; the class does not define the unit, so 5 and
			' 0.05 are both accepted unchanged.
			If _InterestRate <> Value Then
				ValueChanged("InterestRate", _InterestRate, Value)
				_InterestRate = Value
				If Not _bSuppressDirty Then RaiseEvent InterestRateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InterestPaidThruDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property InterestPaidThruDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _InterestPaidThruDate
		End Get
		Set(ByVal Value As Date)
			' Date comparison includes the time of day. Setting the same calendar date with a
			' different time counts as a change and raises InterestPaidThruDateChanged.
			If _InterestPaidThruDate <> Value Then
				ValueChanged("InterestPaidThruDate", _InterestPaidThruDate, Value)
				_InterestPaidThruDate = Value
				If Not _bSuppressDirty Then RaiseEvent InterestPaidThruDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IntentToCureDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property IntentToCureDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _IntentToCureDate
		End Get
		Set(ByVal Value As Date)
			' Date.MinValue is the "not set" value; assigning Nothing to this Date property stores
			' Date.MinValue and counts as a change if a real date was held.
			If _IntentToCureDate <> Value Then
				ValueChanged("IntentToCureDate", _IntentToCureDate, Value)
				_IntentToCureDate = Value
				If Not _bSuppressDirty Then RaiseEvent IntentToCureDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IntentToCureFiled"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property IntentToCureFiled() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return _IntentToCureFiled
		End Get
		Set(ByVal Value As Boolean)
			' Independent of IntentToCureDate: setting one never updates the other.
			If _IntentToCureFiled <> Value Then
				ValueChanged("IntentToCureFiled", _IntentToCureFiled, Value)
				_IntentToCureFiled = Value
				If Not _bSuppressDirty Then RaiseEvent IntentToCureFiledChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IntentToRedeemDue"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property IntentToRedeemDue() As Date
		<DebuggerStepThrough()> _
		Get
			Return _IntentToRedeemDue
		End Get
		Set(ByVal Value As Date)
			' Like the other dates, no ordering against related dates (such as
			' IntentToRedeemDeadline) is enforced here.
			If _IntentToRedeemDue <> Value Then
				ValueChanged("IntentToRedeemDue", _IntentToRedeemDue, Value)
				_IntentToRedeemDue = Value
				If Not _bSuppressDirty Then RaiseEvent IntentToRedeemDueChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IntentToRedeemFiled"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property IntentToRedeemFiled() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return _IntentToRedeemFiled
		End Get
		Set(ByVal Value As Boolean)
			' A plain flag; no setter here ties it to IntentToRedeemDue or IntentToRedeemDeadline.
			If _IntentToRedeemFiled <> Value Then
				ValueChanged("IntentToRedeemFiled", _IntentToRedeemFiled, Value)
				_IntentToRedeemFiled = Value
				If Not _bSuppressDirty Then RaiseEvent IntentToRedeemFiledChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="SaleAmount"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property SaleAmount() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _SaleAmount
		End Get
		Set(ByVal Value As Decimal)
			' Stored as given; SaleAmount is not compared to OpeningBid, TotalBidDue or any other
			' amount in this class.
			If _SaleAmount <> Value Then
				ValueChanged("SaleAmount", _SaleAmount, Value)
				_SaleAmount = Value
				If Not _bSuppressDirty Then RaiseEvent SaleAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateByUserID() As Integer
		<DebuggerStepThrough()> _
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Starts at 0 and only changes through this setter; no user ID is filled in by the
			' class itself.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Only changes through this setter; a value equal to the stored one, including
			' Date.MinValue on a new object, is ignored.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyByUserID() As Integer
		<DebuggerStepThrough()> _
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' Not updated when other properties change; the caller decides what to write here.
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' No setter in this class touches ModifyDate, so editing other columns leaves it at
			' its previous value until it is set explicitly.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Unpaid principal balance of the loan.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="UnpaidPrincipalBalance"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Unpaid principal balance of the loan.")> _
	Public Overridable Property UnpaidPrincipalBalance() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _UnpaidPrincipalBalance
		End Get
		Set(ByVal Value As Decimal)
			' One of the few columns with a schema description; it follows the same unchecked
			' Decimal path as the other money fields.
			If _UnpaidPrincipalBalance <> Value Then
				ValueChanged("UnpaidPrincipalBalance", _UnpaidPrincipalBalance, Value)
				_UnpaidPrincipalBalance = Value
				If Not _bSuppressDirty Then RaiseEvent UnpaidPrincipalBalanceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of deed of trust.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateOfDeedOfTrust"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date of deed of trust.")> _
	Public Overridable Property DateOfDeedOfTrust() As Date
		<DebuggerStepThrough()> _
		Get
			Return _DateOfDeedOfTrust
		End Get
		Set(ByVal Value As Date)
			' Date.MinValue stands for "no deed date" on a new object, since the DateTime field
			' cannot hold null.
			If _DateOfDeedOfTrust <> Value Then
				ValueChanged("DateOfDeedOfTrust", _DateOfDeedOfTrust, Value)
				_DateOfDeedOfTrust = Value
				If Not _bSuppressDirty Then RaiseEvent DateOfDeedOfTrustChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="OriginalSaleDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property OriginalSaleDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _OriginalSaleDate
		End Get
		Set(ByVal Value As Date)
			' Kept separately from CurrentSaleDate; changing one does not copy into the other.
			If _OriginalSaleDate <> Value Then
				ValueChanged("OriginalSaleDate", _OriginalSaleDate, Value)
				_OriginalSaleDate = Value
				If Not _bSuppressDirty Then RaiseEvent OriginalSaleDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CurrentSaleDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CurrentSaleDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _CurrentSaleDate
		End Get
		Set(ByVal Value As Date)
			' No order is enforced between OriginalSaleDate, CurrentSaleDate and MaxSaleDate. A
			' CurrentSaleDate later than MaxSaleDate is stored without complaint.
			If _CurrentSaleDate <> Value Then
				ValueChanged("CurrentSaleDate", _CurrentSaleDate, Value)
				_CurrentSaleDate = Value
				If Not _bSuppressDirty Then RaiseEvent CurrentSaleDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MaxSaleDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property MaxSaleDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _MaxSaleDate
		End Get
		Set(ByVal Value As Date)
			' Ordinary Date setter: compare, report, store, then raise MaxSaleDateChanged unless
			' suppressed.
			If _MaxSaleDate <> Value Then
				ValueChanged("MaxSaleDate", _MaxSaleDate, Value)
				_MaxSaleDate = Value
				If Not _bSuppressDirty Then RaiseEvent MaxSaleDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the other bit columns, this attribute has an empty DefaultValue. The in-memory start
	''' is still False.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ProofOfPublication"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ProofOfPublication() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return _ProofOfPublication
		End Get
		Set(ByVal Value As Boolean)
			' Fires only on a real True/False flip, as with the other flags.
			If _ProofOfPublication <> Value Then
				ValueChanged("ProofOfPublication", _ProofOfPublication, Value)
				_ProofOfPublication = Value
				If Not _bSuppressDirty Then RaiseEvent ProofOfPublicationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="WrittenBid"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property WrittenBid() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _WrittenBid
		End Get
		Set(ByVal Value As Decimal)
			' The attribute's DefaultValue is empty, unlike OpeningBid and TotalBidDue, but the
			' field still starts at 0 in memory.
			If _WrittenBid <> Value Then
				ValueChanged("WrittenBid", _WrittenBid, Value)
				_WrittenBid = Value
				If Not _bSuppressDirty Then RaiseEvent WrittenBidChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Deficiency"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Deficiency() As Decimal
		<DebuggerStepThrough()> _
		Get
			Return _Deficiency
		End Get
		Set(ByVal Value As Decimal)
			' Not derived from TotalBidDue, SaleAmount or any other amount; whatever is assigned
			' is stored as given.
			If _Deficiency <> Value Then
				ValueChanged("Deficiency", _Deficiency, Value)
				_Deficiency = Value
				If Not _bSuppressDirty Then RaiseEvent DeficiencyChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="BankruptcyReliefOfStayDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property BankruptcyReliefOfStayDate() As Date
		<DebuggerStepThrough()> _
		Get
			Return _BankruptcyReliefOfStayDate
		End Get
		Set(ByVal Value As Date)
			' Date.MinValue until set.
			If _BankruptcyReliefOfStayDate <> Value Then
				ValueChanged("BankruptcyReliefOfStayDate", _BankruptcyReliefOfStayDate, Value)
				_BankruptcyReliefOfStayDate = Value
				If Not _bSuppressDirty Then RaiseEvent BankruptcyReliefOfStayDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IntentToRedeemDeadline"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property IntentToRedeemDeadline() As Date
		<DebuggerStepThrough()> _
		Get
			Return _IntentToRedeemDeadline
		End Get
		Set(ByVal Value As Date)
			' Separate from IntentToRedeemDue; both may be set to any Date without cross-checks.
			If _IntentToRedeemDeadline <> Value Then
				ValueChanged("IntentToRedeemDeadline", _IntentToRedeemDeadline, Value)
				_IntentToRedeemDeadline = Value
				If Not _bSuppressDirty Then RaiseEvent IntentToRedeemDeadlineChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Holds a party key per its attribute; 0 is the in-memory starting value, and nothing here
	''' loads or validates the party.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the publisher party associated to this CaseForeclosure record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PublisherPartyID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The foreign key to the publisher party associated to this CaseForeclosure record.")> _
	Public Overridable Property PublisherPartyID() As Integer
		<DebuggerStepThrough()> _
		Get
			Return _PublisherPartyID
		End Get
		Set(ByVal Value As Integer)
			' Last column setter; it follows the same compare, report, store, raise order as all
			' the others.
			If _PublisherPartyID <> Value Then
				ValueChanged("PublisherPartyID", _PublisherPartyID, Value)
				_PublisherPartyID = Value
				If Not _bSuppressDirty Then RaiseEvent PublisherPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region
	' Object properties
	#Region "ObjectProperties"

	#End Region

	''' <summary>
	''' Base cleanup runs first, then the cGlobal reference is dropped. _DB_ is left for the base
	''' class to handle.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' After this, GlobalClass returns GlobalsShared through its fallback rather than the
		' disposed instance's own cGlobal.
		_GlobalClass = Nothing
	End Sub

End Class ' cBaseCaseForeclosure
