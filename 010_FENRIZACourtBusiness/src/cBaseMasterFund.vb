#Region "File Description Box"
REM =============================================================================
REM Program:	cBaseMasterFund.vb
REM Function:	MasterFund object
REM
REM Description: object for handling tblMasterFund table of the database
REM
REM =============================================================================
#End Region

#Region "Imports Statements"
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
#End Region

''' <summary>
''' Abstract row class for one tblMasterFund record: it holds the column values, tracks their
''' changes through the base class, and lazily loads child tblMasterGL rows through MasterGLs.
''' MasterGLs casts Me to cMasterFund, so concrete instances are expected to be of that derived
''' type.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblMasterFund", "Fund Account Numbers, linked to account via the MasterGL table", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cMasterFund", CollectionClassName:="cMasterFunds", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Fund Account Numbers, linked to account via the MasterGL table - Individual Row Class for the tblMasterFund Table")> _
Public MustInherit Class cBaseMasterFund
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	#Region "Class Variables"
		''' <summary>
		''' This stays Nothing when no context is given or when the shared context is passed in.
		''' GlobalClass then falls back to CourtDataLayer.GlobalsShared, so read the context through
		''' that property rather than this field.
		''' </summary>
		Protected _GlobalClass As cGlobal = Nothing
		Protected _MasterFundID As Int32 = 0
		Protected _BankID As Int32 = 0
		Protected _FundNumber As String = String.Empty
		Protected _FundDescription As String = String.Empty
		Protected _CreateByUserID As Int32 = 0
		''' <summary>
		''' Nothing on a DateTime yields the type's default value (DateTime.MinValue), not a null.
		''' The setters below therefore compare against that value until a real date is assigned.
		''' </summary>
		Protected _CreateDate As DateTime = Nothing
		Protected _ModifyByUserID As Int32 = 0
		Protected _ModifyDate As DateTime = Nothing
		Protected _CourtID As Int32 = 0

		''' <summary>
		''' Cache for the MasterGLs property: Nothing means not loaded yet. It is reset when
		''' MasterFundID changes, when a load fails and on Dispose, so the next read queries again.
		''' </summary>
		Protected _FKT_MasterGLs As cMasterGLs = Nothing

	#End Region

	#Region "Class Properties - Normal Fields - NO FK's"
	#Region "Class Property Parent References"
	'''<summary>Do we have a Global Construction object</summary>
	'''<value>Global Object Context for this object</value>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Only a context that differs from the shared one is ever stored, so Nothing here
			' means use the shared context.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property
	#End Region

	#End Region

	#Region "Constructors / Destructors"
	''' <summary>
	''' The base class receives pDB first. The context and database are kept locally only when they
	''' differ from the shared instances, and Init runs last so it sees the fields already set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		'-------------------------------------------------
		'if null, or the global shared, don't use it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	''' <summary>
	''' With no arguments, _GlobalClass stays Nothing, so GlobalClass resolves to
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'-------------------------------------------------
		Init()
	End Sub
	''' <summary>
	''' Base initialisation runs first, and only then is the child-table flag set. This records that
	''' the row owns child rows, namely the tblMasterGL collection exposed by MasterGLs.
	''' </summary>
	Public Overrides Sub Init()
		'---------- always call at the start -------------
		MyBase.Init()
		_HasChildTable = True
	End Sub

	#End Region

	#Region "Class Properties - Foreign KEY Parents ONLY"
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentMasterFunds() As cMasterFunds 
		Get 
			' ParentCollection is returned as the typed cMasterFunds collection.
			Return ParentCollection
		End Get
	End Property

	#End Region

	#Region "Primary Key ID"
	''' <summary>
	''' ID writes _MasterFundID directly, so it bypasses the MasterFundID setter. That means no
	''' ValueChanged call, no MasterFundIDChanged event and no reset of the cached MasterGLs
	''' collection.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _MasterFundID
		End Get
		Set(ByVal value As Integer)
			_MasterFundID = value
		End Set
	End Property
	#End Region

	#Region "Field Change Events"
	<Description("Event fired when the value in the ""MasterFundID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event MasterFundIDChanged As EventHandler

	<Description("Event fired when the value in the ""BankID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event BankIDChanged As EventHandler

	<Description("Event fired when the value in the ""FundNumber"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event FundNumberChanged As EventHandler

	<Description("Event fired when the value in the ""FundDescription"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event FundDescriptionChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<Description("Event fired when the value in the ""CourtID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CourtIDChanged As EventHandler
	#End Region


	#Region "Class Properties - Normal Fields - NO FK's"

	'-------------------MasterFundID------------------------------------
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID For tblMasterFund", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterFundID")> _
	<Description("Primary Key ID For tblMasterFund")> _
	<Category("Database Fields")> _
	Public Overridable Property MasterFundID() As Int32
		Get
			Return _MasterFundID
		End Get
		Set (ByVal Value As Int32)
			' Every setter follows this order: skip equal values, report old and new values to
			' ValueChanged before storing, then raise the change event only while dirty tracking
			' is not suppressed. This setter also drops the cached child rows, because they were
			' loaded for the old key.
			If _MasterFundID <> Value Then
				'---------- Clear cached child collection -------------------
				_FKT_MasterGLs = Nothing
				'----------------------------------------
				ValueChanged("MasterFundID", _MasterFundID, Value)
				_MasterFundID = Value
				If _bSuppressDirty = False Then
					RaiseEvent MasterFundIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------BankID------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the tblBank Record where this fund resides.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BankID")> _
	<Description("ID of the tblBank Record where this fund resides.")> _
	<Category("Database Fields")> _
	Public Overridable Property BankID() As Int32
		Get
			Return _BankID
		End Get
		Set (ByVal Value As Int32)
			If _BankID <> Value Then
				ValueChanged("BankID", _BankID, Value)
				_BankID = Value
				If _bSuppressDirty = False Then
					RaiseEvent BankIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------FundNumber------------------------------------
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Number of the Fund", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FundNumber")> _
	<Description("Number of the Fund")> _
	<Category("Database Fields")> _
	Public Overridable Property FundNumber() As String
		Get
			Return _FundNumber
		End Get
		Set (ByVal Value As String)
			If _FundNumber <> Value Then
				' The length is checked before trimming, so padding counts. For example, 49
				' characters plus two trailing spaces is 51 characters and throws, even though the
				' trimmed value would fit in 50.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				' ValueChanged receives the untrimmed value while the field stores the trimmed
				' one. Setting "F1 " when "F1" is stored therefore passes the inequality test,
				' reports a change and stores "F1" again.
				ValueChanged("FundNumber", _FundNumber, Value)
				_FundNumber = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent FundNumberChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------FundDescription------------------------------------
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Descriptive Name for the Fund", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FundDescription")> _
	<Description("Descriptive Name for the Fund")> _
	<Category("Database Fields")> _
	Public Overridable Property FundDescription() As String
		Get
			Return _FundDescription
		End Get
		Set (ByVal Value As String)
			If _FundDescription <> Value Then
				' Same rule as FundNumber with a 255-character limit: the untrimmed length is
				' tested, and the stored value is trimmed afterwards.
				If Value.Length > 255 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("FundDescription", _FundDescription, Value)
				_FundDescription = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent FundDescriptionChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------CreateByUserID------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Description("Party ID that created this record")> _
	<Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set (ByVal Value As Int32)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If _bSuppressDirty = False Then
					RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------CreateDate------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Description("The date/time this record was created.")> _
	<Category("Database Fields")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set (ByVal Value As DateTime)
			' Until a date is assigned, the old value is DateTime.MinValue. The first real date
			' therefore always counts as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------ModifyByUserID------------------------------------
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Description("Party ID that last modified this record.")> _
	<Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set (ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------ModifyDate------------------------------------
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Description("The last date/time this record was modified.")> _
	<Category("Database Fields")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set (ByVal Value As DateTime)
			' Same compare, report, store and notify sequence as CreateDate, applied to the
			' last-modified timestamp.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'-------------------CourtID------------------------------------
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
	<Description("ID from tblCourt to which this record is related.")> _
	<Category("Database Fields")> _
	Public Overridable Property CourtID() As Int32
		Get
			Return _CourtID
		End Get
		Set (ByVal Value As Int32)
			' The column attribute marks CourtID as a primary key column alongside MasterFundID.
			' ID still exposes only MasterFundID, and changing CourtID does not clear the cached
			' child rows.
			If _CourtID <> Value Then
				ValueChanged("CourtID", _CourtID, Value)
				_CourtID = Value
				If _bSuppressDirty = False Then
					RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	#End Region

	#Region "Class Properties - Child Table Collections"

	<ForeignKeyTable("tblMasterGL", "MasterFundID", "tblMasterFund", "MasterFundID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblMasterFund (Fund Account Numbers, linked to account via the MasterGL table) based on values of MasterFundID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property MasterGLs() As cMasterGLs
		Get
			' The child collection is loaded at most once per cache lifetime. It is created with
			' this row's database and the stored context, which may be Nothing.
			If _FKT_MasterGLs Is Nothing Then
				_FKT_MasterGLs = New cMasterGLs(_DB_, _GlobalClass)
				' A row with ID 0 or below gets an empty child collection and no query is run.
				' Child rows added to it can still be linked to this parent below.
				If ID > 0 Then
					Dim cmd As DbCommand
					' The field list and table name come from the child collection itself. The key
					' is passed as a parameter, and the query reads with NOLOCK.
					Dim strC_SQL As String = "SELECT " & _FKT_MasterGLs.GetCSVListofDBFields() & " FROM " & _FKT_MasterGLs.GetTableName & " WITH (NOLOCK) WHERE MasterFundID = @MasterFundID"
					cmd = _DB.GetCommand(strC_SQL)
					cmd.Parameters.Add(_DB.Param("@MasterFundID", Me.MasterFundID))
					Try
						_FKT_MasterGLs.Load(cmd)
					Catch
						' If the load fails, the cache is cleared before rethrowing, so the next
						' access retries instead of returning a half-filled collection. The
						' Finally block disposes the command on both paths.
						_FKT_MasterGLs = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				' Parent links are set on every new collection, whether loaded or empty, so child
				' rows can reach this row. After that, InitChildClass is applied to the
				' collection.
				_FKT_MasterGLs.ParentItem = Me
				_FKT_MasterGLs.ParentMasterFund = CType(Me, cMasterFund)
				InitChildClass(_FKT_MasterGLs)
			End If
			Return _FKT_MasterGLs
		End Get
	End Property
	#End Region
			
	#Region "IDisposable Pattern"
	''' <summary>
	''' The base class is disposed first, then the cached child collection and the context are
	''' released. A later read of MasterGLs would build a fresh collection, and GlobalClass would
	''' fall back to the shared context.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		'------ Dispose any child elements ------------
		MyBase.Dispose(disposing)
		_FKT_MasterGLs = Nothing

		_GlobalClass = Nothing

	End Sub
	#End Region

End Class
