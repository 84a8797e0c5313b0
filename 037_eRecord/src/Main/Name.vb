Namespace Main
	''' <summary>
	''' A person's name in parts, or an entity or full name held entirely in the last name.
	''' </summary>
	Public Class Name

		#Region " Class Level Variables"
        Private _firstName As String = String.Empty
        Private _middleName As String = String.Empty
        Private _lastName As String = String.Empty
		Private _individual As Boolean
		#End Region

		#Region " Public Properties"

		''' <summary>
		''' Gets a value indicating the first name of the name.
		''' </summary>
		''' <value>A <c>String</c> specifying the first name.</value>
		''' <remarks></remarks>
		Public ReadOnly Property FirstName() As String
			Get
				Return _firstName
			End Get
		End Property

		''' <summary>
		''' Gets a value specifying the last name.
		''' </summary>
		''' <value>A <c>String</c> specifying the last name.</value>
		''' <remarks></remarks>
		Public ReadOnly Property LastName() As String
			Get
				Return _lastName
			End Get
		End Property

		''' <summary>
		''' Gets a value specifying the middle name.
		''' </summary>
		''' <value>A <c>String</c> specifying the middle name.</value>
		''' <remarks></remarks>
		Public ReadOnly Property MiddleName() As String
			Get
				Return _middleName
			End Get
		End Property
		''' <summary>
		''' Inverse of the individual flag: "N" for a person, "Y" for an entity.
		''' </summary>
		Public ReadOnly Property NonPersonEntityIndicator() As String
			Get
				Dim _npi As String = String.Empty
				If _individual Then
					_npi = "N"
				Else
					_npi = "Y"
				End If
				Return _npi
			End Get
		End Property
		''' <summary>
		''' Gets a value specifying the complete name as it appears on the 
		''' document.
		''' </summary>
		''' <value>A <c>String</c> the raw, complete name.</value>
		''' <remarks></remarks>
		Public ReadOnly Property UnparsedName() As String
			Get
				Dim _unparsed As String = String.Empty
				If _individual Then
					If _middleName Is Nothing OrElse _middleName.Trim.Length = 0 Then
						_unparsed = String.Format("{0}, {1}", _lastName, _firstName).Trim
					Else
						_unparsed = String.Format("{0}, {1} {2}", _lastName, _firstName, _middleName).Trim
					End If
				Else
					_unparsed = _lastName
				End If
				Return _unparsed
			End Get
        End Property
        ''' <summary>
        ''' For example "John A Smith". Entities return the last name alone.
        ''' </summary>
        Public ReadOnly Property UnparsedProperName() As String
            Get
                Dim _unparsed As String = String.Empty
                If _individual Then
                    If _middleName Is Nothing OrElse _middleName.Trim.Length = 0 Then
                        _unparsed = String.Format("{0} {1}", _firstName, _lastName).Trim
                    Else
                        _unparsed = String.Format("{0} {1} {2}", _firstName, _middleName, _lastName).Trim
                    End If
                Else
                    _unparsed = _lastName
                End If
                Return _unparsed
            End Get
        End Property
		#End Region

		#Region " Constructors "

        ''' <summary>
        ''' No part may be Nothing, because each is trimmed. Blank parts are stored as Nothing, so
        ''' the properties can return Nothing despite the String.Empty defaults.
        ''' </summary>
        Public Sub New(ByVal first As String, ByVal middle As String, ByVal last As String, ByVal individual As Boolean)
            If first.Trim.Length = 0 Then
				_firstName = Nothing
			Else
				_firstName = first
			End If

			If middle.Trim.Length = 0 Then
				_middleName = Nothing
			Else
				_middleName = middle
			End If
			If last.Trim.Length = 0 Then
				_lastName = Nothing
			Else
				_lastName = last
			End If
            _individual = individual
        End Sub

        ''' <summary>
        ''' The full name is kept untrimmed in the last name. First and middle names are Nothing.
        ''' </summary>
        Public Sub New(ByVal fullName As String, ByVal individual As Boolean)
			_lastName = fullName
            _firstName = Nothing
            _middleName = Nothing
			_individual = individual
		End Sub
		#End Region

	End Class
End Namespace
