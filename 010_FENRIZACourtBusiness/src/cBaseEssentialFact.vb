Imports System
Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Base collection for tblEssentialFact rows, holding cEssentialFact items. It adds a lookup by
''' primary key and an optional injected cGlobal.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblEssentialFact", "Essential facts admin table used for populating essential fact fields on tblCaseCharge.", FENRIZATableInfo.eClassType.collection, _
  FENRIZATableInfo.eCollectionOrItem.collection, ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cEssentialFact", CollectionClassName:="cEssentialFacts", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cEssentialFact objects for tblEssentialFact Table - Essential facts admin table used for populating essential fact fields on tblCaseCharge.")> _
Public MustInherit Class cBaseEssentialFacts
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cEssentialFact)


	''' <summary>
	''' &lt;font color="red"&gt;&lt;b&gt;PLEASE DO NOT USE IF AT ALL POSSIBLE!&lt;/b&gt;&lt;/font&gt; (Try to do everything assuming Global = cGlobal). You can inject a cGlobal object via the 2-argument constructor.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Used to reference cGlobal class object w\functions and properties
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' An injected cGlobal takes precedence. Otherwise this falls back to the shared
			' instance, so callers get one without checking which is in use.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' The shared instance is deliberately not stored. That keeps _GlobalClass Nothing, so
		' GlobalClass keeps reading whatever CourtDataLayer.GlobalsShared currently returns.
		If pGlobal IsNot Nothing AndAlso Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared) = False Then
			_GlobalClass = pGlobal 'By passing the calling cGlobal into the constructor, any event handling done in the override Init() method will be registered on that object.  
		End If

		' A Nothing or shared pDB leaves _DB_ as MyBase.New set it; only a distinct database
		' object replaces it.
		If Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) = False AndAlso pDB IsNot Nothing Then _DB_ = pDB 'Do not change if this came from the SHARED DB Object

		' Init must run after _GlobalClass and _DB_ are assigned. Moving these assignments
		' below it would make Init register against the shared objects instead of the injected
		' ones.
		Me.Init()
	End Sub

	''' <summary>
	''' With no injected cGlobal, GlobalClass always resolves to the shared instance.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub

	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblEssentialFact",  _
	  "", True, True, True, "tblEssentialFact", "EssentialFactID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblEssentialFact index on the EssentialFactID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByEssentialFactID(pEssentialFactID As Integer) As Integer

		' Only the column list and table name are built into the text, and both come from this
		' class. NOLOCK lets the read return rows from transactions not yet committed.
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EssentialFactID = @EssentialFactID"

		Dim cmdDB As DbCommand = Me._DB.GetCommand(sSQL)

		' The key travels as a parameter rather than being concatenated into the SQL.
		cmdDB.Parameters.Add(Me._DB.Param("@EssentialFactID", pEssentialFactID))

		' Returns whatever Load reports for this command; the primary key means at most one
		' row can match.
		Dim iRowsAffected As Integer = Me.Load(cmdDB)

		cmdDB.Dispose()

		Return iRowsAffected

	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblEssentialFact index on the EssentialFactID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByEssentialFactID(pEssentialFactID As Integer) As cEssentialFact

		' Searches only items already in this collection, never the database. Returns Nothing
		' when none match.
		Return (From row In Me Where row.EssentialFactID = pEssentialFactID).FirstOrDefault

	End Function


	''' <summary>
	''' The base class is disposed first, then the injected cGlobal is released. After this,
	''' GlobalClass falls back to the shared instance.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		MyBase.Dispose(disposing)

		Me._GlobalClass = Nothing

	End Sub


End Class

''' <summary>
''' Base row class for tblEssentialFact. Each setter reports changes through ValueChanged and a
''' per-field event.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblEssentialFact", "Essential facts admin table used for populating essential fact fields on tblCaseCharge.", FENRIZATableInfo.eClassType.collection, _
  FENRIZATableInfo.eCollectionOrItem.item, ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cEssentialFact", CollectionClassName:="cEssentialFacts", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Essential facts admin table used for populating essential fact fields on tblCaseCharge. - Individual Row Class for the tblEssentialFact Table")> _
Public MustInherit Class cBaseEssentialFact
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Same rule as the collection: the shared cGlobal is never stored, only a distinct
		' one.
		If pGlobal IsNot Nothing AndAlso Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared) = False Then
			_GlobalClass = pGlobal 'By passing the calling cGlobal into the constructor, any event handling done in the override Init() method will be registered on that object.  
		End If

		' A Nothing or shared pDB leaves _DB_ as MyBase.New set it.
		If Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) = False AndAlso pDB IsNot Nothing Then _DB_ = pDB 'Do not change if this came from the SHARED DB Object

		' Runs after the injected objects are assigned, so Init sees them.
		Me.Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub

	Public Overrides Sub Init()

		' Base initialisation runs first so the flag below is not overwritten by it.
		MyBase.Init()


		' This row type has no child table.
		Me._HasChildTable = False


	End Sub

	''' <summary>
	''' Hidden from data binding and property grids. It only exposes ParentCollection typed as
	''' cEssentialFacts.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentEssentialFacts As cEssentialFacts
		Get
			Return Me.ParentCollection
		End Get
	End Property

	''' <summary>
	''' Get or set primary key/identity field for tblEssentialFact
	''' </summary>
	Public Overrides Property ID As Integer
		Get
			Return Me._EssentialFactID
		End Get
		Set(value As Integer)
			' Unlike EssentialFactID, this setter writes the field directly. It skips
			' ValueChanged and raises no EssentialFactIDChanged event.
			Me._EssentialFactID = value
		End Set
	End Property

	''' <summary>
	''' Event fired when the value in the "EssentialFactID" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""EssentialFactID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EssentialFactIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "EssentialFactCode" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""EssentialFactCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EssentialFactCodeChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "EssentialFactText" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""EssentialFactText"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EssentialFactTextChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' A new row keeps these values until it is loaded or set: 0 for ids, empty strings, and
	''' DateTime.MinValue for dates.
	''' </summary>
	Protected _EssentialFactID As Int32 = 0
	Protected _EssentialFactCode As String = String.Empty
	Protected _EssentialFactText As String = String.Empty
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue

	''' <summary>
	''' Get or set primary key/identity field for tblEssentialFact
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblEssentialFact", MaxLength:=4, DefaultValue:="", _
	  NativeType:="int", OBTS:=False, ColumnName:="EssentialFactID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary key/identity field for tblEssentialFact")> _
	Public Overridable Property EssentialFactID As Int32
		Get
			Return Me._EssentialFactID
		End Get
		Set(ByVal value As Int32)
			' Assigning an equal value does nothing. ValueChanged receives the old value
			' before the field is overwritten.
			If Me._EssentialFactID <> value Then
				Me.ValueChanged("EssentialFactID", Me._EssentialFactID, value)
				Me._EssentialFactID = value
				' The field is updated even when _bSuppressDirty is set; only the event is
				' withheld.
				If Not Me._bSuppressDirty Then RaiseEvent EssentialFactIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set code value of essential fact.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code value of essential fact.", MaxLength:=50, DefaultValue:="", _
	  NativeType:="varchar", OBTS:=False, ColumnName:="EssentialFactCode")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Code value of essential fact.")> _
	Public Overridable Property EssentialFactCode As String
		Get
			Return Me._EssentialFactCode
		End Get
		Set(ByVal value As String)
			' VB string comparison treats Nothing as equal to an empty string. So Nothing
			' against an empty field is no change, while Nothing against a non-empty field
			' reaches value.Length and throws.
			If Me._EssentialFactCode <> value Then
				' Length is checked before trimming. A 52-character value with 3 trailing
				' spaces throws, even though only 49 characters would be stored.
				If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("EssentialFactCode", Me._EssentialFactCode, value)
				' The comparison and ValueChanged use the untrimmed value. Setting "AB " over
				' a stored "AB" reports a change and raises the event, yet stores the same
				' "AB".
				Me._EssentialFactCode = value.Trim()
				If Not Me._bSuppressDirty Then RaiseEvent EssentialFactCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set essential fact text.  Text will be used to populate essential fact fields on tblCaseCharge.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Essential fact text.  Text will be used to populate essential fact fields on tblCaseCharge.", MaxLength:=-1, DefaultValue:="", _
	  NativeType:="varchar", OBTS:=False, ColumnName:="EssentialFactText")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Essential fact text.  Text will be used to populate essential fact fields on tblCaseCharge.")> _
	Public Overridable Property EssentialFactText As String
		Get
			Return Me._EssentialFactText
		End Get
		Set(ByVal value As String)
			' No length check here, because the column has no fixed maximum.
			If Me._EssentialFactText <> value Then
				Me.ValueChanged("EssentialFactText", Me._EssentialFactText, value)
				' As with the code field, the value is trimmed after the change is reported,
				' so ValueChanged sees the untrimmed text.
				Me._EssentialFactText = value.Trim()
				If Not Me._bSuppressDirty Then RaiseEvent EssentialFactTextChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set party ID that created this record.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", _
	  NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID As Int32
		Get
			Return Me._CreateByUserID
		End Get
		Set(ByVal value As Int32)
			If Me._CreateByUserID <> value Then
				Me.ValueChanged("CreateByUserID", Me._CreateByUserID, value)
				Me._CreateByUserID = value
				If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set the date/time this record was created.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", _
	  NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate As DateTime
		Get
			Return Me._CreateDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime comparison is exact to the tick, so values differing only in
			' milliseconds count as a change.
			If Me._CreateDate <> value Then
				Me.ValueChanged("CreateDate", Me._CreateDate, value)
				Me._CreateDate = value
				If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set party ID that last modified this record.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", _
	  NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID As Int32
		Get
			Return Me._ModifyByUserID
		End Get
		Set(ByVal value As Int32)
			If Me._ModifyByUserID <> value Then
				Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, value)
				Me._ModifyByUserID = value
				If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Get or set the last date/time this record was modified.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", _
	  NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate As DateTime
		Get
			Return Me._ModifyDate
		End Get
		Set(ByVal value As DateTime)
			If Me._ModifyDate <> value Then
				Me.ValueChanged("ModifyDate", Me._ModifyDate, value)
				Me._ModifyDate = value
				If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The base class is disposed first, then the injected cGlobal is released.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		MyBase.Dispose(disposing)

		Me._GlobalClass = Nothing

	End Sub


End Class
