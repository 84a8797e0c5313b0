Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Diagnostics

#Region "Base Class"

''' <summary>
''' Base record for one row of tblCourtTypeCourtResult. Every column setter follows the same order:
''' skip if the value is unchanged, check the length for text, call ValueChanged with the old and
''' new value, store, then raise the matching Changed event unless _bSuppressDirty is set. The
''' linked reports load on first read and stay cached until the key changes or the item is disposed.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCourtTypeCourtResult", _
"Stores info about court results", _
FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.EitherOne, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cCourtTypeCourtResult", _
CollectionClassName:="cCourtTypeCourtResults", _
IsAdminClass:=True, _
HasGlobalPointer:=True, _
IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores info about court results - Individual Row Class for the tblCourtTypeCourtResult Table")> _
Public MustInherit Class cBaseCourtTypeCourtResult : Inherits FENRIZABaseClassItem


#Region "Member Variables"

	''' <summary>
	''' Nothing means this item uses the shared global; GlobalClass falls back to GlobalsShared in
	''' that case.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
    Protected _CourtTypeCourtResultID As Integer = 0
    Protected _CourtTypeID As Integer = 0
    Protected _CourtResultKey As String = String.Empty
    Protected _CourtResult As String = String.Empty
    Protected _CourtResultDescription As String = String.Empty
    Protected _Disposed As Boolean = False
    Protected _NextEventRequired As Boolean = False
    Protected _ProcessActionTypeID As Integer = 0
    Protected _ProcessActionReason As String = String.Empty
    Protected _SwitchToLocation As String = String.Empty
    Protected _ShowPleaForm As Boolean = False
    Protected _ProcessActionNewCourtTypeID As Integer = 0
    Protected _ProcessActionNewStatuteID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue until a value is set or loaded. The column default getdate() belongs
    ''' to the database and is not applied here.
    ''' </summary>
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = Date.MinValue
    Protected _DisplayOrder As Integer = 0
    Protected _AtDisposition As Boolean = False
    Protected _ProcessActionNewChargeInitialChargeStatus As String = String.Empty

#End Region

#Region "Constructors & Init"

#Region ""
	Public ReadOnly Property GlobalClass As cGlobal
		Get

			' Returns the item's own global only when the constructor was given one distinct from
			' GlobalsShared.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If

		End Get

	End Property
#End Region
	''' <summary>
	''' A Nothing or shared pGlobal leaves _GlobalClass as Nothing. A Nothing or shared pDB leaves
	''' _DB_ at whatever the base constructor set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		If Not pGlobal Is Nothing Then
			' The shared instance is never stored, so _GlobalClass stays Nothing and GlobalClass
			' keeps reading GlobalsShared.
			If Not pGlobal Is GlobalsShared Then
				_GlobalClass = pGlobal
			End If
		End If

		If Not pDB Is DataBaseShared Then
			If Not pDB Is Nothing Then
				' Only a database other than the shared one is kept on the item itself.
				Me._DB_ = pDB
			End If
		End If

		' Init runs after the global and database are in place.
		Init()

	End Sub

	''' <summary>
	''' No database or global is given here. The item depends on whatever the base constructor sets,
	''' and GlobalClass returns GlobalsShared.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	Public Overrides Sub Init()
		MyBase.Init()
		' Set after MyBase.Init so that the base call cannot overwrite it. It marks that this row
		' has the CourtTypeCourtResultReports child collection.
		_HasChildTable = True
	End Sub

#End Region

#Region "Parent Classes"

	<Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCourtTypeCourtResults As cCourtTypeCourtResults
		Get
			' Returns Nothing when the item is not in a collection. CType throws
			' InvalidCastException if ParentCollection holds some other collection type.
			Return CType(Me.ParentCollection, cCourtTypeCourtResults)
		End Get
	End Property

#End Region

#Region "Property Accessors"

	' Primary key - Overrides Parent Property to properly set this as primary key in collection
	Public Overrides Property ID() As Integer
		Get
			' This is the collection key; the same field backs CourtTypeCourtResultID.
			Return _CourtTypeCourtResultID
		End Get
		Set(ByVal Value As Integer)
			' Unlike the CourtTypeCourtResultID setter, this one calls no ValueChanged and raises
			' no event. It also keeps the cached report collection, which stays loaded for the old
			' key.
			_CourtTypeCourtResultID = Value
		End Set
	End Property

#Region "Field Property Changed Events"


	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CourtTypeCourtResultID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CourtTypeCourtResultID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtTypeCourtResultIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CourtTypeID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CourtTypeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtTypeIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CourtResultKey"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CourtResultKey"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtResultKeyChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CourtResult"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CourtResult"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtResultChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CourtResultDescription"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CourtResultDescription"" property changes."), _
	Category("Field Change Events")> _
	Public Event CourtResultDescriptionChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="Disposed"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""Disposed"" property changes."), _
	Category("Field Change Events")> _
	Public Event DisposedChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="NextEventRequired"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""NextEventRequired"" property changes."), _
	Category("Field Change Events")> _
	Public Event NextEventRequiredChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ProcessActionTypeID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ProcessActionTypeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ProcessActionTypeIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ProcessActionReason"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ProcessActionReason"" property changes."), _
	Category("Field Change Events")> _
	Public Event ProcessActionReasonChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="SwitchToLocation"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""SwitchToLocation"" property changes."), _
	Category("Field Change Events")> _
	Public Event SwitchToLocationChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ShowPleaForm"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ShowPleaForm"" property changes."), _
	Category("Field Change Events")> _
	Public Event ShowPleaFormChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ProcessActionNewCourtTypeID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ProcessActionNewCourtTypeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ProcessActionNewCourtTypeIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ProcessActionNewStatuteID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ProcessActionNewStatuteID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ProcessActionNewStatuteIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CreateByUserID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="CreateDate"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ModifyByUserID"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ModifyDate"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="DisplayOrder"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""DisplayOrder"" property changes."), _
	Category("Field Change Events")> _
	Public Event DisplayOrderChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="AtDisposition"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""AtDisposition"" property changes."), _
	Category("Field Change Events")> _
	Public Event AtDispositionChanged As System.EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Event fired when the value in the <see cref="ProcessActionNewChargeInitialChargeStatus"/> property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""ProcessActionNewChargeInitialChargeStatus"" property changes."), _
	Category("Field Change Events")> _
	Public Event ProcessActionNewChargeInitialChargeStatusChanged As System.EventHandler

#End Region

	' Primary key
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Primary key/identity field
	''' </summary>
	''' <remarks>    Primary key/identity field for tblCourtTypeCourtResult.
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(False, DbType.Int32, _
	 PrimaryKey:=True, _
	 Description:="Primary key/identity field for tblCourtTypeCourtResult.", _
	 MaxLength:=4, _
	 DefaultValue:="", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="CourtTypeCourtResultID" _
	), _
	Category("Database Fields"), _
	Description("Primary key/identity field for tblCourtTypeCourtResult.")> _
	Public Overridable Property CourtTypeCourtResultID() As Integer
		Get
			Return _CourtTypeCourtResultID
		End Get
		Set(ByVal Value As Integer)
			' An equal value returns before any other step, so reassigning the current key records
			' nothing and keeps the cached reports.
			If Not _CourtTypeCourtResultID = Value Then
				' The cached reports were loaded for the old key. Clearing them makes the next
				' read of CourtTypeCourtResultReports query again with the new key, or return an
				' empty collection if the new key is 0.
				_FKT_CourtTypeCourtResultReports = Nothing
				' ValueChanged runs before the field is written so that it still receives the old
				' value.
				ValueChanged("CourtTypeCourtResultID", _CourtTypeCourtResultID, Value)
				_CourtTypeCourtResultID = Value
				' With _bSuppressDirty set, the value is still stored and ValueChanged is still
				' called; only the Changed event is withheld.
				If Not _bSuppressDirty Then
					RaiseEvent CourtTypeCourtResultIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' CourtTypeID from tblCourtType to which this record is related.
	''' </summary>
	''' <remarks>    CourtTypeID from tblCourtType to which this record is related.
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="CourtTypeID from tblCourtType to which this record is related.", _
	 MaxLength:=4, _
	 DefaultValue:="((0))", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="CourtTypeID" _
	), _
	Category("Database Fields"), _
	Description("CourtTypeID from tblCourtType to which this record is related.")> _
	Public Overridable Property CourtTypeID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			' Changing the court type does not clear the cached reports, which depend on
			' CourtTypeCourtResultID only.
			If Not _CourtTypeID = Value Then
				ValueChanged("CourtTypeID", _CourtTypeID, Value)
				_CourtTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Code for the result to be used by the application.  Users should not
	''' ' be allowed to change these keys.
	''' </summary>
	''' <remarks>    Code for the result to be used by the application.  Users should not
	''' ' be allowed to change these keys. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Code for the result to be used by the application.  Users should not be allowed to change these keys.", _
	 MaxLength:=50, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="CourtResultKey" _
	), _
	Category("Database Fields"), _
	Description("Code for the result to be used by the application.  Users should not be allowed to change these keys.")> _
	Public Overridable Property CourtResultKey() As String
		Get
			Return _CourtResultKey
		End Get
		Set(ByVal Value As String)
			' Under the VB = operator Nothing compares equal to an empty string, so assigning
			' Nothing to an empty field does nothing. Against a non-empty field, Value.Length
			' below throws NullReferenceException.
			If Not _CourtResultKey = Value Then
				' The limit matches MaxLength:=50 in the DBColumn attribute and must change with
				' it. The check runs on the untrimmed text and before ValueChanged. A value of 48
				' characters plus 3 trailing spaces (51) therefore throws and leaves both the
				' field and change tracking untouched.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtResultKey", _CourtResultKey, Value)
				' The field keeps the trimmed text, but ValueChanged was given the raw one. The
				' comparison above is also on the raw text. Assigning "A " over a stored "A"
				' passes that comparison, records a change and raises the event, even though the
				' field ends up the same.
				_CourtResultKey = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtResultKeyChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Code for the court result determined by the user.
	''' </summary>
	''' <remarks>    Code for the court result determined by the user. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Code for the court result determined by the user.", _
	 MaxLength:=50, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="CourtResult" _
	), _
	Category("Database Fields"), _
	Description("Code for the court result determined by the user.")> _
	Public Overridable Property CourtResult() As String
		Get
			Return _CourtResult
		End Get
		Set(ByVal Value As String)
			If Not _CourtResult = Value Then
				' Same 50-character limit as this column's DBColumn MaxLength, checked before
				' trimming and before any change is recorded.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtResult", _CourtResult, Value)
				_CourtResult = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtResultChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Description for the court result.
	''' </summary>
	''' <remarks>    Description for the court result. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Description for the court result.", _
	 MaxLength:=500, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="CourtResultDescription" _
	), _
	Category("Database Fields"), _
	Description("Description for the court result.")> _
	Public Overridable Property CourtResultDescription() As String
		Get
			Return _CourtResultDescription
		End Get
		Set(ByVal Value As String)
			If Not _CourtResultDescription = Value Then
				' The limit is 500 here, matching MaxLength:=500 on this column.
				If Value.Length > 500 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("CourtResultDescription", _CourtResultDescription, Value)
				_CourtResultDescription = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CourtResultDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Flag to indicate whether or not this court result causes the case to be disposed.
	''' </summary>
	''' <remarks>    Flag to indicate whether or not this court result causes the case to be disposed. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Boolean, _
	 PrimaryKey:=False, _
	 Description:="Flag to indicate whether or not this court result causes the case to be disposed.", _
	 MaxLength:=1, _
	 DefaultValue:="((0))", _
	 NativeType:="bit", _
	 OBTS:=False, _
	 ColumnName:="Disposed" _
	), _
	Category("Database Fields"), _
	Description("Flag to indicate whether or not this court result causes the case to be disposed.")> _
	Public Overridable Property Disposed() As Boolean
		Get
			Return _Disposed
		End Get
		Set(ByVal Value As Boolean)
			If Not _Disposed = Value Then
				ValueChanged("Disposed", _Disposed, Value)
				_Disposed = Value
				If Not _bSuppressDirty Then
					RaiseEvent DisposedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Flag to indicate that a caseevent should be scheduled as a result of this courtresult in the current caseevent.
	''' </summary>
	''' <remarks>    Flag to indicate that a caseevent should be scheduled as a result of this courtresult in the current caseevent. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Boolean, _
	 PrimaryKey:=False, _
	 Description:="Flag to indicate that a caseevent should be scheduled as a result of this courtresult in the current caseevent.", _
	 MaxLength:=1, _
	 DefaultValue:="((0))", _
	 NativeType:="bit", _
	 OBTS:=False, _
	 ColumnName:="NextEventRequired" _
	), _
	Category("Database Fields"), _
	Description("Flag to indicate that a caseevent should be scheduled as a result of this courtresult in the current caseevent.")> _
	Public Overridable Property NextEventRequired() As Boolean
		Get
			Return _NextEventRequired
		End Get
		Set(ByVal Value As Boolean)
			If Not _NextEventRequired = Value Then
				ValueChanged("NextEventRequired", _NextEventRequired, Value)
				_NextEventRequired = Value
				If Not _bSuppressDirty Then
					RaiseEvent NextEventRequiredChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' ID from tblProcessActionType.  This ProcessActionType should be added to
	''' ' the case when this court result is selected.
	''' </summary>
	''' <remarks>    ID from tblProcessActionType.  This ProcessActionType should be added to
	''' ' the case when this court result is selected. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="ID from tblProcessActionType.  This ProcessActionType should be added to the case when this court result is selected.", _
	 MaxLength:=4, _
	 DefaultValue:="((0))", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="ProcessActionTypeID" _
	), _
	Category("Database Fields"), _
	Description("ID from tblProcessActionType.  This ProcessActionType should be added to the case when this court result is selected.")> _
	Public Overridable Property ProcessActionTypeID() As Integer
		Get
			Return _ProcessActionTypeID
		End Get
		Set(ByVal Value As Integer)
			If Not _ProcessActionTypeID = Value Then
				ValueChanged("ProcessActionTypeID", _ProcessActionTypeID, Value)
				_ProcessActionTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ProcessActionTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' If ProcessActionTypeID > 0, this reason should be filled out with a code from tblLookup WHERE LookupGroup = 'ProcessActionReason'
	''' </summary>
	''' <remarks>    If ProcessActionTypeID > 0, this reason should be filled out with a code from tblLookup WHERE LookupGroup = 'ProcessActionReason' .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="If ProcessActionTypeID > 0, this reason should be filled out with a code from tblLookup WHERE LookupGroup = 'ProcessActionReason'", _
	 MaxLength:=50, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="ProcessActionReason" _
	), _
	Category("Database Fields"), _
	Description("If ProcessActionTypeID > 0, this reason should be filled out with a code from tblLookup WHERE LookupGroup = 'ProcessActionReason'")> _
	Public Overridable Property ProcessActionReason() As String
		Get
			Return _ProcessActionReason
		End Get
		Set(ByVal Value As String)
			' The column description expects a lookup code when ProcessActionTypeID > 0. This
			' setter checks neither that link nor the code itself.
			If Not _ProcessActionReason = Value Then
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ProcessActionReason", _ProcessActionReason, Value)
				_ProcessActionReason = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ProcessActionReasonChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The location to switch to in a case. (cCitation.ValidateTCATS code form)
	''' </summary>
	''' <remarks>    The location to switch to in a case. (cCitation.ValidateTCATS code form) .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="The location to switch to in a case. (cCitation.ValidateTCATS code form)", _
	 MaxLength:=500, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="SwitchToLocation" _
	), _
	Category("Database Fields"), _
	Description("The location to switch to in a case. (cCitation.ValidateTCATS code form)")> _
	Public Overridable Property SwitchToLocation() As String
		Get
			Return _SwitchToLocation
		End Get
		Set(ByVal Value As String)
			If Not _SwitchToLocation = Value Then
				' The 500-character limit matches this column's MaxLength and is checked on the
				' untrimmed text.
				If Value.Length > 500 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("SwitchToLocation", _SwitchToLocation, Value)
				_SwitchToLocation = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent SwitchToLocationChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Flag to indicate whether or not the plea form should be displayed when this court result is selected.
	''' </summary>
	''' <remarks>    Flag to indicate whether or not the plea form should be displayed when this court result is selected. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Boolean, _
	 PrimaryKey:=False, _
	 Description:="Flag to indicate whether or not the plea form should be displayed when this court result is selected.", _
	 MaxLength:=1, _
	 DefaultValue:="", _
	 NativeType:="bit", _
	 OBTS:=False, _
	 ColumnName:="ShowPleaForm" _
	), _
	Category("Database Fields"), _
	Description("Flag to indicate whether or not the plea form should be displayed when this court result is selected.")> _
	Public Overridable Property ShowPleaForm() As Boolean
		Get
			Return _ShowPleaForm
		End Get
		Set(ByVal Value As Boolean)
			If Not _ShowPleaForm = Value Then
				ValueChanged("ShowPleaForm", _ShowPleaForm, Value)
				_ShowPleaForm = Value
				If Not _bSuppressDirty Then
					RaiseEvent ShowPleaFormChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' If set, a new case of this courttype is created and the process action added to it
	''' </summary>
	''' <remarks>    If set, a new case of this courttype is created and the process action added to it .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="If set, a new case of this courttype is created and the process action added to it", _
	 MaxLength:=4, _
	 DefaultValue:="", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="ProcessActionNewCourtTypeID" _
	), _
	Category("Database Fields"), _
	Description("If set, a new case of this courttype is created and the process action added to it")> _
	Public Overridable Property ProcessActionNewCourtTypeID() As Integer
		Get
			Return _ProcessActionNewCourtTypeID
		End Get
		Set(ByVal Value As Integer)
			If Not _ProcessActionNewCourtTypeID = Value Then
				ValueChanged("ProcessActionNewCourtTypeID", _ProcessActionNewCourtTypeID, Value)
				_ProcessActionNewCourtTypeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ProcessActionNewCourtTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' this is the new charge statute on the new case created for a new process action.
	''' </summary>
	''' <remarks>    this is the new charge statute on the new case created for a new process action. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="this is the new charge statute on the new case created for a new process action.", _
	 MaxLength:=4, _
	 DefaultValue:="", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="ProcessActionNewStatuteID" _
	), _
	Category("Database Fields"), _
	Description("this is the new charge statute on the new case created for a new process action.")> _
	Public Overridable Property ProcessActionNewStatuteID() As Integer
		Get
			Return _ProcessActionNewStatuteID
		End Get
		Set(ByVal Value As Integer)
			If Not _ProcessActionNewStatuteID = Value Then
				ValueChanged("ProcessActionNewStatuteID", _ProcessActionNewStatuteID, Value)
				_ProcessActionNewStatuteID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ProcessActionNewStatuteIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	''' <remarks>    Party ID that created this record. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Party ID that created this record.", _
	 MaxLength:=4, _
	 DefaultValue:="((0))", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="CreateByUserID" _
	), _
	Category("Database Fields"), _
	Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If Not _CreateByUserID = Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <remarks>    The date/time this record was created. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, _
	 PrimaryKey:=False, _
	 Description:="The date/time this record was created.", _
	 MaxLength:=8, _
	 DefaultValue:="(getdate())", _
	 NativeType:="datetime", _
	 OBTS:=False, _
	 ColumnName:="CreateDate" _
	), _
	Category("Database Fields"), _
	Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime compares by ticks, so a time that differs by a single tick still counts as
			' a change and raises the event.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <remarks>    Party ID that last modified this record. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Party ID that last modified this record.", _
	 MaxLength:=4, _
	 DefaultValue:="((0))", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="ModifyByUserID" _
	), _
	Category("Database Fields"), _
	Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If Not _ModifyByUserID = Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <remarks>    The last date/time this record was modified. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.DateTime, _
	 PrimaryKey:=False, _
	 Description:="The last date/time this record was modified.", _
	 MaxLength:=8, _
	 DefaultValue:="(getdate())", _
	 NativeType:="datetime", _
	 OBTS:=False, _
	 ColumnName:="ModifyDate" _
	), _
	Category("Database Fields"), _
	Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Display Order
	''' </summary>
	''' <remarks>    Display Order .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Display Order", _
	 MaxLength:=4, _
	 DefaultValue:="", _
	 NativeType:="int", _
	 OBTS:=False, _
	 ColumnName:="DisplayOrder" _
	), _
	Category("Database Fields"), _
	Description("Display Order")> _
	Public Overridable Property DisplayOrder() As Integer
		Get
			Return _DisplayOrder
		End Get
		Set(ByVal Value As Integer)
			If Not _DisplayOrder = Value Then
				ValueChanged("DisplayOrder", _DisplayOrder, Value)
				_DisplayOrder = Value
				If Not _bSuppressDirty Then
					RaiseEvent DisplayOrderChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Assign this code at disposition.
	''' </summary>
	''' <remarks>    Assign this code at disposition. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.Boolean, _
	 PrimaryKey:=False, _
	 Description:="Assign this code at disposition.", _
	 MaxLength:=1, _
	 DefaultValue:="", _
	 NativeType:="bit", _
	 OBTS:=False, _
	 ColumnName:="AtDisposition" _
	), _
	Category("Database Fields"), _
	Description("Assign this code at disposition.")> _
	Public Overridable Property AtDisposition() As Boolean
		Get
			Return _AtDisposition
		End Get
		Set(ByVal Value As Boolean)
			If Not _AtDisposition = Value Then
				ValueChanged("AtDisposition", _AtDisposition, Value)
				_AtDisposition = Value
				If Not _bSuppressDirty Then
					RaiseEvent AtDispositionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' If there is a new charge being created during the FTA process, this can be used to specify an InitialChargeStatus for the new charge.
	''' ' If left blank, then the DefaultInitialStatus will be used from the court type.  If that field is blank, then the new charge will not have the InitialChargeStatus field populated.
	''' </summary>
	''' <remarks>    If there is a new charge being created during the FTA process, this can be used to specify an InitialChargeStatus for the new charge.
	''' ' If left blank, then the DefaultInitialStatus will be used from the court type.  If that field is blank, then the new charge will not have the InitialChargeStatus field populated. .
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="If there is a new charge being created during the FTA process, this can be used to specify an InitialChargeStatus for the new charge.  If left blank, then the DefaultInitialStatus will be used from the court type.  If that field is blank, then the new charge will not have the InitialChargeStatus field populated.", _
	 MaxLength:=50, _
	 DefaultValue:="", _
	 NativeType:="varchar", _
	 OBTS:=False, _
	 ColumnName:="ProcessActionNewChargeInitialChargeStatus" _
	), _
	Category("Database Fields"), _
	Description("If there is a new charge being created during the FTA process, this can be used to specify an InitialChargeStatus for the new charge.  If left blank, then the DefaultInitialStatus will be used from the court type.  If that field is blank, then the new charge will not have the InitialChargeStatus field populated.")> _
	Public Overridable Property ProcessActionNewChargeInitialChargeStatus() As String
		Get
			Return _ProcessActionNewChargeInitialChargeStatus
		End Get
		Set(ByVal Value As String)
			If Not _ProcessActionNewChargeInitialChargeStatus = Value Then
				' The 50-character limit matches this column's MaxLength. An empty string is
				' accepted and stored as is.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				End If
				ValueChanged("ProcessActionNewChargeInitialChargeStatus", _ProcessActionNewChargeInitialChargeStatus, Value)
				_ProcessActionNewChargeInitialChargeStatus = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent ProcessActionNewChargeInitialChargeStatusChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#Region "Foreign Key Properties"

#Region ""
	''' <summary>
	''' Cache behind CourtTypeCourtResultReports, where Nothing means not yet loaded. It is cleared
	''' when CourtTypeCourtResultID changes and on Dispose.
	''' </summary>
	Protected _FKT_CourtTypeCourtResultReports As cCourtTypeCourtResultReports = Nothing
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCourtTypeCourtResult (Stores info about court results) based on values of CourtTypeCourtResultID 
	''' </summary>
	<ForeignKeyTable("tblCourtTypeCourtResultReport", "CourtTypeCourtResultID", "tblCourtTypeCourtResult", "CourtTypeCourtResultID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCourtTypeCourtResult (Stores info about court results) based on values of CourtTypeCourtResultID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CourtTypeCourtResultReports() As cCourtTypeCourtResultReports
		Get

			' Loads once per key; later reads return the cached collection without touching the
			' database.
			If _FKT_CourtTypeCourtResultReports Is Nothing Then
				' This passes the _GlobalClass field rather than GlobalClass, so the child gets
				' Nothing whenever this item uses the shared global.
				_FKT_CourtTypeCourtResultReports = New cCourtTypeCourtResultReports(_DB_, _GlobalClass)
				' An ID of 0 or less means the row has no saved key yet. The collection stays
				' empty and no query runs.
				If Me.ID > 0 Then
					' The field list and table name come from the child collection, so the query
					' follows its column mapping. WITH (NOLOCK) reads without shared locks, so
					' rows from uncommitted transactions can appear.
					Dim strSql As String = "SELECT " & _FKT_CourtTypeCourtResultReports.GetCSVListofDBFields & " FROM " & _FKT_CourtTypeCourtResultReports.GetTableName & " WITH (NOLOCK) WHERE CourtTypeCourtResultID = @CourtTypeCourtResultID"
					Dim cmd As DbCommand = _DB.GetCommand(strSql)
					Try
						' The key is passed as a parameter, not concatenated into the SQL text.
						cmd.Parameters.Add(_DB.Param("@CourtTypeCourtResultID", Me.CourtTypeCourtResultID))
						_FKT_CourtTypeCourtResultReports.Load(cmd)
					Catch
						_FKT_CourtTypeCourtResultReports = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If

				' The parent links are set even on an empty collection, so rows added to it later
				' belong to this item.
				_FKT_CourtTypeCourtResultReports.ParentItem = Me
				_FKT_CourtTypeCourtResultReports.ParentCourtTypeCourtResult = Me
				' Runs after both parent links are set, so InitChildClass sees them.
				InitChildClass(_FKT_CourtTypeCourtResultReports)
			End If

			Return _FKT_CourtTypeCourtResultReports

		End Get
	End Property
#End Region

#End Region

#End Region

#Region "Methods"

#End Region

#Region "Disposable Interface"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first. The cached reports and the global are only released as
		' references afterwards, not disposed here.
		MyBase.Dispose(disposing)

		_FKT_CourtTypeCourtResultReports = Nothing
		_GlobalClass = Nothing

	End Sub

#End Region

End Class
#End Region
