' Defines abstract base classes that map two database tables to in-memory objects: a collection
' and a row class for tblStatuteEssentialFact, and a collection for tblValidationRule. Each
' collection loads rows by primary key through a parameterized SELECT handed to the inherited
' Load, and can then look up a loaded item by key without going back to the database. The row
' class keeps one backing field per column, and each setter reports old and new values through
' ValueChanged before raising a per-field change event. Every class can hold its own cGlobal and
' database, falling back to the shared CourtDataLayer instances when none is given, and drops
' these references on Dispose.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cStatuteEssentialFact objects for tblStatuteEssentialFact Table - (tblStatuteEssentialFact table has no MS_Description Extended Property)
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblStatuteEssentialFact", "(tblStatuteEssentialFact table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Foreign, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteEssentialFact", CollectionClassName:="cStatuteEssentialFacts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cStatuteEssentialFact objects for tblStatuteEssentialFact Table - (tblStatuteEssentialFact table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseStatuteEssentialFacts
	Inherits FENRIZABaseClassCollection(Of cStatuteEssentialFact)

	''' <summary>
	''' Holds a cGlobal only when the constructor was given one that differs from the shared
	''' instance; otherwise it stays Nothing so GlobalClass falls back to the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Shadows hides the base member by name, so code that holds this object through a base-class
	''' reference reaches the base member, not this one.
	''' </summary>
	Shadows ReadOnly Property GlobalClass() As cGlobal
		Get
			' A non-shared global set in the constructor wins; for example, an object built with
			' New() or with the shared global returns CourtDataLayer.GlobalsShared here.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Storing the shared global or Nothing is skipped on purpose, so GlobalClass keeps
		' resolving to whatever CourtDataLayer.GlobalsShared is at the time of the call.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is only overwritten when a distinct, non-Nothing database is passed, leaving the
		' base default in place for the shared database or Nothing.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after the global and database are set, so anything it does already sees the
		' chosen instances.
		Init()
	End Sub

	''' <summary>
	''' The parameterless constructor sets neither field, so this object uses the shared global and
	''' whatever database the base class defaults to.
	''' </summary>
	Sub New()
		Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblStatuteEssentialFact index on the StatuteEssentialFactID column (PRIMARY KEY)
	''' </summary>
	<Description("Load a collection based on the PK_tblStatuteEssentialFact index on the StatuteEssentialFactID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblStatuteEssentialFact", "", True, True, True, "tblStatuteEssentialFact", "StatuteEssentialFactID")> _
	Public Overridable Function LoadByStatuteEssentialFactID(ByVal pStatuteEssentialFactID As Int32) As Integer
		' The column list and table name come from the base class, while the key travels as the
		' @StatuteEssentialFactID parameter rather than being joined into the text. WITH (NOLOCK)
		' is a SQL Server hint that reads without taking shared locks, so the result may include
		' rows from uncommitted transactions.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteEssentialFactID = @StatuteEssentialFactID"
		Dim cmd As DbCommand = _DB.GetCommand(SQL)
		cmd.Parameters.Add(_DB.Param("@StatuteEssentialFactID", pStatuteEssentialFactID))
		' The count returned by Load becomes this function's result; because the WHERE matches the
		' primary key, it should be 0 or 1.
		LoadByStatuteEssentialFactID = Load(cmd)
		' The command is disposed only after Load has finished with it; an exception thrown by
		' Load skips this line.
		cmd.Dispose()
	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblStatuteEssentialFact index on the StatuteEssentialFactID column (PRIMARY KEY)
	''' </summary>
	<Description("Get an object in this collection based on the PK_tblStatuteEssentialFact index on the StatuteEssentialFactID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByStatuteEssentialFactID(ByVal pStatuteEssentialFactID As Int32) As cStatuteEssentialFact
		' Searches only the items already in memory, never the database; for example, after
		' LoadByStatuteEssentialFactID(5) finds one row, GetByStatuteEssentialFactID(5) returns it
		' and GetByStatuteEssentialFactID(6) returns Nothing.
		Return Me.Where(Function(x As cStatuteEssentialFact) x.StatuteEssentialFactID = pStatuteEssentialFactID).FirstOrDefault()
	End Function

	''' <summary>
	''' Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblStatuteEssentialFact", "StatuteID", "tblStatuteEssentialFact", "StatuteID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentStatute() As cStatute
		Get
			' Plain pass-through to _FKP_Statute; nothing here loads a statute, so the value is
			' whatever a caller last assigned.
			Return _FKP_Statute
		End Get
		Set(ByVal value As cStatute)
			_FKP_Statute = value
		End Set
	End Property
	''' <summary>
	''' Backing field for ParentStatute, cleared in Dispose.
	''' </summary>
	Protected _FKP_Statute As cStatute = Nothing

	''' <summary>
	''' Returns a Single cEssentialFact Item from tblEssentialFact (Essential facts admin table used for populating essential fact fields on tblCaseCharge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<Description("Returns a Single cEssentialFact Item from tblEssentialFact (Essential facts admin table used for populating essential fact fields on tblCaseCharge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblStatuteEssentialFact", "EssentialFactID", "tblStatuteEssentialFact", "EssentialFactID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentEssentialFact() As cEssentialFact
		Get
			' Plain pass-through to _FKP_EssentialFact with no loading or validation.
			Return _FKP_EssentialFact
		End Get
		Set(ByVal value As cEssentialFact)
			_FKP_EssentialFact = value
		End Set
	End Property
	''' <summary>
	''' Backing field for ParentEssentialFact, cleared in Dispose.
	''' </summary>
	Protected _FKP_EssentialFact As cEssentialFact = Nothing

	''' <summary>
	''' The base disposal runs first, then the parent links and private global are released so they
	''' no longer keep those objects reachable.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Statute = Nothing
		_FKP_EssentialFact = Nothing
		_GlobalClass = Nothing
	End Sub

End Class

''' <summary>
''' (tblStatuteEssentialFact table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteEssentialFact Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblStatuteEssentialFact", "(tblStatuteEssentialFact table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Foreign, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteEssentialFact", CollectionClassName:="cStatuteEssentialFacts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("(tblStatuteEssentialFact table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteEssentialFact Table")> _
Public MustInherit Class cBaseStatuteEssentialFact
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Holds the row's own global when one distinct from the shared instance is supplied; otherwise
	''' GlobalClass returns CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Shadows ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Applies the same rules as the collection constructor: a non-shared global and a non-shared,
	''' non-Nothing database replace the defaults before Init runs.
	''' </summary>
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' Leaves both the global and the database at their defaults.
	''' </summary>
	Sub New()
		Init()
	End Sub

	Public Overrides Sub Init()
		' The base Init runs first, so setting _HasChildTable to False afterwards overrides any
		' value the base assigns.
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<Description("Parent Type Collection, if Available"), Bindable(False), ListBindable(False), Browsable(False)> _
	Public Overridable Shadows ReadOnly Property ParentStatuteEssentialFacts() As cStatuteEssentialFacts
		Get
			' Yields Nothing when ParentCollection is Nothing, and CType throws
			' InvalidCastException if the parent is some other collection type.
			Return CType(ParentCollection, cStatuteEssentialFacts)
		End Get
	End Property

	''' <summary>
	''' Reads and writes the same field as StatuteEssentialFactID, but this setter assigns directly,
	''' so it calls neither ValueChanged nor StatuteEssentialFactIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _StatuteEssentialFactID
		End Get
		Set(ByVal value As Integer)
			_StatuteEssentialFactID = value
		End Set
	End Property

	Protected _StatuteEssentialFactID As Int32 = 0
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblEssentialFact", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteEssentialFactID"), Category("Database Fields"), Description("Primary key/identity field for tblEssentialFact")> _
	Public Overridable Property StatuteEssentialFactID() As Int32
		Get
			Return _StatuteEssentialFactID
		End Get
		Set(ByVal Value As Int32)
			' Every column setter follows this pattern: assigning an equal value does nothing, and
			' only a real change is reported.
			If _StatuteEssentialFactID <> Value Then
				' ValueChanged runs before the assignment, so it receives the old value; changing
				' 7 to 9 calls ValueChanged("StatuteEssentialFactID", 7, 9).
				ValueChanged("StatuteEssentialFactID", _StatuteEssentialFactID, Value)
				_StatuteEssentialFactID = Value
				' With _bSuppressDirty set, the field and ValueChanged are still updated, but the
				' change event is not raised.
				If Not _bSuppressDirty Then
					RaiseEvent StatuteEssentialFactIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "StatuteEssentialFactID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""StatuteEssentialFactID"" property changes."), Category("Field Change Events")> _
	Public Event StatuteEssentialFactIDChanged As EventHandler

	''' <summary>
	''' Defaults to 0 until a value is assigned or loaded.
	''' </summary>
	Protected _StatuteID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteID"), Category("Database Fields"), Description("StatuteID from tblStatute")> _
	Public Overridable Property StatuteID() As Int32
		Get
			Return _StatuteID
		End Get
		Set(ByVal Value As Int32)
			If _StatuteID <> Value Then
				' Changing StatuteID from 10 to 12 calls ValueChanged("StatuteID", 10, 12), stores
				' 12, then raises StatuteIDChanged unless events are suppressed.
				ValueChanged("StatuteID", _StatuteID, Value)
				_StatuteID = Value
				If Not _bSuppressDirty Then
					RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "StatuteID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""StatuteID"" property changes."), Category("Field Change Events")> _
	Public Event StatuteIDChanged As EventHandler

	''' <summary>
	''' Defaults to 0 until a value is assigned or loaded.
	''' </summary>
	Protected _EssentialFactID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="EssentialFactID from tblEssentialFact", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EssentialFactID"), Category("Database Fields"), Description("EssentialFactID from tblEssentialFact")> _
	Public Overridable Property EssentialFactID() As Int32
		Get
			Return _EssentialFactID
		End Get
		Set(ByVal Value As Int32)
			If _EssentialFactID <> Value Then
				' The old value is passed before the field is overwritten, matching the other
				' setters.
				ValueChanged("EssentialFactID", _EssentialFactID, Value)
				_EssentialFactID = Value
				If Not _bSuppressDirty Then
					RaiseEvent EssentialFactIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "EssentialFactID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""EssentialFactID"" property changes."), Category("Field Change Events")> _
	Public Event EssentialFactIDChanged As EventHandler

	''' <summary>
	''' Starts as False in memory, the same as the column's declared default of 0.
	''' </summary>
	Protected _DefaultEssentialFact As Boolean = False
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this essential fact should be the default value for the essential fact fields on tblCaseCharge based on the statute selected.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DefaultEssentialFact"), Category("Database Fields"), Description("Indicates if this essential fact should be the default value for the essential fact fields on tblCaseCharge based on the statute selected.")> _
	Public Overridable Property DefaultEssentialFact() As Boolean
		Get
			Return _DefaultEssentialFact
		End Get
		Set(ByVal Value As Boolean)
			' Only a flip between True and False reaches ValueChanged; setting True again on a row
			' that is already True has no effect.
			If _DefaultEssentialFact <> Value Then
				ValueChanged("DefaultEssentialFact", _DefaultEssentialFact, Value)
				_DefaultEssentialFact = Value
				If Not _bSuppressDirty Then
					RaiseEvent DefaultEssentialFactChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "DefaultEssentialFact" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""DefaultEssentialFact"" property changes."), Category("Field Change Events")> _
	Public Event DefaultEssentialFactChanged As EventHandler

	''' <summary>
	''' Starts at 0, the same as the column's declared default.
	''' </summary>
	Protected _CreateByUserID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			If _CreateByUserID <> Value Then
				' Passes the old and new user IDs to ValueChanged before storing the new one.
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Date.MinValue is the in-memory starting value; the column's declared default is getdate(),
	''' which only applies when the database supplies it.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' The comparison uses the full date and time, so a value that differs only in its time
			' part still counts as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Starts at 0, the same as the column's declared default.
	''' </summary>
	Protected _ModifyByUserID As Int32 = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				' Passes the old and new user IDs to ValueChanged before storing the new one.
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Like CreateDate, this starts at Date.MinValue in memory even though the column default is
	''' getdate().
	''' </summary>
	Protected _ModifyDate As Date = Date.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				' Reports the previous timestamp and the new one before the field is overwritten.
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' The row releases only its private global; it holds no parent links of its own.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class

''' <summary>
''' Collection of cValidationRule objects for tblValidationRule Table - (tblValidationRule table has no MS_Description Extended Property)
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblValidationRule", "(tblValidationRule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Foreign, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cValidationRule", CollectionClassName:="cValidationRules", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cValidationRule objects for tblValidationRule Table - (tblValidationRule table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseValidationRules
	Inherits FENRIZABaseClassCollection(Of cValidationRule)

	''' <summary>
	''' Holds a distinct cGlobal for this collection, or Nothing so GlobalClass returns the shared
	''' instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Hides the base member by name, as in the other classes in this file.
	''' </summary>
	Shadows ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Ignores Nothing and the shared global, so only a distinct instance is kept.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' Replaces _DB_ only for a database that is neither Nothing nor the shared one.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Runs after the global and database have been chosen.
		Init()
	End Sub

	''' <summary>
	''' Relies entirely on the defaults for both the global and the database.
	''' </summary>
	Sub New()
		Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblValidationRule index on the ValidationRuleID column (PRIMARY KEY)
	''' </summary>
	<Description("Load a collection based on the PK_tblValidationRule index on the ValidationRuleID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblValidationRule", "", True, True, True, "tblValidationRule", "ValidationRuleID")> _
	Public Overridable Function LoadByValidationRuleID(ByVal pValidationRuleID As Int32) As Integer
		' Same query shape as the statute lookup: the key is bound as @ValidationRuleID, and
		' NOLOCK may return uncommitted rows.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ValidationRuleID = @ValidationRuleID"
		Dim cmd As DbCommand = _DB.GetCommand(SQL)
		cmd.Parameters.Add(_DB.Param("@ValidationRuleID", pValidationRuleID))
		' Returns Load's count, which should be 0 or 1 for a primary-key match.
		LoadByValidationRuleID = Load(cmd)
		' Runs only if Load returns normally.
		cmd.Dispose()
	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblValidationRule index on the ValidationRuleID column (PRIMARY KEY)
	''' </summary>
	<Description("Get an object in this collection based on the PK_tblValidationRule index on the ValidationRuleID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetByValidationRuleID(ByVal pValidationRuleID As Int32) As cValidationRule
		' Scans only the items in memory and returns the first with a matching ValidationRuleID,
		' or Nothing when none match.
		Return Me.Where(Function(x As cValidationRule) x.ValidationRuleID = pValidationRuleID).FirstOrDefault()
	End Function

	''' <summary>
	''' After the base disposal, the private global is released; this collection has no parent links
	''' to clear.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
