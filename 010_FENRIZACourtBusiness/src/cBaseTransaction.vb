Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel
Imports System.Reflection

'''<summary>
'''Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblTransaction", "Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.", FENRIZATableInfo.eClassType.Item_NotDerived, FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransaction", CollectionClassName:="cTransactions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also. - Individual Row Class for the tblTransaction Table")> _
Public MustInherit Class cBaseTransaction : Inherits FENRIZABaseClassItem

#Region "Database Fields "
   ''' <summary>
   ''' Nothing here means "use CourtDataLayer.GlobalsShared"; see GlobalClass. The field is private
   ''' state only, and is never the shared instance itself.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   '''<summary>
   '''Primary key/identity field for tblTransaction.
   '''</summary>
   Protected _TransactionID As Integer = 0
   '''<summary>
   '''PartyID for paying Agent assigned to pay this Transaction, if applicable.
   '''</summary>
   Protected _AgentID As Integer = 0
   '''<summary>
   '''EscrowAccountID of escrow account being used on this transaction.
   '''</summary>
   Protected _EscrowAccountID As Integer = 0
   '''<summary>
   '''Name of paying party.
   '''</summary>
   Protected _TransactionName As String = String.Empty
   '''<summary>
   '''Line 1 of address of paying party.
   '''</summary>
   Protected _Address1 As String = String.Empty
   '''<summary>
   '''Line 2 of address of paying party.
   '''</summary>
   Protected _Address2 As String = String.Empty
   '''<summary>
   '''City of paying party.
   '''</summary>
   Protected _City As String = String.Empty
   '''<summary>
   '''State of paying party.
   '''</summary>
   Protected _State As String = String.Empty
   '''<summary>
   '''Zip code of paying party.
   '''</summary>
   Protected _Zip As String = String.Empty
   '''<summary>
   '''Primary phone number of paying party.
   '''</summary>
   Protected _Phone As String = String.Empty
   '''<summary>
   '''The ID of the party from tblCaseParty for which the monies on this receipt is paid.
   '''</summary>
   Protected _OBOCasePartyID As Integer = 0
   '''<summary>
   '''Refund amount due for overage on the Transaction.
   '''</summary>
   Protected _RefundAmount As Decimal = 0
   '''<summary>
   '''Unique receipt number assigned at the time of cashiering.
   '''</summary>
   Protected _ReceiptNumber As Long = 0
   '''<summary>
   '''Password to access Transaction information through the web interface.  (May not be used).
   '''</summary>
   Protected _Password As String = String.Empty
   '''<summary>
   '''The payment plan id of the payment plan for which this transaction payed.
   '''</summary>
   Protected _PaymentPlanID As Integer = 0
   '''<summary>
   '''User ID that cashiered the Transaction.
   '''</summary>
   Protected _CashierByUserID As Integer = 0
   '''<summary>
   '''The date/time the Transaction was cashiered.
   '''</summary>
   Protected _CashierDate As DateTime = Nothing
   '''<summary>
   '''User ID that voided the Transaction.
   '''</summary>
   Protected _VoidByUserID As Integer = 0
   '''<summary>
   '''The date/time this Transaction was voided.
   '''</summary>
   Protected _VoidDate As DateTime = Nothing
   '''<summary>
   ''' Posted or modified, used for keeping track of transaction status for things like credit card processing, etc (ie in the moment between posting to a credit card processor before a payment is created).   Not the same as Payment Status!
   '''</summary>
   Protected _Status As String = String.Empty
   '''<summary>
   '''Specifies the location that the payment was recieved.  The field maps to the "CashierPaymentLocations" LookupGroup in tblLookup.
   '''</summary>
   Protected _PaymentLocation As String = String.Empty
   '''<summary>
   '''The Reason from tblLookup, group RefundReason, that a Refund occurred.
   '''</summary>
   Protected _RefundReason As String = String.Empty
   '''<summary>
   '''Comments
   '''</summary>
   Protected _Comment As String = String.Empty
   '''<summary>
   '''Only used for preservation of a "Reversed By" TransactionID field from the source database on converted transactions.  Not used by Benchmark.
   '''</summary>
   Protected _ReversedByTransactionID As Integer = 0
   '''<summary>
   '''Only used for preservation of a "Reverse Of" TransactionID field from the source database on converted transactions.  Not used by Benchmark.
   '''</summary>
   Protected _ReverseOfTransactionID As Integer = 0
   '''<summary>
   '''Date and time this transaction was locked.
   '''</summary>
   Protected _LockDate As DateTime = Nothing
   '''<summary>
   '''ID from tblParty of the user that has this transaction locked.
   '''</summary>
   Protected _LockByUserID As Integer = 0
   '''<summary>
   '''Party ID that created this record.
   '''</summary>
   Protected _CreateByUserID As Integer = 0
   '''<summary>
   '''The date/time this record was created.
   '''</summary>
   Protected _CreateDate As DateTime = Nothing
   '''<summary>
   '''Party ID that last modified this record.
   '''</summary>
   Protected _ModifyByUserID As Integer = 0
   '''<summary>
   '''The last date/time this record was modified.
   '''</summary>
   Protected _ModifyDate As DateTime = Nothing
   '''<summary>
   '''TransactionID of the record from which this record was split
   '''</summary>
   Protected _SplitFromTransactionID As Integer = 0
#End Region

#Region "Constructors and Initializers"
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' The shared globals are never stored here. Passing them, or passing Nothing, both leave
      ' _GlobalClass as Nothing, and GlobalClass then falls back to CourtDataLayer.GlobalsShared.
      ' Only a distinct cGlobal instance is kept.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
         _GlobalClass = pGlobal
      End If
      ' _DB_ is assigned only for a connection that is neither Nothing nor the shared one. In the
      ' other two cases, _DB_ keeps whatever MyBase.New(pDB) left in it.
      If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
         _DB_ = pDB  'take the passed in database
      End If
      ' Init runs last, so it sees _DB_ and _GlobalClass already settled by the checks above.
      Me.Init()
   End Sub
   ''' <summary>
   ''' VB calls the base class's parameterless constructor here implicitly. No database or globals
   ''' are passed, so GlobalClass returns CourtDataLayer.GlobalsShared.
   ''' </summary>
   Public Sub New()
      Me.Init()
   End Sub
   Public Overrides Sub Init()
      MyBase.Init()
      ' This is set after MyBase.Init, so the value this class needs is the last one written. Both
      ' constructors reach this through Init.
      Me._HasChildTable = True
   End Sub
#End Region

#Region "Properties"
   ''' <summary>
   ''' Returns the instance passed to the constructor if one was kept. Otherwise it returns
   ''' CourtDataLayer.GlobalsShared, and after Dispose it always returns the shared object.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If Not _GlobalClass Is Nothing Then
            Return _GlobalClass
         Else
            Return CourtDataLayer.GlobalsShared
         End If
      End Get
   End Property
   <Bindable(False), ListBindable(False), Browsable(False), _
   Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentTransactions() As cTransactions
      Get
         ' Returns Nothing when there is no parent collection. CType throws an
         ' InvalidCastException if the parent collection is not a cTransactions.
         Return CType(ParentCollection, cTransactions)
      End Get
   End Property
   ''' <summary>
   ''' This writes _TransactionID directly. It skips ValueChanged, skips TransactionIDChanged and
   ''' leaves the cached TransactionCases in place. Use the TransactionID property when the change
   ''' must be tracked or the children reloaded.
   ''' </summary>
   Public Overrides Property ID() As Integer
      Get
         Return _TransactionID
      End Get
      Set(ByVal Value As Integer)
         _TransactionID = Value
      End Set
   End Property
#End Region

#Region "Events"
   '''<summary>
   '''Event fired when the value in the "TransactionID" property changes.
   '''</summary>
   <Category("Field Change Events"), _
   Description("Event fired when the value in the ""TransactionID"" property changes.")> _
    Public Event TransactionIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "AgentID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""AgentID"" property changes.")> _
   Public Event AgentIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "EscrowAccountID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""EscrowAccountID"" property changes.")> _
   Public Event EscrowAccountIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "TransactionName" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""TransactionName"" property changes.")> _
   Public Event TransactionNameChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Address1" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Address1"" property changes.")> _
   Public Event Address1Changed As EventHandler
  '''<summary>
  '''Event fired when the value in the "Address2" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Address2"" property changes.")> _
   Public Event Address2Changed As EventHandler
  '''<summary>
  '''Event fired when the value in the "City" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""City"" property changes.")> _
   Public Event CityChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "State" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""State"" property changes.")> _
   Public Event StateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Zip" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Zip"" property changes.")> _
   Public Event ZipChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Phone" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Phone"" property changes.")> _
   Public Event PhoneChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "OBOCasePartyID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""OBOCasePartyID"" property changes.")> _
   Public Event OBOCasePartyIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "RefundAmount" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""RefundAmount"" property changes.")> _
   Public Event RefundAmountChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ReceiptNumber" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ReceiptNumber"" property changes.")> _
   Public Event ReceiptNumberChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Password" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Password"" property changes.")> _
   Public Event PasswordChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "PaymentPlanID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""PaymentPlanID"" property changes.")> _
   Public Event PaymentPlanIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CashierByUserID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CashierByUserID"" property changes.")> _
   Public Event CashierByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CashierDate" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CashierDate"" property changes.")> _
   Public Event CashierDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "VoidByUserID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""VoidByUserID"" property changes.")> _
   Public Event VoidByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "VoidDate" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""VoidDate"" property changes.")> _
   Public Event VoidDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Status" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Status"" property changes.")> _
   Public Event StatusChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "PaymentLocation" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""PaymentLocation"" property changes.")> _
   Public Event PaymentLocationChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "RefundReason" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""RefundReason"" property changes.")> _
   Public Event RefundReasonChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Comment" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Comment"" property changes.")> _
   Public Event CommentChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ReversedByTransactionID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ReversedByTransactionID"" property changes.")> _
   Public Event ReversedByTransactionIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ReverseOfTransactionID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ReverseOfTransactionID"" property changes.")> _
   Public Event ReverseOfTransactionIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "LockDate" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""LockDate"" property changes.")> _
   Public Event LockDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "LockByUserID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""LockByUserID"" property changes.")> _
   Public Event LockByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CreateByUserID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
   Public Event CreateByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CreateDate" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CreateDate"" property changes.")> _
   Public Event CreateDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ModifyByUserID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
   Public Event ModifyByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ModifyDate" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
   Public Event ModifyDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "SplitFromTransactionID" property changes.
  '''</summary>
  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""SplitFromTransactionID"" property changes.")> _
   Public Event SplitFromTransactionIDChanged As EventHandler
#End Region

#Region "Database field Properties"
   '''<summary>
   '''Primary key/identity field for tblTransaction.
   '''</summary>
   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblTransaction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionID"), _
   Category("Database Fields"), _
   Description("Primary key/identity field for tblTransaction.")> _
   Public Overridable Property TransactionID() As Integer
      Get
         Return _TransactionID
      End Get
      Set(ByVal Value As Integer)
         If Not _TransactionID = Value Then
            ' All three cached child collections are dropped when the key changes, so the next
            ' read reloads them under the new TransactionID.
            _FKT_TransactionCases = Nothing
            _FKT_TransactionDetails = Nothing
            _FKT_TransactionPayments = Nothing
            ' ValueChanged is called before the assignment, so it receives the old value while the
            ' field still holds it.
            ValueChanged("TransactionID", _TransactionID, Value)
            _TransactionID = Value
            ' Events fire only while _bSuppressDirty is False. ValueChanged above is called either
            ' way, so suppression silences listeners but not that call.
            If _bSuppressDirty = False Then
               RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''PartyID for paying Agent assigned to pay this Transaction, if applicable.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID for paying Agent assigned to pay this Transaction, if applicable.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="AgentID"), _
   Category("Database Fields"), _
   Description("PartyID for paying Agent assigned to pay this Transaction, if applicable.")> _
   Public Overridable Property AgentID() As Integer
      Get
         Return _AgentID
      End Get
      Set(ByVal Value As Integer)
         If Not _AgentID = Value Then
            ValueChanged("AgentID", _AgentID, Value)
            _AgentID = Value
            If _bSuppressDirty = False Then
               RaiseEvent AgentIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''EscrowAccountID of escrow account being used on this transaction.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="EscrowAccountID of escrow account being used on this transaction.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EscrowAccountID"), _
   Category("Database Fields"), _
   Description("EscrowAccountID of escrow account being used on this transaction.")> _
   Public Overridable Property EscrowAccountID() As Integer
      Get
         Return _EscrowAccountID
      End Get
      Set(ByVal Value As Integer)
         If Not _EscrowAccountID = Value Then
            ValueChanged("EscrowAccountID", _EscrowAccountID, Value)
            _EscrowAccountID = Value
            If _bSuppressDirty = False Then
               RaiseEvent EscrowAccountIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Name of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of paying party.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TransactionName"), _
   Category("Database Fields"), _
   Description("Name of paying party.")> _
   Public Overridable Property TransactionName() As String
      Get
         Return _TransactionName
      End Get
      Set(ByVal Value As String)
         ' The old value is compared with the untrimmed input, but the trimmed input is what gets
         ' stored. After "Smith " is set, "Smith" is stored. Setting "Smith " again still counts
         ' as a change, so ValueChanged and the event run again with no visible difference. VB
         ' string comparison treats Nothing as equal to an empty string, so Nothing on an empty
         ' field does nothing. On a non-empty field, Value.Length throws a NullReferenceException.
         If _TransactionName <> Value Then
            ' The length check runs before trimming. A 101-character value whose last character is
            ' a space throws here, even though only 100 characters would be stored. The limit of
            ' 100 matches MaxLength on the varchar column above.
            If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("TransactionName", _TransactionName, Value)
            _TransactionName = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent TransactionNameChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Line 1 of address of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of address of paying party.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1"), _
   Category("Database Fields"), _
   Description("Line 1 of address of paying party.")> _
   Public Overridable Property Address1() As String
      Get
         Return _Address1
      End Get
      Set(ByVal Value As String)
         If _Address1 <> Value Then
            ' The limit of 255 applies to the untrimmed value, the same as every other
            ' length-checked setter here.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Address1", _Address1, Value)
            _Address1 = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent Address1Changed(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Line 2 of address of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of address of paying party.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2"), _
   Category("Database Fields"), _
   Description("Line 2 of address of paying party.")> _
   Public Overridable Property Address2() As String
      Get
         Return _Address2
      End Get
      Set(ByVal Value As String)
         If _Address2 <> Value Then
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Address2", _Address2, Value)
            _Address2 = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent Address2Changed(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''City of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City of paying party.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City"), _
   Category("Database Fields"), _
   Description("City of paying party.")> _
   Public Overridable Property City() As String
      Get
         Return _City
      End Get
      Set(ByVal Value As String)
         If _City <> Value Then
            ' 50 matches the varchar(50) column. City, State, Zip, Phone, Password,
            ' PaymentLocation and RefundReason all share this limit.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("City", _City, Value)
            _City = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent CityChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''State of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State of paying party.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State"), _
   Category("Database Fields"), _
   Description("State of paying party.")> _
   Public Overridable Property State() As String
      Get
         Return _State
      End Get
      Set(ByVal Value As String)
         If _State <> Value Then
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("State", _State, Value)
            _State = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Zip code of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip code of paying party.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip"), _
   Category("Database Fields"), _
   Description("Zip code of paying party.")> _
   Public Overridable Property Zip() As String
      Get
         Return _Zip
      End Get
      Set(ByVal Value As String)
         If _Zip <> Value Then
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Zip", _Zip, Value)
            _Zip = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent ZipChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Primary phone number of paying party.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Primary phone number of paying party.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone"), _
   Category("Database Fields"), _
   Description("Primary phone number of paying party.")> _
   Public Overridable Property Phone() As String
      Get
         Return _Phone
      End Get
      Set(ByVal Value As String)
         If _Phone <> Value Then
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Phone", _Phone, Value)
            _Phone = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent PhoneChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The ID of the party from tblCaseParty for which the monies on this receipt is paid.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID of the party from tblCaseParty for which the monies on this receipt is paid.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OBOCasePartyID"), _
   Category("Database Fields"), _
   Description("The ID of the party from tblCaseParty for which the monies on this receipt is paid.")> _
   Public Overridable Property OBOCasePartyID() As Integer
      Get
         Return _OBOCasePartyID
      End Get
      Set(ByVal Value As Integer)
         If Not _OBOCasePartyID = Value Then
            ValueChanged("OBOCasePartyID", _OBOCasePartyID, Value)
            _OBOCasePartyID = Value
            If _bSuppressDirty = False Then
               RaiseEvent OBOCasePartyIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Refund amount due for overage on the Transaction.
   '''</summary>
   <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Refund amount due for overage on the Transaction.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="RefundAmount"), _
   Category("Database Fields"), _
   Description("Refund amount due for overage on the Transaction.")> _
   Public Overridable Property RefundAmount() As Decimal
      Get
         Return _RefundAmount
      End Get
      Set(ByVal Value As Decimal)
         ' Decimal comparison ignores scale. Changing 1.0 to 1.00 is not a change, so neither
         ' ValueChanged nor RefundAmountChanged runs.
         If _RefundAmount <> Value Then
            ValueChanged("RefundAmount", _RefundAmount, Value)
            _RefundAmount = Value
            If _bSuppressDirty = False Then
               RaiseEvent RefundAmountChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Unique receipt number assigned at the time of cashiering.
   '''</summary>
   <DBColumn(True, DbType.Int64, PrimaryKey:=False, Description:="Unique receipt number assigned at the time of cashiering.", MaxLength:=8, DefaultValue:="((0))", NativeType:="bigint", OBTS:=False, ColumnName:="ReceiptNumber"), _
   Category("Database Fields"), _
   Description("Unique receipt number assigned at the time of cashiering.")> _
   Public Overridable Property ReceiptNumber() As Long
      Get
         Return _ReceiptNumber
      End Get
      Set(ByVal Value As Long)
         ' Long matches the bigint column, so receipt numbers above Integer.MaxValue
         ' (2,147,483,647) still fit.
         If Not _ReceiptNumber = Value Then
            ValueChanged("ReceiptNumber", _ReceiptNumber, Value)
            _ReceiptNumber = Value
            If _bSuppressDirty = False Then
               RaiseEvent ReceiptNumberChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Password to access Transaction information through the web interface.  (May not be used).
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Password to access Transaction information through the web interface.  (May not be used).", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Password"), _
   Category("Database Fields"), _
   Description("Password to access Transaction information through the web interface.  (May not be used).")> _
   Public Overridable Property Password() As String
      Get
         Return _Password
      End Get
      Set(ByVal Value As String)
         If _Password <> Value Then
            ' The stored password is trimmed, so leading and trailing spaces typed by a user are
            ' not kept.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Password", _Password, Value)
            _Password = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent PasswordChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The payment plan id of the payment plan for which this transaction payed.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The payment plan id of the payment plan for which this transaction payed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID"), _
   Category("Database Fields"), _
   Description("The payment plan id of the payment plan for which this transaction payed.")> _
   Public Overridable Property PaymentPlanID() As Integer
      Get
         Return _PaymentPlanID
      End Get
      Set(ByVal Value As Integer)
         If Not _PaymentPlanID = Value Then
            ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
            _PaymentPlanID = Value
            If _bSuppressDirty = False Then
               RaiseEvent PaymentPlanIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''User ID that cashiered the Transaction.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that cashiered the Transaction.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CashierByUserID"), _
   Category("Database Fields"), _
   Description("User ID that cashiered the Transaction.")> _
   Public Overridable Property CashierByUserID() As Integer
      Get
         Return _CashierByUserID
      End Get
      Set(ByVal Value As Integer)
         If Not _CashierByUserID = Value Then
            ValueChanged("CashierByUserID", _CashierByUserID, Value)
            _CashierByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent CashierByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The date/time the Transaction was cashiered.
   '''</summary>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time the Transaction was cashiered.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CashierDate"), _
   Category("Database Fields"), _
   Description("The date/time the Transaction was cashiered.")> _
   Public Overridable Property CashierDate() As DateTime
      Get
         Return _CashierDate
      End Get
      Set(ByVal Value As DateTime)
         ' DateTime equality compares ticks only and ignores Kind. The same instant marked Local
         ' instead of Utc is not a change, but a difference of one millisecond is. An unset date
         ' is DateTime.MinValue, because the field starts as Nothing.
         If _CashierDate <> Value Then
            ValueChanged("CashierDate", _CashierDate, Value)
            _CashierDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent CashierDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''User ID that voided the Transaction.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that voided the Transaction.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="VoidByUserID"), _
   Category("Database Fields"), _
   Description("User ID that voided the Transaction.")> _
   Public Overridable Property VoidByUserID() As Integer
      Get
         Return _VoidByUserID
      End Get
      Set(ByVal Value As Integer)
         If Not _VoidByUserID = Value Then
            ValueChanged("VoidByUserID", _VoidByUserID, Value)
            _VoidByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent VoidByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The date/time this Transaction was voided.
   '''</summary>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this Transaction was voided.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VoidDate"), _
   Category("Database Fields"), _
   Description("The date/time this Transaction was voided.")> _
   Public Overridable Property VoidDate() As DateTime
      Get
         Return _VoidDate
      End Get
      Set(ByVal Value As DateTime)
         ' An unset VoidDate is DateTime.MinValue, the same value the field starts with. Setting
         ' MinValue back onto a voided transaction counts as a change.
         If _VoidDate <> Value Then
            ValueChanged("VoidDate", _VoidDate, Value)
            _VoidDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent VoidDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   ''' Posted or modified, used for keeping track of transaction status for things like credit card processing, etc (ie in the moment between posting to a credit card processor before a payment is created).   Not the same as Payment Status!
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:=" Posted or modified, used for keeping track of transaction status for things like credit card processing, etc (ie in the moment between posting to a credit card processor before a payment is created).   Not the same as Payment Status!", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status"), _
   Category("Database Fields"), _
   Description(" Posted or modified, used for keeping track of transaction status for things like credit card processing, etc (ie in the moment between posting to a credit card processor before a payment is created).   Not the same as Payment Status!")> _
   Public Overridable Property Status() As String
      Get
         Return _Status
      End Get
      Set(ByVal Value As String)
         If _Status <> Value Then
            ' The limit of 20 is the narrowest of the string columns here. A status longer than 20
            ' characters before trimming throws, even if trimming would shorten it.
            If Value.Length > 20 Then Throw New MaxLengthExceededException(Value, 20, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Status", _Status, Value)
            _Status = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent StatusChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Specifies the location that the payment was recieved.  The field maps to the "CashierPaymentLocations" LookupGroup in tblLookup.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Specifies the location that the payment was recieved.  The field maps to the ""CashierPaymentLocations"" LookupGroup in tblLookup.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentLocation"), _
   Category("Database Fields"), _
   Description("Specifies the location that the payment was recieved.  The field maps to the ""CashierPaymentLocations"" LookupGroup in tblLookup.")> _
   Public Overridable Property PaymentLocation() As String
      Get
         Return _PaymentLocation
      End Get
      Set(ByVal Value As String)
         If _PaymentLocation <> Value Then
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("PaymentLocation", _PaymentLocation, Value)
            _PaymentLocation = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent PaymentLocationChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The Reason from tblLookup, group RefundReason, that a Refund occurred.
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Reason from tblLookup, group RefundReason, that a Refund occurred.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RefundReason"), _
   Category("Database Fields"), _
   Description("The Reason from tblLookup, group RefundReason, that a Refund occurred.")> _
   Public Overridable Property RefundReason() As String
      Get
         Return _RefundReason
      End Get
      Set(ByVal Value As String)
         If _RefundReason <> Value Then
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("RefundReason", _RefundReason, Value)
            _RefundReason = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent RefundReasonChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Comments
   '''</summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), _
   Category("Database Fields"), _
   Description("Comments")> _
   Public Overridable Property [Comment]() As String
      Get
         Return _Comment
      End Get
      Set(ByVal Value As String)
         ' This setter has no length check, matching MaxLength -1 on the column. Nothing on a
         ' non-empty comment throws at Value.Trim. Nothing on an empty comment is a no-op, because
         ' VB compares it as an empty string.
         If _Comment <> Value Then
            ValueChanged("Comment", _Comment, Value)
            _Comment = Value.Trim
            If _bSuppressDirty = False Then
               RaiseEvent CommentChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Only used for preservation of a "Reversed By" TransactionID field from the source database on converted transactions.  Not used by Benchmark.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Only used for preservation of a ""Reversed By"" TransactionID field from the source database on converted transactions.  Not used by Benchmark.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ReversedByTransactionID"), _
   Category("Database Fields"), _
   Description("Only used for preservation of a ""Reversed By"" TransactionID field from the source database on converted transactions.  Not used by Benchmark.")> _
   Public Overridable Property ReversedByTransactionID() As Integer
      Get
         Return _ReversedByTransactionID
      End Get
      Set(ByVal Value As Integer)
         If Not _ReversedByTransactionID = Value Then
            ValueChanged("ReversedByTransactionID", _ReversedByTransactionID, Value)
            _ReversedByTransactionID = Value
            If _bSuppressDirty = False Then
               RaiseEvent ReversedByTransactionIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Only used for preservation of a "Reverse Of" TransactionID field from the source database on converted transactions.  Not used by Benchmark.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Only used for preservation of a ""Reverse Of"" TransactionID field from the source database on converted transactions.  Not used by Benchmark.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ReverseOfTransactionID"), _
   Category("Database Fields"), _
   Description("Only used for preservation of a ""Reverse Of"" TransactionID field from the source database on converted transactions.  Not used by Benchmark.")> _
   Public Overridable Property ReverseOfTransactionID() As Integer
      Get
         Return _ReverseOfTransactionID
      End Get
      Set(ByVal Value As Integer)
         If Not _ReverseOfTransactionID = Value Then
            ValueChanged("ReverseOfTransactionID", _ReverseOfTransactionID, Value)
            _ReverseOfTransactionID = Value
            If _bSuppressDirty = False Then
               RaiseEvent ReverseOfTransactionIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Date and time this transaction was locked.
   '''</summary>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time this transaction was locked.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LockDate"), _
   Category("Database Fields"), _
   Description("Date and time this transaction was locked.")> _
   Public Overridable Property LockDate() As DateTime
      Get
         Return _LockDate
      End Get
      Set(ByVal Value As DateTime)
         ' An unset LockDate is DateTime.MinValue. Clearing a lock by writing MinValue raises
         ' LockDateChanged only if a real date was stored.
         If _LockDate <> Value Then
            ValueChanged("LockDate", _LockDate, Value)
            _LockDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent LockDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''ID from tblParty of the user that has this transaction locked.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that has this transaction locked.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="LockByUserID"), _
   Category("Database Fields"), _
   Description("ID from tblParty of the user that has this transaction locked.")> _
   Public Overridable Property LockByUserID() As Integer
      Get
         Return _LockByUserID
      End Get
      Set(ByVal Value As Integer)
         If Not _LockByUserID = Value Then
            ValueChanged("LockByUserID", _LockByUserID, Value)
            _LockByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent LockByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Party ID that created this record.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
         If Not _CreateByUserID = Value Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The date/time this record was created.
   '''</summary>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
   Category("Database Fields"), _
   Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As DateTime
      Get
         Return _CreateDate
      End Get
      Set(ByVal Value As DateTime)
         If _CreateDate <> Value Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''Party ID that last modified this record.
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
         If Not _ModifyByUserID = Value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''The last date/time this record was modified.
   '''</summary>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
   Category("Database Fields"), _
   Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As DateTime
      Get
         Return _ModifyDate
      End Get
      Set(ByVal Value As DateTime)
         If _ModifyDate <> Value Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   '''<summary>
   '''TransactionID of the record from which this record was split
   '''</summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionID of the record from which this record was split", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SplitFromTransactionID"), _
   Category("Database Fields"), _
   Description("TransactionID of the record from which this record was split")> _
   Public Overridable Property SplitFromTransactionID() As Integer
      Get
         Return _SplitFromTransactionID
      End Get
      Set(ByVal Value As Integer)
         If Not _SplitFromTransactionID = Value Then
            ValueChanged("SplitFromTransactionID", _SplitFromTransactionID, Value)
            _SplitFromTransactionID = Value
            If _bSuppressDirty = False Then
               RaiseEvent SplitFromTransactionIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property
#End Region

#Region "Foreign Key Properties (related by their childs parent)"
   Protected _FKT_TransactionCases As cTransactionCases = Nothing
   ''' <summary>
   ''' CascadeSave is True for all three child tables, and each joins on TransactionID.
   ''' </summary>
   <ForeignKeyTable("tblTransactionCase", "TransactionID", "tblTransaction", "TransactionID", CascadeSave:=True)> _
   <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on values of TransactionID ")> _
   Public Overridable ReadOnly Property TransactionCases() As cTransactionCases
      Get
         ' The collection is cached in the field before the query runs. If Load throws, the
         ' field is reset and a later read queries again. Only setting TransactionID clears this
         ' cache; assigning ID does not.
         If _FKT_TransactionCases Is Nothing Then
            ' The child receives _GlobalClass, not GlobalClass. When this instance uses the shared
            ' globals, the child is given Nothing, not the shared object.
            _FKT_TransactionCases = New cTransactionCases(_DB_, _GlobalClass)
            ' Zero is the unsaved default for _TransactionID, so a new transaction gets an empty
            ' collection without a database round trip. Rows added to it before saving still get
            ' their parent links below.
            If Me.ID > 0 Then
               ' The table name and column list come from the child collection itself, so the
               ' query follows that class's mapping. Only the TransactionID is passed as a
               ' parameter. WITH (NOLOCK) reads without shared locks, so rows from writes not yet
               ' committed can appear in the result.
               Dim cql As String = "SELECT " & _FKT_TransactionCases.GetCSVListofDBFields & " FROM " & _FKT_TransactionCases.GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
               Dim dbcmd As System.Data.Common.DbCommand = Me._DB.GetCommand(cql)
               ' The query uses the TransactionID property, while the guard above reads ID. Both
               ' return _TransactionID unless a subclass overrides one of them.
               dbcmd.Parameters.Add(Me._DB.Param("@TransactionID", Me.TransactionID))
               Try
                  _FKT_TransactionCases.Load(dbcmd)
               Catch
                  _FKT_TransactionCases = Nothing
                  Throw
               Finally
                  dbcmd.Dispose()
               End Try
            End If

            ' Both parent links are set whether or not any rows were loaded. InitChildClass then
            ' runs after the links are in place.
            _FKT_TransactionCases.ParentItem = Me
            _FKT_TransactionCases.ParentTransaction = Me
            InitChildClass(_FKT_TransactionCases)
         End If
         Return _FKT_TransactionCases
      End Get
   End Property
   Protected _FKT_TransactionDetails As cTransactionDetails = Nothing
   <ForeignKeyTable("tblTransactionDetail", "TransactionID", "tblTransaction", "TransactionID", CascadeSave:=True)> _
   <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on values of TransactionID ")> _
   Public Overridable ReadOnly Property TransactionDetails() As cTransactionDetails
      Get
         ' The cache is assigned before Load, so a failed load leaves an empty collection that
         ' later reads return without retrying. Setting TransactionID clears this cache.
         If _FKT_TransactionDetails Is Nothing Then
            _FKT_TransactionDetails = New cTransactionDetails(_DB_, _GlobalClass)
            ' Same rule as TransactionCases: only a saved transaction, one with ID greater than 0,
            ' is queried.
            If Me.ID > 0 Then
               Dim cql As String = "SELECT " & _FKT_TransactionDetails.GetCSVListofDBFields & " FROM " & _FKT_TransactionDetails.GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
               Dim dbcmd As System.Data.Common.DbCommand = Me._DB.GetCommand(cql)
               dbcmd.Parameters.Add(Me._DB.Param("@TransactionID", Me.TransactionID))
               Try
                  _FKT_TransactionDetails.Load(dbcmd)
               Catch
                  _FKT_TransactionDetails = Nothing
                  Throw
               Finally
                  dbcmd.Dispose()
               End Try
            End If

            _FKT_TransactionDetails.ParentItem = Me
            _FKT_TransactionDetails.ParentTransaction = Me
            InitChildClass(_FKT_TransactionDetails)
         End If
         Return _FKT_TransactionDetails
      End Get
   End Property
   Protected _FKT_TransactionPayments As cTransactionPayments = Nothing
   <ForeignKeyTable("tblTransactionPayment", "TransactionID", "tblTransaction", "TransactionID", CascadeSave:=True)> _
   <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on values of TransactionID ")> _
   Public Overridable ReadOnly Property TransactionPayments() As cTransactionPayments
      Get
         ' The cache is assigned before Load, so a failed load leaves an empty collection that
         ' later reads return without retrying. Setting TransactionID clears this cache.
         If _FKT_TransactionPayments Is Nothing Then
            _FKT_TransactionPayments = New cTransactionPayments(_DB_, _GlobalClass)
            ' Unsaved transactions get an empty payment collection. Payments added to it before
            ' saving are still linked to this item below.
            If Me.ID > 0 Then
               Dim cql As String = "SELECT " & _FKT_TransactionPayments.GetCSVListofDBFields & " FROM " & _FKT_TransactionPayments.GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
               Dim dbcmd As System.Data.Common.DbCommand = Me._DB.GetCommand(cql)
               dbcmd.Parameters.Add(Me._DB.Param("@TransactionID", Me.TransactionID))
               Try
                  _FKT_TransactionPayments.Load(dbcmd)
               Catch
                  _FKT_TransactionPayments = Nothing
                  Throw
               Finally
                  dbcmd.Dispose()
               End Try
            End If

            _FKT_TransactionPayments.ParentItem = Me
            _FKT_TransactionPayments.ParentTransaction = Me
            InitChildClass(_FKT_TransactionPayments)
         End If
         Return _FKT_TransactionPayments
      End Get
   End Property
#End Region

#Region "Dispose"
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      ' The base class is disposed first, while the cached children and globals are still
      ' referenced.
      MyBase.Dispose(disposing)
      ' The cached collections are only released here; this method calls nothing on them itself. A
      ' later read of a child property rebuilds it through its getter, passing _GlobalClass, which
      ' is now Nothing.
      _FKT_TransactionCases = Nothing
      _FKT_TransactionDetails = Nothing
      _FKT_TransactionPayments = Nothing
      ' After this line, GlobalClass falls back to CourtDataLayer.GlobalsShared.
      _GlobalClass = Nothing
   End Sub
#End Region

End Class
