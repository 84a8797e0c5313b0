' Turns one booking row from the jail staging table into a BookingDTO for the IBMJailInterface
' contract. GetJailDataFromBookingNumber loads the booking and its child rows through
' cJailBooking. It then copies each field across: booking fields onto the DTO, person fields onto
' its Inmate, and charges, documents and party images into the DTO's lists.
' GetPartiesByBookingNumber calls that lookup and keeps only the inmate.
Imports SydeRen

Public Class JailPullFromStagingTable
    Implements BMJailInterface.IBMJailInterface

    ''' <summary>
    ''' The result is a list with at most one party, the booked inmate. It is empty, not Nothing,
    ''' when no booking matches or the booking has no Inmate.
    ''' </summary>
    Public Function GetPartiesByBookingNumber(bookingNumber As String) As System.Collections.Generic.List(Of PartyDTO) Implements BMJailInterface.IBMJailInterface.GetPartiesByBookingNumber
        Dim returnList As List(Of PartyDTO) = New List(Of PartyDTO)
        Dim bookingInfo = Me.GetJailDataFromBookingNumber(bookingNumber)
        If bookingInfo IsNot Nothing AndAlso bookingInfo.Inmate IsNot Nothing Then returnList.Add(bookingInfo.Inmate)
        Return returnList
    End Function

    ''' <summary>
    ''' Returns Nothing when the booking number matches no row. Otherwise it returns a new DTO built
    ''' fresh on each call from the staging row and its charge, document and party image rows.
    ''' </summary>
    Public Function GetJailDataFromBookingNumber(ByVal bookingNumber As String) As SydeRen.BookingDTO Implements BMJailInterface.IBMJailInterface.GetJailDataFromBookingNumber


        Dim jailBooing As New cJailBooking(CourtDataLayer.GlobalsShared.Database, CourtDataLayer.GlobalsShared)
        ' Single quotes in the booking number are doubled so the value stays inside the SQL string
        ' literal. With top 1, only one row is loaded even if several bookings share the number.
        jailBooing.Load("select top 1 * from tblJailBooking Where bookingnumber = '" & bookingNumber.Replace("'", "''") & "'")

        ' A JailBookingID of zero or less after Load means no row was found, so callers get
        ' Nothing.
        If jailBooing Is Nothing OrElse jailBooing.JailBookingID <= 0 Then Return Nothing

        Dim returnValue As SydeRen.BookingDTO
        returnValue = New SydeRen.BookingDTO
        ' JailImportID carries the staging table's own key, JailBookingID, not a court record ID.
        returnValue.JailImportID = jailBooing.JailBookingID
        returnValue.BookingNumber = jailBooing.BookingNumber
        returnValue.DateTimeIn = jailBooing.DateTimeIn
        returnValue.OBTS = jailBooing.Obts
        returnValue.Juvenile = jailBooing.Juvenile
        returnValue.Sealed = jailBooing.Sealed
        returnValue.Comments = jailBooing.Comments
        returnValue.CaseID = jailBooing.CaseID

        returnValue.JailRefNumber = jailBooing.JailReferenceNumber
        returnValue.JailPartyRefNumber = jailBooing.JailPartyReferenceNumber
        returnValue.DateConfined = jailBooing.DateConfined
        returnValue.Custody = jailBooing.Custody
        returnValue.Agency = jailBooing.Agency


        returnValue.JurisdictionNumber = jailBooing.JurisdictionNumber
        returnValue.CaseNumber = jailBooing.CaseNumber
        returnValue.CreatePendingCase = jailBooing.CreatePendingCase
        returnValue.ImportErrors = jailBooing.ImportErrors

        ' Inmate comes from the new BookingDTO itself; this method never assigns it, and the party
        ' fields below are set through it.
        Dim inmate = returnValue.Inmate
        inmate.PartyID = jailBooing.PartyID
        inmate.prefixName = jailBooing.prefixName
        inmate.FirstName = jailBooing.FirstName
        inmate.MiddleName = jailBooing.MiddleName
        inmate.LastName = jailBooing.LastName
        inmate.SuffixName = jailBooing.SuffixName
        inmate.AliasName = jailBooing.AliasName
        ' PhotoImage stays Nothing; the party's pictures reach the caller only through the
        ' PartyImages list filled at the end.
        inmate.PhotoImage = Nothing     'BUG FIX 5281
        inmate.Address1 = jailBooing.Address1
        inmate.Address2 = jailBooing.Address2
        inmate.AddressType = jailBooing.AddressType
        inmate.City = jailBooing.City
        inmate.State = jailBooing.State
        inmate.Zip = jailBooing.ZipCode
        inmate.Country = jailBooing.Country
        inmate.Email = jailBooing.Email
        inmate.Phone = jailBooing.Phone
        inmate.PhoneType = jailBooing.PhoneType
        inmate.Race = jailBooing.Race
        inmate.Gender = jailBooing.Gender
        inmate.Height = jailBooing.Height
        inmate.Weight = jailBooing.Weight
        inmate.HairColor = jailBooing.HairColor
        inmate.EyeColor = jailBooing.EyeColor
        inmate.DOB = jailBooing.DateOfBirth
        inmate.IdentifyingMarks = jailBooing.IdentifyingCharacteristics
        ' The inmate gets the same booking-level Comments as the DTO, since the staging row holds
        ' only one comments field.
        inmate.Comments = jailBooing.Comments

        inmate.DriversLicenseClass = jailBooing.DriversLicenseClass
        ' A Nothing year becomes an empty string before Trim, and padding is removed before
        ' conversion, so " 30 " becomes 30.
        inmate.DriversLicenseExpirationYear = CInt(If(jailBooing.DriversLicenseExpYear, "").Trim)
        inmate.DriversLicenseNumber = jailBooing.DriversLicenseNumber
        inmate.DriversLicenseState = jailBooing.DriversLicenseState
        inmate.SSN = jailBooing.SSN
        inmate.HomePhone = jailBooing.HomePhone
        inmate.WorkPhone = jailBooing.WorkPhone
        inmate.CellPhone = jailBooing.CellPhone
        inmate.RefNumber = jailBooing.NameRefNumber
        ' Both reference numbers are copied onto the inmate as well as the booking, so either
        ' object can be matched back to the jail record.
        inmate.JailRefNumber = jailBooing.JailReferenceNumber
        inmate.JailPartyRefNumber = jailBooing.JailPartyReferenceNumber


        'next are the charges 
        Dim charge As SydeRen.ChargeDTO = Nothing
        ' Each staging charge row gives one new ChargeDTO, and ChargeImportID keeps that row's
        ' key. Charges are added in the order the collection returns them.
        For Each jailCharge In jailBooing.JailBookingCharges
            charge = New ChargeDTO
            charge.ChargeImportID = jailCharge.JailBookingChargeID
            charge.AgencyCaseNumber = jailCharge.AgencyCaseNumber
            charge.ArrestDate = jailCharge.ArrestDate
            charge.ArrestingAgency = jailCharge.ArrestingAgency
            charge.ArrestingOfficer = jailCharge.ArrestingOfficer
            charge.BondAmount = jailCharge.BondAmount
            charge.Comments = jailCharge.Comments
            charge.Drugs = jailCharge.Drugs
            charge.OBTS = jailCharge.Obts
            charge.OffenseDescription = jailCharge.OffenseDescription
            charge.Statute = jailCharge.Statute
            charge.Weapons = jailCharge.Weapons
            returnValue.Charges.Add(charge)
        Next

        Dim doc As SydeRen.DocumentDTO = Nothing
        ' Document image bytes go into Photo unchanged, and DocumentImportID holds the staging
        ' document row's key.
        For Each jailDocument In jailBooing.JailBookingDocuments
            doc = New SydeRen.DocumentDTO
            doc.DocumentImportID = jailDocument.JailBookingDocumentID
            doc.Description = jailDocument.Description
            doc.DocketCode = jailDocument.DocketCode
            doc.DocumentDate = jailDocument.DocumentDate
            doc.Extension = jailDocument.Extension
            doc.Photo = jailDocument.ImageBlobBytes
            returnValue.Documents.Add(doc)
        Next

        Dim partyImage As SydeRen.PartyImageDTO = Nothing
        ' Party images are added to the inmate's PartyImages, not to the booking's Documents,
        ' keeping person pictures apart from booking paperwork.
        For Each jailDocument In jailBooing.JailBookingPartyImages
            partyImage = New SydeRen.PartyImageDTO
            partyImage.PartyImageImportID = jailDocument.JailBookingPartyImageID
            partyImage.Description = jailDocument.Description
            partyImage.ImageType = jailDocument.ImageType
            partyImage.Extension = jailDocument.Extension
            partyImage.Photo = jailDocument.ImageBlobBytes
            returnValue.Inmate.PartyImages.Add(partyImage)
        Next

        Return returnValue
    End Function

End Class
