' Creates and holds one eRecordPackage, chosen by the system value passed to the constructor,
' along with the username, password and endpoint given there, which are exposed read-only. The
' shorter constructor forwards an empty endpoint to the full one. Callers then work through
' RecordingPackage, and this class adds no behaviour of its own to the package.
Imports eRecord.Main

Namespace Business
	Public Class Recording
		Implements IDisposable

		Private disposedValue As Boolean = False

		''' <summary>
		''' Stays Nothing when the system value matches none of the cases. RecordingPackage then
		''' returns Nothing, and callers must check for it.
		''' </summary>
		Private _package As eRecordPackage

		''' <summary>
		''' The FENRIZA default is always replaced, because both constructors end up assigning
		''' _system from their argument.
		''' </summary>
		Private _system As Main.RecordEnums.eSystem = Main.RecordEnums.eSystem.FENRIZA
		Private _username As String = String.Empty
		Private _password As String = String.Empty
		Private _endpoint As String = String.Empty

		Public ReadOnly Property Password As String
			Get
				Return _password
			End Get
		End Property

		Public ReadOnly Property Username As String
			Get
				Return _username
			End Get
		End Property

		Public ReadOnly Property URL As String
			Get
				Return _endpoint
			End Get
		End Property

		Public ReadOnly Property RecordingPackage As eRecordPackage

			Get
				Return _package
			End Get

		End Property

		Public Sub New(system As Main.RecordEnums.eSystem, username As String, password As String, currDateTime As Date, prefixLegalDescription As Boolean)
			' Chains to the full constructor with String.Empty as the endpoint, so packages built
			' this way get an empty base URL.
			Me.New(system, username, password, String.Empty, currDateTime, prefixLegalDescription)
		End Sub

		Public Sub New(system As Main.RecordEnums.eSystem, username As String, password As String, endpoint As String, currDateTime As Date, prefixLegalDescription As Boolean)

			_system = system
			_endpoint = endpoint
			_username = username
			_password = password

			' prefixLegalDescription is passed only to the two Norrenia packages.
			Select Case _system
				Case RecordEnums.eSystem.OnCore
					_package = New OnCore(_endpoint, _username, _password)
				Case RecordEnums.eSystem.OnCore_PRIA_2_4_2
					_package = New OnCore_PRIA_2_4_2(_endpoint, _username, _password)
				Case RecordEnums.eSystem.FENRIZA
					_package = New FENRIZA()
				Case RecordEnums.eSystem.Norrenia
					_package = New Norrenia(_endpoint, _username, _password, prefixLegalDescription)
				Case RecordEnums.eSystem.Acclaim
					_package = New Acclaim(_endpoint, _username, _password)
				Case RecordEnums.eSystem.NewVision
					_package = New NewVision(_endpoint, _username, _password)
				Case RecordEnums.eSystem.Landmark
					_package = New Landmark(_endpoint, _username, _password)
				Case RecordEnums.eSystem.Norrenia_Aumentum
					_package = New Norrenia_Aumentum(_endpoint, _username, _password, prefixLegalDescription)
				Case RecordEnums.eSystem.PropertyInfo
					_package = New PropertyInfo(_endpoint, _username, _password)
				Case Else

			End Select
		End Sub

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
			' Disposal only sets the flag. The package is not disposed or released here, and
			' repeated calls change nothing further.
			If Not Me.disposedValue Then

			End If
			Me.disposedValue = True
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

	End Class
End Namespace
