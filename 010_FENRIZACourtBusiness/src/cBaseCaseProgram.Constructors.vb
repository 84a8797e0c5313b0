' Builds and resets a case-program item on top of FENRIZABaseClassItem. Both constructors put the
' listed fields back to defaults, optionally attach a database and a global context, and then call
' Init, which runs the base Init and marks the item as having no child table. After construction,
' ParentCasePrograms gives the owning collection and ID reads and writes the case program key for
' code that works through the base class. The field change events are declared with designer
' attributes so they show under one category.
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseProgram
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Constructors, Init, etc."
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		_GlobalClass = Nothing

		'Add Collection/Item attribute fields
		_CaseProgramID = 0
		_CaseID = 0
		_ProgramType = String.Empty
		_Status = String.Empty
		' A time-only VB date literal has the date part 1/1/0001, so this is the same value as
		' DateTime's default. Every date field in both constructors starts at that value.
		_RequiredBy = #12:00:00 AM#
		_Complete = False
		_CompleteByUserID = 0
		_CompleteDate = #12:00:00 AM#
		_CreateByUserID = 0
		_CreateDate = #12:00:00 AM#
		_ModifyByUserID = 0
		_ModifyDate = #12:00:00 AM#
		' The twenty text slots start as empty strings, not Nothing, so reading one before it is
		' assigned gives a zero-length string.
		_Text1 = String.Empty
		_Text2 = String.Empty
		_Text3 = String.Empty
		_Text4 = String.Empty
		_Text5 = String.Empty
		_Text6 = String.Empty
		_Text7 = String.Empty
		_Text8 = String.Empty
		_Text9 = String.Empty
		_Text10 = String.Empty
		_Text11 = String.Empty
		_Text12 = String.Empty
		_Text13 = String.Empty
		_Text14 = String.Empty
		_Text15 = String.Empty
		_Text16 = String.Empty
		_Text17 = String.Empty
		_Text18 = String.Empty
		_Text19 = String.Empty
		_Text20 = String.Empty
		_Date1 = #12:00:00 AM#
		_Date2 = #12:00:00 AM#
		_Date3 = #12:00:00 AM#
		_Date4 = #12:00:00 AM#
		_Date5 = #12:00:00 AM#
		_Date6 = #12:00:00 AM#
		_Date7 = #12:00:00 AM#
		_Date8 = #12:00:00 AM#
		_Date9 = #12:00:00 AM#
		_Date10 = #12:00:00 AM#
		_Date11 = #12:00:00 AM#
		_Date12 = #12:00:00 AM#
		_Date13 = #12:00:00 AM#
		_Date14 = #12:00:00 AM#
		_Date15 = #12:00:00 AM#
		_Date16 = #12:00:00 AM#
		_Date17 = #12:00:00 AM#
		_Date18 = #12:00:00 AM#
		_Date19 = #12:00:00 AM#
		_Date20 = #12:00:00 AM#
		' The money, integer and boolean slots, twenty of each, start at zero or False, the same
		' as their type defaults.
		_Money1 = 0
		_Money2 = 0
		_Money3 = 0
		_Money4 = 0
		_Money5 = 0
		_Money6 = 0
		_Money7 = 0
		_Money8 = 0
		_Money9 = 0
		_Money10 = 0
		_Money11 = 0
		_Money12 = 0
		_Money13 = 0
		_Money14 = 0
		_Money15 = 0
		_Money16 = 0
		_Money17 = 0
		_Money18 = 0
		_Money19 = 0
		_Money20 = 0
		_Integer1 = 0
		_Integer2 = 0
		_Integer3 = 0
		_Integer4 = 0
		_Integer5 = 0
		_Integer6 = 0
		_Integer7 = 0
		_Integer8 = 0
		_Integer9 = 0
		_Integer10 = 0
		_Integer11 = 0
		_Integer12 = 0
		_Integer13 = 0
		_Integer14 = 0
		_Integer15 = 0
		_Integer16 = 0
		_Integer17 = 0
		_Integer18 = 0
		_Integer19 = 0
		_Integer20 = 0
		_Boolean1 = False
		_Boolean2 = False
		_Boolean3 = False
		_Boolean4 = False
		_Boolean5 = False
		_Boolean6 = False
		_Boolean7 = False
		_Boolean8 = False
		_Boolean9 = False
		_Boolean10 = False
		_Boolean11 = False
		_Boolean12 = False
		_Boolean13 = False
		_Boolean14 = False
		_Boolean15 = False
		_Boolean16 = False
		_Boolean17 = False
		_Boolean18 = False
		_Boolean19 = False
		_Boolean20 = False
		_AssignedToPartyID = 0

		' Stores the global context only when it is a distinct, non-null instance. Passing
		' GlobalsShared has the same effect here as passing Nothing.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is assigned only when pDB is neither DataBaseShared nor Nothing. In either of those
		' cases the field keeps whatever the base constructor left there.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

		' Init runs last, after all fields are reset. Because Init is overridable, a subclass
		' override runs here, before that subclass's own constructor body and field initializers.
		Init()
	End Sub

	''' <summary>
	''' Parameterless form: it calls the parameterless base constructor and performs the same field
	''' reset as the other constructor. It never assigns _GlobalClass or _DB_ beyond the reset, so
	''' the item has no global context of its own.
	''' </summary>
	Sub New()
		MyBase.New()

		' Always Nothing on this path, because no global context is passed in.
		_GlobalClass = Nothing

		'Add Collection/Item attribute fields
		_CaseProgramID = 0
		_CaseID = 0
		_ProgramType = String.Empty
		_Status = String.Empty
		_RequiredBy = #12:00:00 AM#
		_Complete = False
		_CompleteByUserID = 0
		_CompleteDate = #12:00:00 AM#
		_CreateByUserID = 0
		_CreateDate = #12:00:00 AM#
		_ModifyByUserID = 0
		_ModifyDate = #12:00:00 AM#
		_Text1 = String.Empty
		_Text2 = String.Empty
		_Text3 = String.Empty
		_Text4 = String.Empty
		_Text5 = String.Empty
		_Text6 = String.Empty
		_Text7 = String.Empty
		_Text8 = String.Empty
		_Text9 = String.Empty
		_Text10 = String.Empty
		_Text11 = String.Empty
		_Text12 = String.Empty
		_Text13 = String.Empty
		_Text14 = String.Empty
		_Text15 = String.Empty
		_Text16 = String.Empty
		_Text17 = String.Empty
		_Text18 = String.Empty
		_Text19 = String.Empty
		_Text20 = String.Empty
		_Date1 = #12:00:00 AM#
		_Date2 = #12:00:00 AM#
		_Date3 = #12:00:00 AM#
		_Date4 = #12:00:00 AM#
		_Date5 = #12:00:00 AM#
		_Date6 = #12:00:00 AM#
		_Date7 = #12:00:00 AM#
		_Date8 = #12:00:00 AM#
		_Date9 = #12:00:00 AM#
		_Date10 = #12:00:00 AM#
		_Date11 = #12:00:00 AM#
		_Date12 = #12:00:00 AM#
		_Date13 = #12:00:00 AM#
		_Date14 = #12:00:00 AM#
		_Date15 = #12:00:00 AM#
		_Date16 = #12:00:00 AM#
		_Date17 = #12:00:00 AM#
		_Date18 = #12:00:00 AM#
		_Date19 = #12:00:00 AM#
		_Date20 = #12:00:00 AM#
		_Money1 = 0
		_Money2 = 0
		_Money3 = 0
		_Money4 = 0
		_Money5 = 0
		_Money6 = 0
		_Money7 = 0
		_Money8 = 0
		_Money9 = 0
		_Money10 = 0
		_Money11 = 0
		_Money12 = 0
		_Money13 = 0
		_Money14 = 0
		_Money15 = 0
		_Money16 = 0
		_Money17 = 0
		_Money18 = 0
		_Money19 = 0
		_Money20 = 0
		_Integer1 = 0
		_Integer2 = 0
		_Integer3 = 0
		_Integer4 = 0
		_Integer5 = 0
		_Integer6 = 0
		_Integer7 = 0
		_Integer8 = 0
		_Integer9 = 0
		_Integer10 = 0
		_Integer11 = 0
		_Integer12 = 0
		_Integer13 = 0
		_Integer14 = 0
		_Integer15 = 0
		_Integer16 = 0
		_Integer17 = 0
		_Integer18 = 0
		_Integer19 = 0
		_Integer20 = 0
		_Boolean1 = False
		_Boolean2 = False
		_Boolean3 = False
		_Boolean4 = False
		_Boolean5 = False
		_Boolean6 = False
		_Boolean7 = False
		_Boolean8 = False
		_Boolean9 = False
		_Boolean10 = False
		_Boolean11 = False
		_Boolean12 = False
		_Boolean13 = False
		_Boolean14 = False
		_Boolean15 = False
		_Boolean16 = False
		_Boolean17 = False
		_Boolean18 = False
		_Boolean19 = False
		_Boolean20 = False
		_AssignedToPartyID = 0

		' Called after the reset, for the same reason as in the other constructor: an override of
		' Init sees the default field values.
		Init()
	End Sub

	''' <summary>
	''' Runs the base initialization first and then sets _HasChildTable to False. Swapping the order
	''' would let MyBase.Init overwrite the flag with its own value.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

		_HasChildTable = False

	End Sub
#End Region

#Region " Parent Collections "
	''' <summary>
	''' The binding and browsable attributes keep this property out of data binding, list binding
	''' and property grids, so UI code does not walk up to the parent collection.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCasePrograms() As cCasePrograms
		Get
			' Returns the base class's ParentCollection typed as cCasePrograms, giving callers the
			' owning collection without a cast of their own.
			Return MyBase.ParentCollection
		End Get
	End Property
#End Region

#Region " Child Collections "

#End Region

#Region " Collection/Item Attributes "
	'Primary Keys

	Public Overrides Property ID() As Integer
		Get
			' ID is the base class's generic key, and here it maps to _CaseProgramID. Code that
			' reads or writes ID through the base type is handling the case program key.
			Return _CaseProgramID
		End Get
		Set(ByVal value As Integer)
			' Assigns the key directly. CaseProgramIDChanged is not raised here, so a listener on
			' that event does not see changes made through ID.
			_CaseProgramID = value
		End Set
	End Property

	''' <summary>
	''' Each event follows the same pattern: a Description for designers and the shared "Field
	''' Change Events" category, so they appear grouped in a property grid. Nothing in these
	''' constructors or properties raises them.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseProgramID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseProgramIDChanged As System.EventHandler
	''' <summary>
	''' The events for CaseID through ModifyDate cover the fixed columns that sit before the
	''' numbered Text slots.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ProgramType"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ProgramTypeChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event StatusChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""RequiredBy"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event RequiredByChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Complete"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CompleteByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteByUserIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CompleteDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteDateChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler
	''' <summary>
	''' The events for the numbered slots follow the same naming: the slot name followed by Changed,
	''' for example Text1Changed for Text1.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""Text1"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text1Changed As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Text2"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text2Changed As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Text3"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text3Changed As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Text4"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text4Changed As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Text5"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text5Changed As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Text6"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event Text6Changed As System.EventHandler


#End Region

#Region " Child/Parent Reference Properties "
#End Region

#Region " Collection/Items Methods "
#End Region

End Class
