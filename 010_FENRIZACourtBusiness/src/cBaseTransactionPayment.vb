' Holds one row of tblTransactionPayment in memory for concrete row classes that derive from it.
' It tracks edits to each column and loads the related tblNSFCheck rows on demand. Every column
' setter takes the same path: it exits when the value is unchanged, enforces a length limit on
' text columns, passes old and new values to ValueChanged, stores the value, and then raises the
' matching Changed event unless _bSuppressDirty is set. NSFChecks builds a parameterised query
' keyed on TransactionPaymentID, caches the resulting collection and links it back to this row.
' Assigning a new TransactionPaymentID through its property, a failed load, or Dispose drops that
' cache. The constructors keep a global object and database only when they differ from the shared
' ones, then run Init.
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable) - Individual Row Class for the tblTransactionPayment Table
''' </summary>
<Serializable(),
FENRIZATableInfo("tblTransactionPayment", "Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)",
            FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionPayment", CollectionClassName:="cTransactionPayments",
            IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<ComponentModel.Category("Foreign Parents")>
<System.ComponentModel.Description("Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable) - Individual Row Class for the tblTransactionPayment Table")>
Public MustInherit Class cBaseTransactionPayment
    Inherits FENRIZABaseClassItem

#Region "Instance Variables"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than GlobalsShared. Read
    ''' it through GlobalClass, which falls back to the shared instance. NSFChecks passes this field
    ''' itself, not GlobalClass, to the child collection, so in the shared case the child is built
    ''' with Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Primary Key ID for tblTransactionPayment
    ''' </summary>
    Protected _TransactionPaymentID As Integer = 0

    ''' <summary>
    ''' TransactionID from tblTransaction to link payments to Transactions.
    ''' </summary>
    Protected _TransactionID As Integer = 0

    ''' <summary>
    ''' PaymentTypeID from tblPaymentType to identify what type of payment was made.
    ''' </summary>
    Protected _PaymentTypeID As Integer = 0

    ''' <summary>
    ''' The total amount of money the payor is submitting.
    ''' </summary>
    Protected _PaymentAmountTendered As Decimal = 0

    ''' <summary>
    ''' The portion of the PaymentAmountTendered that will be described in GLDetail records, the difference will be reported as change in this record but no GLDetails will decribe the change amount. 
    ''' </summary>
    Protected _PaymentAmount As Decimal = 0

    ''' <summary>
    ''' Portion of the paymentamount that was refunded.(non-cash payment type only,must be >= the setting OverageAmount in the setting table,paymentamount - paymentapplied = refund)
    ''' </summary>
    Protected _Refund As Decimal = 0

    ''' <summary>
    ''' Portion of the paymentamounttendered that was returned as changed(cash payment type only...PaymentamountTendered - PaymentAmount = Change)
    ''' </summary>
    Protected _Change As Decimal = 0

    ''' <summary>
    ''' Portion of the payment amount that the county kept as overage.(non-cash paymenttype only, must be &lt; OverageAmount in tblsetting
    ''' </summary>
    Protected _Overage As Decimal = 0

    ''' <summary>
    ''' Reference number for payment, i.e. check number.
    ''' </summary>
    Protected _ReferenceNumber As String = String.Empty

    ''' <summary>
    ''' If this payment is resulted from a transfer, the bankid of the originating bank should be here,else -1
    ''' </summary>
    Protected _FromBankID As Integer = 0

    ''' <summary>
    ''' Link to the Bond ID for this payment, if applicable.
    ''' </summary>
    Protected _CaseBondID As Integer = 0

    ''' <summary>
    ''' Link to the Restitution ID for this payment, if applicable.
    ''' </summary>
    Protected _RestitutionID As Integer = 0

    ''' <summary>
    ''' Link to the Master GL assigned to this Payment
    ''' </summary>
    Protected _MasterGLID As Integer = 0

    ''' <summary>
    ''' PartyID that cashiered the payment.
    ''' </summary>
    Protected _CashierByUserID As Integer = 0

    ''' <summary>
    ''' The date/time the payment was cashiered.
    ''' </summary>
    Protected _CashierDate As Date = Nothing

    ''' <summary>
    ''' Link to tblCloseout, specifying what closeout this payment was done under.
    ''' </summary>
    Protected _CloseoutID As Integer = 0

    ''' <summary>
    ''' Contains details about the payment respective to the payment type, ie credit card or check information in a cPaymentInfo XML structure containing PaymentType, BillToLastName, Referecne,BillToFirstName,CardNumer,EncryptedCardNumber,CardType,ExpirationMonth,ExpirationYear,Amount
    ''' </summary>
    Protected _Info As String = String.Empty

    ''' <summary>
    ''' Status of the payment: FAILED,OK (enumeration =  eStatus)
    ''' </summary>
    Protected _Status As String = String.Empty

    ''' <summary>
    ''' Date this payment was voided
    ''' </summary>
    Protected _VoidDate As Date = Nothing

    ''' <summary>
    ''' PartyID of the user that voided this payment.
    ''' </summary>
    Protected _VoidByUserID As Integer = 0

    ''' <summary>
    ''' ID from tblEscrowAccount to which this record is related.
    ''' </summary>
    Protected _EscrowAccountID As Integer = 0

    ''' <summary>
    ''' Name as it appears on the check
    ''' </summary>
    Protected _CheckName As String = String.Empty

    ''' <summary>
    ''' PartyID of the person writing the check if available.
    ''' </summary>
    Protected _CheckPartyID As Integer = 0

    ''' <summary>
    ''' Flag to indicate whether or not to apply the payment amount from this payment.
    ''' </summary>
    Protected _DoNotApply As Boolean = False

    ''' <summary>
    ''' Fee charged by online credit card provider.
    ''' </summary>
    Protected _CreditCardFee As Decimal = 0

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    Protected _CreateDate As Date = Nothing

    ''' <summary>
    ''' Party ID that last modified this Record
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing

    ''' <summary>
    ''' TransactionPaymentID of the record from which this record was split
    ''' </summary>
    Protected _SplitFromTransactionPaymentID As Integer = 0

    ''' <summary>
    ''' File filing fee for pioneer payments api HCS process.
    ''' </summary>
    Protected _FilingFee As Decimal = 0


#End Region

#Region "Change Events"

    ''' <summary>
    ''' Each Changed event is raised by its property setter only after the new field value is
    ''' stored, so a handler that reads the property sees the new value. Assigning the value already
    ''' held raises nothing. Shadows hides any base-class member with the same name, so a handler
    ''' attached through a variable typed as the base class binds to that member rather than to
    ''' these events.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""TransactionPaymentID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event TransactionPaymentIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""TransactionID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event TransactionIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""PaymentTypeID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event PaymentTypeIDChanged As EventHandler
    ''' <summary>
    ''' The PaymentAmountTendered setter updates only its own field, so this event is never followed
    ''' automatically by PaymentAmountChanged or ChangeChanged.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""PaymentAmountTendered"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event PaymentAmountTenderedChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""PaymentAmount"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event PaymentAmountChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Refund"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event RefundChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Change"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event ChangeChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Overage"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event OverageChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ReferenceNumber"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event ReferenceNumberChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""FromBankID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event FromBankIDChanged As EventHandler
    ''' <summary>
    ''' Raised only on a real change, so a fresh instance that is assigned the -1 column default
    ''' does raise it, because its field starts at 0.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseBondID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CaseBondIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""RestitutionID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event RestitutionIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""MasterGLID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event MasterGLIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CashierByUserID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CashierByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CashierDate"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CashierDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CloseoutID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CloseoutIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Info"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event InfoChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreditCardSignature"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CreditCardSignatureChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""Status"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event StatusChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""VoidDate"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event VoidDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""VoidByUserID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event VoidByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""EscrowAccountID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event EscrowAccountIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CheckName"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CheckNameChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CheckPartyID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CheckPartyIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""DoNotApply"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event DoNotApplyChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreditCardFee"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CreditCardFeeChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event CreateDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event ModifyDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""SplitFromTransactionPaymentID"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event SplitFromTransactionPaymentIDChanged As EventHandler
    ''' <summary>
    ''' Raised by the FilingFee setter under the same rules as the other amount events: after the
    ''' value is stored, and only when dirty tracking is not suppressed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""FilingFee"" property changes."), ComponentModel.Category("Field Change Events")> Public Shadows Event FilingFeeChanged As EventHandler

#End Region

#Region "Global Class"

    ''' <summary>
    ''' Returns the global object stored by the constructor or, when none was stored, GlobalsShared.
    ''' Callers get a non-Nothing result as long as GlobalsShared itself is set.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The constructor never stores GlobalsShared in the field, so a non-Nothing field
            ' always means an instance-specific object was passed in.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' This branch covers the parameterless constructor and any call that passed
                ' Nothing or the shared global object.
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Creates a row bound to a given database and global object. Either argument may be Nothing or
    ''' the shared instance, and in both cases the matching field is not assigned.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB exactly as passed, including Nothing or the shared
        ' database. Only the _DB_ assignment below is conditional.
        MyBase.New(pDB)

        ' IsNot compares references, so a separate cGlobal object whose contents match
        ' GlobalsShared is still stored and returned by GlobalClass.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' IsNot is a reference comparison that never throws, so evaluating the shared-database
        ' test before the Nothing test causes no error when pDB is Nothing.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, after both conditional assignments, so by then _GlobalClass and _DB_
        ' already hold whatever this constructor is going to give them.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments the base class's parameterless constructor runs implicitly and no
    ''' instance-specific global or database is recorded, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Runs from both constructors.
    ''' </summary>
    Overrides Sub Init()
        ' The base Init runs first, so the True assigned to _HasChildTable afterwards takes
        ' precedence over anything the base Init sets on it.
        MyBase.Init()
        ' Marks the row as owning a child table. Here that is tblNSFCheck, exposed through
        ' NSFChecks.
        _HasChildTable = True
    End Sub

#End Region

#Region "Parent Properties"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentTransactionPayments() As cTransactionPayments
        Get
            ' Returns whatever the base class's ParentCollection holds, typed as
            ' cTransactionPayments.
            Return ParentCollection
        End Get
    End Property

#End Region

#Region "Primary Key Property"

    ''' <summary>
    ''' Overrides the base class's key property and shares a field with TransactionPaymentID. Its
    ''' setter writes that field directly: it skips ValueChanged, raises no
    ''' TransactionPaymentIDChanged and keeps any cached NSFChecks collection. Code that needs
    ''' change tracking, or a reload of the child rows under the new key, must assign
    ''' TransactionPaymentID instead.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _TransactionPaymentID
        End Get
        Set(ByVal value As Integer)
            _TransactionPaymentID = value
        End Set
    End Property

#End Region

#Region "Database Field Properties"

    ''' <summary>
    ''' Primary Key ID for tblTransactionPayment
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblTransactionPayment", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionPaymentID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key ID for tblTransactionPayment")> Public Overridable Property TransactionPaymentID() As Integer
        Get
            Return _TransactionPaymentID
        End Get
        Set(ByVal value As Integer)
            ' The early exit keeps an unchanged assignment from clearing the NSFChecks cache,
            ' calling ValueChanged or raising the event.
            If _TransactionPaymentID = value Then Exit Property
            ' Dropping the cached child collection makes the next read of NSFChecks query
            ' tblNSFCheck again with the new key. Without it, the row would keep returning the
            ' checks loaded under the old ID.
            _FKT_NSFChecks = Nothing

            ' ValueChanged runs before the field is overwritten, so it gets the old value from the
            ' field and the new one from the argument. Changing the key from 0 to 1234, for
            ' example, passes 0 and then 1234.
            ValueChanged("TransactionPaymentID", _TransactionPaymentID, value)
            _TransactionPaymentID = value
            ' While _bSuppressDirty is set only this event is skipped: ValueChanged above has
            ' already run and the field is already updated.
            If Not _bSuppressDirty Then RaiseEvent TransactionPaymentIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' TransactionID from tblTransaction to link payments to Transactions.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionID from tblTransaction to link payments to Transactions.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TransactionID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("TransactionID from tblTransaction to link payments to Transactions.")> Public Overridable Property TransactionID() As Integer
        Get
            Return _TransactionID
        End Get
        Set(ByVal value As Integer)
            ' A fresh instance holds 0, so assigning 0 exits here without any tracking, and only a
            ' non-zero ID reports a change.
            If _TransactionID = value Then Exit Property
            ValueChanged("TransactionID", _TransactionID, value)
            _TransactionID = value
            If Not _bSuppressDirty Then RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' PaymentTypeID from tblPaymentType to identify what type of payment was made.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PaymentTypeID from tblPaymentType to identify what type of payment was made.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PaymentTypeID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("PaymentTypeID from tblPaymentType to identify what type of payment was made.")> Public Overridable Property PaymentTypeID() As Integer
        Get
            Return _PaymentTypeID
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored. Whether the ID names a real payment type is not checked here.
            If _PaymentTypeID = value Then Exit Property
            ValueChanged("PaymentTypeID", _PaymentTypeID, value)
            _PaymentTypeID = value
            If Not _bSuppressDirty Then RaiseEvent PaymentTypeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The total amount of money the payor is submitting.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount of money the payor is submitting.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PaymentAmountTendered"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The total amount of money the payor is submitting.")> Public Overridable Property PaymentAmountTendered() As Decimal
        Get
            Return _PaymentAmountTendered
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value, not scale, so assigning 50.00 when the
            ' field holds 50 exits here and reports nothing.
            If _PaymentAmountTendered = value Then Exit Property
            ValueChanged("PaymentAmountTendered", _PaymentAmountTendered, value)
            ' The value is stored independently of PaymentAmount and Change. If 50.00 is tendered
            ' against a PaymentAmount of 42.50, Change keeps its last assigned value, not 7.50,
            ' until the caller sets it.
            _PaymentAmountTendered = value
            If Not _bSuppressDirty Then RaiseEvent PaymentAmountTenderedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The portion of the PaymentAmountTendered that will be described in GLDetail records, the difference will be reported as change in this record but no GLDetails will decribe the change amount. 
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The portion of the PaymentAmountTendered that will be described in GLDetail records, the difference will be reported as change in this record but no GLDetails will decribe the change amount. ", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PaymentAmount"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The portion of the PaymentAmountTendered that will be described in GLDetail records, the difference will be reported as change in this record but no GLDetails will decribe the change amount. ")> Public Overridable Property PaymentAmount() As Decimal
        Get
            Return _PaymentAmount
        End Get
        Set(ByVal value As Decimal)
            ' Any Decimal is accepted, including negative values and values larger than
            ' PaymentAmountTendered. The setter applies no range rule.
            If _PaymentAmount = value Then Exit Property
            ValueChanged("PaymentAmount", _PaymentAmount, value)
            _PaymentAmount = value
            If Not _bSuppressDirty Then RaiseEvent PaymentAmountChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Portion of the paymentamount that was refunded.(non-cash payment type only,must be >= the setting OverageAmount in the setting table,paymentamount - paymentapplied = refund)
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Portion of the paymentamount that was refunded.(non-cash payment type only,must be >= the setting OverageAmount in the setting table,paymentamount - paymentapplied = refund)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Refund"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Portion of the paymentamount that was refunded.(non-cash payment type only,must be >= the setting OverageAmount in the setting table,paymentamount - paymentapplied = refund)")> Public Overridable Property Refund() As Decimal
        Get
            Return _Refund
        End Get
        Set(ByVal value As Decimal)
            ' By the formula in the summary, a PaymentAmount of 100.00 with 80.00 applied gives a
            ' Refund of 20.00. The caller supplies that figure: this setter neither computes it
            ' nor compares it with the OverageAmount setting.
            If _Refund = value Then Exit Property
            ValueChanged("Refund", _Refund, value)
            _Refund = value
            If Not _bSuppressDirty Then RaiseEvent RefundChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Portion of the paymentamounttendered that was returned as changed(cash payment type only...PaymentamountTendered - PaymentAmount = Change)
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Portion of the paymentamounttendered that was returned as changed(cash payment type only...PaymentamountTendered - PaymentAmount = Change)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Change"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Portion of the paymentamounttendered that was returned as changed(cash payment type only...PaymentamountTendered - PaymentAmount = Change)")> Public Overridable Property Change() As Decimal
        Get
            Return _Change
        End Get
        Set(ByVal value As Decimal)
            ' By the summary's formula, cash tendered at 20.00 against a PaymentAmount of 12.75
            ' gives Change of 7.25. The caller computes and assigns that amount; nothing here
            ' derives it from the other two fields.
            If _Change = value Then Exit Property
            ValueChanged("Change", _Change, value)
            _Change = value
            If Not _bSuppressDirty Then RaiseEvent ChangeChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Portion of the payment amount that the county kept as overage.(non-cash paymenttype only, must be &lt; OverageAmount in tblsetting
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Portion of the payment amount that the county kept as overage.(non-cash paymenttype only, must be < OverageAmount in tblsetting", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Overage"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Portion of the payment amount that the county kept as overage.(non-cash paymenttype only, must be < OverageAmount in tblsetting")> Public Overridable Property Overage() As Decimal
        Get
            Return _Overage
        End Get
        Set(ByVal value As Decimal)
            ' The limit against the OverageAmount setting that the summary describes is not
            ' checked in this setter; any Decimal is stored.
            If _Overage = value Then Exit Property
            ValueChanged("Overage", _Overage, value)
            _Overage = value
            If Not _bSuppressDirty Then RaiseEvent OverageChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Reference number for payment, i.e. check number.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reference number for payment, i.e. check number.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReferenceNumber"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Reference number for payment, i.e. check number.")> Public Overridable Property ReferenceNumber() As String
        Get
            Return _ReferenceNumber
        End Get
        Set(ByVal value As String)
            ' The VB string = operator treats Nothing as equal to an empty string. Assigning
            ' Nothing while the field is empty therefore exits here. Assigning Nothing while the
            ' field holds text goes on to value.Length below and throws NullReferenceException.
            If _ReferenceNumber = value Then Exit Property
            ' The limit is checked on the untrimmed value, so 251 characters with one trailing
            ' space throw even though the trimmed text would be 250. The exception carries the
            ' value, the limit, the table name and the setter's method name, set_ReferenceNumber.
            If value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' ValueChanged receives the untrimmed value, while the field keeps the trimmed one.
            ' The two can therefore differ by surrounding whitespace.
            ValueChanged("ReferenceNumber", _ReferenceNumber, value)
            ' The equality test above runs before trimming. So assigning " 123" when the field
            ' holds "123" passes that test, calls ValueChanged and raises the event, while the
            ' stored text stays "123".
            _ReferenceNumber = value.Trim
            If Not _bSuppressDirty Then RaiseEvent ReferenceNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' If this payment is resulted from a transfer, the bankid of the originating bank should be here,else -1
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If this payment is resulted from a transfer, the bankid of the originating bank should be here,else -1", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FromBankID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("If this payment is resulted from a transfer, the bankid of the originating bank should be here,else -1")> Public Overridable Property FromBankID() As Integer
        Get
            Return _FromBankID
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including the -1 that the summary uses for payments that
            ' are not transfers. A fresh instance holds 0 until a value is assigned or loaded.
            If _FromBankID = value Then Exit Property
            ValueChanged("FromBankID", _FromBankID, value)
            _FromBankID = value
            If Not _bSuppressDirty Then RaiseEvent FromBankIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link to the Bond ID for this payment, if applicable.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the Bond ID for this payment, if applicable.", MaxLength:=4, DefaultValue:="((-1))", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Link to the Bond ID for this payment, if applicable.")> Public Overridable Property CaseBondID() As Integer
        Get
            Return _CaseBondID
        End Get
        Set(ByVal value As Integer)
            ' The attribute's column default is -1, but a fresh instance holds 0. Assigning -1 to
            ' a new object therefore passes this test and reports a change.
            If _CaseBondID = value Then Exit Property
            ValueChanged("CaseBondID", _CaseBondID, value)
            _CaseBondID = value
            If Not _bSuppressDirty Then RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link to the Restitution ID for this payment, if applicable.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the Restitution ID for this payment, if applicable.", MaxLength:=4, DefaultValue:="((-1))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Link to the Restitution ID for this payment, if applicable.")> Public Overridable Property RestitutionID() As Integer
        Get
            Return _RestitutionID
        End Get
        Set(ByVal value As Integer)
            ' Same -1 column default as CaseBondID. Assigning 0 to a fresh instance exits here
            ' because the field already holds 0.
            If _RestitutionID = value Then Exit Property
            ValueChanged("RestitutionID", _RestitutionID, value)
            _RestitutionID = value
            If Not _bSuppressDirty Then RaiseEvent RestitutionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link to the Master GL assigned to this Payment
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the Master GL assigned to this Payment", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Link to the Master GL assigned to this Payment")> Public Overridable Property MasterGLID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored. The Master GL link is not looked up or validated here.
            If _MasterGLID = value Then Exit Property
            ValueChanged("MasterGLID", _MasterGLID, value)
            _MasterGLID = value
            If Not _bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' PartyID that cashiered the payment.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID that cashiered the payment.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CashierByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("PartyID that cashiered the payment.")> Public Overridable Property CashierByUserID() As Integer
        Get
            Return _CashierByUserID
        End Get
        Set(ByVal value As Integer)
            If _CashierByUserID = value Then Exit Property
            ValueChanged("CashierByUserID", _CashierByUserID, value)
            _CashierByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CashierByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The date/time the payment was cashiered.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time the payment was cashiered.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CashierDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time the payment was cashiered.")> Public Overridable Property CashierDate() As Date
        Get
            Return _CashierDate
        End Get
        Set(ByVal value As Date)
            ' For a Date, Nothing means the type's default value (Date.MinValue), not a null. A
            ' fresh instance therefore already holds that value, and assigning Nothing or
            ' Date.MinValue to it exits here.
            If _CashierDate = value Then Exit Property
            ValueChanged("CashierDate", _CashierDate, value)
            _CashierDate = value
            If Not _bSuppressDirty Then RaiseEvent CashierDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Link to tblCloseout, specifying what closeout this payment was done under.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCloseout, specifying what closeout this payment was done under.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CloseoutID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Link to tblCloseout, specifying what closeout this payment was done under.")> Public Overridable Property CloseoutID() As Integer
        Get
            Return _CloseoutID
        End Get
        Set(ByVal value As Integer)
            If _CloseoutID = value Then Exit Property
            ValueChanged("CloseoutID", _CloseoutID, value)
            _CloseoutID = value
            If Not _bSuppressDirty Then RaiseEvent CloseoutIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Contains details about the payment respective to the payment type, ie credit card or check information in a cPaymentInfo XML structure containing PaymentType, BillToLastName, Referecne,BillToFirstName,CardNumer,EncryptedCardNumber,CardType,ExpirationMonth,ExpirationYear,Amount
    ''' </summary>
    <DBColumn(True, DbType.Xml, PrimaryKey:=False, Description:="Contains details about the payment respective to the payment type, ie credit card or check information in a cPaymentInfo XML structure containing PaymentType, BillToLastName, Referecne,BillToFirstName,CardNumer,EncryptedCardNumber,CardType,ExpirationMonth,ExpirationYear,Amount", MaxLength:=-1, DefaultValue:="", NativeType:="xml", OBTS:=False, ColumnName:="Info"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Contains details about the payment respective to the payment type, ie credit card or check information in a cPaymentInfo XML structure containing PaymentType, BillToLastName, Referecne,BillToFirstName,CardNumer,EncryptedCardNumber,CardType,ExpirationMonth,ExpirationYear,Amount")> Public Overridable Property Info() As String
        Get
            Return _Info
        End Get
        Set(ByVal value As String)
            ' The XML text is stored as given: it is not parsed, not trimmed, and has no length
            ' check, in line with MaxLength -1 in the attribute. There is no .Length call, so
            ' Nothing assigned over existing text is stored as Nothing rather than throwing.
            If _Info = value Then Exit Property
            ValueChanged("Info", _Info, value)
            _Info = value
            If Not _bSuppressDirty Then RaiseEvent InfoChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Status of the payment: FAILED,OK (enumeration =  eStatus)
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status of the payment: FAILED,OK (enumeration =  eStatus)", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Status of the payment: FAILED,OK (enumeration =  eStatus)")> Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            ' The ten-character limit matches the varchar(10) column, so "FAILED" (6 characters)
            ' and "OK" (2) fit. Longer text throws before trimming, and Nothing behaves as
            ' described for ReferenceNumber.
            If _Status = value Then Exit Property
            If value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Status", _Status, value)
            ' The stored value is trimmed, so " OK " becomes "OK" in the field, while ValueChanged
            ' above received the padded form.
            _Status = value.Trim
            If Not _bSuppressDirty Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Date this payment was voided
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this payment was voided", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VoidDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Date this payment was voided")> Public Overridable Property VoidDate() As Date
        Get
            Return _VoidDate
        End Get
        Set(ByVal value As Date)
            ' Assigning Nothing stores Date.MinValue, not a null, and equals the value a fresh
            ' instance already holds, so no change is reported in that case.
            If _VoidDate = value Then Exit Property
            ValueChanged("VoidDate", _VoidDate, value)
            _VoidDate = value
            If Not _bSuppressDirty Then RaiseEvent VoidDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' PartyID of the user that voided this payment.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that voided this payment.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="VoidByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("PartyID of the user that voided this payment.")> Public Overridable Property VoidByUserID() As Integer
        Get
            Return _VoidByUserID
        End Get
        Set(ByVal value As Integer)
            If _VoidByUserID = value Then Exit Property
            ValueChanged("VoidByUserID", _VoidByUserID, value)
            _VoidByUserID = value
            If Not _bSuppressDirty Then RaiseEvent VoidByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' ID from tblEscrowAccount to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblEscrowAccount to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EscrowAccountID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblEscrowAccount to which this record is related.")> Public Overridable Property EscrowAccountID() As Integer
        Get
            Return _EscrowAccountID
        End Get
        Set(ByVal value As Integer)
            ' The attribute's DefaultValue is empty, unlike the "((0))" on most integer columns.
            ' The in-memory field still starts at 0.
            If _EscrowAccountID = value Then Exit Property
            ValueChanged("EscrowAccountID", _EscrowAccountID, value)
            _EscrowAccountID = value
            If Not _bSuppressDirty Then RaiseEvent EscrowAccountIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Name as it appears on the check
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name as it appears on the check", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckName"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Name as it appears on the check")> Public Overridable Property CheckName() As String
        Get
            Return _CheckName
        End Get
        Set(ByVal value As String)
            ' The 500-character limit is checked on the untrimmed value, as in ReferenceNumber. A
            ' 498-character name with three spaces of padding therefore throws, even though it
            ' would fit after trimming.
            If _CheckName = value Then Exit Property
            If value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("CheckName", _CheckName, value)
            _CheckName = value.Trim
            If Not _bSuppressDirty Then RaiseEvent CheckNameChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' PartyID of the person writing the check if available.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the person writing the check if available.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckPartyID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("PartyID of the person writing the check if available.")> Public Overridable Property CheckPartyID() As Integer
        Get
            Return _CheckPartyID
        End Get
        Set(ByVal value As Integer)
            If _CheckPartyID = value Then Exit Property
            ValueChanged("CheckPartyID", _CheckPartyID, value)
            _CheckPartyID = value
            If Not _bSuppressDirty Then RaiseEvent CheckPartyIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to apply the payment amount from this payment.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to apply the payment amount from this payment.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DoNotApply"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Flag to indicate whether or not to apply the payment amount from this payment.")> Public Overridable Property DoNotApply() As Boolean
        Get
            Return _DoNotApply
        End Get
        Set(ByVal value As Boolean)
            ' A fresh instance holds False, so assigning False exits without tracking, and only
            ' True reports a change.
            If _DoNotApply = value Then Exit Property
            ValueChanged("DoNotApply", _DoNotApply, value)
            _DoNotApply = value
            If Not _bSuppressDirty Then RaiseEvent DoNotApplyChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Fee charged by online credit card provider.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Fee charged by online credit card provider.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="CreditCardFee"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Fee charged by online credit card provider.")> Public Overridable Property CreditCardFee() As Decimal
        Get
            Return _CreditCardFee
        End Get
        Set(ByVal value As Decimal)
            ' The fee is stored apart from the other amounts. Nothing here adds it to or subtracts
            ' it from PaymentAmount, PaymentAmountTendered or any other amount field.
            If _CreditCardFee = value Then Exit Property
            ValueChanged("CreditCardFee", _CreditCardFee, value)
            _CreditCardFee = value
            If Not _bSuppressDirty Then RaiseEvent CreditCardFeeChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' File filing fee for pioneer payments api HCS process.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="File filing fee for pioneer payments api HCS process.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FilingFee"), ComponentModel.Category("Database Fields"), ComponentModel.Description("File filing fee for pioneer payments api HCS process.")> Public Overridable Property FilingFee() As Decimal
        Get
            Return _FilingFee
        End Get
        Set(ByVal value As Decimal)
            ' Like CreditCardFee, the value is stored as given, with no range check and no effect
            ' on the other amount fields.
            If _FilingFee = value Then Exit Property
            ValueChanged("FilingFee", _FilingFee, value)
            _FilingFee = value
            If Not _bSuppressDirty Then RaiseEvent FilingFeeChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("User ID that last modified this record.")> Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The getdate() column default applies only on the database side. In memory the field
            ' holds Date.MinValue until a value is assigned or loaded.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this Record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this Record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this Record")> Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID = value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' The audit columns go through the same tracking as the data columns. Setting
            ' ModifyDate or ModifyByUserID calls ValueChanged and raises its event like any other
            ' field.
            If _ModifyDate = value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' TransactionPaymentID of the record from which this record was split
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionPaymentID of the record from which this record was split", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SplitFromTransactionPaymentID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("TransactionPaymentID of the record from which this record was split")> Public Overridable Property SplitFromTransactionPaymentID() As Integer
        Get
            Return _SplitFromTransactionPaymentID
        End Get
        Set(ByVal value As Integer)
            ' This holds another row's TransactionPaymentID. Nothing here checks that it differs
            ' from this row's own ID or that such a row exists.
            If _SplitFromTransactionPaymentID = value Then Exit Property
            ValueChanged("SplitFromTransactionPaymentID", _SplitFromTransactionPaymentID, value)
            _SplitFromTransactionPaymentID = value
            If Not _bSuppressDirty Then RaiseEvent SplitFromTransactionPaymentIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region "Foreign Object Properties"

    ''' <summary>
    ''' Cache behind NSFChecks. Nothing means the collection has not been loaded or has been
    ''' dropped; the TransactionPaymentID setter, a failed load and Dispose all reset it to Nothing.
    ''' </summary>
    Protected _FKT_NSFChecks As cNSFChecks = Nothing
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblNSFCheck based on values of TransactionPaymentID
    ''' </summary>
    <ForeignKeyTable("tblNSFCheck", "TransactionPaymentID", "tblTransactionPayment", "TransactionPaymentID", CascadeSave:=True)> <ComponentModel.Description("Returns a Collection of rows from dbo.tblTransactionPayment (Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)) based on values of TransactionPaymentID "), ComponentModel.Category("ForeignKeyChildProperty")> Public Overridable ReadOnly Property NSFChecks() As cNSFChecks
        Get
            ' The query runs only when the cache is empty. Later reads return the same collection
            ' object until something resets the field.
            If _FKT_NSFChecks Is Nothing Then
                ' Built with _DB_ and _GlobalClass, either of which may be Nothing when the shared
                ' instances were used.
                _FKT_NSFChecks = New cNSFChecks(_DB_, _GlobalClass)
                ' A row with an ID of 0 or below has no stored key, so no query runs and an empty
                ' collection is cached. Assigning a key later through TransactionPaymentID clears
                ' that cache; assigning it through ID does not.
                If Me.ID > 0 Then
                    Dim cmd As DbCommand
                    ' The column list and table name come from the child collection itself. The
                    ' key is sent as the @TransactionPaymentID parameter rather than concatenated
                    ' into the text. WITH (NOLOCK) is a SQL Server table hint that reads without
                    ' taking shared locks, so the result can include rows from transactions that
                    ' are not yet committed.
                    Dim sSql As String = "SELECT " & _FKT_NSFChecks.GetCSVListofDBFields & " FROM " & _FKT_NSFChecks.GetTableName & " WITH (NOLOCK) WHERE " & "TransactionPaymentID" & " = @TransactionPaymentID"
                    ' The command is created from _DB, while the collection above was built with
                    ' _DB_.
                    cmd = _DB.GetCommand(sSql)
                    cmd.Parameters.Add(_DB.Param("@TransactionPaymentID", TransactionPaymentID))
                    Try
                        ' Load runs inside Try so that the cache can be reset if loading throws.
                        _FKT_NSFChecks.Load(cmd)
                    Catch
                        ' On failure the half-filled collection is discarded, so the next read of
                        ' NSFChecks retries the query instead of returning whatever was loaded.
                        ' Throw then rethrows the original exception with its stack trace intact.
                        _FKT_NSFChecks = Nothing
                        Throw
                    Finally
                        ' The command is disposed once Load returns or throws. The collection keeps the rows
                        ' it loaded.
                        cmd.Dispose()
                    End Try
                End If
                ' The back-links are set on loaded and empty collections alike, so either kind
                ' points to this row as its parent.
                _FKT_NSFChecks.ParentItem = Me
                _FKT_NSFChecks.ParentTransactionPayment = Me
                ' InitChildClass receives the collection only after both parent links are set, and
                ' only once per cached collection.
                Me.InitChildClass(_FKT_NSFChecks)
            End If
            Return _FKT_NSFChecks
        End Get
    End Property


#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base Dispose runs first. The cached child collection and the instance-specific global
    ''' object are then released by dropping the references; the collection itself is not disposed
    ''' here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_NSFChecks = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
