''' <summary>
''' Base row class for one tblCheckDetail record, which links a check to the transaction, case,
''' bond, restitution, docket or holding account it was written for. Each column is kept in a
''' protected field and exposed through an overridable property. When a setter sees a real change,
''' it hands the old and new values to the base class's ValueChanged, stores the new value, and
''' raises that column's Changed event unless _bSuppressDirty is set. The child GL detail rows are
''' loaded lazily from tblCheckDetailGLDetail by CheckDetailID and cached in
''' _FKT_CheckDetailGLDetails. Changing CheckDetailID or disposing the row drops that cache. The
''' constructors must run Init so the base class knows this row has a child table.
''' </summary>
<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCheckDetail", _
                                "Contains detailed linking information about the reason a check was made out for.", _
                                FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Both, _
                                FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
                                ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetail", CollectionClassName:="cCheckDetails", IsAdminClass:=False, HasGlobalPointer:=True, _
                                IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Contains detailed linking information about the reason a check was made out for. - Individual Row Class for the tblCheckDetail Table")> _
Public MustInherit Class cBaseCheckDetail : Inherits SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Holds a cGlobal only when the caller supplied one other than GlobalsShared. Nothing here
	''' means GlobalClass falls back to the shared instance, so code should read GlobalClass rather
	''' than this field.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Global Class to be used with all methods.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A per-instance global wins. Otherwise the shared global is returned, so this getter
			' gives the shared instance even for rows built with the parameterless constructor.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' The ID fields start at 0, and the setters below compare against these starting values. A
	''' CheckDetailID of 0 also makes CheckDetailGLDetails skip its database query and return an
	''' empty collection.
	''' </summary>
	Protected _CheckDetailID As Integer = 0
	Protected _CheckID As Integer = 0
	Protected _TransactionID As Integer = 0
	Protected _CaseID As Integer = 0
	Protected _BondID As Integer = 0
	Protected _RestitutionDetailID As Integer = 0
	Protected _OriginatingTransactionID As Integer = 0
	Protected _CaseDocketID As Integer = 0
	''' <summary>
	''' Valid starts False, matching the column default of 0. A new row therefore counts as not
	''' valid for writing out until something sets it.
	''' </summary>
	Protected _Valid As Boolean = False
	''' <summary>
	''' The string fields start as String.Empty rather than Nothing. The first assignment of an
	''' empty string is then a no-op, and the setters can call Value.Length on an ordinary value.
	''' </summary>
	Protected _PONumber As String = String.Empty
	Protected _InvoiceNumber As String = String.Empty
	''' <summary>
	''' The money fields start at 0@, the column default. An initial assignment of 0 is not reported
	''' as a change.
	''' </summary>
	Protected _InvoiceAmount As Decimal = 0@
	Protected _NetAmount As Decimal = 0@
	Protected _Description As String = String.Empty
	Protected _RefundReason As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Assigning Nothing to a Date gives Date.MinValue, so CreateDate reads as MinValue until it is
	''' loaded or set.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing
	Protected _PermanentVendorID As String = String.Empty
	Protected _CaseHoldingAccountID As Integer = 0
	Protected _SplitFromCheckDetailID As Integer = 0

	''' <summary>
	''' Builds a row bound to a specific database object and global class. The database is passed to
	''' the base constructor first, before any local state is set.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a non-shared global is stored. Passing GlobalsShared or Nothing leaves _GlobalClass
		' empty, and GlobalClass then resolves to GlobalsShared anyway.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' Follows the same pattern as the global: the database is kept in _DB_ only when it is
		' neither Nothing nor DataBaseShared.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after the global and database fields are assigned, so any Init override
		' can already see them.
		Init()
	End Sub

	''' <summary>
	''' Builds a row with no explicit database or global. _GlobalClass stays Nothing, so GlobalClass
	''' returns GlobalsShared for this instance.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Overrides the base initialisation to add this class's one flag, and is called by both
	''' constructors.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' Marks the row as owning a child table, matching the CheckDetailGLDetails collection
		' declared with CascadeSave further down.
		_HasChildTable = True
	End Sub

	'Parent Items
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCheckDetails() As cCheckDetails
		Get
			' Returns the base ParentCollection typed as cCheckDetails. It yields Nothing when the
			' row does not belong to a collection.
			Return ParentCollection
		End Get
	End Property

	' ID Property
	Public Overrides Property ID() As Integer
		Get
			' ID and CheckDetailID read the same field, so base-class code working through ID sees
			' the primary key.
			Return _CheckDetailID
		End Get
		Set(ByVal Value As Integer)
			' Writes the field directly. Unlike the CheckDetailID setter, this skips ValueChanged,
			' the CheckDetailIDChanged event and the reset of the cached GL details. Setting ID to
			' 5 on a row whose children were loaded for ID 3 keeps the old children.
			_CheckDetailID = Value
		End Set
	End Property

	'Events
	<System.ComponentModel.Description("Event fired when the value in the ""CheckDetailID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckDetailIDChanged As EventHandler

	''' <summary>
	''' Each Changed event below is raised only by its own property setter, after the new value is
	''' stored and only when _bSuppressDirty is False. A handler reading the property therefore sees
	''' the new value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CheckID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""TransactionID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event TransactionIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""BondID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event BondIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""RestitutionDetailID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RestitutionDetailIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""OriginatingTransactionID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event OriginatingTransactionIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Valid"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ValidChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""PONumber"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event PONumberChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""InvoiceNumber"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event InvoiceNumberChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""InvoiceAmount"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event InvoiceAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""NetAmount"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event NetAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event DescriptionChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""RefundReason"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RefundReasonChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""PermanentVendorID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event PermanentVendorIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseHoldingAccountID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseHoldingAccountIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SplitFromCheckDetailID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event SplitFromCheckDetailIDChanged As EventHandler

	' Columns
	''' <summary>
	''' Primary Key ID for the tblCheckDetail table.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for the tblCheckDetail table.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Primary Key ID for the tblCheckDetail table.")> _
	Public Overridable Property CheckDetailID() As Integer
		Get
			Return _CheckDetailID
		End Get
		Set(ByVal Value As Integer)
			' Nothing happens unless the key actually differs. Reassigning the same ID keeps the
			' cached GL details and raises no event.
			If _CheckDetailID <> Value Then
				'Invalidate FKT/RKP Child/Parent classes
				_FKT_CheckDetailGLDetails = Nothing
				' The old value is read from the field here, so this call has to come before the
				' field is overwritten. Otherwise ValueChanged would get the new value twice.
				ValueChanged("CheckDetailID", _CheckDetailID, Value)
				_CheckDetailID = Value
				' _bSuppressDirty silences the event but not ValueChanged. That call has already
				' run above, whatever the flag's value.
				If Not _bSuppressDirty Then
					RaiseEvent CheckDetailIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Link to tblCheck, the check this detail is associated with.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCheck, the check this detail is associated with.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CheckID", Unsigned:=True), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Link to tblCheck, the check this detail is associated with.")> _
	Public Overridable Property CheckID() As Integer
		Get
			Return _CheckID
		End Get
		Set(ByVal Value As Integer)
			' The other Integer columns use the same pattern. A value equal to the current one is
			' ignored. A different value is reported, stored and then announced. For example,
			' setting CheckID from 0 to 42 calls ValueChanged("CheckID", 0, 42) and then raises
			' CheckIDChanged.
			If _CheckID <> Value Then
				ValueChanged("CheckID", _CheckID, Value)
				_CheckID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CheckIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Link to tblTransaction, ID of the transaction that the checks were drawn up for.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblTransaction, ID of the transaction that the checks were drawn up for.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TransactionID", Unsigned:=True), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Link to tblTransaction, ID of the transaction that the checks were drawn up for.")> _
	Public Overridable Property TransactionID() As Integer
		Get
			Return _TransactionID
		End Get
		Set(ByVal Value As Integer)
			' TransactionID gets no range check here, even though the column attribute marks it
			' Unsigned. A negative value would be stored as given.
			If _TransactionID <> Value Then
				ValueChanged("TransactionID", _TransactionID, Value)
				_TransactionID = Value
				If Not _bSuppressDirty Then
					RaiseEvent TransactionIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Link to tblCase, Case associated with this particular check (If applicable)
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCase, Case associated with this particular check (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Link to tblCase, Case associated with this particular check (If applicable)")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			' CaseID and the following link columns default to 0 in both the field and the column
			' definition, so 0 is what a row holds when no case is linked.
			If _CaseID <> Value Then
				ValueChanged("CaseID", _CaseID, Value)
				_CaseID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Link to tblCaseBond, Bond associated with this check (If applicable)
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCaseBond, Bond associated with this check (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BondID", Unsigned:=True), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Link to tblCaseBond, Bond associated with this check (If applicable)")> _
	Public Overridable Property BondID() As Integer
		Get
			Return _BondID
		End Get
		Set(ByVal Value As Integer)
			' The BondID setter does not touch the cached GL details. Only a change to
			' CheckDetailID drops that cache.
			If _BondID <> Value Then
				ValueChanged("BondID", _BondID, Value)
				_BondID = Value
				If Not _bSuppressDirty Then
					RaiseEvent BondIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Link to tblRestitution, Restitution associated with this check (if applicable)
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblRestitution, Restitution associated with this check (if applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionDetailID", Unsigned:=True), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Link to tblRestitution, Restitution associated with this check (if applicable)")> _
	Public Overridable Property RestitutionDetailID() As Integer
		Get
			Return _RestitutionDetailID
		End Get
		Set(ByVal Value As Integer)
			' RestitutionDetailID is stored exactly as given, with no lookup against the linked
			' table.
			If _RestitutionDetailID <> Value Then
				ValueChanged("RestitutionDetailID", _RestitutionDetailID, Value)
				_RestitutionDetailID = Value
				If Not _bSuppressDirty Then
					RaiseEvent RestitutionDetailIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Originating TransactionID that generated this check detail (i.e. transaction that restitution payment was received on or transaction that had an overage resulting in a refund check).
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Originating TransactionID that generated this check detail (i.e. transaction that restitution payment was received on or transaction that had an overage resulting in a refund check).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OriginatingTransactionID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Originating TransactionID that generated this check detail (i.e. transaction that restitution payment was received on or transaction that had an overage resulting in a refund check).")> _
	Public Overridable Property OriginatingTransactionID() As Integer
		Get
			Return _OriginatingTransactionID
		End Get
		Set(ByVal Value As Integer)
			' OriginatingTransactionID is separate from TransactionID. Each has its own field,
			' event and column, and setting one never changes the other.
			If _OriginatingTransactionID <> Value Then
				ValueChanged("OriginatingTransactionID", _OriginatingTransactionID, Value)
				_OriginatingTransactionID = Value
				If Not _bSuppressDirty Then
					RaiseEvent OriginatingTransactionIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Foreign key to tblCaseDocket that enables mapping a check to the actual case docket that contains the disbursement order.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCaseDocket that enables mapping a check to the actual case docket that contains the disbursement order.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Foreign key to tblCaseDocket that enables mapping a check to the actual case docket that contains the disbursement order.")> _
	Public Overridable Property CaseDocketID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal Value As Integer)
			' CaseDocketID uses the same compare, report, store and raise sequence as the other
			' Integer columns.
			If _CaseDocketID <> Value Then
				ValueChanged("CaseDocketID", _CaseDocketID, Value)
				_CaseDocketID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseDocketIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Indicates if this particular check is valid for writing out or not (may be marked invalid)
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this particular check is valid for writing out or not (may be marked invalid)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Valid"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Indicates if this particular check is valid for writing out or not (may be marked invalid)")> _
	Public Overridable Property Valid() As Boolean
		Get
			Return _Valid
		End Get
		Set(ByVal Value As Boolean)
			' For Booleans the change test is a plain inequality. Setting False on a new row,
			' where the default is already False, is ignored.
			If _Valid <> Value Then
				ValueChanged("Valid", _Valid, Value)
				_Valid = Value
				If Not _bSuppressDirty Then
					RaiseEvent ValidChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Purchase Order Number associated with this check, if applicable.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Purchase Order Number associated with this check, if applicable.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PONumber"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Purchase Order Number associated with this check, if applicable.")> _
	Public Overridable Property PONumber() As String
		Get
			Return _PONumber
		End Get
		Set(ByVal Value As String)
			' VB string comparison treats the stored text and the incoming value as given, with no
			' trimming. If "AB" is stored and "AB " is assigned, the values differ, so the setter
			' continues.
			If _PONumber <> Value Then
				' The length limit of 50 matches the varchar(50) column. It is checked on the
				' untrimmed value, so 48 characters plus 3 spaces (51) throw even though the
				' trimmed text would fit.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				Else
					' ValueChanged gets the untrimmed incoming value, while the field below stores
					' the trimmed one. Assigning "  P100 " reports "  P100 " but stores "P100".
					ValueChanged("PONumber", _PONumber, Value)
					' Leading and trailing spaces are removed before storing, so the getter
					' returns the trimmed text.
					_PONumber = Value.Trim
					If Not _bSuppressDirty Then
						RaiseEvent PONumberChanged(Me, System.EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Invoice Number associated with this check, if applicable.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Invoice Number associated with this check, if applicable.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InvoiceNumber"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Invoice Number associated with this check, if applicable.")> _
	Public Overridable Property InvoiceNumber() As String
		Get
			Return _InvoiceNumber
		End Get
		Set(ByVal Value As String)
			If _InvoiceNumber <> Value Then
				' InvoiceNumber follows the PONumber rules. The length check is on the raw value
				' against 50, and the stored value is trimmed.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("InvoiceNumber", _InvoiceNumber, Value)
					' The event below fires after this trimmed value is stored, so handlers read
					' the trimmed text.
					_InvoiceNumber = Value.Trim
					If Not _bSuppressDirty Then
						RaiseEvent InvoiceNumberChanged(Me, System.EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Amount of the invoice, if applicable.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of the invoice, if applicable.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="InvoiceAmount"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Amount of the invoice, if applicable.")> _
	Public Overridable Property InvoiceAmount() As Decimal
		Get
			Return _InvoiceAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal inequality compares numeric value, not scale. Changing 10.00 to 10 counts as
			' no change, so nothing is reported or raised.
			If _InvoiceAmount <> Value Then
				ValueChanged("InvoiceAmount", _InvoiceAmount, Value)
				' The value is stored unrounded. Any rounding to the money column's precision
				' happens outside this class.
				_InvoiceAmount = Value
				If Not _bSuppressDirty Then
					RaiseEvent InvoiceAmountChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Net amount on the check (If applicable)
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Net amount on the check (If applicable)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="NetAmount"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Net amount on the check (If applicable)")> _
	Public Overridable Property NetAmount() As Decimal
		Get
			Return _NetAmount
		End Get
		Set(ByVal Value As Decimal)
			' NetAmount and InvoiceAmount are independent. Setting one never changes the other,
			' and nothing here checks how they relate.
			If _NetAmount <> Value Then
				ValueChanged("NetAmount", _NetAmount, Value)
				_NetAmount = Value
				If Not _bSuppressDirty Then
					RaiseEvent NetAmountChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Free Text Description/Memo for the Check
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Free Text Description/Memo for the Check", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Free Text Description/Memo for the Check")> _
	Public Overridable Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal Value As String)
			If _Description <> Value Then
				' Description has a 500-character limit, matching its varchar(500) column. As with
				' the other strings, the limit applies before trimming.
				If Value.Length > 500 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("Description", _Description, Value)
					' A value made only of spaces passes the length check and is stored as an
					' empty string.
					_Description = Value.Trim
					If Not _bSuppressDirty Then
						RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The Reason from tblLookup, group RefundReason, that a Refund occurred.  This field is only populated for Refund Checks.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Reason from tblLookup, group RefundReason, that a Refund occurred.  This field is only populated for Refund Checks.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RefundReason"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The Reason from tblLookup, group RefundReason, that a Refund occurred.  This field is only populated for Refund Checks.")> _
	Public Overridable Property RefundReason() As String
		Get
			Return _RefundReason
		End Get
		Set(ByVal Value As String)
			If _RefundReason <> Value Then
				' RefundReason uses the 50-character limit and trimming. The text is stored as
				' given, with no check against any lookup list.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("RefundReason", _RefundReason, Value)
					_RefundReason = Value.Trim
					If Not _bSuppressDirty Then
						RaiseEvent RefundReasonChanged(Me, System.EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' CreateByUserID is an ordinary settable column here. Nothing in this class fills it
			' in automatically when a row is created.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date inequality compares the full date and time. Assigning the same date with a
			' different time of day counts as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				' A row that has never been loaded or set keeps Date.MinValue here. The column's
				' getdate() default is not applied by this class.
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' ModifyByUserID, like ModifyDate, is not updated by any other setter in this class.
			' Changing another column leaves it untouched.
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				' Changing ModifyDate goes through ValueChanged like any other column, so it is
				' reported the same way as a business field.
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The permanent vendor ID for the check detail item.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The permanent vendor ID for the check detail item.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PermanentVendorID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The permanent vendor ID for the check detail item.")> _
	Public Overridable Property PermanentVendorID() As String
		Get
			Return _PermanentVendorID
		End Get
		Set(ByVal Value As String)
			If _PermanentVendorID <> Value Then
				' PermanentVendorID uses the same rules as the other 50-character strings: a
				' raw-length check, then a trimmed store.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("PermanentVendorID", _PermanentVendorID, Value)
					_PermanentVendorID = Value.Trim
					If Not _bSuppressDirty Then
						RaiseEvent PermanentVendorIDChanged(Me, System.EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' the id from tblcaseholdingaccount to which this record is related.
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the id from tblcaseholdingaccount to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseHoldingAccountID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("the id from tblcaseholdingaccount to which this record is related.")> _
	Public Overridable Property CaseHoldingAccountID() As Integer
		Get
			Return _CaseHoldingAccountID
		End Get
		Set(ByVal Value As Integer)
			' CaseHoldingAccountID has an empty DefaultValue in its column attribute. The field
			' still starts at 0.
			If _CaseHoldingAccountID <> Value Then
				ValueChanged("CaseHoldingAccountID", _CaseHoldingAccountID, Value)
				_CaseHoldingAccountID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseHoldingAccountIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' CheckDetailID from tblCheckDetail of the record from which this record was split
	''' </summary>
	<SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CheckDetailID from tblCheckDetail of the record from which this record was split", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SplitFromCheckDetailID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("CheckDetailID from tblCheckDetail of the record from which this record was split")> _
	Public Overridable Property SplitFromCheckDetailID() As Integer
		Get
			Return _SplitFromCheckDetailID
		End Get
		Set(ByVal Value As Integer)
			' SplitFromCheckDetailID holds another row's CheckDetailID. This setter does not check
			' that the ID exists or that it differs from this row's own key.
			If _SplitFromCheckDetailID <> Value Then
				ValueChanged("SplitFromCheckDetailID", _SplitFromCheckDetailID, Value)
				_SplitFromCheckDetailID = Value
				If Not _bSuppressDirty Then
					RaiseEvent SplitFromCheckDetailIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'Saving Sub Tables/Property
	'FKT cCheckDetailGLDetail Child Class

	Protected _FKT_CheckDetailGLDetails As cCheckDetailGLDetails = Nothing

	''' <summary>
	''' CascadeSave marks this collection as saved along with the parent row. Its child rows are
	''' matched on tblCheckDetailGLDetail.CheckDetailID equal to this row's CheckDetailID.
	''' </summary>
	<SharedRemoting.Attributes.ForeignKeyTable("tblCheckDetailGLDetail", "CheckDetailID", "tblCheckDetail", "CheckDetailID", CascadeSave:=True), _
	System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCheckDetail (Contains detailed linking information about the reason a check was made out for.) based on values of CheckDetailID "), _
	System.ComponentModel.Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CheckDetailGLDetails() As cCheckDetailGLDetails
		Get
			' The collection is built and loaded only on first access, or after the cache was
			' cleared by a CheckDetailID change or by a failed load.
			If _FKT_CheckDetailGLDetails Is Nothing Then
				' The collection is created with the raw _GlobalClass, which may be Nothing,
				' rather than the resolved GlobalClass. The child collection gets the same
				' database object as this row.
				_FKT_CheckDetailGLDetails = New cCheckDetailGLDetails(_DB_, _GlobalClass)
				' Rows without a positive key skip the query and get an empty collection that can
				' still take new children. A new row with ID 0 never queries.
				If ID > 0 Then
					' The column list and table name come from the child collection itself, and
					' the key is passed as a parameter. WITH (NOLOCK) makes SQL Server read
					' without taking shared locks, so rows from uncommitted transactions may be
					' included.
					Dim sSql As String = "SELECT " & _FKT_CheckDetailGLDetails.GetCSVListofDBFields() & " FROM " & _FKT_CheckDetailGLDetails.GetTableName & " WITH (NOLOCK) WHERE CheckDetailID = @CheckDetailID"
					Dim oComm As Data.Common.DbCommand = _DB.GetCommand(sSql)
					Try
						' CheckDetailID reads the same field as the ID checked above, so the
						' parameter equals the key that passed the positive test.
						oComm.Parameters.Add(_DB.Param("@CheckDetailID", CheckDetailID))
						_FKT_CheckDetailGLDetails.Load(oComm)
					Catch
						' On a failed load, the half-built collection is discarded so the next
						' access retries from scratch. The bare Throw then rethrows the original
						' exception with its stack trace.
						_FKT_CheckDetailGLDetails = Nothing
						Throw
					Finally
						' The command is disposed whether the load succeeded or failed.
						oComm.Dispose()
					End Try
				End If
				' The parent links are set after loading and on every first build, including the
				' no-query path. Both the generic ParentItem and the typed ParentCheckDetail point
				' back to this row.
				_FKT_CheckDetailGLDetails.ParentItem = Me
				' DirectCast throws InvalidCastException unless the runtime object is a
				' cCheckDetail or a subclass of it, so other subclasses of this base cannot use
				' this property.
				_FKT_CheckDetailGLDetails.ParentCheckDetail = DirectCast(Me, cCheckDetail)

				' Child initialisation runs only after both parent links are in place, so it can
				' rely on them.
				InitChildClass(_FKT_CheckDetailGLDetails)
			End If

			' Later calls return this same cached instance until the cache is cleared, so changes
			' made to it persist across reads.
			Return _FKT_CheckDetailGLDetails
		End Get
	End Property

	''' <summary>
	''' The base dispose runs first. Afterwards this row drops its references to the child
	''' collection and the per-instance global.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Only the reference is cleared. A later read of CheckDetailGLDetails would build and load
		' a new collection.
		_FKT_CheckDetailGLDetails = Nothing
		' With this cleared, GlobalClass falls back to GlobalsShared for any code that still uses
		' the disposed row.
		_GlobalClass = Nothing
	End Sub

End Class
