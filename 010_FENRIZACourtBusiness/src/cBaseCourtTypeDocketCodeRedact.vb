' Holds one row of tblCourtTypeDocketCodeRedact as a must-inherit business object. Nine protected
' fields mirror the table's columns. Each column property passes a change to the base class's
' ValueChanged, stores the new value and then, unless dirty tracking is suppressed, raises that
' column's Changed event. Both constructors finish by calling Init, which runs the base
' initialization and then marks the row as having no child table. Global settings and the database
' are kept per instance only when they differ from the CourtDataLayer shared instances; otherwise
' the shared ones are used.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting.Attributes

'''<summary>
'''Individual Row Class for the tblCourtTypeDocketCodeRedact Table - (tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property)
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblCourtTypeDocketCodeRedact", _
"(tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.BusinessDataObjectClass, _
FENRIZATableInfo.eCollectionOrItem.ItemClass, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCourtTypeDocketCodeRedact", _
CollectionClassName:="cCourtTypeDocketCodeRedacts", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("(tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeDocketCodeRedact Table")> _
Public MustInherit Class cBaseCourtTypeDocketCodeRedact
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Per-instance override of the global settings. It stays Nothing when the constructor received
	''' Nothing or the shared instance itself.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' Resolved on every read, so a row without its own globals never returns Nothing here;
			' it returns CourtDataLayer.GlobalsShared instead.
			If _GlobalClass IsNot Nothing _
			Then Return _GlobalClass _
			Else Return CourtDataLayer.GlobalsShared
		End Get
	End Property


	''' <summary>
	''' pDB goes to the base constructor first. Both arguments are then kept as overrides only when
	''' they are non-null and not the shared instance, so passing CourtDataLayer.GlobalsShared has
	''' the same effect on GlobalClass as passing Nothing.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

		' _DB_ is assigned only for a distinct database object. With Nothing or
		' CourtDataLayer.DataBaseShared, it keeps whatever value the base constructor left.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs last, so it sees the overrides already stored above.
		Me.Init()
	End Sub

	Public Sub New()
		MyBase.New()
		' The parameterless form leaves the database and globals to the base defaults. Init is
		' still called, so _HasChildTable is set the same way as in the other constructor.
		Me.Init()
	End Sub

	Public Overrides Sub Init()
		' Base initialization goes first, so the _HasChildTable value set below is the one left in
		' effect afterwards.
		MyBase.Init()

		_HasChildTable = False
	End Sub

#Region "Table Column Variable Declarations"
	''' <summary>
	''' Column backing fields start at 0, False or Date.MinValue. The setters compare against these,
	''' so assigning the default value to a fresh row counts as no change and raises no event.
	''' </summary>
	Protected _CourtTypeDocketCodeRedactID As Integer = 0
	Protected _DocketCodeID As Integer = 0
	Protected _CourtTypeID As Integer = 0
	Protected _DontSendToRedaction As Boolean = False
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	Protected _OCROnly As Boolean = False

#End Region

	'*****************************************************************************************************
	'This region is for the overrides needed to support editing in the Property Grid and the 
	'ListControls (FilteredList and Details)
	'*****************************************************************************************************
#Region "Control Support Table Properties"

	''' <summary>
	''' Hidden from the property grid and data binding. Exposes the base class's ParentCollection
	''' under the collection type for this table.
	''' </summary>
	<Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCourtTypeDocketCodeRedacts As cCourtTypeDocketCodeRedacts
		Get
			Return Me.ParentCollection
		End Get
	End Property

	''' <summary>
	''' The generic ID maps straight onto the primary-key field. Unlike the
	''' CourtTypeDocketCodeRedactID setter, assigning through ID skips ValueChanged and raises no
	''' CourtTypeDocketCodeRedactIDChanged event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CourtTypeDocketCodeRedactID
		End Get
		Set(ByVal Value As integer)
			_CourtTypeDocketCodeRedactID = Value
		End Set
	End Property

#End Region

	<Description("Event fired when the value in the ""CourtTypeDocketCodeRedactID"" property changes.")>
	<Category("Field Change Events")>
	Public Event CourtTypeDocketCodeRedactIDChanged As EventHandler
	<Description("Event fired when the value in the ""DocketCodeID"" property changes.")>
	<Category("Field Change Events")>
	Public Event DocketCodeIDChanged As EventHandler
	<Description("Event fired when the value in the ""CourtTypeID"" property changes.")>
	<Category("Field Change Events")>
	Public Event CourtTypeIDChanged As EventHandler
	<Description("Event fired when the value in the ""DontSendToRedaction"" property changes.")>
	<Category("Field Change Events")>
	Public Event DontSendToRedactionChanged As EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
	<Category("Field Change Events")>
	Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes.")>
	<Category("Field Change Events")>
	Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
	<Category("Field Change Events")>
	Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")>
	<Category("Field Change Events")>
	Public Event ModifyDateChanged As EventHandler
	<Description("Event fired when the value in the ""OCROnly"" property changes.")>
	<Category("Field Change Events")>
	Public Event OCROnlyChanged As EventHandler


	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeDocketCodeRedactID")> _
	<Category("Database Fields")> _
	<Description("Primary key.")> _
	Public Overridable Property CourtTypeDocketCodeRedactID() As Integer
		Get
			Return _CourtTypeDocketCodeRedactID
		End Get
		Set(ByVal Value As Integer)
			' Every column setter follows this pattern. An equal value is a no-op; otherwise
			' ValueChanged receives the old and new values before the field is overwritten, then
			' the Changed event fires unless _bSuppressDirty is set. For example, changing the key
			' from 5 to 7 calls ValueChanged("CourtTypeDocketCodeRedactID", 5, 7), stores 7 and
			' raises the event; setting 7 again does nothing.
			If Not _CourtTypeDocketCodeRedactID = Value Then
				ValueChanged("CourtTypeDocketCodeRedactID", _CourtTypeDocketCodeRedactID, Value)
				_CourtTypeDocketCodeRedactID = Value
				' When _bSuppressDirty is set, the new value and the ValueChanged call still
				' happen; only the event is withheld.
				If Not _bSuppressDirty Then RaiseEvent CourtTypeDocketCodeRedactIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Docket code id.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
	<Category("Database Fields")> _
	<Description("Docket code id.")> _
	Public Overridable Property DocketCodeID() As Integer
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal Value As Integer)
			If Not _DocketCodeID = Value Then
				ValueChanged("DocketCodeID", _DocketCodeID, Value)
				_DocketCodeID = Value
				If Not _bSuppressDirty Then RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Court type id.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
	<Category("Database Fields")> _
	<Description("Court type id.")> _
	Public Overridable Property CourtTypeID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			If Not _CourtTypeID = Value Then
				ValueChanged("CourtTypeID", _CourtTypeID, Value)
				_CourtTypeID = Value
				If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether to not send to redaction.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DontSendToRedaction")> _
	<Category("Database Fields")> _
	<Description("Wether to not send to redaction.")> _
	Public Overridable Property DontSendToRedaction() As Boolean
		Get
			Return _DontSendToRedaction
		End Get
		Set(ByVal Value As Boolean)
			If Not _DontSendToRedaction = Value Then
				ValueChanged("DontSendToRedaction", _DontSendToRedaction, Value)
				_DontSendToRedaction = Value
				If Not _bSuppressDirty Then RaiseEvent DontSendToRedactionChanged(Me, EventArgs.Empty)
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
		Set(ByVal Value As Integer)
			If Not _CreateByUserID = Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date.Compare compares ticks only. Two values with the same ticks but a different
			' DateTimeKind therefore count as equal and leave the field and event untouched.
			If Date.Compare(_CreateDate, Value) <> 0 Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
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
		Set(ByVal Value As Integer)
			If Not _ModifyByUserID = Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Uses the same tick-based equality as CreateDate, so a Kind-only difference is
			' ignored.
			If Date.Compare(_ModifyDate, Value) <> 0 Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the other non-key columns, OCROnly declares an empty DefaultValue in its column
	''' metadata, while the field itself still starts as False.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicate whether or not to send to OCR without sending to redaction.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="OCROnly")> _
	<Category("Database Fields")> _
	<Description("Indicate whether or not to send to OCR without sending to redaction.")> _
	Public Overridable Property OCROnly() As Boolean
		Get
			Return _OCROnly
		End Get
		Set(ByVal Value As Boolean)
			If Not _OCROnly = Value Then
				ValueChanged("OCROnly", _OCROnly, Value)
				_OCROnly = Value
				If Not _bSuppressDirty Then RaiseEvent OCROnlyChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#Region "Disposable Support"
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs before the global reference is cleared. After disposal, GlobalClass
		' resolves to CourtDataLayer.GlobalsShared.
		MyBase.Dispose(disposing)

		_GlobalClass = Nothing
	End Sub
#End Region

End Class
