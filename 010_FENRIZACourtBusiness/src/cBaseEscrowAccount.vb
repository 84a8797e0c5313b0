' Holds one row of the tblEscrowAccount table as an abstract item class, with each column kept in
' a protected field behind an overridable property. Each setter runs the same steps: leave if the
' value is unchanged, reject strings longer than the column's MaxLength, pass the old and new
' values to the inherited ValueChanged, store the value (strings trimmed), then raise the field's
' own Changed event unless the inherited _bSuppressDirty flag is set. Both constructors end in
' Init. The database and global handles fall back to the shared instances when Nothing or the
' shared one is passed. Dispose drops the private global reference after the base cleanup.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


''' <summary>
''' Serializable lets .NET serialization handle instances. The table attribute names cEscrowAccount
''' as the item class and cEscrowAccounts as its collection.
''' </summary>
<System.Serializable(), FENRIZATableInfo("tblEscrowAccount", "(tblEscrowAccount table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.EscrowAccount, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEscrowAccount", CollectionClassName:="cEscrowAccounts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblEscrowAccount table has no MS_Description Extended Property) - Individual Row Class for the tblEscrowAccount Table")> _
Public MustInherit Class cBaseEscrowAccount
	Inherits FENRIZABaseClassItem

#Region "Global Database Instance"

	''' <summary>
	''' This field is set only when a non-shared global is passed to the constructor, so Nothing
	''' here means the shared globals are in use.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
''' <summary>
''' The global context is resolved on each read: the private instance if one was stored, otherwise
''' GlobalsShared, so callers get the shared instance whenever no private one was set.
''' </summary>
Public ReadOnly Property GlobalClass As cGlobal
	Get
		If _GlobalClass Is Nothing Then
			Return GlobalsShared
		Else
			Return _GlobalClass
		End If
	End Get
End Property

#End Region
#Region "Constructors/Destructors/Initializers"
	''' <summary>
	''' The base receives pDB first. This class then keeps private copies only when they differ from
	''' the shared ones, and Init runs last so it already sees those copies.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so GlobalClass keeps
' resolving to the shared instance and no second reference to it is held.
If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
_GlobalClass = pGlobal
End If

' The database follows the same rule: _DB_ is only overwritten by a connection object that is
' neither shared nor Nothing.
If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then
_DB_ = pDB
End If
		Init()
	End Sub

	''' <summary>
	''' The parameterless form leaves both private handles unset, so the item works against the
	''' shared database and globals.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
	''' <summary>
	''' Base initialization runs before the flag is set, so the base cannot overwrite _HasChildTable
	''' for this row type.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

#End Region


#Region "ParentIs... Region"

	''' <summary>
	''' Returns the inherited ParentCollection as the escrow account collection type. The attributes
	''' keep it out of data binding and property grids.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentEscrowAccounts As cEscrowAccounts
		Get
			Return ParentCollection
		End Get
	End Property

#End Region
#Region "ID Property and Primary Key ID Properties"

	''' <summary>
	''' ID reads and writes the same field as EscrowAccountID, but its setter assigns directly, so
	''' changing ID makes no ValueChanged call and raises no EscrowAccountIDChanged event.
	''' </summary>
	Public Overrides Property ID As Integer
		Get
			Return _EscrowAccountID
		End Get
		Set(ByVal pEscrowAccountID As Integer)
			_EscrowAccountID = pEscrowAccountID
		End Set
	End Property

#End Region
#Region "Change Events"

	''' <summary>
	''' Each Changed event below is raised by its property setter only after the new value is
	''' stored, only when it differs from the old one, and never while _bSuppressDirty is True.
	''' </summary>
	<Description("Event fired when the value in the ""EscrowAccountID"" property changes."), Category("Field Change Events")> _
	Public Event EscrowAccountIDChanged As EventHandler

	<Description("Event fired when the value in the ""AccountCode"" property changes."), Category("Field Change Events")> _
	Public Event AccountCodeChanged As EventHandler

	<Description("Event fired when the value in the ""AccountName"" property changes."), Category("Field Change Events")> _
	Public Event AccountNameChanged As EventHandler

	<Description("Event fired when the value in the ""Address1"" property changes."), Category("Field Change Events")> _
	Public Event Address1Changed As EventHandler

	<Description("Event fired when the value in the ""Address2"" property changes."), Category("Field Change Events")> _
	Public Event Address2Changed As EventHandler

	<Description("Event fired when the value in the ""City"" property changes."), Category("Field Change Events")> _
	Public Event CityChanged As EventHandler

	<Description("Event fired when the value in the ""State"" property changes."), Category("Field Change Events")> _
	Public Event StateChanged As EventHandler

	<Description("Event fired when the value in the ""Zip"" property changes."), Category("Field Change Events")> _
	Public Event ZipChanged As EventHandler

	<Description("Event fired when the value in the ""Country"" property changes."), Category("Field Change Events")> _
	Public Event CountryChanged As EventHandler

	<Description("Event fired when the value in the ""Phone"" property changes."), Category("Field Change Events")> _
	Public Event PhoneChanged As EventHandler

	<Description("Event fired when the value in the ""EMail"" property changes."), Category("Field Change Events")> _
	Public Event EMailChanged As EventHandler

	<Description("Event fired when the value in the ""Active"" property changes."), Category("Field Change Events")> _
	Public Event ActiveChanged As EventHandler

	<Description("Event fired when the value in the ""EscrowBalance"" property changes."), Category("Field Change Events")> _
	Public Event EscrowBalanceChanged As EventHandler

	<Description("Event fired when the value in the ""MinEscrowBalance"" property changes."), Category("Field Change Events")> _
	Public Event MinEscrowBalanceChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region
#Region "Public Properties"


#Region "Database Fields"
	'Primary key of tblEscrowAccount

	Protected _EscrowAccountID As Integer = 0

	''' <summary>
	''' This is the primary key. Unlike ID, its setter follows the same unchanged-check,
	''' ValueChanged, store, event sequence as the other columns.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key of tblEscrowAccount", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EscrowAccountID")> _
	<Category("Database Fields")> _
	<Description("Primary key of tblEscrowAccount")> _
	Public Overridable Property EscrowAccountID() As Integer
		Get
			Return _EscrowAccountID
		End Get
		Set(ByVal Value As Integer)
			If _EscrowAccountID = Value Then Exit Property
			' ValueChanged is called before the field is overwritten so it still receives the old
			' value, e.g. ("EscrowAccountID", 5, 7) when changing 5 to 7.
			ValueChanged("EscrowAccountID", _EscrowAccountID, Value)
			_EscrowAccountID = Value
			If Not _bSuppressDirty Then
				RaiseEvent EscrowAccountIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Escrow account code.

	Protected _AccountCode As String = String.Empty

	''' <summary>
	''' AccountCode shows the string pattern that every text column below repeats; only the length
	''' limit differs.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Escrow account code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccountCode")> _
	<Category("Database Fields")> _
	<Description("Escrow account code.")> _
	Public Overridable Property AccountCode() As String
		Get
			Return _AccountCode
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as an empty string, so assigning Nothing when the
			' stored value is empty exits here. With a non-empty stored value, Value.Length on the
			' next line throws instead.
			If _AccountCode = Value Then Exit Property
			' The limit is checked on the untrimmed value: 52 characters that would trim to 50
			' still throw MaxLengthExceededException, which receives the table name and the
			' setter's method name.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			' The raw value is passed on here, while the field gets the trimmed one. Setting " AB
			' " over a stored "AB" passes the equality test and reports ("AccountCode", "AB", " AB
			' ") even though the stored text stays "AB".
			ValueChanged("AccountCode", _AccountCode, Value)
			' Leading and trailing spaces are dropped, so the property can read back shorter than
			' what was assigned.
			_AccountCode = Value.Trim
			' When _bSuppressDirty is set only the event is skipped, because ValueChanged has
			' already run and the field is already updated.
			If Not _bSuppressDirty Then
				RaiseEvent AccountCodeChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Name associated with escrow account.

	Protected _AccountName As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name associated with escrow account.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccountName")> _
	<Category("Database Fields")> _
	<Description("Name associated with escrow account.")> _
	Public Overridable Property AccountName() As String
		Get
			Return _AccountName
		End Get
		Set(ByVal Value As String)
			If _AccountName = Value Then Exit Property
			' The 255-character limit matches the varchar(255) column.
			If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("AccountName", _AccountName, Value)
			_AccountName = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent AccountNameChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Line 1 of street address.

	Protected _Address1 As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of street address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
	<Category("Database Fields")> _
	<Description("Line 1 of street address.")> _
	Public Overridable Property Address1() As String
		Get
			Return _Address1
		End Get
		Set(ByVal Value As String)
			If _Address1 = Value Then Exit Property
			' Address lines are limited to 100 characters, checked before trimming.
			If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("Address1", _Address1, Value)
			_Address1 = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Line 2 of street address, i.e. Suite# or Apt #.

	Protected _Address2 As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of street address, i.e. Suite# or Apt #.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
	<Category("Database Fields")> _
	<Description("Line 2 of street address, i.e. Suite# or Apt #.")> _
	Public Overridable Property Address2() As String
		Get
			Return _Address2
		End Get
		Set(ByVal Value As String)
			If _Address2 = Value Then Exit Property
			If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("Address2", _Address2, Value)
			_Address2 = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'City

	Protected _City As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
	<Category("Database Fields")> _
	<Description("City")> _
	Public Overridable Property City() As String
		Get
			Return _City
		End Get
		Set(ByVal Value As String)
			If _City = Value Then Exit Property
			' City, State, Zip, Country, Phone and EMail all use a 50-character limit.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("City", _City, Value)
			_City = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent CityChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'State

	Protected _State As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
	<Category("Database Fields")> _
	<Description("State")> _
	Public Overridable Property State() As String
		Get
			Return _State
		End Get
		Set(ByVal Value As String)
			If _State = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("State", _State, Value)
			_State = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent StateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Zip Code

	Protected _Zip As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip")> _
	<Category("Database Fields")> _
	<Description("Zip Code")> _
	Public Overridable Property Zip() As String
		Get
			Return _Zip
		End Get
		Set(ByVal Value As String)
			If _Zip = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("Zip", _Zip, Value)
			_Zip = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent ZipChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Country

	Protected _Country As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
	<Category("Database Fields")> _
	<Description("Country")> _
	Public Overridable Property Country() As String
		Get
			Return _Country
		End Get
		Set(ByVal Value As String)
			If _Country = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("Country", _Country, Value)
			_Country = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent CountryChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Primary phone number associated with escrow account.

	Protected _Phone As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Primary phone number associated with escrow account.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone")> _
	<Category("Database Fields")> _
	<Description("Primary phone number associated with escrow account.")> _
	Public Overridable Property Phone() As String
		Get
			Return _Phone
		End Get
		Set(ByVal Value As String)
			' Phone is kept as free text, with no format check beyond the 50-character limit.
			If _Phone = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("Phone", _Phone, Value)
			_Phone = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent PhoneChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Primary e-mail address associated with escrow account.

	Protected _EMail As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Primary e-mail address associated with escrow account.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EMail")> _
	<Category("Database Fields")> _
	<Description("Primary e-mail address associated with escrow account.")> _
	Public Overridable Property EMail() As String
		Get
			Return _EMail
		End Get
		Set(ByVal Value As String)
			' E-mail text gets the same length-then-trim handling and no format check.
			If _EMail = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
			ValueChanged("EMail", _EMail, Value)
			_EMail = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent EMailChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Indicates if escrow account is active or not.  Only active accounts can be used when paying for receipts with escrow.

	Protected _Active As Boolean = False

	''' <summary>
	''' Active defaults to False, matching the column default of 0. Non-string fields get no
	''' trimming or length check.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if escrow account is active or not.  Only active accounts can be used when paying for receipts with escrow.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
	<Category("Database Fields")> _
	<Description("Indicates if escrow account is active or not.  Only active accounts can be used when paying for receipts with escrow.")> _
	Public Overridable Property Active() As Boolean
		Get
			Return _Active
		End Get
		Set(ByVal Value As Boolean)
			If _Active = Value Then Exit Property
			ValueChanged("Active", _Active, Value)
			_Active = Value
			If Not _bSuppressDirty Then
				RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Current escrow balance.

	Protected _EscrowBalance As Decimal = 0

	''' <summary>
	''' The setter stores any Decimal, including negatives, and nothing here compares it with
	''' MinEscrowBalance.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Current escrow balance.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="EscrowBalance")> _
	<Category("Database Fields")> _
	<Description("Current escrow balance.")> _
	Public Overridable Property EscrowBalance() As Decimal
		Get
			Return _EscrowBalance
		End Get
		Set(ByVal Value As Decimal)
			If _EscrowBalance = Value Then Exit Property
			ValueChanged("EscrowBalance", _EscrowBalance, Value)
			_EscrowBalance = Value
			If Not _bSuppressDirty Then
				RaiseEvent EscrowBalanceChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Minimum escrow balance allowed.

	Protected _MinEscrowBalance As Decimal = 0

	''' <summary>
	''' The value is stored as given, and this class applies no relation between the minimum and the
	''' current balance.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Minimum escrow balance allowed.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="MinEscrowBalance")> _
	<Category("Database Fields")> _
	<Description("Minimum escrow balance allowed.")> _
	Public Overridable Property MinEscrowBalance() As Decimal
		Get
			Return _MinEscrowBalance
		End Get
		Set(ByVal Value As Decimal)
			If _MinEscrowBalance = Value Then Exit Property
			ValueChanged("MinEscrowBalance", _MinEscrowBalance, Value)
			_MinEscrowBalance = Value
			If Not _bSuppressDirty Then
				RaiseEvent MinEscrowBalanceChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Party ID that created this record.

	Protected _CreateByUserID As Integer = 0

	''' <summary>
	''' The audit columns are plain settable properties that this class never fills itself.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'The date/time this record was created.

	Protected _CreateDate As Date = Nothing

	''' <summary>
	''' Date fields start as Nothing, which for a Date is Date.MinValue, so an unsaved row reads
	''' that value rather than an empty date.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares the full date and time, so a value differing only in
			' milliseconds still counts as a change.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'Party ID that last modified this record.

	Protected _ModifyByUserID As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	'The last date/time this record was modified.

	Protected _ModifyDate As Date = Nothing

	''' <summary>
	''' ModifyDate follows the same pattern as CreateDate. The getdate() default in the attribute is
	''' metadata only, and this setter does not apply it.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

#End Region
#Region "Base Class Overrides"
	''' <summary>
	''' Base disposal runs first, then the private global reference is cleared, after which
	''' GlobalClass resolves to GlobalsShared again.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
