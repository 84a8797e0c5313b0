Imports System
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting


''' <summary>
''' Collection of cCaseMotionCaseCharge objects for tblCaseMotionCaseCharge Table - Stores links between a casemotion and casecharges.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseMotionCaseCharge", "Stores links between a casemotion and casecharges.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseMotionCaseCharge", CollectionClassName:="cCaseMotionCaseCharges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCaseMotionCaseCharge objects for tblCaseMotionCaseCharge Table - Stores links between a casemotion and casecharges.")> _
Public MustInherit Class cBaseCaseMotionCaseCharges
	Inherits FENRIZABaseClassCollection(Of cCaseMotionCaseCharge)

	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no specific global is stored. That is the
			' case after the parameterless constructor and after Dispose clears the field.
			If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
		End Get
	End Property

	Protected _FKP_CaseMotion As cCaseMotion = Nothing

	''' <summary>
	''' Creates a new instance of the Collection Class.
	''' </summary>
	''' <param name="pDB">Optional: The FENRIZADataBase class for the database this collection will use to load/save.  If none given it assumes the Court Database.</param>
	''' <param name="pGlobal">Optional: The parent global class.  If none given it uses the CourtDataLayer.Globals.</param>
	''' <remarks></remarks>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a global other than the shared one is stored. Passing Nothing or GlobalsShared
		' leaves the field Nothing, so GlobalClass keeps resolving to GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is replaced only for a pDB that is neither Nothing nor DataBaseShared.
		' Otherwise the database picked by the base constructor stays in use.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last so that it sees the global and database chosen above.
		Call Init()
	End Sub

	''' <summary>
	''' Creates a new instance of the Collection Class.  Assumes the CourtDataLayer.Globals and CourtDataLayer.Database.  Doesn't Dimension the parent global property and leaves it Nothing.  The GlobalClass property will use the CourtDataLayer.Globals in this case.
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		' Only the base default constructor runs before this, so _GlobalClass stays Nothing.
		Call Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblCaseMotionCaseCharge index on the CaseMotionCaseChargeID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pCaseMotionCaseChargeID">PrivateKeyValue to load by.</param>
	''' <returns>Returns the number of Rows loaded/found in database.</returns>
	''' <remarks></remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseMotionCaseCharge", "", True, True, True, "tblCaseMotionCaseCharge", "CaseMotionCaseChargeID"), _
	Description("Load a collection based on the PK_tblCaseMotionCaseCharge index on the CaseMotionCaseChargeID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseMotionCaseChargeID( pCaseMotionCaseChargeID as Integer) As Integer
		' Only the key value goes in as a parameter. The field list and table name come from
		' the class itself. The column is the primary key, so the query returns zero or one
		' row.
		Dim sSQL as string = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseMotionCaseChargeID = @CaseMotionCaseChargeID"
		Dim dbCmd as DbCommand  = _DB.GetCommand(sSQL)
		dbCmd.Parameters.Add(_DB.Param("@CaseMotionCaseChargeID",pCaseMotionCaseChargeID))
		' The result is assigned to the function name rather than returned, so the command
		' below is still disposed before the count goes back.
		LoadByCaseMotionCaseChargeID = Me.Load(dbCmd)
		dbCmd.Dispose()
	End Function
	''' <summary>
	''' Get an object in this collection based on the PK_tblCaseMotionCaseCharge index on the CaseMotionCaseChargeID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pCaseMotionCaseChargeID">PrivateKeyValue to get by.</param>
	''' <returns>Returns the single class instance.</returns>
	''' <remarks></remarks>
	<Description("Get an object in this collection based on the PK_tblCaseMotionCaseCharge index on the CaseMotionCaseChargeID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseMotionCaseChargeID( pCaseMotionCaseChargeID as Integer) As cCaseMotionCaseCharge
		' Searches only the items already in memory, not the database, and returns Nothing
		' when none matches. New items keep ID 0 until one is assigned, so looking up 0
		' returns the first of them.
		Return (From Single1 In Me Where Single1.CaseMotionCaseChargeID = pCaseMotionCaseChargeID).FirstOrDefault
	End Function


	''' <summary>
	''' Returns a Single cCaseMotion Item from tblCaseMotion (Stores information regarding motions on a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cCaseMotion Item from tblCaseMotion (Stores information regarding motions on a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	ForeignKeyTable("tblCaseMotionCaseCharge","CaseMotionID","tblCaseMotionCaseCharge","CaseMotionID",ParentLink:=True,CascadeSave:=True), _
	Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Category("ForeignKeyParent")> _
	Overridable Property ParentCaseMotion() As cCaseMotion
		Get
			' Holds only what a caller or loader stored. Stays Nothing for a collection loaded
			' on its own.
			Return _FKP_CaseMotion
		End Get
		Set
			_FKP_CaseMotion = Value
		End Set
		End Property

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			' Base disposal runs first. The parent and global references are dropped
			' afterwards, so this collection no longer keeps them reachable.
			MyBase.Dispose(disposing)
			_FKP_CaseMotion = Nothing
			_GlobalClass = Nothing
	End Sub

End Class
'END PARENT COLLECTION CLASS CODE


''' <summary>
''' Stores links between a casemotion and casecharges. - Individual Row Class for the tblCaseMotionCaseCharge Table
''' </summary>
<Serializable(),  _
FENRIZATableInfo("tblCaseMotionCaseCharge", "Stores links between a casemotion and casecharges.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseMotionCaseCharge", CollectionClassName:="cCaseMotionCaseCharges", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores links between a casemotion and casecharges. - Individual Row Class for the tblCaseMotionCaseCharge Table")> _
Public MustInherit Class cBaseCaseMotionCaseCharge
	Inherits FENRIZABaseClassItem

		Protected _GlobalClass As cGlobal = Nothing
		Public ReadOnly Property GlobalClass() As cGlobal
			Get
				' Returns GlobalsShared whenever no specific global is stored, including after
				' Dispose.
				If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
			End Get
		End Property

'Database Fields 7

			Protected _CaseMotionCaseChargeID as Integer = 0
			''' <summary>
			''' Keys and user IDs start at 0 until set or loaded. The DefaultValue in each
			''' DBColumn attribute describes the database column, not these fields.
			''' </summary>
			Protected _CaseMotionID as Integer = 0
			Protected _CaseChargeID as Integer = 0
			Protected _CreateByUserID as Integer = 0
			''' <summary>
			''' #12:00:00 AM# has no date part, so it equals DateTime.MinValue. An unloaded or
			''' unset date reads as that, not as the getdate() column default named in the
			''' attribute.
			''' </summary>
			Protected _CreateDate as DateTime = #12:00:00 AM#
			Protected _ModifyByUserID as Integer = 0
			Protected _ModifyDate as DateTime = #12:00:00 AM#


''' <summary>
''' Creates a new instance of the Class.
''' </summary>
''' <param name="pDB">Optional: The FENRIZADataBase class for the database this class will use to load/save.  If none given it assumes the Court Database.</param>
''' <param name="pGlobal">Optional: The parent global class.  If none given it uses the CourtDataLayer.Globals.</param>
''' <remarks></remarks>
Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
	MyBase.New(pDB)
	' Same rule as in the collection: only a global other than GlobalsShared is kept, and the
	' getter falls back otherwise.
	If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
		_GlobalClass = pGlobal
	End If
	' The database is replaced only for a pDB that is neither Nothing nor DataBaseShared.
	If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
		_DB_ = pDB
	End If
	' Init runs after the global and database have been chosen.
	Call Init()
End Sub

''' <summary>
''' Creates a new instance of the Class.  Assumes the CourtDataLayer.Globals and CourtDataLayer.Database.  Doesn't Dimension the parent global property and leaves it Nothing.  The GlobalClass property will use the CourtDataLayer.Globals in this case.
''' </summary>
''' <remarks></remarks>
Public Sub New()
	Call Init()
End Sub

''' <summary>
''' Initializes any variables we need for the class.
''' </summary>
''' <remarks></remarks>
Public Overrides Sub Init()
	MyBase.Init()
	' Set after MyBase.Init so that the base initialisation cannot overwrite it. This row
	' class has no child table.
	_HasChildTable = False
End Sub

''' <summary>
''' If available, accesses the parent collection class cCaseMotionCaseCharges for this item class, in the Collection Property Of cCaseMotionCaseCharge
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<Bindable(False), _
ListBindable(False), _
Browsable(False), _
Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentCaseMotionCaseCharges() As cCaseMotionCaseCharges
	Get
		' Exposes the base class's ParentCollection, typed as this table's collection class.
		Return ParentCollection
	End Get
End Property

''' <summary>
''' Aliases the CaseMotionCaseChargeID Property
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
Public Overrides Property ID() As Integer
	Get
		Return _CaseMotionCaseChargeID
	End Get
	Set(ByVal value As Integer)
		' Writes the key field directly. Setting ID therefore skips ValueChanged and never
		' raises CaseMotionCaseChargeIDChanged. Set CaseMotionCaseChargeID instead when the
		' change has to be recorded.
		_CaseMotionCaseChargeID = value
	End Set
End Property

'Property for CaseMotionCaseChargeID
''' <summary>
''' Event fired when the value in the "CaseMotionCaseChargeID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CaseMotionCaseChargeID"" property changes."), _
Category("Field Change Events")> _
Public Event CaseMotionCaseChargeIDChanged As EventHandler

''' <summary>
''' Primary key/identity field for tblCaseMotionCaseCharge.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(False,DbType.Int32,PrimaryKey:=True,Description:="Primary key/identity field for tblCaseMotionCaseCharge.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False,ColumnName:="CaseMotionCaseChargeID"), _
Category("Database Fields"), _
Description("Primary key/identity field for tblCaseMotionCaseCharge.")> _
Overridable Property CaseMotionCaseChargeID() As Integer
	Get
		Return _CaseMotionCaseChargeID
	End Get
	Set(ByVal Value As Integer)
		' Assigning the value the field already holds returns here. No change is recorded and
		' no event is raised, so only a real change reaches ValueChanged.
		If _CaseMotionCaseChargeID = Value Then Exit Property 'No Change
           ' Must run before the field is overwritten, because it is given the value the field
           ' still holds as the old value. Moved below the assignment, it would report the new
           ' value as both old and new.
           ValueChanged("CaseMotionCaseChargeID", _CaseMotionCaseChargeID, Value)
           _CaseMotionCaseChargeID = Value
		' The event is raised after the field is written, so handlers that read the property
		' see the new value. While _bSuppressDirty is set, the change is still passed to
		' ValueChanged but no event is raised.
		If Not _bSuppressDirty Then RaiseEvent CaseMotionCaseChargeIDChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for CaseMotionID
''' <summary>
''' Event fired when the value in the "CaseMotionID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CaseMotionID"" property changes."), _
Category("Field Change Events")> _
Public Event CaseMotionIDChanged As EventHandler

''' <summary>
''' ID from tblCaseMotion to which this record is related.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.Int32,PrimaryKey:=False,Description:="ID from tblCaseMotion to which this record is related.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False,ColumnName:="CaseMotionID"), _
Category("Database Fields"), _
Description("ID from tblCaseMotion to which this record is related.")> _
Overridable Property CaseMotionID() As Integer
	Get
		Return _CaseMotionID
	End Get
	Set(ByVal Value As Integer)
		If _CaseMotionID = Value Then Exit Property 'No Change
		' Same order as the key property: the old value is reported first, then the field is
		' overwritten.
		ValueChanged("CaseMotionID", _CaseMotionID, Value)
		_CaseMotionID = Value
		If Not _bSuppressDirty Then RaiseEvent CaseMotionIDChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for CaseChargeID
''' <summary>
''' Event fired when the value in the "CaseChargeID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CaseChargeID"" property changes."), _
Category("Field Change Events")> _
Public Event CaseChargeIDChanged As EventHandler

''' <summary>
''' ID from tblCaseCharge to which this record is related.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.Int32,PrimaryKey:=False,Description:="ID from tblCaseCharge to which this record is related.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False,ColumnName:="CaseChargeID"), _
Category("Database Fields"), _
Description("ID from tblCaseCharge to which this record is related.")> _
Overridable Property CaseChargeID() As Integer
	Get
		Return _CaseChargeID
	End Get
	Set(ByVal Value As Integer)
		If _CaseChargeID = Value Then Exit Property 'No Change
		ValueChanged("CaseChargeID", _CaseChargeID, Value)
		_CaseChargeID = Value
		If Not _bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for CreateByUserID
''' <summary>
''' Event fired when the value in the "CreateByUserID" property changes.
''' </summary>
<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler

''' <summary>
''' Party ID that created this record.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.Int32,PrimaryKey:=False,Description:="Party ID that created this record.",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=False,ColumnName:="CreateByUserID"), _
Category("Database Fields"), _
Description("Party ID that created this record.")> _
Overridable Property CreateByUserID() As Integer
	Get
		Return _CreateByUserID
	End Get
	Set(ByVal Value As Integer)
		If _CreateByUserID = Value Then Exit Property 'No Change
		ValueChanged("CreateByUserID", _CreateByUserID, Value)
		_CreateByUserID = Value
		If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for CreateDate
''' <summary>
''' Event fired when the value in the "CreateDate" property changes.
''' </summary>
<Description("Event fired when the value in the ""CreateDate"" property changes."), _
Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler

''' <summary>
''' The date/time this record was created.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.DateTime,PrimaryKey:=False,Description:="The date/time this record was created.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=False,ColumnName:="CreateDate"), _
Category("Database Fields"), _
Description("The date/time this record was created.")> _
Overridable Property CreateDate() As DateTime
	Get
		Return _CreateDate
	End Get
	Set(ByVal Value As DateTime)
		If _CreateDate = Value Then Exit Property 'No Change
		ValueChanged("CreateDate", _CreateDate, Value)
		_CreateDate = Value
		If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for ModifyByUserID
''' <summary>
''' Event fired when the value in the "ModifyByUserID" property changes.
''' </summary>
<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler

''' <summary>
''' Party ID that last modified this record.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.Int32,PrimaryKey:=False,Description:="Party ID that last modified this record.",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=False,ColumnName:="ModifyByUserID"), _
Category("Database Fields"), _
Description("Party ID that last modified this record.")> _
Overridable Property ModifyByUserID() As Integer
	Get
		Return _ModifyByUserID
	End Get
	Set(ByVal Value As Integer)
		If _ModifyByUserID = Value Then Exit Property 'No Change
		ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
		_ModifyByUserID = Value
		If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
	End Set
End Property

'Property for ModifyDate
''' <summary>
''' Event fired when the value in the "ModifyDate" property changes.
''' </summary>
<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler

''' <summary>
''' The last date/time this record was modified.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
<DBColumn(True,DbType.DateTime,PrimaryKey:=False,Description:="The last date/time this record was modified.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=False,ColumnName:="ModifyDate"), _
Category("Database Fields"), _
Description("The last date/time this record was modified.")> _
Overridable Property ModifyDate() As DateTime
	Get
		Return _ModifyDate
	End Get
	Set(ByVal Value As DateTime)
		If _ModifyDate = Value Then Exit Property 'No Change
		ValueChanged("ModifyDate", _ModifyDate, Value)
		_ModifyDate = Value
		If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
	End Set
End Property



		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			MyBase.Dispose(disposing)
			' Only the global reference is cleared. Row fields keep their values after
			' disposal.
			_GlobalClass = Nothing
		End Sub


End Class
'END INDIVIDIUAL CLASS CODE
