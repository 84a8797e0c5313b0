' Declares public change-notification events for 27 fields of the party attribute class: Text17 to
' Text20, Date1 to Date20 and Money1 to Money3. Each event follows the same pattern: an
' EventHandler-typed event named after its property plus "Changed". Each carries Category and
' Description attributes from System.ComponentModel so that designers and property grids can group
' and label it. These declarations only publish the events; any code that changes a field must
' raise the matching event itself.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBasePartyAttribute
	Inherits FENRIZABaseClassItem


#Region "Partial Subs"

#Region "Events"

	''' <summary>
	''' The Category value is identical on every event so that a property grid shows all of them
	''' under one "Field Change Events" heading. A new field event needs this exact string to appear
	''' in that group.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Text17"" property changes.")> _
   Public Event Text17Changed As System.EventHandler

	''' <summary>
	''' EventHandler passes only the sender and an empty EventArgs, so a handler gets no old or new
	''' value. To see the new value it must read Text18 from the sender.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Text18"" property changes.")> _
   Public Event Text18Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Text19"" property changes.")> _
   Public Event Text19Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Text20"" property changes.")> _
   Public Event Text20Changed As System.EventHandler

	''' <summary>
	''' VB lets RaiseEvent name an event only inside the class that declares it. Because this class
	''' is MustInherit, derived classes cannot raise Date1Changed or its siblings directly; they
	''' need a member of this class to do it.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date1"" property changes.")> _
   Public Event Date1Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date2"" property changes.")> _
   Public Event Date2Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date3"" property changes.")> _
   Public Event Date3Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date4"" property changes.")> _
   Public Event Date4Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date5"" property changes.")> _
   Public Event Date5Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date6"" property changes.")> _
   Public Event Date6Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date7"" property changes.")> _
   Public Event Date7Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date8"" property changes.")> _
   Public Event Date8Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date9"" property changes.")> _
   Public Event Date9Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date10"" property changes.")> _
   Public Event Date10Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date11"" property changes.")> _
   Public Event Date11Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date12"" property changes.")> _
   Public Event Date12Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date13"" property changes.")> _
   Public Event Date13Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date14"" property changes.")> _
   Public Event Date14Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date15"" property changes.")> _
   Public Event Date15Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date16"" property changes.")> _
   Public Event Date16Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date17"" property changes.")> _
   Public Event Date17Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date18"" property changes.")> _
   Public Event Date18Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date19"" property changes.")> _
   Public Event Date19Changed As System.EventHandler

	''' <summary>
	''' Date20Changed is the last of the twenty date events, numbered Date1 to Date20 with no gaps.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Date20"" property changes.")> _
   Public Event Date20Changed As System.EventHandler

	''' <summary>
	''' The money events follow the same pattern as the text and date events. Money1 gets a separate
	''' event from Money2 and Money3, so a handler on one is not called when another changes.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Money1"" property changes.")> _
   Public Event Money1Changed As System.EventHandler

	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Money2"" property changes.")> _
   Public Event Money2Changed As System.EventHandler

	''' <summary>
	''' Money3Changed is the last event here. A new field event added after it should copy this
	''' three-line block and change the name in both places.
	''' </summary>
	<Category("Field Change Events")> _
   <Description("Event fired when the value in the ""Money3"" property changes.")> _
   Public Event Money3Changed As System.EventHandler


#End Region		'	Events region

#End Region

End Class
