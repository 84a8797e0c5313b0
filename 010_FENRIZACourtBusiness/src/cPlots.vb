''' <summary>
''' Parses a text of brace-delimited records into a list of cPlot objects, keeping only records with
''' exactly four "key:value" fields.
''' </summary>
Public Class cPlots
	Inherits List(Of cPlot)

	Public Sub New(data As String)
		Dim plot As cPlot = Nothing
		Dim fields() As String = Nothing
		Dim pair() As String = Nothing

		data = data.Replace("[", "").Replace("]", "")
		For Each segment As String In data.Split("}"c)
			segment = segment.Replace("{", "").TrimStart(","c).Trim()
			If segment <> "" Then
				fields = segment.Split(","c)
				If fields.Length = 4 Then
					plot = New cPlot()
					For Each field As String In fields
						pair = field.Split(":"c)
						' The key with its quotes stripped picks the property, so "LX":5 sets
						' PointLX to 5 through late binding; a key that matches no property raises
						' an error.
						CallByName(plot, "Point" & pair(0).Replace("""", ""), CallType.Let, pair(1))
					Next
					Add(plot)
				End If
			End If
		Next
	End Sub

End Class

Public Class cPlot

	Public Sub New()
		PointLX = 0
		PointLY = 0
		PointMX = 0
		PointMY = 0
	End Sub

	Public Property PointLX As Integer
	Public Property PointLY As Integer
	Public Property PointMX As Integer
	Public Property PointMY As Integer

End Class
