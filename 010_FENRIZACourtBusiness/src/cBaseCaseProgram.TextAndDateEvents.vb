' Declares per-field change notifications on cBaseCaseProgram: one event for each text field Text7
' through Text20 and each date field Date1 through Date13. Each uses the standard sender and
' EventArgs signature, so subscribers learn which object changed but not the old or new value. The
' System.ComponentModel Category and Description attributes let designer tools such as a property
' grid group them under one heading. Only code inside cBaseCaseProgram can raise them, while
' derived classes can subscribe but cannot call RaiseEvent on them.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#Region "Base Class Code"

Partial Public MustInherit Class cBaseCaseProgram
	Inherits FENRIZABaseClassItem

	' Public Declarations below

	' Public Events for fields in the table with Extended Property of: MS_DataTypeName = Text
	<Category("Field Change Events"), Description("Event fired when the value in the ""Text7"" property changes.")> _
	Public Event Text7Changed As EventHandler

	''' <summary>
	''' The doubled quotes are VB string escapes, so the description shows the property name inside
	''' literal quote marks.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Text8"" property changes.")> _
	Public Event Text8Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text9"" property changes.")> _
	Public Event Text9Changed As EventHandler

	''' <summary>
	''' RaiseEvent runs handlers synchronously on the raising thread, in subscription order, and an
	''' exception from one handler stops the later ones from running.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Text10"" property changes.")> _
	Public Event Text10Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text11"" property changes.")> _
	Public Event Text11Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text12"" property changes.")> _
	Public Event Text12Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text13"" property changes.")> _
	Public Event Text13Changed As EventHandler

	''' <summary>
	''' Raising an event with no subscribers does nothing in VB, so callers of RaiseEvent need no
	''' null check first.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Text14"" property changes.")> _
	Public Event Text14Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text15"" property changes.")> _
	Public Event Text15Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text16"" property changes.")> _
	Public Event Text16Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text17"" property changes.")> _
	Public Event Text17Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text18"" property changes.")> _
	Public Event Text18Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Text19"" property changes.")> _
	Public Event Text19Changed As EventHandler

	''' <summary>
	''' Windows Forms data binding watches for an event named after a property plus Changed, so
	''' renaming this event or a Text20 property breaks that pairing.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Text20"" property changes.")> _
	Public Event Text20Changed As EventHandler

	' Public Events for fields in the table with Extended Property of: MS_DataTypeName = Date
	<Category("Field Change Events"), Description("Event fired when the value in the ""Date1"" property changes.")> _
	Public Event Date1Changed As EventHandler

	''' <summary>
	''' Date events share the same Category text as the text events, so a property grid lists both
	''' kinds in one group.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Date2"" property changes.")> _
	Public Event Date2Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date3"" property changes.")> _
	Public Event Date3Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date4"" property changes.")> _
	Public Event Date4Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date5"" property changes.")> _
	Public Event Date5Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date6"" property changes.")> _
	Public Event Date6Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date7"" property changes.")> _
	Public Event Date7Changed As EventHandler

	''' <summary>
	''' Each AddHandler stores a delegate in this object, keeping the handler's owner reachable
	''' until RemoveHandler detaches it.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Date8"" property changes.")> _
	Public Event Date8Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date9"" property changes.")> _
	Public Event Date9Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date10"" property changes.")> _
	Public Event Date10Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date11"" property changes.")> _
	Public Event Date11Changed As EventHandler

	<Category("Field Change Events"), Description("Event fired when the value in the ""Date12"" property changes.")> _
	Public Event Date12Changed As EventHandler

	''' <summary>
	''' A new date field needs its own event here with the same attribute pair to appear under the
	''' same heading.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Date13"" property changes.")> _
	Public Event Date13Changed As EventHandler


End Class

#End Region
