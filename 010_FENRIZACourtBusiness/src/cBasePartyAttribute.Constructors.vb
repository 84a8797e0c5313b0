' Builds and initialises a party-attribute business item on top of the FENRIZA base item class,
' exposing its identity through the PartyAttributeID field and declaring change events for
' PartyAttributeID, PartyID, PartyNameID and Text1 to Text16. Both constructors finish by calling
' Init, which runs the base initialisation first and then marks the item as having no child table.
' The parameterised constructor keeps its own database and global references only when they are
' non-null and not the shared instances.
Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

Partial Public MustInherit Class cBasePartyAttribute
	Inherits FENRIZABaseClassItem

#Region "Constructors and Init"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' pGlobal is kept in _GlobalClass only when it is non-null and not the same object as
		' GlobalsShared, so passing Nothing or the shared globals leaves the field unchanged.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to pDB and _DB_, even though pDB has already been passed to the
		' base constructor.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		' Init runs last, after any per-instance database or globals have been stored.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' The base Init runs before _HasChildTable is set, so this class's False wins over anything
	''' the base Init assigns.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

#End Region

#Region "Properties"

	''' <summary>
	''' Hidden from data binding and property browsers, so grids bound to this item do not show the
	''' parent collection.
	''' </summary>
	<Bindable(False), ListBindable(False), Browsable(False)>
	<Description("Parent Type Collection, if Available")>
	Public Overridable ReadOnly Property ParentPartyAttributes() As cPartyAttributes
		Get
			' A null parent gives Nothing, but a parent collection of another type makes CType
			' throw InvalidCastException.
			Return CType(ParentCollection, cPartyAttributes)
		End Get
	End Property

	''' <summary>
	''' ID reads and writes _PartyAttributeID directly, so setting it here raises no
	''' PartyAttributeIDChanged event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _PartyAttributeID
		End Get
		Set(ByVal value As Integer)
			_PartyAttributeID = value
		End Set
	End Property

#End Region

#Region "Fields - Public and Database"

	''' <summary>
	''' Each event uses a plain EventHandler, so handlers get only the sender and empty arguments,
	''' not the old or new field value.
	''' </summary>
	<Description("Event fired when the value in the ""PartyAttributeID"" property changes."), Category("Field Change Events")>
	Public Event PartyAttributeIDChanged As EventHandler
	<Description("Event fired when the value in the ""PartyID"" property changes."), Category("Field Change Events")>
	Public Event PartyIDChanged As EventHandler
	<Description("Event fired when the value in the ""PartyNameID"" property changes."), Category("Field Change Events")>
	Public Event PartyNameIDChanged As EventHandler
	<Description("Event fired when the value in the ""Text1"" property changes."), Category("Field Change Events")>
	Public Event Text1Changed As EventHandler
	<Description("Event fired when the value in the ""Text2"" property changes."), Category("Field Change Events")>
	Public Event Text2Changed As EventHandler
	<Description("Event fired when the value in the ""Text3"" property changes."), Category("Field Change Events")>
	Public Event Text3Changed As EventHandler
	<Description("Event fired when the value in the ""Text4"" property changes."), Category("Field Change Events")>
	Public Event Text4Changed As EventHandler
	<Description("Event fired when the value in the ""Text5"" property changes."), Category("Field Change Events")>
	Public Event Text5Changed As EventHandler
	<Description("Event fired when the value in the ""Text6"" property changes."), Category("Field Change Events")>
	Public Event Text6Changed As EventHandler
	<Description("Event fired when the value in the ""Text7"" property changes."), Category("Field Change Events")>
	Public Event Text7Changed As EventHandler
	<Description("Event fired when the value in the ""Text8"" property changes."), Category("Field Change Events")>
	Public Event Text8Changed As EventHandler
	<Description("Event fired when the value in the ""Text9"" property changes."), Category("Field Change Events")>
	Public Event Text9Changed As EventHandler
	<Description("Event fired when the value in the ""Text10"" property changes."), Category("Field Change Events")>
	Public Event Text10Changed As EventHandler
	<Description("Event fired when the value in the ""Text11"" property changes."), Category("Field Change Events")>
	Public Event Text11Changed As EventHandler
	<Description("Event fired when the value in the ""Text12"" property changes."), Category("Field Change Events")>
	Public Event Text12Changed As EventHandler
	<Description("Event fired when the value in the ""Text13"" property changes."), Category("Field Change Events")>
	Public Event Text13Changed As EventHandler
	<Description("Event fired when the value in the ""Text14"" property changes."), Category("Field Change Events")>
	Public Event Text14Changed As EventHandler
	<Description("Event fired when the value in the ""Text15"" property changes."), Category("Field Change Events")>
	Public Event Text15Changed As EventHandler
	<Description("Event fired when the value in the ""Text16"" property changes."), Category("Field Change Events")>
	Public Event Text16Changed As EventHandler

#End Region

End Class
