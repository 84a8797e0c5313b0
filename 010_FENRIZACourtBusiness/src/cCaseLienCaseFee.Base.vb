' Defines the base collection and base row classes for tblCaseLienCaseFee, the rows that tie case
' fees to a parent case lien. The collection builds parameterized SELECT statements from the
' mapped column list and passes each command to the inherited Load. It finds items already in
' memory by field value through GetItemByFieldValue. The row class keeps one backing field per
' column, and each setter reports the old and new values through ValueChanged and raises an event
' for that field. Both classes resolve their cGlobal and database the same way: an explicit
' argument is kept only if it differs from the shared CourtDataLayer instance, and Init runs once
' that is settled.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCaseLienCaseFee objects for tblCaseLienCaseFee Table - Stores info regarding what casefees are involved in the parent CaseLien
''' </summary>
<FENRIZATableInfo("tblCaseLienCaseFee", "Stores info regarding what casefees are involved in the parent CaseLien", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cCaseLienCaseFee", CollectionClassName:="cCaseLienCaseFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Serializable(), ComponentModel.Description("Collection of cCaseLienCaseFee objects for tblCaseLienCaseFee Table - Stores info regarding what casefees are involved in the parent CaseLien")> _
Public MustInherit Class cBaseCaseLienCaseFees
	Inherits FENRIZABaseClassCollection(Of cCaseLienCaseFee)

	''' <summary>
	''' Stays Nothing unless the constructor received a cGlobal other than the shared one. Dispose
	''' clears it again.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Pointer to the cGlobal object that was used to initialize this object.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' When no object of its own is held, the getter falls back to
			' CourtDataLayer.GlobalsShared, reading it again on every call. Objects built without
			' their own cGlobal therefore follow whatever the shared value is at the time.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Passing the shared cGlobal, or Nothing, stores nothing, so GlobalClass still resolves to the
	''' shared object through the getter fallback.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDb)
		'note couldnt use propertyies because they were intended to override with the global pointer

		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		' _DB_ is replaced only by a database other than the shared one. A Nothing or shared pDB
		' leaves whatever MyBase.New set.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs last so it sees the global and database chosen above.
		Init()
	End Sub
	''' <summary>
	''' This parameterless form skips both overrides, so GlobalClass resolves to the shared cGlobal.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	<IndexInfoItem("PK_tblCaseLienCaseFee", "", True, True, True, "tblCaseLienCaseFee", _
	   "CaseLienCaseFeeID"), _
	   Description("Load a collection based on the PK_tblCaseLienCaseFee index on the CaseLienCaseFeeID column (PRIMARY KEY)"), _
	   Category("IndexBasedLoadBy")>
	Public Overridable Overloads Function LoadByCaseLienCaseFeeID(ByVal pCaseLienCaseFeeID As Integer) As Integer
		' The column list and table name come from the base class, so the query follows the mapped
		' columns. The key value travels as the @CaseLienCaseFeeID parameter rather than being
		' spliced into the text. WITH (NOLOCK) is a SQL Server table hint that reads without
		' taking shared locks.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE CaseLienCaseFeeID = @CaseLienCaseFeeID"
		Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		oCmd.Parameters.Add(_DB.Param("@CaseLienCaseFeeID", pCaseLienCaseFeeID))
		' The function returns whatever Load returns for this command. The command is disposed
		' only after Load has finished with it.
		LoadByCaseLienCaseFeeID = Me.Load(oCmd)
		oCmd.Dispose()
	End Function
	<IndexInfoItem("IX_tblCaseLienCaseFee_CaseFeeID", "", False, False, False, "tblCaseLienCaseFee", _
	   "CaseFeeID"), _
	   Description("Load a collection based on the IX_tblCaseLienCaseFee_CaseFeeID index on the CaseFeeID column"), _
	   Category("IndexBasedLoadBy")>
	Public Overridable Overloads Function LoadByCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
		' Same query shape as the primary-key load, filtered on CaseFeeID instead.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE CaseFeeID = @CaseFeeID"
		Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		oCmd.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))
		LoadByCaseFeeID = Me.Load(oCmd)
		oCmd.Dispose()
	End Function
	<IndexInfoItem("IX_tblCaseLienCaseFee_SatisfyDate", "", False, False, False, "tblCaseLienCaseFee", _
	   "SatisfyDate"), _
	   Description("Load a collection based on the IX_tblCaseLienCaseFee_SatisfyDate index on the SatisfyDate column"), _
	   Category("IndexBasedLoadBy")>
	Public Overridable Overloads Function LoadBySatisfyDate(ByVal pSatisfyDate As DateTime) As Integer
		' Equality on a datetime column, so a value with a time part matches only rows holding
		' that exact date and time.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE SatisfyDate = @SatisfyDate"
		Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		oCmd.Parameters.Add(_DB.Param("@SatisfyDate", pSatisfyDate))
		LoadBySatisfyDate = Me.Load(oCmd)
		oCmd.Dispose()
	End Function

	<Description("Get an object in this collection based on the PK_tblCaseLienCaseFee index on the CaseLienCaseFeeID column (PRIMARY KEY)"), _
	   Category("IndexBasedGetBy")>
	Public Overridable Overloads Function GetByCaseLienCaseFeeID(ByVal pCaseLienCaseFeeID As Integer) As cCaseLienCaseFee
		' Searches items already in this collection by field name without touching the database. A
		' LoadBy method must have filled the collection first for anything to be found.
		Return GetItemByFieldValue("CaseLienCaseFeeID", pCaseLienCaseFeeID)
	End Function
	<Description("Get an object in this collection based on the IX_tblCaseLienCaseFee_CaseFeeID index on the CaseFeeID column"), _
	   Category("IndexBasedGetBy")>
	Public Overridable Overloads Function GetByCaseFeeID(ByVal pCaseFeeID As Integer) As cCaseLienCaseFee
		Return GetItemByFieldValue("CaseFeeID", pCaseFeeID)
	End Function
	<Description("Get an object in this collection based on the IX_tblCaseLienCaseFee_SatisfyDate index on the SatisfyDate column"), _
	   Category("IndexBasedGetBy")>
	Public Overridable Overloads Function GetBySatisfyDate(ByVal pSatisfyDate As DateTime) As cCaseLienCaseFee
		Return GetItemByFieldValue("SatisfyDate", pSatisfyDate)
	End Function

	''' <summary>
	''' Set only through ParentCaseLien. It is Nothing until assigned and is cleared again by
	''' Dispose.
	''' </summary>
	Protected _FKP_CaseLien As cCaseLien = Nothing

	<ForeignKeyTable("tblCaseLienCaseFee", "CaseLienID", "tblCaseLienCaseFee", "CaseLienID", ParentLink:=True, CascadeSave:=True), _
	Bindable(False), ListBindable(False), Browsable(False), ComponentModel.Description("Returns a Single cCaseLien Item from tblCaseLien (Stores info regatrding Lien Judgements applied to a case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseLien() As cCaseLien
		Get
			Return _FKP_CaseLien
		End Get
		Set(ByVal value As cCaseLien)
			_FKP_CaseLien = value
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first, then the parent and global references are dropped so this
	''' collection no longer keeps them reachable.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_CaseLien = Nothing
		_GlobalClass = Nothing
	End Sub
End Class

''' <summary>
''' Stores info regarding what casefees are involved in the parent CaseLien - Individual Row Class for the tblCaseLienCaseFee Table
''' </summary>
<FENRIZATableInfo("tblCaseLienCaseFee", "Stores info regarding what casefees are involved in the parent CaseLien", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cCaseLienCaseFee", CollectionClassName:="cCaseLienCaseFees", _
  IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
  Serializable(), ComponentModel.Category("Foreign Parents"), ComponentModel.Description("Stores info regarding what casefees are involved in the parent CaseLien - Individual Row Class for the tblCaseLienCaseFee Table")> _
Public MustInherit Class cBaseCaseLienCaseFee
	Inherits FENRIZABaseClassItem


	''' <summary>
	''' Same rule as the collection: non-Nothing only when a non-shared cGlobal was passed to the
	''' constructor.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Pointer to the cGlobal object that was used to initialize this object.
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

	''' <summary>
	''' Same resolution order as the collection constructor: keep a non-shared global, keep a
	''' non-shared non-Nothing database, then call Init.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		'note couldnt use propertyies because they were intended to override with the global pointer
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Init()
	End Sub
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Primary key. It starts at 0 for a row not yet loaded or saved, and the ID override reads and
	''' writes this same field.
	''' </summary>
	Protected _CaseLienCaseFeeID As Integer = 0
	''' <summary>
	''' Set the CaseLienCaseFeeID field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseLienCaseFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseLienCaseFeeID"), _
	Category("Database Fields"), _
	Description("Primary key for tblCaseLienCaseFee")> _
	Public Overridable Property CaseLienCaseFeeID() As Integer
		Get
			Return _CaseLienCaseFeeID
		End Get
		Set(ByVal value As Integer)
			' Assigning an equal value does nothing. Changing 5 to 7 calls ValueChanged with 5 and
			' 7 before the field changes, then raises the event unless _bSuppressDirty is True.
			If _CaseLienCaseFeeID <> value Then
				ValueChanged("CaseLienCaseFeeID", _CaseLienCaseFeeID, value)
				_CaseLienCaseFeeID = value
				If _bSuppressDirty = False Then RaiseEvent CaseLienCaseFeeIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""CaseLienCaseFeeID"" property changes."), Category("Field Change Events")> _
	Public Event CaseLienCaseFeeIDChanged As EventHandler
	''' <summary>
	''' Holds the parent lien's key. The setter below follows the same change-check pattern as
	''' CaseLienCaseFeeID.
	''' </summary>
	Protected _CaseLienID As Integer = 0
	''' <summary>
	''' Set the CaseLienID field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseLien to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseLienID"), _
	Category("Database Fields"), _
	Description("ID from tblCaseLien to which this record is related.")> _
	Public Overridable Property CaseLienID() As Integer
		Get
			Return _CaseLienID
		End Get
		Set(ByVal value As Integer)
			If _CaseLienID <> value Then
				ValueChanged("CaseLienID", _CaseLienID, value)
				_CaseLienID = value
				If _bSuppressDirty = False Then RaiseEvent CaseLienIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""CaseLienID"" property changes."), Category("Field Change Events")> _
	Public Event CaseLienIDChanged As EventHandler
	''' <summary>
	''' Holds the linked fee's key. LoadByCaseFeeID and GetByCaseFeeID filter on this column.
	''' </summary>
	Protected _CaseFeeID As Integer = 0
	''' <summary>
	''' Set the CaseFeeID field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseFee to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID"), _
	Category("Database Fields"), _
	Description("ID from tblCaseFee to which this record is related")> _
	Public Overridable Property CaseFeeID() As Integer
		Get
			Return _CaseFeeID
		End Get
		Set(ByVal value As Integer)
			If _CaseFeeID <> value Then
				ValueChanged("CaseFeeID", _CaseFeeID, value)
				_CaseFeeID = value
				If _bSuppressDirty = False Then RaiseEvent CaseFeeIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""CaseFeeID"" property changes."), Category("Field Change Events")> _
	Public Event CaseFeeIDChanged As EventHandler
	''' <summary>
	''' Starts at DateTime.MinValue, which stays the field's value until a load or the setter
	''' supplies a date.
	''' </summary>
	Protected _SatisfyDate As DateTime = System.DateTime.MinValue
	''' <summary>
	''' Set the SatisfyDate field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the fee record to which this record points was paid in full including all accrued interest.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SatisfyDate"), _
	Category("Database Fields"), _
	Description("The date the fee record to which this record points was paid in full including all accrued interest.")> _
	Public Overridable Property SatisfyDate() As DateTime
		Get
			Return _SatisfyDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime.Compare compares ticks, so two values that differ only in time of day still
			' count as a change and fire ValueChanged.
			If DateTime.Compare(_SatisfyDate, value) <> 0 Then
				ValueChanged("SatisfyDate", _SatisfyDate, value)
				_SatisfyDate = value
				If _bSuppressDirty = False Then RaiseEvent SatisfyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""SatisfyDate"" property changes."), Category("Field Change Events")> _
	Public Event SatisfyDateChanged As EventHandler
	''' <summary>
	''' The field itself starts at 0. The ((0)) in the attribute is SQL default text and is not
	''' evaluated by this property.
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Set the CreateByUserID field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	Category("Database Fields"), _
	Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' Starts at DateTime.MinValue. The (getdate()) text in the attribute is a SQL Server
	''' expression and is not evaluated here.
	''' </summary>
	Protected _CreateDate As DateTime = System.DateTime.MinValue
	''' <summary>
	''' Set the CreateDate field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	Category("Database Fields"), _
	Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As DateTime)
			If DateTime.Compare(_CreateDate, value) <> 0 Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Same change-check pattern as CreateByUserID, starting at 0 in memory.
	''' </summary>
	Protected _ModifyByUserID As Integer = 0
	''' <summary>
	''' Set the ModifyByUserID field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	Category("Database Fields"), _
	Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Same pattern as CreateDate, starting at DateTime.MinValue in memory.
	''' </summary>
	Protected _ModifyDate As DateTime = System.DateTime.MinValue
	''' <summary>
	''' Set the ModifyDate field value for this instance of the cBaseCaseLienCaseFee Class
	''' </summary>
	''' <value>Value to set</value>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	Category("Database Fields"), _
	Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As DateTime)
			If DateTime.Compare(_ModifyDate, value) <> 0 Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' Base Init runs first, then this row class marks itself as having no child table. Both
	''' constructors call Init after choosing the global and database.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		'This value is used in a property
		_HasChildTable = False

	End Sub

	''' <summary>
	''' Only the global reference is cleared here, since the row class holds no parent-lien field of
	''' its own.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

	<Browsable(False), ListBindable(False), Bindable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseLienCaseFees() As cCaseLienCaseFees
		Get
			' DirectCast passes Nothing through as Nothing, but throws InvalidCastException if the
			' parent collection is some other type.
			Return DirectCast(ParentCollection(), cCaseLienCaseFees)
		End Get
	End Property
	''' <summary>
	''' Maps the generic ID onto the primary key field. Its setter writes _CaseLienCaseFeeID
	''' directly, so unlike the CaseLienCaseFeeID property it calls no ValueChanged and raises no
	''' change event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseLienCaseFeeID
		End Get
		Set(ByVal Value As Integer)
			_CaseLienCaseFeeID = Value
		End Set
	End Property
End Class
