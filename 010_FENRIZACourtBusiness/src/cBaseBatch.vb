' Abstract base for one row of the tblBatch table. Each column is held in a protected field and
' exposed through an overridable property. Every setter acts only when the new value differs: it
' passes the old and new values to ValueChanged, stores the new value, then raises that field's
' changed event unless _bSuppressDirty is set. The DBColumn attributes describe how each property
' maps to its column. Citations loads the child tblCitation rows for this BatchID on first read
' and caches them, and changing BatchID discards that cache. The global context and the database
' fall back to the shared CourtDataLayer instances when the constructor gets none or gets the
' shared ones.
Imports System
Imports System.Data
Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.eRecord
Imports FENRIZA.eRecord.Attributes
Imports FENRIZA.Interfaces
Imports Newtonsoft.Json


''' <summary>
''' Holds Information related to Citation Batches.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblBatch", "Holds Information related to Citation Batches.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBatch", CollectionClassName:="cBatchs", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Holds Information related to Citation Batches. - Individual Row Class for the tblBatch Table")> _
Public MustInherit Class cBaseBatch
	Inherits FENRIZABaseClassItem
	
	''' <summary>
	''' Stays Nothing unless the constructor receives a global object other than
	''' CourtDataLayer.GlobalsShared. GlobalClass and Citations read it with that in mind.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both ID and BatchID, so the two properties always return the same number.
	''' </summary>
	Protected _BatchID As Integer = 0
	Protected _Sequence As Integer = 0
	Protected _Agency As String = String.Empty
	Protected _CountyBranchID As Integer = 0
	''' <summary>
	''' Every date field starts at DateTime.MinValue until a setter assigns it.
	''' </summary>
	Protected _CompleteDate As DateTime = DateTime.MinValue
	Protected _ScanCompleteDate As DateTime = DateTime.MinValue
	Protected _CheckOutDate As DateTime = DateTime.MinValue
	Protected _CheckOutByUserID As Integer = 0
	Protected _CreatedBy As String = String.Empty
	Protected _OfficerID As Integer = 0
	Protected _SwornByOfficerID As Integer = 0
	Protected _SwornByMagistrateID As Integer = 0
	Protected _SwornByDate As DateTime = DateTime.MinValue
	Protected _ECitationBatch As Boolean = False
	Protected _IgnoreCheckDigit As Boolean = False
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	''' <summary>
	''' Cache for the Citations property, where Nothing means the collection has not been built yet.
	''' The BatchID setter and Dispose set it back to Nothing, which forces a rebuild on the next
	''' read.
	''' </summary>
	Protected _FKT_Citations As cCitations = Nothing
	
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' The instance's own global wins. When none was stored, the shared global is returned,
			' so this getter does not return Nothing just because the constructor skipped
			' _GlobalClass.
			Return If(_GlobalClass, CourtDataLayer.GlobalsShared)
		End Get
	End Property
	
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is deliberately not stored, so _GlobalClass stays Nothing and
		' GlobalClass resolves to the shared object at read time. Only a distinct, non-null global
		' is kept on the instance.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' Follows the same rule for the database: _DB_ is set only for a non-null pDB that is not
		' CourtDataLayer.DataBaseShared. pDB has already been handed to the base constructor
		' before this line.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Runs after both overrides above are stored, so Init sees the final _GlobalClass and _DB_
		' values.
		Me.Init()
	End Sub
	
	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass always resolves to
	''' CourtDataLayer.GlobalsShared for rows built this way.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me.Init()
	End Sub
			
	''' <summary>
	''' Calls the base Init first, then sets _HasChildTable, so the True written here is the last
	''' value this pair of calls leaves. This row owns the Citations child collection.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init
		_HasChildTable = True
		
	End Sub
	
	
	
	''' <summary>
	''' Returns Nothing when ParentCollection is Nothing. It throws InvalidCastException when the
	''' parent collection is some type other than cBatchs.
	''' </summary>
	<Browsable(False)> _
	<Bindable(False)> _
	<ComponentModel.ListBindable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentBatchs() As cBatchs
		Get
			Return CType(Me.ParentCollection,   cBatchs)
		End Get
	End Property
	
	'the PrimaryKey Property
	Public Overrides Property ID() As Integer
		Get
			' Reads the same field as BatchID.
			Return _BatchID
		End Get
		Set(ByVal value As Integer)
			' Writes the field directly. Unlike the BatchID setter, it does not call ValueChanged,
			' raise BatchIDChanged or clear the cached Citations collection.
			_BatchID = value
		End Set
	End Property
	
	#Region " Property Changed Events "
	
	''' <summary>
	''' Event fired when the value in the "BatchID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""BatchID"" property changes.")> _
	Public Event BatchIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "Sequence" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""Sequence"" property changes.")> _
	Public Event SequenceChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "Agency" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""Agency"" property changes.")> _
	Public Event AgencyChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CountyBranchID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CountyBranchID"" property changes.")> _
	Public Event CountyBranchIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CompleteDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CompleteDate"" property changes.")> _
	Public Event CompleteDateChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "ScanCompleteDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ScanCompleteDate"" property changes.")> _
	Public Event ScanCompleteDateChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CheckOutDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CheckOutDate"" property changes.")> _
	Public Event CheckOutDateChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CheckOutByUserID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CheckOutByUserID"" property changes.")> _
	Public Event CheckOutByUserIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CreatedBy" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CreatedBy"" property changes.")> _
	Public Event CreatedByChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "OfficerID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""OfficerID"" property changes.")> _
	Public Event OfficerIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "SwornByOfficerID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""SwornByOfficerID"" property changes.")> _
	Public Event SwornByOfficerIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "SwornByMagistrateID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""SwornByMagistrateID"" property changes.")> _
	Public Event SwornByMagistrateIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "SwornByDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""SwornByDate"" property changes.")> _
	Public Event SwornByDateChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "OfficerSignature" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""OfficerSignature"" property changes.")> _
	Public Event OfficerSignatureChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "MagistrateSignature" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""MagistrateSignature"" property changes.")> _
	Public Event MagistrateSignatureChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "ECitationBatch" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ECitationBatch"" property changes.")> _
	Public Event ECitationBatchChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "IgnoreCheckDigit" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""IgnoreCheckDigit"" property changes.")> _
	Public Event IgnoreCheckDigitChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler 
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler 
	
	#End Region 'Property Changed Events

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID For the tblBatch Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BatchID")> _
	<Category("Database Fields")> _
	<Description("Primary Key ID For the tblBatch Table")> _
	Public Overridable Property BatchID() As Integer
		Get
			Return _BatchID
		End Get
		Set(ByVal value As Integer)
			If _BatchID <> value Then
				' The cached citations were loaded for the old key, so they are dropped first. The
				' next read of Citations then queries again with the new BatchID.
				_FKT_Citations = Nothing
				' Called before the field is overwritten, so it receives the old value in _BatchID
				' alongside the new one.
				ValueChanged("BatchID", _BatchID, value)
				_BatchID = value
				' Raised only after the field holds the new value, so handlers read the updated
				' BatchID. When _bSuppressDirty is True, ValueChanged has still run and only the
				' event is skipped.
				If Not _bSuppressDirty Then RaiseEvent BatchIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The DefaultValue text is the column's database default. The field in this class still starts
	''' at 0 until it is assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence Number", MaxLength:=4, DefaultValue:="((1))", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
	<Category("Database Fields")> _
	<Description("Sequence Number")> _
	Public Overridable Property Sequence() As Integer
		Get
			Return _Sequence
		End Get
		Set(ByVal value As Integer)
			If _Sequence <> value Then
				ValueChanged("Sequence", _Sequence, value)
				_Sequence = value
				If Not _bSuppressDirty Then RaiseEvent SequenceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Agency the scan  arrived from", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Agency")> _
	<Category("Database Fields")> _
	<Description("Agency the scan  arrived from")> _
	Public Overridable Property Agency() As String
		Get
			Return _Agency
		End Get
		Set(ByVal value As String)
			' In Visual Basic, <> treats Nothing and String.Empty as equal. Setting Nothing
			' while the value is empty does nothing. Setting Nothing while the value is not
			' empty clears the field to String.Empty.
			If _Agency <> value Then
				' The limit applies to the raw value before trimming. For example, 48 letters
				' followed by 3 spaces (51 characters) throws, even though the trimmed text would
				' be 48 characters.
				If value IsNot Nothing AndAlso value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				' Receives the untrimmed value, while the field on the next line stores the
				' trimmed one.
				ValueChanged("Agency", _Agency, value)
				' For example, with _Agency = "ABC", setting "ABC " passes the <> test, so
				' ValueChanged and AgencyChanged both fire, yet the stored value stays "ABC" after
				' Trim.
				_Agency = If(value, String.Empty).Trim()
				If Not _bSuppressDirty Then RaiseEvent AgencyChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The tblCountyBranch.CountyBranchID to which this record is associated.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyBranchID")> _
	<Category("Database Fields")> _
	<Description("The tblCountyBranch.CountyBranchID to which this record is associated.")> _
	Public Overridable Property CountyBranchID() As Integer
		Get
			Return _CountyBranchID
		End Get
		Set(ByVal value As Integer)
			' All integer setters in this class follow the same order: compare, call ValueChanged
			' with the old value, store the new value, then raise the event unless _bSuppressDirty
			' is set.
			If _CountyBranchID <> value Then
				ValueChanged("CountyBranchID", _CountyBranchID, value)
				_CountyBranchID = value
				If Not _bSuppressDirty Then RaiseEvent CountyBranchIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Time everything was completed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDate")> _
	<Category("Database Fields")> _
	<Description("The Time everything was completed")> _
	Public Overridable Property CompleteDate() As DateTime
		Get
			Return _CompleteDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime <> compares ticks only. Assigning the same instant with a different
			' DateTimeKind is treated as no change and raises nothing.
			If _CompleteDate <> value Then
				ValueChanged("CompleteDate", _CompleteDate, value)
				_CompleteDate = value
				If Not _bSuppressDirty Then RaiseEvent CompleteDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Date/Time when the Scan was Completed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ScanCompleteDate")> _
	<Category("Database Fields")> _
	<Description("The Date/Time when the Scan was Completed")> _
	Public Overridable Property ScanCompleteDate() As DateTime
		Get
			Return _ScanCompleteDate
		End Get
		Set(ByVal value As DateTime)
			' Assigning DateTime.MinValue when the field already holds it, as a new row does, is a
			' no-op and fires no event.
			If _ScanCompleteDate <> value Then
				ValueChanged("ScanCompleteDate", _ScanCompleteDate, value)
				_ScanCompleteDate = value
				If Not _bSuppressDirty Then RaiseEvent ScanCompleteDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="datestamp for checked out", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckOutDate")> _
	<Category("Database Fields")> _
	<Description("datestamp for checked out")> _
	Public Overridable Property CheckOutDate() As DateTime
		Get
			Return _CheckOutDate
		End Get
		Set(ByVal value As DateTime)
			If _CheckOutDate <> value Then
				ValueChanged("CheckOutDate", _CheckOutDate, value)
				_CheckOutDate = value
				If Not _bSuppressDirty Then RaiseEvent CheckOutDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The database default text is 0, which matches the field's initial value here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="UserID that the batch is checked out to for data entry", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CheckOutByUserID")> _
	<Category("Database Fields")> _
	<Description("UserID that the batch is checked out to for data entry")> _
	Public Overridable Property CheckOutByUserID() As Integer
		Get
			Return _CheckOutByUserID
		End Get
		Set(ByVal value As Integer)
			If _CheckOutByUserID <> value Then
				ValueChanged("CheckOutByUserID", _CheckOutByUserID, value)
				_CheckOutByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CheckOutByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The Obsolete attribute makes every compiled reference to CreatedBy produce a compiler
	''' warning. The getter and setter still work as usual.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreatedBy")> _
	<Category("Database Fields")> _
	<Description("NO FIELD DESCRIPTION IN DATABASE")> _
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property CreatedBy() As String
		Get
			Return _CreatedBy
		End Get
		Set(ByVal value As String)
			If _CreatedBy <> value Then
				' The same rules as Agency apply. The limit of 50 is checked before trimming,
				' and Nothing clears the field to String.Empty.
				If value IsNot Nothing AndAlso value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodBase.GetCurrentMethod().Name)
				ValueChanged("CreatedBy", _CreatedBy, value)
				' The stored value can be shorter than the value passed to ValueChanged on the
				' line above.
				_CreatedBy = If(value, String.Empty).Trim()
				If Not _bSuppressDirty Then RaiseEvent CreatedByChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Officer on tickets in thebatch", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OfficerID")> _
	<Category("Database Fields")> _
	<Description("Officer on tickets in thebatch")> _
	Public Overridable Property OfficerID() As Integer
		Get
			Return _OfficerID
		End Get
		Set(ByVal value As Integer)
			If _OfficerID <> value Then
				ValueChanged("OfficerID", _OfficerID, value)
				' After this line, OfficerID reads back the new value even while _bSuppressDirty
				' keeps OfficerIDChanged from being raised.
				_OfficerID = value
				If Not _bSuppressDirty Then RaiseEvent OfficerIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Officer who sworn the case initiation information.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SwornByOfficerID")> _
	<Category("Database Fields")> _
	<Description("Officer who sworn the case initiation information.")> _
	Public Overridable Property SwornByOfficerID() As Integer
		Get
			Return _SwornByOfficerID
		End Get
		Set(ByVal value As Integer)
			If _SwornByOfficerID <> value Then
				ValueChanged("SwornByOfficerID", _SwornByOfficerID, value)
				_SwornByOfficerID = value
				If Not _bSuppressDirty Then RaiseEvent SwornByOfficerIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Magistrate who accepted the Officers sworn information", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SwornByMagistrateID")> _
	<Category("Database Fields")> _
	<Description("Magistrate who accepted the Officers sworn information")> _
	Public Overridable Property SwornByMagistrateID() As Integer
		Get
			Return _SwornByMagistrateID
		End Get
		Set(ByVal value As Integer)
			If _SwornByMagistrateID <> value Then
				ValueChanged("SwornByMagistrateID", _SwornByMagistrateID, value)
				_SwornByMagistrateID = value
				If Not _bSuppressDirty Then RaiseEvent SwornByMagistrateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date Officer Sworn Information.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SwornByDate")> _
	<Category("Database Fields")> _
	<Description("Date Officer Sworn Information.")> _
	Public Overridable Property SwornByDate() As DateTime
		Get
			Return _SwornByDate
		End Get
		Set(ByVal value As DateTime)
			' Same tick-based comparison as the other date setters.
			If _SwornByDate <> value Then
				ValueChanged("SwornByDate", _SwornByDate, value)
				_SwornByDate = value
				If Not _bSuppressDirty Then RaiseEvent SwornByDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates this batch is made up of ecitations", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ECitationBatch")> _
	<Category("Database Fields")> _
	<Description("Indicates this batch is made up of ecitations")> _
	Public Overridable Property ECitationBatch() As Boolean
		Get
			Return _ECitationBatch
		End Get
		Set(ByVal value As Boolean)
			' The flag starts False, so assigning False to a new row changes nothing and raises no
			' event.
			If _ECitationBatch <> value Then
				ValueChanged("ECitationBatch", _ECitationBatch, value)
				_ECitationBatch = value
				If Not _bSuppressDirty Then RaiseEvent ECitationBatchChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether to strip off last digit of citation number and use as a check digit.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IgnoreCheckDigit")> _
	<Category("Database Fields")> _
	<Description("Indicates whether to strip off last digit of citation number and use as a check digit.")> _
	Public Overridable Property IgnoreCheckDigit() As Boolean
		Get
			Return _IgnoreCheckDigit
		End Get
		Set(ByVal value As Boolean)
			' Only a real toggle of the flag reaches ValueChanged and IgnoreCheckDigitChanged.
			If _IgnoreCheckDigit <> value Then
				ValueChanged("IgnoreCheckDigit", _IgnoreCheckDigit, value)
				_IgnoreCheckDigit = value
				If Not _bSuppressDirty Then RaiseEvent IgnoreCheckDigitChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The getdate() default is the column's database default text. The field here starts at
	''' DateTime.MinValue until it is assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As DateTime)
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Same database default text as CreateDate, with the same starting value of DateTime.MinValue
	''' in the field.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As DateTime)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The attribute links tblCitation.BatchID to tblBatch.BatchID and marks the child collection
	''' with CascadeSave:=True.
	''' </summary>
	<ForeignKeyTable("tblCitation", "BatchID", "tblBatch", "BatchID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblBatch (Holds Information related to Citation Batches.) based on values of BatchID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property Citations() As cCitations
		Get
			' The collection is built once and reused on later reads until the BatchID setter or
			' Dispose clears the cache.
			If _FKT_Citations Is Nothing Then
				' Uses _DB_ and _GlobalClass as stored, so the child collection receives Nothing
				' for either one when this row fell back to the shared instance.
				_FKT_Citations = New cCitations(_DB_, _GlobalClass)
				' A row with ID 0 or below runs no query and gets an empty collection that is
				' still parented and initialized below. For example, a new unsaved row with ID 0
				' returns an empty cCitations.
				If ID > 0 Then
					' The column list and table name come from the collection. Only the BatchID
					' value goes through a parameter. WITH (NOLOCK) is a SQL Server hint that
					' reads without shared locks and can therefore return uncommitted rows.
					Dim lstrSQL As String = "SELECT " & _FKT_Citations.GetCSVListofDBFields() & " FROM " & _FKT_Citations.GetTableName & " WITH (NOLOCK) WHERE BatchID = @BatchID"
					Dim lobjCommand As System.Data.Common.DbCommand = MyBase._DB.GetCommand(lstrSQL)
					Try
						' BatchID returns the same field as ID, so the query uses the value that
						' passed the check above.
						lobjCommand.Parameters.Add(MyBase._DB.Param("@BatchID", BatchID))
						_FKT_Citations.Load(lobjCommand)
					Catch
						' Clears the cache before rethrowing, so a later read retries the query
						' instead of returning a partly loaded collection. The bare Throw keeps
						' the original exception and its stack.
						_FKT_Citations = Nothing
						Throw
					Finally
						' The command is disposed whether Load succeeds or throws.
						lobjCommand.Dispose()
					End Try
				End If
				_FKT_Citations.ParentItem = Me
				' CType requires the concrete row to be a cBatch or a type derived from it.
				' Otherwise this line throws InvalidCastException.
				_FKT_Citations.ParentBatch = CType(Me, cBatch)
				' Called last, after both parent links are in place.
				InitChildClass(_FKT_Citations)
			End If
			' Returns the same instance on every read until the cache is cleared.
			Return _FKT_Citations
		End Get
	End Property

	''' <summary>
	''' The base Dispose runs first. Only the citation cache and the global reference are released
	''' here, and _DB_ is left unchanged.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKT_Citations = Nothing
		_GlobalClass = Nothing
	End Sub

End Class 'cBaseBatch
