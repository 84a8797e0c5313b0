' Citation records get their shared setup here: two constructors, an initializer, a
' global-settings accessor, a parent-collection accessor, an ID mapping and per-field change
' events. The database-taking constructor stores a per-instance global class and database only
' when the ones passed differ from the shared defaults, then both constructors finish by calling
' Init. GlobalClass returns the stored instance or falls back to GlobalsShared, so instances built
' with the shared defaults or with the parameterless constructor keep _GlobalClass as Nothing. The
' events follow one naming pattern, one per citation field.
Partial Public MustInherit Class cBaseCitation
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	'------------- STANDARD GLOBAL REFERENCE PLACEHOLDER --------------
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' The result is never Nothing unless GlobalsShared itself is Nothing, because an unset
	''' per-instance reference defers to the shared one.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not (_GlobalClass Is Nothing) Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

	'------- CONSTRUCTOR WITH A PASSED DB CLASS -------------
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The database goes to the base constructor first, so base setup has it before the local
		' override checks run.
		MyBase.New(pDB)
		' Passing Nothing or the shared global object leaves _GlobalClass as Nothing, and the
		' getter then falls back to GlobalsShared. For example, New(db, GlobalsShared) stores
		' nothing, while New(db, customGlobal) stores customGlobal.
		If Not (pGlobal Is Nothing) AndAlso (Not (pGlobal Is GlobalsShared)) Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-shared, non-Nothing database. Passing DataBaseShared or
		' Nothing leaves _DB_ as whatever the base constructor set.
		If Not (pDB Is DataBaseShared) AndAlso (Not (pDB Is Nothing)) Then _DB_ = pDB
		'************* THIS IS ALL THAT IS TO BE PLACED IN EACH CONSTRUCTOR ***************
		Init()
	End Sub

	'------- STANDARD CONSTRUCTOR - JUST INITIALIZES ALL VARIABLES TO NOTHING ---------------
	Public Sub New()

		' The parameterless path calls the base parameterless constructor implicitly and stores no
		' global or database override.
		Init()

	End Sub

	'------------- STANDARD INIT() FUNCTION ---------------
	Public Overrides Sub Init()

		' The base reset runs before the citation-specific flag, so any value the base Init gives
		' _HasChildTable is overwritten with False.
		MyBase.Init()
		' Citations are marked as having no child table.
		_HasChildTable = False
	End Sub

	'----------- GETS THE PARENT COLLECTION CLASS -----------
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCitations() As cCitations
		Get
			'GETS A REFERENCE TO IT'S PARENT COLLECTION CLASS
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' The generic ID of the base item maps straight onto the citation's own key field. Setting ID
	''' is therefore the same as setting the CitationID backing value.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CitationID
		End Get
		Set(value As Integer)
			_CitationID = value
		End Set
	End Property

	''' <summary>
	''' Each event carries a Description and a Category attribute so designers list it under Field
	''' Change Events with its field name.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CitationID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CitationIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""TemplateID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event TemplateIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""TemplateHighlightID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event TemplateHighlightIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CitationNumber"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CitationNumberChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CheckDigit"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckDigitChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""JurisdictionID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event JurisdictionIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ViolationCityName"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ViolationCityNameChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""AgencyID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event AgencyIDChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ViolationDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ViolationDateChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CommercialVehicle"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CommercialVehicleChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""VehicleYear"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VehicleYearChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""VehicleMake"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VehicleMakeChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""VehicleStyle"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VehicleStyleChanged As System.EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""VehicleColor"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VehicleColorChanged As System.EventHandler
	''' <summary>
	''' HazardousMaterialsChanged is the last event in the sequence and uses the same attributes and
	''' EventHandler signature as the rest.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""HazardousMaterials"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event HazardousMaterialsChanged As System.EventHandler

End Class
