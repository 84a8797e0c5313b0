' This abstract base item holds one row of tblPaymentPlanType in protected fields, each exposed as
' an overridable property whose DBColumn attribute names its column, type, length and default.
' Every field setter follows the same path: compare with the stored value, pass the old and new
' values to the inherited ValueChanged, store the value, then raise that field's Changed event
' unless the inherited _bSuppressDirty flag is set. The parameterized constructor can bind the
' item to a caller's database and cGlobal object; otherwise GlobalClass resolves to
' CourtDataLayer.GlobalsShared. Both constructors end by calling Init, and Dispose drops the
' private global reference after base disposal.
Imports System
Imports System.Data
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' ----------------------------------------------------------------------------- 
''' <summary> 
''' The -BASE- Business Class for <see cref="cPaymentPlanType"/> class. 
''' </summary> 
''' ----------------------------------------------------------------------------- 
<Serializable(), FENRIZATableInfo("tblPaymentPlanType","(tblPaymentPlanType table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanType", CollectionClassName:="cPaymentPlanTypes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), CategoryAttribute("Foreign Parents"), DescriptionAttribute("(tblPaymentPlanType table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanType Table")> _
Public MustInherit Class cBasePaymentPlanType
	Inherits FENRIZABaseClassItem

#Region "Private Variables" 
       ''' <summary>
       ''' Holds only a caller-supplied cGlobal that is a different object from the shared one;
       ''' while it is Nothing, GlobalClass answers with CourtDataLayer.GlobalsShared instead.
       ''' </summary>
       Protected _GlobalClass As cGlobal = Nothing
       ''' <summary>
       ''' Backing field shared by PaymentPlanTypeID and ID, so a write through either property is
       ''' visible through the other.
       ''' </summary>
       Protected _PaymentPlanTypeID As Integer = 0
       Protected _CourtTypeID As Integer = 0
       Protected _CaseTypeID As Integer = 0
       ''' <summary>
       ''' Starts as String.Empty; VB string comparison treats Nothing as equal to an empty string,
       ''' so assigning Nothing while the field is empty changes nothing.
       ''' </summary>
       Protected _PaymentPlanType As String = String.Empty
       Protected _FeeID As Integer = 0
       Protected _CreateByUserID As Integer = 0
       ''' <summary>
       ''' Both date fields start at Date.MinValue and keep it until assigned; the getdate()
       ''' defaults in their attributes belong to the database column, not to this object.
       ''' </summary>
       Protected _CreateDate As Date = Date.MinValue
       Protected _ModifyByUserID As Integer = 0
       Protected _ModifyDate As Date = Date.MinValue
       ''' <summary>
       ''' Both Boolean flags start False; the attributes give their columns no default value.
       ''' </summary>
       Protected _AllowAddCase As Boolean = False
       Protected _CheckAccountID As Integer = 0
       Protected _DefaultType As Boolean = False
       Protected _ServiceFeeID As Integer = 0
#End Region 

#Region "Exposed Properities" 
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
               ' Resolved on every read, so an item built without its own global object always
               ' follows whatever CourtDataLayer.GlobalsShared currently returns.
               If Me._GlobalClass Is Nothing Then
                   Return CourtDataLayer.GlobalsShared 'Return the global class object
               Else 'Return the caller's class
                   Return Me._GlobalClass
               End If
		End Get
       End Property
#End Region

#Region "Constructor, Initilizer, and Disposer" 
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
           ' Uses reference comparison, so passing the shared global object itself leaves
           ' _GlobalClass Nothing and GlobalClass falls back to the shared instance, giving the
           ' same result without holding a second reference.
           If (Not pGlobal Is Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then Me._GlobalClass = pGlobal
           ' Writes _DB_ only when pDB is a non-Nothing database other than the shared one;
           ' MyBase.New has already received pDB before this line runs.
           If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then Me._DB_ = pDB
           ' Runs after the global and database fields are assigned, so Init and any override see
           ' the item's final bindings.
           Init()
	End Sub


	''' <summary>
	''' This constructor stores no global object, so GlobalClass on such an item always returns the
	''' shared instance.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Calls the base Init first, then sets this type's own flags, so the value below is not
	''' overwritten by base initialization.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

           ' Marks this item type as having no child table.
           _HasChildTable = False
           
       End Sub

#End Region

#Region "Parent/Child Related Code"
       <System.ComponentModel.Description("Parent Type Collection, if Available")> _
           <System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False)> _
               Public Overridable ReadOnly Property ParentPaymentPlanTypes() As cPaymentPlanTypes
           Get

               ' DirectCast returns Nothing when ParentCollection is Nothing, and throws
               ' InvalidCastException when it holds a collection of any other type.
               Return DirectCast(Me.ParentCollection, cPaymentPlanTypes)

           End Get
       End Property

#End Region 

#Region "Value Changed Events" 
               ''' <summary>
               ''' Each Changed event fires only from its property setter, after the new value is
               ''' stored, and only when the value really differs and _bSuppressDirty is False.
               ''' </summary>
               <System.ComponentModel.Description("Event fired when the value in the ""PaymentPlanTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event PaymentPlanTypeIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtTypeIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CaseTypeIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""PaymentPlanType"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event PaymentPlanTypeChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FeeIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""AllowAddCase"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AllowAddCaseChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""CheckAccountID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CheckAccountIDChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""DefaultType"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event DefaultTypeChanged As EventHandler
               <System.ComponentModel.Description("Event fired when the value in the ""ServiceFeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ServiceFeeIDChanged As EventHandler

#End Region 

#Region "Primary, Unique ID Property" 
	''' <summary>
	''' Alias for the single-column primary key PaymentPlanTypeID.
	''' </summary>
	Public Overrides Property ID() As Integer 'ID is the "Primary Key AND If the PK is only one field, then ID is a defined alias for that field."'
		Get
			Return _PaymentPlanTypeID
		End Get
		Set(ByVal Value As Integer)
			' Unlike the PaymentPlanTypeID setter, this writes the field directly: no ValueChanged
			' call and no PaymentPlanTypeIDChanged event, even when the value differs.
			_PaymentPlanTypeID = Value
		End Set
	End Property

#End Region 

#Region "Data Table Fields" 
	#Region "PaymentPlanTypeID" 
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblPaymentPlanType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanTypeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Primary key for tblPaymentPlanType")> _
		Public Overridable Property PaymentPlanTypeID() As Integer
		Get
			Return _PaymentPlanTypeID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the value already held neither records a change nor raises the event.
			If _PaymentPlanTypeID <> Value Then
				' Called before the field is overwritten so it receives the old value alongside
				' the new one.
				ValueChanged("PaymentPlanTypeID", _PaymentPlanTypeID, Value)
				_PaymentPlanTypeID = Value
				' The suppression flag only gates the event; ValueChanged has already run and the
				' field is updated regardless.
				If Not _bSuppressDirty Then
					RaiseEvent PaymentPlanTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "CourtTypeID" 
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourtType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblCourtType to which this record is related.")> _
		Public Overridable Property CourtTypeID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			If _CourtTypeID <> Value Then
				ValueChanged("CourtTypeID", _CourtTypeID, Value)
				_CourtTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "CaseTypeID" 
	''' <summary>
	''' Same compare, record, store and notify path as CourtTypeID, applied to the case type column.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblCaseType to which this record is related.")> _
		Public Overridable Property CaseTypeID() As Integer
		Get
			Return _CaseTypeID
		End Get
		Set(ByVal Value As Integer)
			If _CaseTypeID <> Value Then
				ValueChanged("CaseTypeID", _CaseTypeID, Value)
				_CaseTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "PaymentPlanType" 
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The payment plan type.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentPlanType"), CategoryAttribute("Database Fields"), DescriptionAttribute("The payment plan type.")> _
		Public Overridable Property PaymentPlanType() As String
		Get
			Return _PaymentPlanType
		End Get
		Set(ByVal Value As String)
			' VB string comparison is used here, so Nothing and String.Empty count as equal.
			If _PaymentPlanType <> Value Then
				' The 50-character limit is checked on the untrimmed value: a 52-character value
				' with two trailing spaces throws MaxLengthExceededException even though its
				' trimmed form would be 50 characters.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
				' ValueChanged receives the untrimmed value, while the field keeps the trimmed
				' one; assigning "Weekly " stores "Weekly", and assigning "Weekly " again compares
				' unequal with "Weekly" and runs ValueChanged and the event a second time.
				ValueChanged("PaymentPlanType", _PaymentPlanType, Value)
				' Trim removes leading and trailing white space, so the stored value can be
				' shorter than the one passed in.
				_PaymentPlanType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent PaymentPlanTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "FeeID" 
	''' <summary>
	''' Zero, the initial value, is what the item holds until a fee ID is assigned or loaded.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblFee of the fee to add when a payment plan is created.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblFee of the fee to add when a payment plan is created.")> _
		Public Overridable Property FeeID() As Integer
		Get
			Return _FeeID
		End Get
		Set(ByVal Value As Integer)
			If _FeeID <> Value Then
				ValueChanged("FeeID", _FeeID, Value)
				_FeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "CreateByUserID" 
	''' <summary>
	''' The attribute's ((0)) default is the column's; the field's own initial value is also 0.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
		Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "CreateDate" 
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
		Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date comparison includes the time of day, so two values on the same day that differ
			' by a second still count as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "ModifyByUserID" 
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
		Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "ModifyDate" 
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
		Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Same exact date and time comparison as CreateDate; assigning Date.MinValue to an
			' unset item changes nothing.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "AllowAddCase" 
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not a case can be added to this payment plan type.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowAddCase"), CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not a case can be added to this payment plan type.")> _
		Public Overridable Property AllowAddCase() As Boolean
		Get
			Return _AllowAddCase
		End Get
		Set(ByVal Value As Boolean)
			' Only a real flip between True and False reaches ValueChanged and
			' AllowAddCaseChanged.
			If _AllowAddCase <> Value Then
				ValueChanged("AllowAddCase", _AllowAddCase, Value)
				_AllowAddCase = Value
				If Not _bSuppressDirty Then
					RaiseEvent AllowAddCaseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "CheckAccountID" 
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID field for relating a check account to this payment plan", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckAccountID"), CategoryAttribute("Database Fields"), DescriptionAttribute("The ID field for relating a check account to this payment plan")> _
		Public Overridable Property CheckAccountID() As Integer
		Get
			Return _CheckAccountID
		End Get
		Set(ByVal Value As Integer)
			If _CheckAccountID <> Value Then
				ValueChanged("CheckAccountID", _CheckAccountID, Value)
				_CheckAccountID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CheckAccountIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "DefaultType" 
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this record is the default paymentplantype per casetype/courttype.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefaultType"), CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not this record is the default paymentplantype per casetype/courttype.")> _
		Public Overridable Property DefaultType() As Boolean
		Get
			Return _DefaultType
		End Get
		Set(ByVal Value As Boolean)
			' Setting the flag touches only this item; nothing here clears DefaultType on other
			' items of the same collection.
			If _DefaultType <> Value Then
				ValueChanged("DefaultType", _DefaultType, Value)
				_DefaultType = Value
				If Not _bSuppressDirty Then
					RaiseEvent DefaultTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 
	#Region "ServiceFeeID" 
	''' <summary>
	''' Holds a second fee ID, separate from FeeID; both follow the same change path.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblFee of the fee to add when a partial payment is applied to a payment plan of this type", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ServiceFeeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblFee of the fee to add when a partial payment is applied to a payment plan of this type")> _
		Public Overridable Property ServiceFeeID() As Integer
		Get
			Return _ServiceFeeID
		End Get
		Set(ByVal Value As Integer)
			If _ServiceFeeID <> Value Then
				ValueChanged("ServiceFeeID", _ServiceFeeID, Value)
				_ServiceFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ServiceFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region 

#End Region 

#Region "IDisposable" 
	''' <summary> 
	''' 'This Procedure Overrides the Base Class Dispose Procedure' This Disposer is called either by the instanciating code, or by the .NET Garbage Collector.  Either way, disposal should only occur once, so subsequent calls to this procedure should not attempt to Dispose() a second time. 
	''' </summary> 
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first, then the private global reference is cleared; any later read
		' of GlobalClass returns CourtDataLayer.GlobalsShared.
		MyBase.Dispose(disposing)
           Me._GlobalClass = Nothing
	End Sub


#End Region

End Class 'Base Class Shell 
