' Holds one row of the tblAlertTypeDocketCode table: a case alert type code paired with a docket
' code, two Boolean flags and the create/modify audit columns. Each database-field setter follows
' one path: compare with the stored field, pass the old and new values to ValueChanged, store the
' new value, then raise that field's Changed event unless _bSuppressDirty is set. The class is
' MustInherit, and loading, saving and dirty tracking live in FENRIZABaseClassItem. GlobalClass
' returns a private cGlobal only when the constructor was given one distinct from
' CourtDataLayer.GlobalsShared, and otherwise returns the shared instance.
Imports System
Imports FENRIZA
Imports FENRIZA.Interfaces
Imports FENRIZA.SharedRemoting
Imports System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.Court.Business.Constants
Imports FENRIZA.Court.Business.cConstants
Imports FENRIZA.CourtFunctions


''' <summary>
''' ParentAlertTypeDocketCodes casts the parent collection to cAlertTypeDocketCodes, the collection
''' class this attribute names, so the two must stay in step if either class is renamed.
''' </summary>
<System.Serializable()> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores information relating docketcodes to casealerttypes. - Individual Row Class for the tblAlertTypeDocketCode Table")> _
<FENRIZATableInfo( _
"tblAlertTypeDocketCode", _
"Stores information relating docketcodes to casealerttypes.", _
FENRIZATableInfo.eClassType.SingleItem, _
FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit := False, _
ExcludeModify := False, _
SingleClassName := "cAlertTypeDocketCode", _
CollectionClassName := "cAlertTypeDocketCodes", _
IsAdminClass := False, _
HasGlobalPointer := True, _
IsSettingsClass := False)> _
Public MustInherit Class cBaseAlertTypeDocketCode
	Inherits FENRIZABaseClassItem

#Region "Class Variables"

	''' <summary>
	''' Stays Nothing unless the constructor receives a non-shared cGlobal, and Nothing means
	''' GlobalClass answers with CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Every setter below compares against these starting values. Setting a property to its default
	''' on a fresh instance (for example DocketCodeID = 0 or CreateDate = Date.MinValue) calls no
	''' ValueChanged and raises no event.
	''' </summary>
	Protected _AlertTypeDocketCodeID As Integer = 0
	Protected _AlertTypeCode As String = String.Empty
	Protected _DocketCodeID As Integer = 0
	Protected _CreateDocketOnAlertDeactivated As Boolean = False
	Protected _DeactivateAlertOnDocketCreated As Boolean = False
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
#End Region


#Region " Constructors "

	''' <summary>
	''' The database is passed to the base constructor in every case. Init runs last, after both
	''' references have been decided.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared globals are never copied into _GlobalClass, so a later change to
		' GlobalsShared still reaches this row through GlobalClass.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is overwritten only for a non-null database that is not DataBaseShared. Otherwise
		' whatever the base constructor set is left as it is.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' With no arguments _GlobalClass stays Nothing, so GlobalClass resolves to the shared globals.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
#End Region

#Region " Methods "

	''' <summary>
	''' Rows of this table are flagged as having no child table. Base initialisation runs first, so
	''' this setting wins over any value it assigns.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	''' <summary>
	''' The reference is dropped only after base disposal finishes. After that, GlobalClass falls
	''' back to the shared globals.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

#End Region

#Region " Properties "
	''' <summary>
	''' Callers get a cGlobal back whenever GlobalsShared is set, even on an instance built without
	''' one.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	<Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentAlertTypeDocketCodes() As cAlertTypeDocketCodes
		Get
			' CType returns Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException when the parent is some other collection type.
			Return CType(ParentCollection, cAlertTypeDocketCodes)

		End Get
	End Property
	''' <summary>
	''' Reads and writes the same field as AlertTypeDocketCodeID. This setter skips ValueChanged and
	''' the AlertTypeDocketCodeIDChanged event, so a key assigned through ID is stored without being
	''' recorded as a field change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _AlertTypeDocketCodeID
		End Get
		Set(ByVal value As Integer)
			_AlertTypeDocketCodeID = value
		End Set
	End Property

	''' <summary>
	''' Each Changed event below is raised only by its own property setter. It fires only when the
	''' new value differs from the stored one and _bSuppressDirty is False.
	''' </summary>
	<Description("Event fired when the value in the ""AlertTypeDocketCodeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event AlertTypeDocketCodeIDChanged As EventHandler

	<Description("Event fired when the value in the ""AlertTypeCode"" property changes."), _
	Category("Field Change Events")> _
	Public Event AlertTypeCodeChanged As EventHandler

	<Description("Event fired when the value in the ""DocketCodeID"" property changes."), _
	Category("Field Change Events")> _
	Public Event DocketCodeIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDocketOnAlertDeactivated"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDocketOnAlertDeactivatedChanged As EventHandler

	<Description("Event fired when the value in the ""DeactivateAlertOnDocketCreated"" property changes."), _
	Category("Field Change Events")> _
	Public Event DeactivateAlertOnDocketCreatedChanged As EventHandler

	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary>
	''' Primary key column. Unlike ID, this setter reports the change through ValueChanged and
	''' raises AlertTypeDocketCodeIDChanged.
	''' </summary>
	<Description("Primary Key"), _
	Category("Database Fields"), _
	DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AlertTypeDocketCodeID")> _
	Public Overridable Property AlertTypeDocketCodeID() As Integer
		Get
			Return _AlertTypeDocketCodeID
		End Get
		Set(ByVal value As Integer)
			If _AlertTypeDocketCodeID <> value Then
				ValueChanged("AlertTypeDocketCodeID", _AlertTypeDocketCodeID, value)
				_AlertTypeDocketCodeID = value
				' With dirty suppression on, the value is still stored and ValueChanged is still
				' called. Only the event is withheld.
				If _bSuppressDirty = False Then
					RaiseEvent AlertTypeDocketCodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("The AlertTypeCode (tbllookup where lookupgroup = 'CaseAlertTypes') that this record concerns."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The AlertTypeCode (tbllookup where lookupgroup = 'CaseAlertTypes') that this record concerns.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AlertTypeCode")> _
	Public Overridable Property AlertTypeCode() As String
		Get
			Return _AlertTypeCode
		End Get
		Set(ByVal value As String)
			' The comparison uses the untrimmed value. Setting "ABC " when "ABC" is stored
			' counts as a change: ValueChanged is called, the event fires, and "ABC" is stored
			' again. Nothing is treated as an empty string, so it clears a stored code.
			If value Is Nothing Then value = String.Empty
			If _AlertTypeCode <> value Then
				' The 50-character limit is checked before trimming. A 49-character code with two
				' trailing spaces (51 characters) throws even though the stored result would be 49
				' characters.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				' ValueChanged is given the untrimmed value, so what it records can differ from
				' what is stored on the next line.
				ValueChanged("AlertTypeCode", _AlertTypeCode, value)
				_AlertTypeCode = value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent AlertTypeCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("The ID from tblDocketCode to which this record is attached."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblDocketCode to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
	Public Overridable Property DocketCodeID() As Integer
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal value As Integer)
			' Any integer is accepted. Nothing here checks that the ID exists in tblDocketCode.
			If _DocketCodeID <> value Then
				ValueChanged("DocketCodeID", _DocketCodeID, value)
				_DocketCodeID = value
				If _bSuppressDirty = False Then
					RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("if true, new case docket of DocketCodeID is created when the alert is deactivated."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="if true, new case docket of DocketCodeID is created when the alert is deactivated.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreateDocketOnAlertDeactivated")> _
	Public Overridable Property CreateDocketOnAlertDeactivated() As Boolean
		Get
			Return _CreateDocketOnAlertDeactivated
		End Get
		Set(ByVal value As Boolean)
			' This flag and DeactivateAlertOnDocketCreated are independent fields, and no code in
			' this class acts on either one when alerts or dockets change.
			If _CreateDocketOnAlertDeactivated <> value Then
				ValueChanged("CreateDocketOnAlertDeactivated", _CreateDocketOnAlertDeactivated, value)
				_CreateDocketOnAlertDeactivated = value
				If _bSuppressDirty = False Then
					RaiseEvent CreateDocketOnAlertDeactivatedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="If true, case alerts of type AlertTypeCode will be deactivated when CaseDocket of DocketCodeID  is created.  The date of deactivation will be the DocketDate of the CaseDocket.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DeactivateAlertOnDocketCreated"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("If true, case alerts of type AlertTypeCode will be deactivated when CaseDocket of DocketCodeID  is created.  The date of deactivation will be the DocketDate of the CaseDocket.")> _
	 Public Overridable Property DeactivateAlertOnDocketCreated() As Boolean
		Get
			Return Me._DeactivateAlertOnDocketCreated
		End Get
		Set(value As Boolean)
			' Same change-then-notify order as the other setters: ValueChanged sees the old value
			' before the field is overwritten.
			If (Me._DeactivateAlertOnDocketCreated <> value) Then
				Me.ValueChanged("DeactivateAlertOnDocketCreated", Me._DeactivateAlertOnDocketCreated, value)
				Me._DeactivateAlertOnDocketCreated = value
				If (Not Me._bSuppressDirty) Then
					RaiseEvent DeactivateAlertOnDocketCreatedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<Description("Party ID that created this record."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			' The audit fields are filled in only by whoever calls these setters. Nothing in this
			' class stamps them on save.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If _bSuppressDirty = False Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("The date/time this record was created."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
			' Date inequality compares the full date and time. A value that differs only in its
			' time portion counts as a change and raises CreateDateChanged.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If _bSuppressDirty = False Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("Party ID that last modified this record."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<Description("The date/time this record was modified."), _
	Category("Database Fields"), _
	DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			' ModifyDate follows the same rule: any difference in date or time calls ValueChanged
			' and raises ModifyDateChanged.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


#End Region

End Class
