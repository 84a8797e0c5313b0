'''<summary>
''' Basic CLR-compliant universal name/value pair.
''' </summary>
<Serializable()> Public Class cComboItem
	Implements IDisposable

	Private _display As String = String.Empty
	Private _valuee As Object = Nothing
	' IsSelected has been added to support STATE on rebind.	
	Private _Selected As Boolean
	Public Sub New(ByVal pDisplay As String, ByVal pvalue As Object)
		Me.Display = pDisplay
		Me.Value = pvalue
		Me.Selected = False
	End Sub
	Public Sub New(ByVal pDisplay As String, ByVal pvalue As Object, ByVal pselected As Boolean)
		Me.Display = pDisplay
		Me.Value = pvalue
		Me.Selected = pselected
	End Sub
	Public Property Selected() As Boolean
		Get
			Return _Selected
		End Get
		Set(ByVal value As Boolean)
			_Selected = value
		End Set
	End Property
	Public Property Display() As String
		Get
			Return _display
		End Get
		Set(ByVal value As String)
			_display = value
		End Set
	End Property

	Public Property Value() As Object
		Get
			Return _valuee
		End Get
		Set(ByVal value As Object)
			_valuee = value
		End Set
	End Property

	Public Overrides Function ToString() As String
		Return Display
	End Function

#Region " IDisposable Support "
	Private disposedValue As Boolean = False        ' To detect redundant calls

	' IDisposable
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			If disposing Then
			End If
		End If
		Me.disposedValue = True
	End Sub

	' Do not change or add Overridable to these methods.
	' Put cleanup code in Dispose(ByVal disposing As Boolean).
	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

End Class
