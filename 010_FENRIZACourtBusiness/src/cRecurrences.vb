' Looks up a recurrence's position in the collection by reference, returning -1 when absent.
Imports FENRIZA.SharedRemoting

Imports FENRIZA.SharedRemoting.Attributes

Partial Public Class cRecurrences

	''' <summary>
	''' Matches with Is, so an equal but distinct object is not found.
	''' </summary>
	Public Overridable Overloads Function IndexOf(Item As cRecurrence) As Integer
		Dim i As Integer = 0
		With Me.Items
			While i < .Count
				If .Item(i) Is Item Then Return i
				i = i + 1
			End While
		End With
		Return -1
	End Function
End Class
