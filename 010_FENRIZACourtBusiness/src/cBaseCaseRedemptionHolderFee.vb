Imports System
Imports System.Data
Imports System.Data.Common
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes



''' <summary>
''' Abstract base for one tblCaseRedemptionHolderFee row. cCaseRedemptionHolderFee is named in
''' the table attribute as the single class, and cCaseRedemptionHolderFees as the collection
''' class.
''' </summary>
<Serializable()>
<FENRIZATableInfo( "tblCaseRedemptionHolderFee", "Stores data for case redemption holder fees.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseRedemptionHolderFee", CollectionClassName:="cCaseRedemptionHolderFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<System.ComponentModel.Category("Foreign Parents")>
<System.ComponentModel.Description("Stores data for case redemption holder fees. - Individual Row Class for the tblCaseRedemptionHolderFee Table")> _
Public MustInherit Class cBaseCaseRedemptionHolderFee
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	#Region " Global Class & DB Override & Deconstructor "

	' This class gets a link to the Global Class Automatically

	' ReadOnly GlobalClass: returns the correct global class for this class (shared instance if passed global is nothing)
	' to enable writes for this class, do not set the global to nothing, make sure its readonly = false
	' if a procedure needs to temporarily force settings through on a readonly subclass, force readonly = false then reset after

	''' <summary>
	''' Stores a link to the Global Class
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' readonly: returns the correct global class for this class (shared instance if passed global is nothing)
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A Nothing field means "use the shared global". The constructor never stores the
			' shared instance here, so this fallback is the only route to it.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' <summary>
	''' Creates a new object pointed to the DB provided
	''' </summary>
	''' <param name="pDB"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Store the global only when it is a distinct instance. Passing Nothing or the shared
		' global leaves the field empty, so GlobalClass resolves to the shared one.
		If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' Same rule for the database. Only a non-shared, non-Nothing DB overrides _DB_.
		If Not (pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing) Then
			_DB_ = pDB
		End If
		' Init runs after the global and DB are assigned, so an override of Init can already
		' use them.
		Init()
	End Sub

	''' <summary>
	''' No DB or global is supplied here, so GlobalClass always returns the shared global until
	''' something sets _GlobalClass.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' This procedure is run automatically on the New method of this class.  
	''' Use it to set class defaults you need to run on each new instance of this class.
	''' Don't forget to run MyBase.Init() if you override this method to keep the base class initialization working.
	''' </summary>
	''' <remarks></remarks>
	Public Overrides Sub Init()
		' Base initialization must run before this class sets its own defaults.
		MyBase.Init()
		'Start Properties Initialization Section
		_HasChildTable = False
		'End Properties Initialization Section
	End Sub

	#End Region

	#Region " ParentCaseRedemptionHolderFees used for Holder Collection Child/Parent Searches Reverse Iterative Find "

	''' <summary>
	''' Returns the parent collection cast to the parent type
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Used for child/parent relationship searches by cCaseRedemptionHolderFee</remarks>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseRedemptionHolderFees() As cCaseRedemptionHolderFees
     
     Get 'Return Belongs to Collection
				' Returns Nothing when the item belongs to no collection. It throws
				' InvalidCastException if the parent collection is some other type.
				Return CType(ParentCollection, cCaseRedemptionHolderFees)
     End Get
    
	End Property

	#End Region

	#Region " Abstract Methods and Properties "

	''' <summary>
	''' Returns the primary key of this item
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overrides Property ID() As Integer
		Get
			' Reads the same field as CaseRedemptionHolderFeeID.
			Return _CaseRedemptionHolderFeeID
		End Get
		Set(ByVal value As Integer)
			' Writing through ID skips the equality check, ValueChanged and the changed event
			' that the CaseRedemptionHolderFeeID setter performs.
			_CaseRedemptionHolderFeeID = value
		End Set
	End Property

	#End Region

	#Region " Events "

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the CaseRedemptionHolderFeeID property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseRedemptionHolderFeeID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseRedemptionHolderFeeIDChanged As System.EventHandler
	
	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the PartyType property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""PartyType"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event PartyTypeChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the FeeType property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""FeeType"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event FeeTypeChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the FeeAmount property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""FeeAmount"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event FeeAmountChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the Note property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""Note"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event NoteChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the CreateByUserID property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the CreateDate property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the ModifyByUserID property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the ModifyDate property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler

	''' <summary>
	''' Notifies when a property value changes.
	''' </summary>
	''' <remarks>This event is fired when the value of the CaseRedemptionID property is modified.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseRedemptionID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseRedemptionIDChanged As System.EventHandler

	#End Region

	#Region " DB Property Declarations - Primitive Types "

	' Primitive Property Declarations 
	''' <summary>
	''' Storage for the CaseRedemptionHolderFeeID property.
	''' </summary>
	''' <remarks></remarks>
	Protected _CaseRedemptionHolderFeeID As Integer = 0
	''' <summary>
	''' Storage for the PartyType property.
	''' </summary>
	''' <remarks></remarks>
	Protected _PartyType As String = String.Empty
	''' <summary>
	''' Storage for the FeeType property.
	''' </summary>
	''' <remarks></remarks>
	Protected _FeeType As String = String.Empty
	''' <summary>
	''' Storage for the FeeAmount property.
	''' </summary>
	''' <remarks></remarks>
	Protected _FeeAmount As Decimal = Decimal.Zero
	''' <summary>
	''' Storage for the Note property.
	''' </summary>
	''' <remarks></remarks>
	Protected _Note As String = String.Empty
	''' <summary>
	''' Storage for the CreateByUserID property.
	''' </summary>
	''' <remarks></remarks>
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Storage for the CreateDate property.
	''' </summary>
	''' <remarks></remarks>
	Protected _CreateDate As Date = Date.MinValue
	''' <summary>
	''' Storage for the ModifyByUserID property.
	''' </summary>
	''' <remarks></remarks>
	Protected _ModifyByUserID As Integer = 0
	''' <summary>
	''' Storage for the ModifyDate property.
	''' </summary>
	''' <remarks></remarks>
	Protected _ModifyDate As Date = Date.MinValue
	''' <summary>
	''' Storage for the CaseRedemptionID property.
	''' </summary>
	''' <remarks></remarks>
	Protected _CaseRedemptionID As Integer = 0

	#End Region

	#Region " Primitive Public Properties DBColumn (Single Value per Row Properties and Foreign Key Fields) "

	''' <summary>
	''' The primary key for this holder fee record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this holder fee record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRedemptionHolderFeeID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The primary key for this holder fee record.")> _
	Public Overridable Property CaseRedemptionHolderFeeID() As Integer
		Get
			Return _CaseRedemptionHolderFeeID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value does nothing: no ValueChanged call and no event.
			If Not (_CaseRedemptionHolderFeeID = Value) Then
				' ValueChanged must see the old value, so it is called before the field is
				' overwritten on the next line.
				ValueChanged("CaseRedemptionHolderFeeID", _CaseRedemptionHolderFeeID, Value)
				_CaseRedemptionHolderFeeID = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					' _bSuppressDirty only silences the event. ValueChanged has already been
					' called and the field already updated.
					RaiseEvent CaseRedemptionHolderFeeIDChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The type of party related to this holder fee.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The type of party related to this holder fee.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyType")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The type of party related to this holder fee.")> _
	Public Overridable Property PartyType() As String
		Get
			Return _PartyType
		End Get
		Set(ByVal Value As String)
			' VB string "=" treats Nothing and "" as equal, so Nothing over an empty value is
			' a no-op. Nothing over a non-empty value reaches Value.Length and throws
			' NullReferenceException.
			If Not (_PartyType = Value) Then
				' The limit of 50 matches the varchar(50) column. It is checked before
				' trimming, so a 52-character value with 2 trailing spaces throws even though
				' it would store as 50.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				' The comparison and ValueChanged use the untrimmed value. Example: stored
				' "Civil", assigned "Civil " counts as a change and fires the event, yet
				' "Civil" is stored again.
				ValueChanged("PartyType", _PartyType, Value)
				' Leading and trailing spaces are never stored, so reading back may not equal
				' what was assigned.
				_PartyType = Value.Trim
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent PartyTypeChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The type of fee for this holder fee record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The type of fee for this holder fee record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeType")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The type of fee for this holder fee record.")> _
	Public Overridable Property FeeType() As String
		Get
			Return _FeeType
		End Get
		Set(ByVal Value As String)
			' Same Nothing behaviour as PartyType: Nothing over a non-empty value throws
			' NullReferenceException at Value.Length.
			If Not (_FeeType = Value) Then
				' Matches the varchar(50) column and is checked on the untrimmed value. A
				' value that is only too long because of surrounding spaces still throws.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				' The untrimmed value is passed here and compared above, while the trimmed one
				' is stored.
				ValueChanged("FeeType", _FeeType, Value)
				_FeeType = Value.Trim
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent FeeTypeChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The amount for this holder fee record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount for this holder fee record.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FeeAmount")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The amount for this holder fee record.")> _
	Public Overridable Property FeeAmount() As Decimal
		Get
			Return _FeeAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores scale, so assigning 1.00 over 1.0 is not a change. No
			' range or sign check is applied before the money column.
			If Not (_FeeAmount = Value) Then
				ValueChanged("FeeAmount", _FeeAmount, Value)
				_FeeAmount = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent FeeAmountChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Additional notes on this holder fee record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Additional notes on this holder fee record.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Note")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Additional notes on this holder fee record.")> _
	Public Overridable Property Note() As String
		Get
			Return _Note
		End Get
		Set(ByVal Value As String)
			' No length check because the column is varchar(max) (MaxLength -1). Nothing over
			' a non-empty note throws NullReferenceException at Value.Trim.
			If Not (_Note = Value) Then
				ValueChanged("Note", _Note, Value)
				' The comparison above uses the untrimmed value, so adding only surrounding
				' spaces fires NoteChanged without changing what is stored.
				_Note = Value.Trim
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent NoteChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The user that created this record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The user that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Audit user IDs default to 0. The setter accepts any integer; nothing here checks
			' that the user exists.
			If Not (_CreateByUserID = Value) Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Defaults to Date.MinValue until set. Equality is exact to the tick, so the same
			' moment with a different time part counts as a change.
			If Not (_CreateDate = Value) Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The last user to modify this record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last user to modify this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If Not (_ModifyByUserID = Value) Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Same exact comparison as CreateDate. Nothing in this class stamps the value; it
			' changes only when assigned.
			If Not (_ModifyDate = Value) Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The foreign key to the associated CaseRedemption record.
	''' </summary>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the associated CaseRedemption record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRedemptionID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The foreign key to the associated CaseRedemption record.")> _
	Public Overridable Property CaseRedemptionID() As Integer
		Get
			Return _CaseRedemptionID
		End Get
		Set(ByVal Value As Integer)
			' Defaults to 0 until the parent redemption is assigned. This setter performs no
			' check that the parent row exists.
			If Not (_CaseRedemptionID = Value) Then
				ValueChanged("CaseRedemptionID", _CaseRedemptionID, Value)
				_CaseRedemptionID = Value
				' Dirty tracking only if the property name is passed and changes
				If Not _bSuppressDirty Then
					RaiseEvent CaseRedemptionIDChanged(Me, EventArgs.Empty) ' Fires the Changed Event
				End If
			End If
		End Set
	End Property

	#End Region

	#Region " Public Function Overrides "


	#End Region

	#Region " Private Sub Overrides "

	''' <summary>
	''' The base is disposed first. Clearing the global afterwards makes GlobalClass fall back
	''' to the shared instance.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
		' run any other code needed to destroy / deconstruct this class
	End Sub

	#End Region

	#Region " ForeignKeyTable Parents "


	#End Region

	#Region " ForeignKeyTable Children "


	#End Region

End Class
