' Turns jail booking data into stored court records and back. Callers pass a booking, a charge, an
' image or a booking number, and the class finds the booking by its number through
' GetCourtJailBooking. Changes are written through cJailBooking, cJailBookingCharge and cDocument
' objects built on the shared data layer. Results go back as JailBooking objects made by
' APIJailBookingFromCourtJailBooking, which also converts the booking's charges. The data layer
' comes from the constructor and must stay set, because after Dispose it is released and any call
' that reaches Data fails.
Namespace Services.Workflow
	Public Class bJailBooking
		Implements IDisposable
#Region " Fields "

		''' <summary>
		''' Used by every record created in this class; it is set once by the constructor and
		''' cleared by Dispose.
		''' </summary>
		Private _dataLayer As CourtDataLayer
#End Region

#Region " Properties "
		Private ReadOnly Property Data() As CourtDataLayer
			Get
				Return _dataLayer
			End Get
		End Property
#End Region

#Region " Constructors "
		''' <summary>
		''' Stores the caller's data layer without checking it, so a Nothing argument only shows up
		''' as a NullReferenceException on the first call that reaches Data.
		''' </summary>
		Public Sub New(ByVal dataLayer As CourtDataLayer)
			MyBase.New()
			_dataLayer = dataLayer
		End Sub
#End Region

#Region " Methods "


		''' <summary>
		''' Packs the flat argument list into a JailBooking and passes it to the object overload, so
		''' both entry points share one save path; identifyingMarks maps to
		''' IdentifyingCharacteristics.
		''' </summary>
		Public Function CreateJailBooking(ByVal bookingNumber As String, ByVal nameRefNumber As String, ByVal dateTimeIn As Date, ByVal Obts As String, ByVal juvenile As Boolean, ByVal sealed As Boolean, _
			ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal aliasName As String, ByVal dateOfBirth As Date, ByVal race As String, ByVal gender As String, ByVal ssn As String, _
			ByVal height As String, ByVal weight As String, ByVal eyeColor As String, ByVal hairColor As String, ByVal identifyingMarks As String, ByVal address1 As String, ByVal address2 As String, _
			ByVal city As String, ByVal state As String, ByVal zipCode As String, ByVal country As String, ByVal comments As String) As JailBooking

			Dim b As New JailBooking With {.Address1 = address1, .Address2 = address2, .AliasName = aliasName, .BookingNumber = bookingNumber, .City = city, .Comments = comments, _
				.Country = country, .DateOfBirth = dateOfBirth, .DateTimeIn = dateTimeIn, .EyeColor = eyeColor, .FirstName = firstName, .Gender = gender, .HairColor = hairColor, .Height = height, _
				.IdentifyingCharacteristics = identifyingMarks, .Juvenile = juvenile, .LastName = lastName, .MiddleName = middleName, .NameRefNumber = nameRefNumber, .Obts = Obts, .Race = race, _
				.Sealed = sealed, .SSN = ssn, .State = state, .Weight = weight, .ZipCode = zipCode}

			Return CreateJailBooking(b)

		End Function

		''' <summary>
		''' Creates the booking when its number is not yet stored, and returns the stored state in
		''' either case; booking must not be Nothing, since its BookingNumber is read first.
		''' </summary>
		Public Function CreateJailBooking(ByVal booking As JailBooking) As JailBooking

			Dim pRetVal As JailBooking = Nothing

			Dim b As cJailBooking = GetCourtJailBooking(booking.BookingNumber)

			' No stored row has this number, so a fresh record is started on the same database and
			' globals.
			If b Is Nothing Then
				b = New cJailBooking(Data.DataBase, Data.Globals)
			End If

			' Fields are copied and saved only while CaseID is 0, so a stored booking that is
			' already linked to a case (nonzero CaseID) is returned unchanged and a repeat call
			' with the same number cannot overwrite it.
			If b.CaseID = 0 Then

				With booking
					b.Address1 = .Address1
					b.Address2 = .Address2
					b.AliasName = .AliasName
					b.BookingNumber = .BookingNumber
					b.City = .City
					b.Comments = .Comments
					b.Country = .Country
					b.DateOfBirth = .DateOfBirth
					b.DateTimeIn = .DateTimeIn
					b.EyeColor = .EyeColor
					b.FirstName = .FirstName
					b.FirstName = .FirstName
					b.Gender = .Gender
          b.HairColor = .HairColor
          b.Height = .Height
          b.IdentifyingCharacteristics = .IdentifyingCharacteristics
          b.Juvenile = .Juvenile
          b.LastName = .LastName
          b.MiddleName = .MiddleName
          b.NameRefNumber = .NameRefNumber
          b.Obts = .Obts
          b.Race = .Race
          b.Sealed = .Sealed
          b.SSN = .SSN
          b.State = .State
          b.Weight = .Weight
          b.ZipCode = .ZipCode
        End With

        b.Save()
      End If

      ' The conversion must come before Dispose because it reads b's fields and its charge
      ' collection.
      pRetVal = APIJailBookingFromCourtJailBooking(b)
      b.Dispose()
      b = Nothing

      Return pRetVal
    End Function

    ''' <summary>
    ''' Flat-argument overload: bookingNumber selects the parent booking, and the other arguments
    ''' become a JailBookingCharge.
    ''' </summary>
    Public Function AddBookingCharge(ByVal bookingNumber As String, ByVal agencyCaseNumber As String, ByVal arrestDate As Date, ByVal arrestingAgency As String, ByVal arrestingOfficer As String,
                                  ByVal offenseDescription As String, ByVal statute As String, ByVal weapons As String, ByVal drugs As String, ByVal bondAmount As Decimal, ByVal Obts As String, ByVal comments As String) As JailBooking

      Dim b As New JailBookingCharge With {.AgencyCaseNumber = agencyCaseNumber, .ArrestDate = arrestDate, .ArrestingAgency = arrestingAgency, .ArrestingOfficer = arrestingOfficer,
          .BondAmount = bondAmount, .BookingNumber = bookingNumber, .Comments = comments, .Drugs = drugs, .Obts = Obts, .OffenseDescription = offenseDescription, .Statute = statute, .Weapons = weapons}

      Return AddBookingCharge(b)

    End Function

    ''' <summary>
    ''' Adds a charge to an existing booking and returns the booking rebuilt after the save; when no
    ''' booking has bookingCharge.BookingNumber, nothing is saved and Nothing is returned.
    ''' </summary>
    Public Function AddBookingCharge(ByVal bookingCharge As JailBookingCharge) As JailBooking

      Dim pRetVal As JailBooking = Nothing

      Dim b As cJailBooking = GetCourtJailBooking(bookingCharge.BookingNumber)

      Dim bc As cJailBookingCharge = Nothing


      If b IsNot Nothing Then
        bc = b.JailBookingCharges.CreateNew

        With bc
          .AgencyCaseNumber = bookingCharge.AgencyCaseNumber
          .ArrestDate = bookingCharge.ArrestDate
          .ArrestingAgency = bookingCharge.ArrestingAgency
          .ArrestingOfficer = bookingCharge.ArrestingOfficer
          .BondAmount = bookingCharge.BondAmount
          .Drugs = bookingCharge.Drugs
          ' The charge is linked to its parent by the stored booking's ID, not by the number the
          ' caller passed.
          .JailBookingID = b.ID
          .Obts = bookingCharge.Obts
          .OffenseDescription = bookingCharge.OffenseDescription
          .Statute = bookingCharge.Statute
          .Weapons = bookingCharge.Weapons
          .Comments = bookingCharge.Comments
          .Save()
        End With

        ' Built after the charge's Save, from b's JailBookingCharges collection.
        pRetVal = APIJailBookingFromCourtJailBooking(b)
        b.Dispose()

      End If

      Return pRetVal
    End Function

    ''' <summary>
    ''' Stores the image bytes as a tif document attached to the booking row. Returns False when the
    ''' booking number is unknown, and otherwise whether the saved document received a positive ID.
    ''' </summary>
    Public Function AddBookingImage(ByVal bookingNumber As String, ByVal description As String, ByVal image() As Byte) As Boolean

      Dim pRetVal As Boolean = True

      ' A Using block accepts Nothing and skips Dispose for it, so an unknown number needs no
      ' extra guard.
      Using b As cJailBooking = GetCourtJailBooking(bookingNumber)

        If b Is Nothing Then

          pRetVal = False

        Else

          Using d As New cDocument(Data.DataBase, Data.Globals)

            With d
              .SourceTableName = "tblJailBooking"
              .SourceTableID = b.ID
              .DocumentExtension = "tif"
              .DocumentDescription = description
              .DocumentSequence = 1
              .PageSequence = 1
              ' The document row is saved first, and the bytes are written afterwards by
              ' SaveImage.
              .Save()

              ' An image of Nothing makes the MemoryStream constructor throw
              ' ArgumentNullException, and by then the document row has already been saved.
              Using m As New IO.MemoryStream(image)

                .SaveImage(m)

              End Using
            End With

            ' d.ID is read after both saves, so a document that never received an ID gives False.
            pRetVal = (d.ID > 0)

          End Using

        End If

      End Using

      Return pRetVal
    End Function

    ''' <summary>
    ''' Works the same way as AddBookingImage, but tags the document jpg; it is still attached to
    ''' the tblJailBooking row, not to a party record.
    ''' </summary>
    Public Function AddPartyImage(ByVal bookingNumber As String, ByVal description As String, ByVal image() As Byte) As Boolean

      Dim pRetVal As Boolean = True

      Using b As cJailBooking = GetCourtJailBooking(bookingNumber)

        If b Is Nothing Then

          pRetVal = False

        Else

          Using d As New cDocument(Data.DataBase, Data.Globals)

            With d
              .SourceTableName = "tblJailBooking"
              .SourceTableID = b.ID
              .DocumentExtension = "jpg"
              .DocumentDescription = description
              .DocumentSequence = 1
              .PageSequence = 1
              .Save()

              Using m As New IO.MemoryStream(image)

                .SaveImage(m)

              End Using
            End With

            pRetVal = (d.ID > 0)

          End Using

        End If

      End Using

      Return pRetVal
    End Function

    ''' <summary>
    ''' Returns the number of the case linked to the booking, or an empty string when the booking is
    ''' unknown or its CaseID is not positive.
    ''' </summary>
    Public Function CaseNumberForBooking(ByVal bookingNumber As String) As String

      Dim pRetVal As String = ""

      Dim b As cJailBooking = GetCourtJailBooking(bookingNumber)

      If b IsNot Nothing AndAlso b.CaseID > 0 Then

        Using c As New cCase(Data.DataBase, Data.Globals)

          c.Load(b.CaseID)

          pRetVal = c.CaseNumber
        End Using
      End If

      ' Disposal sits outside the case lookup so that a booking without a case is released as
      ' well.
      If b IsNot Nothing Then
        b.Dispose()
      End If

      Return pRetVal
    End Function

    ''' <summary>
    ''' Looks up a booking by its number and returns Nothing when none matches; every caller in this
    ''' class treats Nothing as not found.
    ''' </summary>
    Private Function GetCourtJailBooking(ByVal bookingNumber As String) As cJailBooking

      Dim pRetVal As cJailBooking = New cJailBooking(Data.DataBase, Data.Globals)

      ' A Nothing number becomes empty, and each single quote is doubled so the value stays inside
      ' the quoted SQL literal; for example AB'12 becomes AB''12.
      Dim safeBookingNumber As String = If(bookingNumber, "").Replace("'", "''")

      pRetVal.Load(String.Format("Select * from tblJailBooking with(nolock) where BookingNumber = '{0}'", safeBookingNumber))

      ' A JailBookingID of 0 after Load means no row matched, so the unused object is disposed
      ' before Nothing is returned.
      If pRetVal.JailBookingID = 0 Then
        pRetVal.Dispose()
        pRetVal = Nothing
      End If

      Return pRetVal
    End Function

    ''' <summary>
    ''' Copies the stored booking field by field into a new JailBooking, including JailBookingID,
    ''' and then converts each charge in order.
    ''' </summary>
    Private Function APIJailBookingFromCourtJailBooking(ByVal courtJailBooking As cJailBooking) As JailBooking

      Dim pRetVal As New JailBooking

      With courtJailBooking
        pRetVal.Address1 = .Address1
        pRetVal.Address2 = .Address2
        pRetVal.AliasName = .AliasName
        pRetVal.BookingNumber = .BookingNumber
        pRetVal.City = .City
        pRetVal.Comments = .Comments
        pRetVal.Country = .Country
        pRetVal.DateOfBirth = .DateOfBirth
        pRetVal.DateTimeIn = .DateTimeIn
        pRetVal.EyeColor = .EyeColor
        pRetVal.FirstName = .FirstName
        pRetVal.FirstName = .FirstName
        pRetVal.Gender = .Gender
        pRetVal.HairColor = .HairColor
        pRetVal.Height = .Height
        pRetVal.IdentifyingCharacteristics = .IdentifyingCharacteristics
        pRetVal.JailBookingID = .JailBookingID
        pRetVal.Juvenile = .Juvenile
        pRetVal.LastName = .LastName
        pRetVal.MiddleName = .MiddleName
        pRetVal.NameRefNumber = .NameRefNumber
        pRetVal.Obts = .Obts
        pRetVal.Race = .Race
        pRetVal.Sealed = .Sealed
        pRetVal.SSN = .SSN
        pRetVal.State = .State
        pRetVal.Weight = .Weight
        pRetVal.ZipCode = .ZipCode
      End With

      For Each m As cJailBookingCharge In courtJailBooking.JailBookingCharges
        pRetVal.JailBookingCharges.Add(Me.APIJailBookingChargeFromCourtBookingCharge(m))
      Next

      Return pRetVal
    End Function

    Private Function APIJailBookingChargeFromCourtBookingCharge(ByVal courtJailBookingCharge As cJailBookingCharge) As JailBookingCharge

      Dim pRetVal As New JailBookingCharge

      With courtJailBookingCharge
        pRetVal.AgencyCaseNumber = .AgencyCaseNumber
        pRetVal.ArrestDate = .ArrestDate
        pRetVal.ArrestingAgency = .ArrestingAgency
        pRetVal.ArrestingOfficer = .ArrestingOfficer
        pRetVal.BondAmount = .BondAmount
        ' The booking number is read from the charge's parent booking, reached through its parent
        ' collection.
        pRetVal.BookingNumber = .ParentJailBookingCharges.ParentJailBooking.BookingNumber
        pRetVal.Comments = .Comments
        pRetVal.Drugs = .Drugs
        pRetVal.Obts = .Obts
        pRetVal.OffenseDescription = .OffenseDescription
        pRetVal.Statute = .Statute
        pRetVal.Weapons = .Weapons
      End With

      Return pRetVal
    End Function

#End Region

#Region " IDisposable Support "
		' To detect redundant calls
		Private disposedValue As Boolean = False

		' IDisposable
		Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
			' Only drops the reference to the data layer, without disposing it; any later call
			' that reaches Data then fails with a NullReferenceException.
			If Not Me.disposedValue Then
				If disposing Then
					If _dataLayer IsNot Nothing Then
						_dataLayer = Nothing
					End If
				End If
			End If
			Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub


#End Region


  End Class
End Namespace
