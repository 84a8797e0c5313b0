' Represents one row of the tblNSFCheck table as a business object for the shared remoting layer,
' which reads the table and column metadata from the attributes on the class and its properties.
' Each column is held in a protected field and exposed through an overridable property. Each
' setter does nothing when the value is unchanged. Otherwise it reports the old and new values to
' ValueChanged, stores the new value, and raises that column's change event unless _bSuppressDirty
' is set. Constructors choose a database and global context, fall back to the shared instances
' when none is given, and then call Init.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.Court

''' <summary>
''' Declared MustInherit, so a derived class supplies the concrete row type. The table attribute
''' names the single and collection class names and marks the class as an audited, modifiable item
''' with a global pointer.
''' </summary>
<Serializable(),FENRIZATableInfo("tblNSFCheck","Stores information on NSF checks.",FENRIZATableInfo.eClassType.Normal,FENRIZATableInfo.eCollectionOrItem.IsItem,ExcludeAudit:=false,ExcludeModify:=false,SingleClassName:="cNSFCheck", CollectionClassName:="cNSFChecks",IsAdminClass:=false,HasGlobalPointer:=true,IsSettingsClass:=false),Category("Foreign Parents"),Description("Stores information on NSF checks. - Individual Row Class for the tblNSFCheck Table")> Public MustInherit Class cBaseNSFCheck
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	
#Region "Class Constructor"
	''' <summary>
	''' Stores pGlobal only when it is not Nothing and is not the shared GlobalsShared object.
	''' Otherwise _GlobalClass stays Nothing and GlobalClass falls back to the shared instance.
	''' </summary>
	Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing Then
			If Not ReferenceEquals(pGlobal, GlobalsShared) Then 
				_GlobalClass = pGlobal
			End If
		End If
		' Sets _DB_ only for a non-null database that differs from DataBaseShared. The plain And
		' evaluates both tests, which is harmless here because ReferenceEquals and IsNot accept
		' Nothing.
		If Not ReferenceEquals(pDB, DataBaseShared) And pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last, after the database and global references have been chosen.
		Init
	End Sub
	
	''' <summary>
	''' The parameterless form sets no database or global reference, so GlobalClass returns
	''' GlobalsShared for objects built this way.
	''' </summary>
	Sub New()
		Init
	End Sub
	
	''' <summary>
	''' MyBase.Init runs first, so the False assigned here is the value left in place after the base
	''' setup.
	''' </summary>
	Overrides Sub Init()
		MyBase.Init
		_HasChildTable = False
	
	End Sub
	
#End Region
	
#Region "Parent and Children Collections"
	<Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentNSFChecks() As cNSFChecks
		Get
			' DirectCast yields Nothing when there is no parent collection. It throws
			' InvalidCastException when the parent is a collection of another type.
			Return DirectCast(ParentCollection, cNSFChecks)
		End Get
	End Property
	
#End Region
	
	''' <summary>
	''' Is Nothing unless the constructor received a non-shared global object. Dispose clears it
	''' again.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Resolves the per-instance global context first and otherwise returns the shared one, so
	''' callers never need their own null check.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	
	
#Region "Primary Key Property(s)"
	''' <summary>
	''' Backing field shared by the base ID property and the NSFCheckID column property.
	''' </summary>
	Protected _NSFCheckID As Int32 = 0
	''' <summary>
	''' Writing through ID changes the key without calling ValueChanged or raising
	''' NSFCheckIDChanged. Only the NSFCheckID setter does those.
	''' </summary>
	Overrides Public Property ID() As Integer
		Get
			Return _NSFCheckID
		End Get
		Set(ByVal Value As Integer)
			_NSFCheckID = Value
		End Set
	End Property
	
#End Region
	
#Region "Events"
	''' <summary>
	''' Each of these events is raised only by its property setter, only when the new value differs
	''' from the stored one, and only while _bSuppressDirty is False.
	''' </summary>
	<Description("Event fired when the value in the ""NSFCheckID"" property changes."), _
	Category("Field Change Events")> _
	Public Event NSFCheckIDChanged As EventHandler
	<Description("Event fired when the value in the ""CheckName"" property changes."), _
	Category("Field Change Events")> _
	Public Event CheckNameChanged As EventHandler
	<Description("Event fired when the value in the ""CheckPartyID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CheckPartyIDChanged As EventHandler
	<Description("Event fired when the value in the ""TransactionPaymentID"" property changes."), _
	Category("Field Change Events")> _
	Public Event TransactionPaymentIDChanged As EventHandler
	<Description("Event fired when the value in the ""CaseFeeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CaseFeeIDChanged As EventHandler
	<Description("Event fired when the value in the ""TransactionDetailID"" property changes."), _
	Category("Field Change Events")> _
	Public Event TransactionDetailIDChanged As EventHandler
	<Description("Event fired when the value in the ""NSFChargeIsPaid"" property changes."), _
	Category("Field Change Events")> _
	Public Event NSFChargeIsPaidChanged As EventHandler
	<Description("Event fired when the value in the ""PaidDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event PaidDateChanged As EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
	
#End Region
	
#Region "Properties"
	
#Region "NSFCheckID"
	''' <summary>
	''' The primary key column. Reads and writes go to the same _NSFCheckID field that ID uses.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NSFCheckID"), _
	Category("Database Fields"), _
	ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
	Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property NSFCheckID() As Int32
		Get
			Return _NSFCheckID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the value already stored is a no-op, so no change is recorded and no event
			' fires.
			If _NSFCheckID <> Value Then
				' ValueChanged receives the column name and both values before the field is
				' overwritten. This is the same order used by every column setter below.
				ValueChanged("NSFCheckID", _NSFCheckID, Value)
				_NSFCheckID = Value
				' When _bSuppressDirty is True, the field and the ValueChanged call still happen,
				' but listeners are not notified.
				If Not _bSuppressDirty Then
					RaiseEvent NSFCheckIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "CheckName"
	Protected _CheckName As String = String.empty
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Check Name as it appears on the check", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckName"), _
	Category("Database Fields"), _
	ComponentModel.Description("Check Name as it appears on the check")> Public Overridable Property CheckName() As String
		Get
			Return _CheckName
		End Get
		Set(ByVal Value As String)
			' Nothing is turned into an empty string, so the comparison and the Length test below
			' never see a null.
			If Value Is Nothing Then Value = String.Empty
			' The comparison uses the value as passed, before trimming.
			If _CheckName <> Value Then
				' The limit of 500 matches MaxLength in the column attribute and is checked before
				' trimming. A 501-character value with trailing spaces is rejected even though
				' trimming would have fit it.
				If Value.Length > 500 Then
					Throw New ElvaRo.MaxLengthExceededException(Value,500,GetTableName,System.Reflection.MethodBase.GetCurrentMethod.Name)
				end if
				ValueChanged("CheckName", _CheckName, Value)
				' Leading and trailing spaces are removed before storing. For example, " Smith "
				' is stored as "Smith".
				_CheckName = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CheckNameChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "CheckPartyID"
	''' <summary>
	''' Defaults to 0 until a party ID is assigned.
	''' </summary>
	Protected _CheckPartyID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If available, the partyID of the person writing the check", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckPartyID"), _
	Category("Database Fields"), _
	ComponentModel.Description("If available, the partyID of the person writing the check")> Public Overridable Property CheckPartyID() As Int32
		Get
			Return _CheckPartyID
		End Get
		Set(ByVal Value As Int32)
			If _CheckPartyID <> Value Then
				ValueChanged("CheckPartyID", _CheckPartyID, Value)
				_CheckPartyID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CheckPartyIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "TransactionPaymentID"
	''' <summary>
	''' Defaults to 0 and holds the key of the payment row described in the attribute.
	''' </summary>
	Protected _TransactionPaymentID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblTransactionPayment of the payment record that is marked as NSF", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionPaymentID"), _
	Category("Database Fields"), _
	ComponentModel.Description("The ID from tblTransactionPayment of the payment record that is marked as NSF")> Public Overridable Property TransactionPaymentID() As Int32
		Get
			Return _TransactionPaymentID
		End Get
		Set(ByVal Value As Int32)
			If _TransactionPaymentID <> Value Then
				ValueChanged("TransactionPaymentID", _TransactionPaymentID, Value)
				_TransactionPaymentID = Value
				If Not _bSuppressDirty Then
					RaiseEvent TransactionPaymentIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "CaseFeeID"
	''' <summary>
	''' Defaults to 0. Per the column description, it stays blank when no case was available for the
	''' assessment.
	''' </summary>
	Protected _CaseFeeID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblCaseFee of the assessment created for this NSF check.  If blank then there was no case available in which to create the assessment.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID"), _
	Category("Database Fields"), _
	ComponentModel.Description("The ID from tblCaseFee of the assessment created for this NSF check.  If blank then there was no case available in which to create the assessment.")> Public Overridable Property CaseFeeID() As Int32
		Get
			Return _CaseFeeID
		End Get
		Set(ByVal Value As Int32)
			If _CaseFeeID <> Value Then
				ValueChanged("CaseFeeID", _CaseFeeID, Value)
				_CaseFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "TransactionDetailID"
	''' <summary>
	''' Defaults to 0. The column description says it is filled in the cases where the charge is not
	''' applied to a case.
	''' </summary>
	Protected _TransactionDetailID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If no case is available or if the NSF payment type is ApplyNSFChargeToCase = false, then this is the trasactionDetailID of the NSF Charge. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionDetailID"), _
	Category("Database Fields"), _
	ComponentModel.Description("If no case is available or if the NSF payment type is ApplyNSFChargeToCase = false, then this is the trasactionDetailID of the NSF Charge. ")> Public Overridable Property TransactionDetailID() As Int32
		Get
			Return _TransactionDetailID
		End Get
		Set(ByVal Value As Int32)
			If _TransactionDetailID <> Value Then
				ValueChanged("TransactionDetailID", _TransactionDetailID, Value)
				_TransactionDetailID = Value
				If Not _bSuppressDirty Then
					RaiseEvent TransactionDetailIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "NSFChargeIsPaid"
	''' <summary>
	''' Defaults to False for a new row.
	''' </summary>
	Protected _NSFChargeIsPaid As Boolean = False
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the NSF check charge has been paid.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NSFChargeIsPaid"), _
	Category("Database Fields"), _
	ComponentModel.Description("Flag to indicate that the NSF check charge has been paid.")> Public Overridable Property NSFChargeIsPaid() As Boolean
		Get
			Return _NSFChargeIsPaid
		End Get
		Set(ByVal Value As Boolean)
			If _NSFChargeIsPaid <> Value Then
				ValueChanged("NSFChargeIsPaid", _NSFChargeIsPaid, Value)
				_NSFChargeIsPaid = Value
				If Not _bSuppressDirty Then
					RaiseEvent NSFChargeIsPaidChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "PaidDate"
	''' <summary>
	''' Date.MinValue is the in-memory default before a paid date is assigned.
	''' </summary>
	Protected _PaidDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the nsfCheckCharge was paid for in-case nasfcharges and the date the transaction was paid in full for non-case nsfcharges.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PaidDate"), _
	Category("Database Fields"), _
	ComponentModel.Description("Date the nsfCheckCharge was paid for in-case nasfcharges and the date the transaction was paid in full for non-case nsfcharges.")> Public Overridable Property PaidDate() As Date
		Get
			Return _PaidDate
		End Get
		Set(ByVal Value As Date)
			' Date.Equals compares the two values exactly. A time that differs by a single tick
			' therefore counts as a change.
			If Not Date.Equals(_PaidDate,Value) Then
				ValueChanged("PaidDate", _PaidDate, Value)
				_PaidDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent PaidDateChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "CreateByUserID"
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' The attribute's DefaultValue records the database default expression. The field itself
	''' starts at 0 in memory.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	Category("Database Fields"), _
	ComponentModel.Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "CreateDate"
	''' <summary>
	''' Starts at Date.MinValue in memory. The attribute records that the database default is
	''' getdate().
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	Category("Database Fields"), _
	ComponentModel.Description("The date/time this record was created.")> Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If Not Date.Equals(_CreateDate,Value) Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "ModifyByUserID"
	''' <summary>
	''' Starts at 0 in memory, like CreateByUserID, with the same database default recorded in the
	''' attribute.
	''' </summary>
	Protected _ModifyByUserID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	Category("Database Fields"), _
	ComponentModel.Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#Region "ModifyDate"
	''' <summary>
	''' Starts at Date.MinValue in memory. The attribute records that the database default is
	''' getdate().
	''' </summary>
	Protected _ModifyDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	Category("Database Fields"), _
	ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Uses the same exact Date.Equals test as the other date columns, so only a real
			' change records a value and raises ModifyDateChanged.
			If Not Date.Equals(_ModifyDate,Value) Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me,System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
#End Region
	
#End Region
	
#Region "Dispose Method"
	''' <summary>
	''' The base class disposes its resources first. Then the per-instance global reference is
	''' dropped, so a disposed object falls back to GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
	
#End Region
	
End Class
