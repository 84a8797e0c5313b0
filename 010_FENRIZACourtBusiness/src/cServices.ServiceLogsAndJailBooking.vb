' Provides a table-bound collection base for service log rows and two serializable carriers that
' hold a jail booking and its charges. The collection is built over a database handle and an
' optional global context. It resolves that context to the shared instance whenever it holds none
' of its own. It can load rows by primary key through a parameterized query and look an item up by
' the same key. The carrier classes have no logic beyond setters that skip unchanged values and
' trim strings, and a booking carries its charges as a list that is serialized along with it.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Namespaces
Imports FENRIZA.Court.Business.Services

#Region "cServiceLogs Class"

''' <summary>
''' Abstract collection base that its attribute binds to tblServiceLog, with cServiceLog as the item
''' type; being MustInherit, it is used only through a derived class. The attribute also records the
''' single and collection class names and flags such as IsAdminClass and HasGlobalPointer as
''' metadata on the type.
''' </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblServiceLog", _
			"Log table for activity performed by external services supporting Benchmark", _
			FENRIZATableInfo.eClassType.Base, _
			FENRIZATableInfo.eCollectionOrItem.Collection, _
			ExcludeAudit:=False, _
			ExcludeModify:=False, _
			SingleClassName:="cServiceLog", _
			CollectionClassName:="cServiceLogs", _
			HasGlobalPointer:=True, _
			IsAdminClass:=True, _
			IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cServiceLog objects for tblServiceLog Table - Log table for activity performed by external services supporting Benchmark")> _
Public MustInherit Class cBaseServiceLogs
	Inherits FENRIZABaseClassCollection(Of cServiceLog)

	''' <summary>
	''' Holds a caller-supplied context only when it differs from the shared one. Nothing means "use
	''' the shared context", so GlobalClass follows whatever the shared instance is at read time
	''' rather than a reference captured at construction.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Resolves on every read. An instance built with pGlobal = Nothing, or with the shared
	''' instance itself, keeps _GlobalClass as Nothing, so each read returns
	''' CourtDataLayer.GlobalsShared as it stands at that moment. An instance built with some other
	''' cGlobal returns that object until Dispose clears it.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then 'assume global context
				Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' <summary>
	''' Passes pDB to the base constructor first, then records the per-instance overrides, then
	''' calls Init, so Init runs with both overrides already in place.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The comparison is by reference (Is), so passing the shared context explicitly is treated
		' the same as passing Nothing, and nothing is stored.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to the database. The inherited _DB_ field is set only for a
		' non-null handle that is not the shared DataBaseShared object; otherwise it stays as the
		' base constructor left it.
		If pDB IsNot Nothing AndAlso Not pDB Is FENRIZA.Court.Business.CourtDataLayer.DataBaseShared Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' With no arguments, the implicit parameterless base constructor runs and no database override
	''' is recorded, so the instance relies on the shared context through GlobalClass.
	''' </summary>
	Public Sub New()
		_GlobalClass = Nothing
		Init()
	End Sub

#Region " Load By Index Routines "

	''' <summary>
	''' Declares as metadata the index this loader follows: its name, table and key column. The
	''' method body itself does not read the attribute.
	''' </summary>
	<IndexInfoItem("PK_tblServiceLog", _
								"", _
								True, _
								True, _
								True, _
								"tblServiceLog", _
								"ServiceLogID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblServiceLog index on the ServiceLogID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByServiceLogID(ByVal pServiceLogID As Integer) As Integer
		' The column list and table name come from the collection's own metadata, not from the
		' caller, so the query follows the mapped fields. WITH (NOLOCK) is the SQL Server hint
		' that reads without taking shared locks, so rows from uncommitted transactions can be
		' returned.
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
				"WHERE ServiceLogID = @ServiceLogID"
		' This method owns the command and disposes it in the Finally block, whatever Load does.
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		Dim iRowCount As Integer
		Try
			' Binding the value as @ServiceLogID keeps the integer out of the SQL text, so the
			' same statement text is sent for every key.
			cmd.Parameters.Add(_DB.Param("@ServiceLogID", pServiceLogID))
			' Load runs the command against this collection, and its return value is passed
			' straight back as the count. Because ServiceLogID is the primary key, at most one row
			' can satisfy the WHERE clause.
			iRowCount = Load(cmd)
		Finally
			' Runs even if Add or Load throws, so the command is released on failure. The
			' exception still reaches the caller because there is no Catch.
			cmd.Dispose()
		End Try
		' Reached only when the Try completes normally, so a failed load never returns a count.
		Return iRowCount
	End Function

#End Region

#Region " Get By Index Routines "

	''' <summary>
	''' Issues no query of its own. It hands the column name and key to the inherited
	''' GetItemByFieldValue; LoadByServiceLogID is the method here that reads the table.
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblServiceLog index on the ServiceLogID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByServiceLogID(ByVal pServiceLogID As Integer) As cServiceLog
		Return GetItemByFieldValue("ServiceLogID", pServiceLogID)
	End Function

#End Region

	''' <summary>
	''' Base disposal runs first, then the context override is dropped. After that, GlobalClass
	''' falls back to the shared context instead of returning the released reference.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class

#End Region

Namespace Services

#Region "JailBooking Class"
''' <summary>
''' Serializable carrier for one jail booking row. Each scalar property carries a DBColumn attribute
''' naming its column, database type, length and description, and the object also owns a list of its
''' charges. Apart from the attributes, all behavior sits in the property setters.
''' </summary>
<Serializable()> _
Public Class JailBooking

#Region " Private Variable Declarations "

	Private _jailBookingID As Integer
	''' <summary>
	''' Every string field starts as String.Empty, and the string setters either ignore Nothing or
	''' throw on it. As a result, the string getters never return Nothing.
	''' </summary>
	Private _bookingNumber As String = String.Empty
	Private _nameRefNumber As String = String.Empty
	Private _dateTimeIn As DateTime
	Private _obts As String = String.Empty
	Private _juvenile As Boolean
	Private _sealed As Boolean
	Private _lastName As String = String.Empty
	Private _firstName As String = String.Empty
	Private _middleName As String = String.Empty
	Private _aliasName As String = String.Empty
	Private _dateOfBirth As DateTime
	Private _race As String = String.Empty
	Private _gender As String = String.Empty
	Private _sSN As String = String.Empty
	Private _height As String = String.Empty
	Private _weight As String = String.Empty
	Private _eyeColor As String = String.Empty
	Private _hairColor As String = String.Empty
	Private _identifyingCharacteristics As String = String.Empty
	Private _address1 As String = String.Empty
	Private _address2 As String = String.Empty
	Private _city As String = String.Empty
	Private _state As String = String.Empty
	Private _zipCode As String = String.Empty
	Private _country As String = String.Empty
	Private _comments As String = String.Empty
	Private _caseID As Integer
	Private _partyID As Integer
#End Region

#Region " Public Property Declarations "

	''' <summary>
	''' The only property in this class marked PrimaryKey:=True. An instance that was never assigned
	''' reports 0, the Integer default.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID")> _
	<System.ComponentModel.Description("Primary Key")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property JailBookingID() As Integer
		Get
			Return _jailBookingID
		End Get
		Set(ByVal Value As Integer)
			' For value types the guard changes nothing observable, since assigning an equal value
			' leaves the same state; the setter acts as a plain assignment.
			If _jailBookingID <> Value Then
				_jailBookingID = Value
			End If
		End Set
	End Property

	''' <summary>
	''' Same column name, DbType and length as JailBookingCharge.BookingNumber.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The booking number", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
	<System.ComponentModel.Description("The booking number")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property BookingNumber() As String
		Get
			Return _bookingNumber
		End Get
		Set(ByVal Value As String)
			' The equality test uses the raw value before trimming, so "A12 " assigned over "A12"
			' passes the guard and still stores "A12". Under VB string comparison, Nothing equals
			' an empty string. Assigning Nothing to an empty field is therefore ignored, while
			' assigning Nothing to a non-empty field reaches Value.Length and throws
			' NullReferenceException.
			If _bookingNumber <> Value Then
				If Value.Length > 25 Then
				End If
				' Stores the trimmed text, so the value read back can be shorter than the one
				' written: "  B-1001 " becomes "B-1001". A value stored through this setter never
				' keeps leading or trailing whitespace.
				_bookingNumber = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The reference number of the name record in the Jail system", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NameRefNumber")> _
	<System.ComponentModel.Description("The reference number of the name record in the Jail system")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property NameRefNumber() As String
		Get
			Return _nameRefNumber
		End Get
		Set(ByVal Value As String)
			If _nameRefNumber <> Value Then
				If Value.Length > 25 Then
				End If
				_nameRefNumber = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' DateTime is a value type, so an unset booking holds DateTime.MinValue here rather than
	''' Nothing. The attribute maps the property to a datetime column.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Date the subject was brought into the jail", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateTimeIn")> _
	<System.ComponentModel.Description("The Date the subject was brought into the jail")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property DateTimeIn() As DateTime
		Get
			Return _dateTimeIn
		End Get
		Set(ByVal Value As DateTime)
			' An exact DateTime comparison: two values that differ only in ticks or Kind-free
			' precision are unequal, so the newer one is stored.
			If _dateTimeIn <> Value Then
				_dateTimeIn = Value
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Obts", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Obts")> _
	<System.ComponentModel.Description("Obts")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Obts() As String
		Get
			Return _obts
		End Get
		Set(ByVal Value As String)
			If _obts <> Value Then
				If Value.Length > 25 Then
				End If
				_obts = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Booleans default to False, so a booking whose Juvenile and Sealed flags are never set reads
	''' as neither. Both map to bit columns.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Juvenile", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Juvenile")> _
	<System.ComponentModel.Description("Juvenile")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Juvenile() As Boolean
		Get
			Return _juvenile
		End Get
		Set(ByVal Value As Boolean)
			If _juvenile <> Value Then
				_juvenile = Value
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Sealed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Sealed")> _
	<System.ComponentModel.Description("Sealed")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Sealed() As Boolean
		Get
			Return _sealed
		End Get
		Set(ByVal Value As Boolean)
			If _sealed <> Value Then
				_sealed = Value
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Last Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastName")> _
	<System.ComponentModel.Description("Last Name")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property LastName() As String
		Get
			Return _lastName
		End Get
		Set(ByVal Value As String)
			If _lastName <> Value Then
				If Value.Length > 100 Then
				End If
				_lastName = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="First Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstName")> _
	<System.ComponentModel.Description("First Name")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property FirstName() As String
		Get
			Return _firstName
		End Get
		Set(ByVal Value As String)
			If _firstName <> Value Then
				If Value.Length > 100 Then
				End If
				_firstName = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Middle Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MiddleName")> _
	<System.ComponentModel.Description("Middle Name")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property MiddleName() As String
		Get
			Return _middleName
		End Get
		Set(ByVal Value As String)
			If _middleName <> Value Then
				If Value.Length > 100 Then
				End If
				_middleName = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Alias Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AliasName")> _
	<System.ComponentModel.Description("Alias Name")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property AliasName() As String
		Get
			Return _aliasName
		End Get
		Set(ByVal Value As String)
			If _aliasName <> Value Then
				If Value.Length > 100 Then
				End If
				_aliasName = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same rules as DateTimeIn. Unset, it reads DateTime.MinValue, and any value
	''' differing by even one tick replaces the stored one.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DateOfBirth", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateOfBirth")> _
	<System.ComponentModel.Description("DateOfBirth")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property DateOfBirth() As DateTime
		Get
			Return _dateOfBirth
		End Get
		Set(ByVal Value As DateTime)
			If _dateOfBirth <> Value Then
				_dateOfBirth = Value
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Race", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race")> _
	<System.ComponentModel.Description("Race")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Race() As String
		Get
			Return _race
		End Get
		Set(ByVal Value As String)
			If _race <> Value Then
				If Value.Length > 25 Then
				End If
				_race = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Gender", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Gender")> _
	<System.ComponentModel.Description("Gender")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Gender() As String
		Get
			Return _gender
		End Get
		Set(ByVal Value As String)
			If _gender <> Value Then
				If Value.Length > 25 Then
				End If
				_gender = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SSN", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
	<System.ComponentModel.Description("SSN")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property SSN() As String
		Get
			Return _sSN
		End Get
		Set(ByVal Value As String)
			If _sSN <> Value Then
				If Value.Length > 25 Then
				End If
				_sSN = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Height and Weight are text rather than numbers, with length 10 in their metadata. Apart from
	''' trimming, values keep whatever units or format the source supplied.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Height", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height")> _
	<System.ComponentModel.Description("Height")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Height() As String
		Get
			Return _height
		End Get
		Set(ByVal Value As String)
			If _height <> Value Then
				If Value.Length > 10 Then
				End If
				_height = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Weight", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weight")> _
	<System.ComponentModel.Description("Weight")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Weight() As String
		Get
			Return _weight
		End Get
		Set(ByVal Value As String)
			If _weight <> Value Then
				If Value.Length > 10 Then
				End If
				_weight = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Eye Color", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EyeColor")> _
	<System.ComponentModel.Description("Eye Color")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property EyeColor() As String
		Get
			Return _eyeColor
		End Get
		Set(ByVal Value As String)
			If _eyeColor <> Value Then
				If Value.Length > 50 Then
				End If
				_eyeColor = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Hair Color", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HairColor")> _
	<System.ComponentModel.Description("Hair Color")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property HairColor() As String
		Get
			Return _hairColor
		End Get
		Set(ByVal Value As String)
			If _hairColor <> Value Then
				If Value.Length > 50 Then
				End If
				_hairColor = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Declared with MaxLength -1, as is Comments. Unlike the other string setters, this one has no
	''' length branch, only the equality guard and Trim.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Identifying Characteristics", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IdentifyingCharacteristics")> _
	<System.ComponentModel.Description("Identifying Characteristics")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property IdentifyingCharacteristics() As String
		Get
			Return _identifyingCharacteristics
		End Get
		Set(ByVal Value As String)
			' With Nothing, the guard passes only when the field is non-empty; Value.Trim() then
			' throws NullReferenceException.
			If _identifyingCharacteristics <> Value Then
				_identifyingCharacteristics = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
	<System.ComponentModel.Description("Address1")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Address1() As String
		Get
			Return _address1
		End Get
		Set(ByVal Value As String)
			If _address1 <> Value Then
				If Value.Length > 255 Then
				End If
				_address1 = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
	<System.ComponentModel.Description("Address2")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Address2() As String
		Get
			Return _address2
		End Get
		Set(ByVal Value As String)
			If _address2 <> Value Then
				If Value.Length > 255 Then
				End If
				_address2 = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
	<System.ComponentModel.Description("City")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property City() As String
		Get
			Return _city
		End Get
		Set(ByVal Value As String)
			If _city <> Value Then
				If Value.Length > 100 Then
				End If
				_city = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
	<System.ComponentModel.Description("State")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property State() As String
		Get
			Return _state
		End Get
		Set(ByVal Value As String)
			If _state <> Value Then
				If Value.Length > 100 Then
				End If
				_state = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ZipCode", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ZipCode")> _
	<System.ComponentModel.Description("ZipCode")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ZipCode() As String
		Get
			Return _zipCode
		End Get
		Set(ByVal Value As String)
			If _zipCode <> Value Then
				If Value.Length > 100 Then
				End If
				_zipCode = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
	<System.ComponentModel.Description("Country")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Country() As String
		Get
			Return _country
		End Get
		Set(ByVal Value As String)
			If _country <> Value Then
				If Value.Length > 100 Then
				End If
				_country = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
	<System.ComponentModel.Description("Comments")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Comments() As String
		Get
			Return _comments
		End Get
		Set(ByVal Value As String)
			If _comments <> Value Then
				_comments = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Initialized inline, so a new booking starts with an empty list rather than Nothing, and
	''' callers can Add to it immediately.
	''' </summary>
	Private _bookingCharges As List(Of JailBookingCharge) = New List(Of JailBookingCharge)

	''' <summary>
	''' Carries no DBColumn attribute, unlike the scalar properties. The getter returns the live
	''' list, so adding or removing charges through it changes this booking directly.
	''' </summary>
	Public Property JailBookingCharges() As List(Of JailBookingCharge)
		Get
			Return _bookingCharges
		End Get
		Set(ByVal value As List(Of JailBookingCharge))
			' Replaces the reference without copying or checking it. Assigning Nothing makes the
			' getter return Nothing, and an assigned list is shared between the caller and this
			' booking.
			_bookingCharges = value
		End Set
	End Property
#End Region

End Class

#End Region

#Region "JailBookingCharge Class"

''' <summary>
''' Serializable carrier for one charge. Because it is Serializable as well, charges held in
''' JailBooking.JailBookingCharges serialize along with their booking. Its setters follow the same
''' compare-then-trim pattern as JailBooking.
''' </summary>
<Serializable()> _
Public Class JailBookingCharge

#Region " Private Variable Declarations "

	Private _jailBookingChargeID As Integer
	Private _jailBookingID As Integer
	''' <summary>
	''' As in JailBooking, string fields start as String.Empty and their setters never store
	''' Nothing, so the string getters never return Nothing.
	''' </summary>
	Private _agencyCaseNumber As String = String.Empty
	Private _arrestDate As DateTime
	Private _arrestingAgency As String = String.Empty
	Private _arrestingOfficer As String = String.Empty
	Private _offenseDescription As String = String.Empty
	Private _statute As String = String.Empty
	Private _weapons As String = String.Empty
	Private _drugs As String = String.Empty
	''' <summary>
	''' A Decimal defaults to 0, so a charge whose bond is never set reads 0, and nothing here
	''' distinguishes that from an explicit zero bond.
	''' </summary>
	Private _bondAmount As Decimal
	Private _obts As String = String.Empty
	Private _comments As String = String.Empty
	Private _bookingNumber As String = String.Empty
#End Region

#Region " Public Property Declarations "

	''' <summary>
	''' Has metadata identical to JailBooking.BookingNumber. Both setters trim, so "X1 " written on
	''' one and "X1" on the other are stored as the same text.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The booking number", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
	<System.ComponentModel.Description("The booking number")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property BookingNumber() As String
		Get
			Return _bookingNumber
		End Get
		Set(ByVal Value As String)
			If _bookingNumber <> Value Then
				If Value.Length > 25 Then
				End If
				_bookingNumber = Value.Trim()
			End If
		End Set
	End Property


	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Agency Case Number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AgencyCaseNumber")> _
	<System.ComponentModel.Description("Agency Case Number")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property AgencyCaseNumber() As String
		Get
			Return _agencyCaseNumber
		End Get
		Set(ByVal Value As String)
			If _agencyCaseNumber <> Value Then
				If Value.Length > 50 Then
				End If
				_agencyCaseNumber = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' An unset arrest date reads as DateTime.MinValue, as with the booking's dates.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Arrest Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArrestDate")> _
	<System.ComponentModel.Description("Arrest Date")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ArrestDate() As DateTime
		Get
			Return _arrestDate
		End Get
		Set(ByVal Value As DateTime)
			If _arrestDate <> Value Then
				_arrestDate = Value
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Arresting Agency", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingAgency")> _
	<System.ComponentModel.Description("Arresting Agency")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ArrestingAgency() As String
		Get
			Return _arrestingAgency
		End Get
		Set(ByVal Value As String)
			If _arrestingAgency <> Value Then
				If Value.Length > 50 Then
				End If
				_arrestingAgency = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Arresting Officer", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingOfficer")> _
	<System.ComponentModel.Description("Arresting Officer")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ArrestingOfficer() As String
		Get
			Return _arrestingOfficer
		End Get
		Set(ByVal Value As String)
			If _arrestingOfficer <> Value Then
				If Value.Length > 255 Then
				End If
				_arrestingOfficer = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense Description", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OffenseDescription")> _
	<System.ComponentModel.Description("Offense Description")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property OffenseDescription() As String
		Get
			Return _offenseDescription
		End Get
		Set(ByVal Value As String)
			If _offenseDescription <> Value Then
				If Value.Length > 255 Then
				End If
				_offenseDescription = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Statute", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Statute")> _
	<System.ComponentModel.Description("Statute")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Statute() As String
		Get
			Return _statute
		End Get
		Set(ByVal Value As String)
			If _statute <> Value Then
				If Value.Length > 50 Then
				End If
				_statute = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Weapons", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weapons")> _
	<System.ComponentModel.Description("Weapons")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Weapons() As String
		Get
			Return _weapons
		End Get
		Set(ByVal Value As String)
			If _weapons <> Value Then
				If Value.Length > 100 Then
				End If
				_weapons = Value.Trim()
			End If
		End Set
	End Property

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drugs", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Drugs")> _
	<System.ComponentModel.Description("Drugs")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Drugs() As String
		Get
			Return _drugs
		End Get
		Set(ByVal Value As String)
			If _drugs <> Value Then
				If Value.Length > 100 Then
				End If
				_drugs = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' A Decimal mapped to DbType.Currency and a money column, with length 8 in its metadata.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Bond Amount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="BondAmount")> _
	<System.ComponentModel.Description("Bond Amount")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property BondAmount() As Decimal
		Get
			Return _bondAmount
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores trailing zeros. With 250.0 stored, assigning 250.00
			' compares equal, so nothing is assigned and the stored value keeps its scale of 1.
			If _bondAmount <> Value Then
				_bondAmount = Value
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to an Obts column like JailBooking.Obts, with the same length of 25 but a different
	''' description.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Number", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Obts")> _
	<System.ComponentModel.Description("OBTS Number")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Obts() As String
		Get
			Return _obts
		End Get
		Set(ByVal Value As String)
			If _obts <> Value Then
				If Value.Length > 25 Then
				End If
				_obts = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' Like JailBooking.Comments, this setter has no length branch; text is only trimmed, and
	''' Nothing over a non-empty value throws at Trim.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
	<System.ComponentModel.Description("Comments")> _
	<System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property Comments() As String
		Get
			Return _comments
		End Get
		Set(ByVal Value As String)
			If _comments <> Value Then
				_comments = Value.Trim()
			End If
		End Set
	End Property
#End Region


End Class
#End Region

End Namespace
