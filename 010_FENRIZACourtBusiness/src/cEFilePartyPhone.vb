' Provides two base types for phone numbers attached to an eFile party. The first is a collection
' that loads rows by primary key and searches what it has loaded. The second is a row item
' carrying one record's seven column values. Both resolve their global context the same way,
' storing an override only when it differs from the shared global. Each column setter compares old
' and new values, reports the change through ValueChanged, stores the value, and then raises its
' own change event unless _bSuppressDirty is set; ID writes the key field directly and skips that
' path.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports ElvaRo
Imports CourtConstants.Constants


''' -------------------------------------------------------------------------------
''' <summary>Collection of cEFilePartyPhone objects for tblEFilePartyPhone Table - (tblEFilePartyPhone table has no MS_Description Extended Property)</summary>
''' -------------------------------------------------------------------------------
<Serializable(), _
	Description("Collection of cEFilePartyPhone objects for tblEFilePartyPhone Table - (tblEFilePartyPhone table has no MS_Description Extended Property)"), _
	FENRIZATableInfo("tblEFilePartyPhone", "(tblEFilePartyPhone table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.DBCollection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFilePartyPhone", CollectionClassName:="cEFilePartyPhones", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False) _
> _
Public MustInherit Class cBaseEFilePartyPhones
	Inherits FENRIZABaseClassCollection(Of cEFilePartyPhone)

	''' <summary>
	''' Nothing unless the constructor was given a global object other than the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field for ParentEfileParty; it is only assigned through that property and cleared in
	''' Dispose.
	''' </summary>
	Protected _FKP_EfileParty As cEfileParty = Nothing


	''' -------------------------------------------------------------------------------
	''' <summary>GlobalClass Defaults to Global, but can be overriden by the FENRIZAClass Constructor</summary>
	''' -------------------------------------------------------------------------------
	Public Overloads ReadOnly Property GlobalClass() As cGlobal
		Get
			' Resolves to the shared global when no override was stored. Passing Nothing or the
			' shared instance to the constructor gives the same result as the parameterless
			' constructor.
			Return If(_GlobalClass Is Nothing, CourtDataLayer.GlobalsShared, _GlobalClass)

		End Get
	End Property
#Region "Constructors"

	''' <summary>
	''' The database is always handed to the base constructor; the checks below only decide whether
	''' this instance keeps its own references.
	''' </summary>
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is set only for a non-Nothing database that is not the shared one; otherwise it is
		' left as the base class set it.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If

		' Init is called after both overrides are stored, so it runs against the final global and
		' database.
		Init()
	End Sub

	''' <summary>
	''' Uses the base class's parameterless constructor, so no override is stored and GlobalClass
	''' returns the shared global.
	''' </summary>
	Public Sub New()

		Init()
	End Sub

#End Region

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Load a collection based on the PK_tblEFilePartyPhone index on the 
	''' EFilePartyPhoneID column (PRIMARY KEY)
	''' </summary>
	''' -------------------------------------------------------------------------------
	<IndexInfoItem("PK_tblEFilePartyPhone", "", True, True, True, "tblEFilePartyPhone", "EFilePartyPhoneID"), _
		Description("Load a collection based on the PK_tblEFilePartyPhone index on the EFilePartyPhoneID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
	Public Overridable Overloads Function LoadByEFilePartyPhoneID(ByVal pEFilePartyPhoneID As Integer) As Integer

		' The field list and table name are concatenated from base class values, while the key
		' travels as the @EFilePartyPhoneID parameter. WITH (NOLOCK) lets SQL Server read without
		' shared locks, so uncommitted rows may appear.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EFilePartyPhoneID = @EFilePartyPhoneID"
		Dim cmdSelect As DbCommand = _DB.GetCommand(strSQL)
		Dim iNumRecords As Integer
		' The Finally block disposes the command whether Load returns or throws. If Load throws,
		' the exception propagates and nothing is returned.
		Try
			cmdSelect.Parameters.Add(_DB.Param("@EFilePartyPhoneID", pEFilePartyPhoneID))

			iNumRecords = Load(cmdSelect)
		Finally
			cmdSelect.Dispose()
		End Try

		' The count returned by the inherited Load is passed back unchanged.
		Return iNumRecords


	End Function

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Get an object in this collection based on the PK_tblEFilePartyPhone index on
	''' the EFilePartyPhoneID column (PRIMARY KEY)
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Get an object in this collection based on the PK_tblEFilePartyPhone index on the EFilePartyPhoneID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEFilePartyPhoneID(ByVal pEFilePartyPhoneID As Integer) As cEFilePartyPhone

		' Looks only at rows already loaded and issues no query. Returns Nothing when none match,
		' and the first in collection order if several share the key.
		Return Me.Where(Function(x) x.EFilePartyPhoneID = pEFilePartyPhoneID).FirstOrDefault

	End Function


	''' -------------------------------------------------------------------------------
	''' <summary>Returns a Single cEfileParty Item from tblEfileParty (Stores Efile Information linked to specific Party record on case) 
	''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
	''' -------------------------------------------------------------------------------
	<ForeignKeyTable("tblEFilePartyPhone", "EFilePartyID", "tblEFilePartyPhone", "EfilePartyID", ParentLink:=True, CascadeSave:=True), _
		Category("ForeignKeyParent"), _
		Description("Returns a Single cEfileParty Item from tblEfileParty (Stores Efile Information linked to specific Party record on case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
		Browsable(False), _
		Bindable(False), _
		ListBindable(False)> _
	Public Overridable Property ParentEfileParty() As cEfileParty
		Get
			' Returns whatever was last assigned; a collection that was never given its parent
			' returns Nothing.
			Return _FKP_EfileParty
		End Get
		Set(ByVal Value As cEfileParty)
			_FKP_EfileParty = Value
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first, then the parent party and global override are dropped.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKP_EfileParty = Nothing
		_GlobalClass = Nothing
	End Sub


End Class
''' -------------------------------------------------------------------------------
''' <summary>(tblEFilePartyPhone table has no MS_Description Extended Property) - Individual Row Class for the tblEFilePartyPhone Table</summary>
''' -------------------------------------------------------------------------------
<Serializable(), _
	Category("Foreign Parents"), _
	Description("(tblEFilePartyPhone table has no MS_Description Extended Property) - Individual Row Class for the tblEFilePartyPhone Table"), _
	FENRIZATableInfo("tblEFilePartyPhone", "(tblEFilePartyPhone table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.DBCollection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFilePartyPhone", CollectionClassName:="cEFilePartyPhones", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False) _
> _
Public MustInherit Class cBaseEFilePartyPhone
	Inherits FENRIZABaseClassItem


#Region "Class FENRIZAProperties"


	''' <summary>
	''' Same override rule as the collection: Nothing unless a distinct global was passed in.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Numeric fields start at 0 and the phone number at an empty string until loaded or set, so a
	''' new item has key 0.
	''' </summary>
	Protected _EFilePartyPhoneID As Integer = 0
	Protected _EFilePartyID As Integer = 0
	Protected _PhoneNumber As String = String.Empty
	''' <summary>
	''' CDate(Nothing) yields Date.MinValue, so both date fields start at that value.
	''' </summary>
	Protected _CreateDate As Date = CDate(Nothing)
	Protected _CreateByUserID As Integer = 0
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = CDate(Nothing)


#End Region

	''' -------------------------------------------------------------------------------
	''' <summary>GlobalClass Defaults to Global, but can be overriden by the FENRIZAClass Constructor</summary>
	''' -------------------------------------------------------------------------------
	Public Overloads ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to the shared global when no override was stored.
			Return If(_GlobalClass Is Nothing, CourtDataLayer.GlobalsShared, _GlobalClass)

		End Get
	End Property

	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Mirrors the collection constructor. The database always goes to the base, and the global
		' and database are kept locally only when they are not Nothing and differ from the shared
		' ones.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init is overridable, so this call reaches the most derived override, after both
		' overrides are in place.
		Init()
	End Sub

	''' <summary>
	''' No override is stored, so GlobalClass returns the shared global.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	Public Overrides Sub Init()

		MyBase.Init()
		' Set after MyBase.Init so that whatever the base assigned to _HasChildTable is replaced
		' with False for this row type.
		_HasChildTable = False

	End Sub


	''' -------------------------------------------------------------------------------
	''' <summary>Parent Type Collection, if Available</summary>
	''' -------------------------------------------------------------------------------
	<Description("Parent Type Collection, if Available"), _
		Bindable(False), _
		ListBindable(False), _
		Browsable(False)> _
	Public Overloads Overridable ReadOnly Property ParentEFilePartyPhones() As cEFilePartyPhones
		Get
			' DirectCast throws InvalidCastException if ParentCollection holds a collection of
			' another type, and returns Nothing when there is no parent collection.
			Return DirectCast(ParentCollection, cEFilePartyPhones)
		End Get
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Overrides the base ID property to return by object instead of object.baseID
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Overrides Property ID() As Integer
		Get
			' Reads and writes the key field directly. Setting ID therefore skips the ValueChanged
			' call and the EFilePartyPhoneIDChanged event that the EFilePartyPhoneID setter
			' performs.
			Return _EFilePartyPhoneID
		End Get
		Set(ByVal Value As Integer)
			_EFilePartyPhoneID = Value
		End Set
	End Property

#Region "Events Added for Winforms Binding"

	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "EFilePartyPhoneID" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""EFilePartyPhoneID"" property changes."), Category("Field Change Events")> Public Event EFilePartyPhoneIDChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "EFilePartyID" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""EFilePartyID"" property changes."), Category("Field Change Events")> Public Event EFilePartyIDChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "PhoneNumber" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""PhoneNumber"" property changes."), Category("Field Change Events")> Public Event PhoneNumberChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
	''' -------------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	''' -------------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region

	''' -------------------------------------------------------------------------------
	''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFilePartyPhoneID"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property EFilePartyPhoneID() As Integer
		Get
			Return _EFilePartyPhoneID
		End Get
		Set(ByVal Value As Integer)

			' Assigning the current value does nothing: no ValueChanged call and no event.
			' ValueChanged runs before the field is overwritten, so the field still holds the old
			' value at that moment. ValueChanged is called even while _bSuppressDirty is True;
			' only the Changed event is withheld.
			If _EFilePartyPhoneID <> Value Then
				ValueChanged("EFilePartyPhoneID", _EFilePartyPhoneID, Value)
				_EFilePartyPhoneID = Value
				If Not _bSuppressDirty Then RaiseEvent EFilePartyPhoneIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>Foreign key to tblEFileParty</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblEFileParty", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFilePartyID"), Description("Foreign key to tblEFileParty"), Category("Database Fields")> _
	Public Overridable Property EFilePartyID() As Integer
		Get
			Return _EFilePartyID
		End Get
		Set(ByVal Value As Integer)

			' Same change path as the key setter: compare, ValueChanged with old and new values,
			' store, then raise EFilePartyIDChanged unless suppressed.
			If _EFilePartyID <> Value Then
				ValueChanged("EFilePartyID", _EFilePartyID, Value)
				_EFilePartyID = Value
				If Not _bSuppressDirty Then RaiseEvent EFilePartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>Phonenumber</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Phonenumber", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneNumber"), Description("Phonenumber"), Category("Database Fields")> _
	Public Overridable Property PhoneNumber() As String
		Get
			Return _PhoneNumber
		End Get
		Set(ByVal Value As String)

			' VB string comparison treats Nothing and an empty string as equal, so assigning
			' Nothing while the field is empty changes nothing.
			If _PhoneNumber <> Value Then
				' The 50-character limit is checked on the untrimmed value, and
				' MaxLengthExceededException is thrown before any state changes. For example, 48
				' digits followed by three spaces is 51 characters and throws, although the
				' trimmed text would fit.
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("PhoneNumber", _PhoneNumber, Value)
				' ValueChanged received the untrimmed value, but the trimmed one is stored;
				' setting "555 1234 " stores "555 1234". Because the comparison above uses the
				' untrimmed value, assigning "x " while the field holds "x" still counts as a
				' change and raises the event.
				_PhoneNumber = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent PhoneNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)

			' Dates are compared exactly, so a value that differs only in time of day still counts
			' as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)

			' Follows the same compare, report, store and notify sequence as the other setters.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)

			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' -------------------------------------------------------------------------------
	''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
	''' -------------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)

			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Base disposal runs first, then the global override is released; the item keeps no parent
	''' reference of its own to clear.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_GlobalClass = Nothing
	End Sub


End Class
