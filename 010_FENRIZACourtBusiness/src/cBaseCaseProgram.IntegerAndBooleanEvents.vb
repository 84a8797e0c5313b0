' Declares change-notification events for twenty numbered integer slots and six numbered boolean
' slots of the abstract case-program base class, as one part of a partial class. Each event uses
' the plain System.EventHandler signature, so a listener receives only the sender and an EventArgs
' and must read the matching property itself to learn the new value. Under Visual Basic rules only
' code in this class can raise these events with RaiseEvent; derived classes can subscribe but
' cannot fire them directly. The System.ComponentModel attributes only shape how designers and
' property grids show the events.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#End Region

Partial Public MustInherit Class cBaseCaseProgram
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Integer Code "

	''' <summary>
	''' Every integer event carries the same "Field Change Events" category, so a property grid
	''' lists them together; changing that text on one event would split it from the group.
	''' </summary>
	<Description("Event fired when the value in the ""Integer1"" property changes."), Category("Field Change Events")>
	Public Event Integer1Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer2"" property changes."), Category("Field Change Events")>
	Public Event Integer2Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer3"" property changes."), Category("Field Change Events")>
	Public Event Integer3Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer4"" property changes."), Category("Field Change Events")>
	Public Event Integer4Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer5"" property changes."), Category("Field Change Events")>
	Public Event Integer5Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer6"" property changes."), Category("Field Change Events")>
	Public Event Integer6Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer7"" property changes."), Category("Field Change Events")>
	Public Event Integer7Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer8"" property changes."), Category("Field Change Events")>
	Public Event Integer8Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer9"" property changes."), Category("Field Change Events")>
	Public Event Integer9Changed As System.EventHandler
	''' <summary>
	''' Each event name is the property name it describes plus "Changed", and the Description text
	''' repeats that property name, so renaming one without the other leaves the pair out of step.
	''' </summary>
	<Description("Event fired when the value in the ""Integer10"" property changes."), Category("Field Change Events")>
	Public Event Integer10Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer11"" property changes."), Category("Field Change Events")>
	Public Event Integer11Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer12"" property changes."), Category("Field Change Events")>
	Public Event Integer12Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer13"" property changes."), Category("Field Change Events")>
	Public Event Integer13Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer14"" property changes."), Category("Field Change Events")>
	Public Event Integer14Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer15"" property changes."), Category("Field Change Events")>
	Public Event Integer15Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer16"" property changes."), Category("Field Change Events")>
	Public Event Integer16Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer17"" property changes."), Category("Field Change Events")>
	Public Event Integer17Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer18"" property changes."), Category("Field Change Events")>
	Public Event Integer18Changed As System.EventHandler
	<Description("Event fired when the value in the ""Integer19"" property changes."), Category("Field Change Events")>
	Public Event Integer19Changed As System.EventHandler
	''' <summary>
	''' Integer20 is the last integer slot declared here; a new slot needs both an attribute line
	''' and an event, because attributes apply only to the declaration directly after them.
	''' </summary>
	<Description("Event fired when the value in the ""Integer20"" property changes."), Category("Field Change Events")>
	Public Event Integer20Changed As System.EventHandler

	''' <summary>
	''' The boolean events share the integer events' category and handler type, so one subscriber
	''' method with the EventHandler signature can be attached to any of the twenty-six events.
	''' </summary>
	<Description("Event fired when the value in the ""Boolean1"" property changes."), Category("Field Change Events")>
	Public Event Boolean1Changed As System.EventHandler
	<Description("Event fired when the value in the ""Boolean2"" property changes."), Category("Field Change Events")>
	Public Event Boolean2Changed As System.EventHandler
	<Description("Event fired when the value in the ""Boolean3"" property changes."), Category("Field Change Events")>
	Public Event Boolean3Changed As System.EventHandler
	<Description("Event fired when the value in the ""Boolean4"" property changes."), Category("Field Change Events")>
	Public Event Boolean4Changed As System.EventHandler
	<Description("Event fired when the value in the ""Boolean5"" property changes."), Category("Field Change Events")>
	Public Event Boolean5Changed As System.EventHandler
	''' <summary>
	''' Description text is static metadata read through reflection; subscribers never receive it
	''' and it has no effect on when the event fires.
	''' </summary>
	<Description("Event fired when the value in the ""Boolean6"" property changes."), Category("Field Change Events")>
	Public Event Boolean6Changed As System.EventHandler

#End Region

End Class
