' Declares delegate types nested in the partial cGlobal class: four event-handler signatures and
' one logging callback.
Option Strict On
Option Explicit On

Imports FENRIZA.DataLayer
Imports FENRIZASharedRemoting

Imports System.Diagnostics

Partial Public Class cGlobal
	Implements IDisposable

#Region "Delegates"

	''' <summary>
	''' All four EventHandler delegates use the standard sender and EventArgs shape, so they pass no
	''' extra data.
	''' </summary>
	Public Delegate Sub GlobalsReloadedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Delegate Sub OpenCasesChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Delegate Sub OpenPartiesChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Delegate Sub PartyDisposedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	''' <summary>
	''' Takes the message text, an exception, a TraceEventType severity and a flag saying whether
	''' the message was shown to the user.
	''' </summary>
	Public Delegate Sub delegatetypeLogMessage(ByVal psMessage As String, ByVal pEx As System.Exception, ByVal pErrorType As System.Diagnostics.TraceEventType, ByVal pShownToUser As Boolean)

#End Region

End Class
