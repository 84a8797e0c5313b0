Public Class QuickLinkButton
	Public Property Name As String
	Public Property Visible As Boolean
	Public Property Caption As String
	Public Property Sequence As Integer

	Public Sub New()
	End Sub

	'Create a new button from an existing lookup entry
	Public Sub New(ByVal lu As cLookup)
		Name = lu.LookupKey
		Visible = True
		Caption = lu.Description
		Sequence = ElvaRo.Conversion.CIntFromObj(lu.DisplayOrder)
	End Sub

	'Create a copy of an existing button
	Public Sub New(ByVal ql As QuickLinkButton)
		Name = ql.Name
		Visible = ql.Visible
		Caption = ql.Caption
		Sequence = ql.Sequence
	End Sub

	'Update mutable values from a custom button.
	Public Sub UpdateFromPresentation(ByVal custom As cIcpPresentationQuickLinksButton)
		' Visibility always comes from the custom row, even when caption and sequence fall
		' back to the lookup values.
		Visible = custom.Visible
		' A blank or whitespace-only custom caption keeps the lookup caption; custom.Caption
		' must not be Nothing, since Trim is called on it.
		Caption = If(custom.Caption.Trim.Length > 0, custom.Caption, Caption)
		' A custom sequence of zero or less keeps the lookup order, e.g. custom 0 with lookup
		' 5 stays 5.
		Sequence = If(custom.Sequence > 0, custom.Sequence, Sequence)
	End Sub

End Class

Public Class SentencingButton
	Public Property TabName As String
	Public Property Visible As Boolean
	Public Property Caption As String
	Public Property Sequence As Integer

	Public Sub New()
	End Sub

	'Create a new button from an existing lookup entry
	Public Sub New(ByVal lu As cLookup)
		TabName = lu.LookupKey
		Visible = True
		Caption = lu.Description
		Sequence = ElvaRo.Conversion.CIntFromObj(lu.DisplayOrder)
	End Sub

	'Create a copy of an existing button
	Public Sub New(ByVal sb As SentencingButton)
		TabName = sb.TabName
		Visible = sb.Visible
		Caption = sb.Caption
		Sequence = sb.Sequence
	End Sub

	'Update mutable values from a custom button.
	Public Sub UpdateFromPresentation(ByVal custom As cIcpPresentationSentencingButton)
		' Same rules as the quick link button: visibility always taken, blank caption and
		' non-positive sequence ignored.
		Visible = custom.Visible
		Caption = If(custom.Caption.Trim.Length > 0, custom.Caption, Caption)
		Sequence = If(custom.Sequence > 0, custom.Sequence, Sequence)
	End Sub

End Class

Public Class ICPButtons
	Implements IDisposable
	Public Property ICPPresentationID As Integer = 0
	Public Property QuickLinkButtons As List(Of QuickLinkButton) = Nothing
	Public Property SentencingButtons As List(Of SentencingButton) = Nothing

	Public Sub New(ByVal theCase As cCase, ByVal eventID As Integer, ByVal globals As cGlobal)
		' cip may be Nothing when no presentation matches; ICPPresentationID then stays 0 and
		' Nothing is passed on.
		Dim cip As cIcpPresentation = globals.IcpPresentations.GetIncourtPresentation(theCase.CourtTypeID, theCase.CaseTypeID, eventID)

		If cip IsNot Nothing Then
			ICPPresentationID = cip.IcpPresentationID
		End If

		QuickLinkButtons = globals.IcpPresentations.GetQuickLinkButtons(cip)
		' Sentencing buttons are looked up by case and event, not from cip.
		SentencingButtons = globals.IcpPresentations.GetSentencingButtons(theCase, eventID)
		cip = Nothing
	End Sub

	Public Function SentencingTabText(ByVal tabKey As String) As String
		' Only valid before Dispose, which sets SentencingButtons to Nothing. An unmatched key
		' returns the key itself as the caption.
		Dim sb As SentencingButton = SentencingButtons.Where(Function(x) x.TabName = tabKey).FirstOrDefault()

		If sb IsNot Nothing Then
			Return sb.Caption
		End If

		Return tabKey
	End Function

#Region " IDisposable Support "
	Private disposedValue As Boolean ' To detect redundant calls

	' IDisposable
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			If disposing Then
			End If

			' The lists are cleared and released whether or not disposing is True.
			If QuickLinkButtons IsNot Nothing Then
				QuickLinkButtons.Clear()
				QuickLinkButtons = Nothing
			End If

			If SentencingButtons IsNot Nothing Then
				SentencingButtons.Clear()
				SentencingButtons = Nothing
			End If

		End If
		' Once set, later calls skip the cleanup.
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region
End Class
