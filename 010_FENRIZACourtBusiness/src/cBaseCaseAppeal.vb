' Maps one row of the tblCaseAppeal table to an object whose typed properties hold the columns and
' raise a per-field change event when a value really changes. Each setter skips equal values and
' passes the old and new value to ValueChanged before overwriting the field. Text setters also
' reject input longer than the column width and store it trimmed. The CaseAppealDates property
' lazily loads the child tblCaseAppealDate rows for this appeal's key and caches them until the
' key changes or the object is disposed. Both constructors end in Init, and the database and
' global objects are kept locally only when they differ from the shared ones.
Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Abstract base for the appeal item. The attribute names cCaseAppeal and cCaseAppeals as the
''' single and collection class names, and HasGlobalPointer matches the GlobalClass pointer kept
''' below.
''' </summary>
<System.Serializable(),FENRIZATableInfo("tblCaseAppeal", "(tblCaseAppeal table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAppeal", CollectionClassName:="cCaseAppeals", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Description("(tblCaseAppeal table has no MS_Description Extended Property) - Individual Row Class for the tblCaseAppeal Table"), CategoryAttribute("Foreign Parents")> _
Public MustInherit Class cBaseCaseAppeal
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Holds only a non-shared global object. It stays Nothing when the caller passes Nothing or
	''' the shared GlobalsShared instance, and Dispose clears it.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no private instance was stored, so callers need
			' not check the field for Nothing themselves.
			If (_GlobalClass IsNot Nothing) Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Only a distinct global and database are recorded here. Passing the shared instances, or
		' Nothing, leaves _GlobalClass as Nothing and does not assign _DB_.
		If (pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal
		If (pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing) Then _DB_ = pDB

		' Init runs after the base constructor and the field assignments, so the child-table flag
		' is set the same way whichever constructor is used.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()

		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()

		'-- This Item has Child Classes
		_HasChildTable = True

	End Sub

	''' <summary>
	''' Numeric fields start at 0 and date fields at Date.MinValue because Nothing converts to the
	''' type's default value. An ID of 0 is what makes CaseAppealDates skip its query.
	''' </summary>
	Protected _CaseAppealID As Int32 = Nothing
	Protected _CaseID As Int32 = Nothing
	Protected _AppealDate As Date = Nothing
	Protected _CreateByUserID As Int32 = Nothing
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Int32 = Nothing
	Protected _ModifyDate As Date = Nothing
	''' <summary>
	''' Text fields start empty rather than Nothing, so the equality checks and Length tests in the
	''' setters work on a freshly created object.
	''' </summary>
	Protected _CourtCode As String = String.Empty
	Protected _SupplementCode As String = String.Empty
	Protected _SupplementNumber As String = String.Empty
	Protected _AppealCaseNumber As String = String.Empty
	Protected _AppellantCode As String = String.Empty
	Protected _FinalNonFinal As String = String.Empty
	Protected _MandateDismissal As String = String.Empty


	<Browsable(False), Description("Parent Type Collection, if Available"), ListBindable(False), Bindable(False)> _
	Public Overridable ReadOnly Property ParentCaseAppeals() As cCaseAppeals
           Get
               ' CType yields Nothing when there is no parent collection and throws
               ' InvalidCastException if the parent is some other collection type.
               Return CType(ParentCollection, cCaseAppeals)
           End Get
       End Property

	''' <summary>
	''' ID and CaseAppealID share _CaseAppealID. Writing through ID skips the ValueChanged call, the
	''' change event and the reset of the cached CaseAppealDates collection that the CaseAppealID
	''' setter performs.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseAppealID
		End Get
		Set(value As Integer)
			_CaseAppealID = value
		End Set
	End Property


	<Description("Event fired when the value in the ""CaseAppealID"" property changes."), Category("Field Change Events")> _
	Public Event CaseAppealIDChanged As EventHandler

	<Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> _
	Public Event CaseIDChanged As EventHandler

	<Description("Event fired when the value in the ""AppealDate"" property changes."), Category("Field Change Events")> _
	Public Event AppealDateChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<Description("Event fired when the value in the ""CourtCode"" property changes."), Category("Field Change Events")> _
	Public Event CourtCodeChanged As EventHandler

	<Description("Event fired when the value in the ""SupplementCode"" property changes."), Category("Field Change Events")> _
	Public Event SupplementCodeChanged As EventHandler

	<Description("Event fired when the value in the ""SupplementNumber"" property changes."), Category("Field Change Events")> _
	Public Event SupplementNumberChanged As EventHandler

	<Description("Event fired when the value in the ""AppealCaseNumber"" property changes."), Category("Field Change Events")> _
	Public Event AppealCaseNumberChanged As EventHandler

	<Description("Event fired when the value in the ""AppellantCode"" property changes."), Category("Field Change Events")> _
	Public Event AppellantCodeChanged As EventHandler

	<Description("Event fired when the value in the ""FinalNonFinal"" property changes."), Category("Field Change Events")> _
	Public Event FinalNonFinalChanged As EventHandler

	<Description("Event fired when the value in the ""MandateDismissal"" property changes."), Category("Field Change Events")> _
	Public Event MandateDismissalChanged As EventHandler


	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseAppealID")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CaseAppealID() As Int32
		Get
			Return _CaseAppealID
		End Get
		Set(value As Int32)
			' Because of this early exit, reassigning the current key neither calls ValueChanged
			' nor discards the loaded child collection.
			If (_CaseAppealID = value) Then Exit Property

			' The cached child rows belong to the old key, so they are dropped and the next read
			' of CaseAppealDates queries again with the new value. This happens before
			' ValueChanged, so the cache is already cleared if that call throws.
			_FKT_CaseAppealDates = Nothing

			' ValueChanged must see the old value, which is why this call comes before the
			' assignment. Every setter below keeps the same order.
			ValueChanged("CaseAppealID", _CaseAppealID, value)
			_CaseAppealID = value

			' With _bSuppressDirty set, the field still changes and ValueChanged still runs; only
			' the CaseAppealIDChanged event is withheld. The other setters follow the same rule
			' for their own events.
			If (Not _bSuppressDirty) Then RaiseEvent CaseAppealIDChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CaseID() As Int32
		Get
			Return _CaseID
		End Get
		Set(value As Int32)
			If (_CaseID = value) Then Exit Property

			ValueChanged("CaseID", _CaseID, value)
			_CaseID = value

			If (Not _bSuppressDirty) Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AppealDate")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property AppealDate() As Date
		Get
			Return _AppealDate
		End Get
		Set(value As Date)
			' Date equality is exact to the tick, so two values on the same day with different
			' times count as a change and raise AppealDateChanged.
			If (_AppealDate = value) Then Exit Property

			ValueChanged("AppealDate", _AppealDate, value)
			_AppealDate = value

			If (Not _bSuppressDirty) Then RaiseEvent AppealDateChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(value As Int32)
			' CreateByUserID and the other audit columns are plain settable fields here; nothing
			' in this class fills them in automatically.
			If (_CreateByUserID = value) Then Exit Property

			ValueChanged("CreateByUserID", _CreateByUserID, value)
			_CreateByUserID = value

			If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			If (_CreateDate = value) Then Exit Property

			ValueChanged("CreateDate", _CreateDate, value)
			_CreateDate = value

			If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Int32)
			If (_ModifyByUserID = value) Then Exit Property

			ValueChanged("ModifyByUserID", _ModifyByUserID, value)
			_ModifyByUserID = value

			If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			If (_ModifyDate = value) Then Exit Property

			ValueChanged("ModifyDate", _ModifyDate, value)
			_ModifyDate = value

			If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtCode")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CourtCode() As String
		Get
			Return _CourtCode
		End Get
		Set(value As String)

			' VB string = treats Nothing and an empty string as equal, so assigning Nothing to an
			' empty field exits here. Under Option Compare Binary the test is case-sensitive, so
			' changing "a" to "A" counts as a change.
			If (_CourtCode = value) Then Exit Property

			' The width check runs on the untrimmed input, so "B " (length 2) throws
			' MaxLengthExceededException for this one-character column even though the stored
			' value would be "B". When it throws, nothing has been changed yet.
			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("CourtCode", _CourtCode, value)
			' The field keeps the trimmed text while ValueChanged received the raw value. For
			' example, assigning " " passes the length test and then reads back as an empty
			' string.
			_CourtCode = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent CourtCodeChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SupplementCode")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property SupplementCode() As String
		Get
			Return _SupplementCode
		End Get
		Set(value As String)

			If (_SupplementCode = value) Then Exit Property

			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("SupplementCode", _SupplementCode, value)
			_SupplementCode = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent SupplementCodeChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SupplementNumber")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property SupplementNumber() As String
		Get
			Return _SupplementNumber
		End Get
		Set(value As String)

			If (_SupplementNumber = value) Then Exit Property

			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("SupplementNumber", _SupplementNumber, value)
			_SupplementNumber = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent SupplementNumberChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=12, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppealCaseNumber")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property AppealCaseNumber() As String
		Get
			Return _AppealCaseNumber
		End Get
		Set(value As String)

			If (_AppealCaseNumber = value) Then Exit Property

			' AppealCaseNumber allows twelve characters: a 12-character input passes and a
			' 13-character input throws, counting any leading or trailing spaces.
			If (value.Length > 12) Then Throw New MaxLengthExceededException(value, 12, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("AppealCaseNumber", _AppealCaseNumber, value)
			' Because the stored value is trimmed, assigning "A1 " again after the field already
			' holds "A1" fails the equality test. ValueChanged and the event then fire again, even
			' though the stored value stays "A1".
			_AppealCaseNumber = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent AppealCaseNumberChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppellantCode")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property AppellantCode() As String
		Get
			Return _AppellantCode
		End Get
		Set(value As String)

			If (_AppellantCode = value) Then Exit Property

			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("AppellantCode", _AppellantCode, value)
			_AppellantCode = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent AppellantCodeChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalNonFinal")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property FinalNonFinal() As String
		Get
			Return _FinalNonFinal
		End Get
		Set(value As String)

			If (_FinalNonFinal = value) Then Exit Property

			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("FinalNonFinal", _FinalNonFinal, value)
			_FinalNonFinal = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent FinalNonFinalChanged(Me, EventArgs.Empty)

		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MandateDismissal")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property MandateDismissal() As String
		Get
			Return _MandateDismissal
		End Get
		Set(value As String)

			If (_MandateDismissal = value) Then Exit Property

			If (value.Length > 1) Then Throw New MaxLengthExceededException(value, 1, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)

			ValueChanged("MandateDismissal", _MandateDismissal, value)
			_MandateDismissal = value.Trim()


			If (Not _bSuppressDirty) Then RaiseEvent MandateDismissalChanged(Me, EventArgs.Empty)

		End Set
	End Property

	''' <summary>
	''' Loaded at most once per key. The first read builds and fills the collection, and later reads
	''' return the cached instance until the CaseAppealID setter or Dispose clears it.
	''' </summary>
	<ForeignKeyTable("tblCaseAppealDate", "CaseAppealID", "tblCaseAppeal", "CaseAppealID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblCaseAppeal ((tblCaseAppeal table has no MS_Description Extended Property)) based on values of CaseAppealID "), Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseAppealDates() As cCaseAppealDates
		Get
			' The new collection receives _GlobalClass, which is Nothing when the shared global is
			' in use, rather than the GlobalClass property.
			If (_FKT_CaseAppealDates Is Nothing) Then

				'-- Create a New Instance of the Collection Class
				_FKT_CaseAppealDates = New cCaseAppealDates(_DB_, _GlobalClass)
				' An item with an ID of 0 or below gets an empty collection without touching the
				' database, yet it is still linked to this parent below.
				If (ID > 0) Then

					' The column list and table name come from the child collection, and the key
					' is passed as the @CaseAppealID parameter instead of being concatenated into
					' the text. The NOLOCK hint makes SQL Server read without shared locks, so
					' uncommitted rows can be returned.
					Dim sSQL As String = "SELECT " & _FKT_CaseAppealDates.GetCSVListofDBFields & " FROM " & _FKT_CaseAppealDates.GetTableName & " WITH (NOLOCK) WHERE CaseAppealID = @CaseAppealID"
					Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)

					Try
						'-- Add the Argument for the CaseAppealID Field
						cmd.Parameters.Add(_DB.Param("@CaseAppealID", CaseAppealID))

						'-- Load the Collection off the Foreign Key
						_FKT_CaseAppealDates.Load(cmd)
					Catch
						' A failed load discards the partly built collection, so the next read
						' retries the query instead of returning incomplete rows. Throw then
						' rethrows the original exception with its stack trace intact.
						_FKT_CaseAppealDates = Nothing
						Throw
					Finally
						' The command is released whether or not Load succeeds.
						cmd.Dispose()
					End Try
				End If

				' The parent links and InitChildClass run for both the loaded and the empty
				' collection. They run only on first creation, so the cached instance is not
				' re-initialised on later reads.
				_FKT_CaseAppealDates.ParentItem = Me
				_FKT_CaseAppealDates.ParentCaseAppeal = Me

				InitChildClass(_FKT_CaseAppealDates)

			End If

			Return _FKT_CaseAppealDates
		End Get
	End Property
	''' <summary>
	''' Cache behind CaseAppealDates. Nothing means the collection has not been loaded yet or was
	''' invalidated by a key change or Dispose.
	''' </summary>
	Protected _FKT_CaseAppealDates As cCaseAppealDates = Nothing

       ''' <summary>
       ''' The base Dispose runs first, and then the cached child collection and the private global
       ''' reference are released. A later read of CaseAppealDates would build and load a fresh
       ''' collection.
       ''' </summary>
       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           MyBase.Dispose(disposing)

           _FKT_CaseAppealDates = Nothing
           _GlobalClass = Nothing
       End sub

End Class
