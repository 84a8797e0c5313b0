' Members of cGlobal that the jail import and export of the citation data reader (050) call: the case
' lookups by booking number (and the charge's jail reference number) and the staging
' bookings that are ready to process.
Partial Public Class cGlobal

#Region " Jail booking lookups "

    ''' <summary>The case that the jail booking with this booking number was imported into (tblCase.BookingNumber); Nothing when there is none.</summary>
    Public Function GetCaseFromBookingNumber(ByVal bookingNumber As String) As cCase
        If String.IsNullOrWhiteSpace(bookingNumber) Then Return Nothing
        Return LoadCaseByID(ScalarCaseID("SELECT TOP 1 CaseID FROM tblCase WITH(NOLOCK) WHERE BookingNumber = @BookingNumber ORDER BY CaseID", "@BookingNumber", bookingNumber.Trim))
    End Function

    ''' <summary>
    ''' The case holding the charge of this booking with this jail reference number (tblCaseCharge.BookingNumber
    ''' and RefNumber, as the jail import saves them); Nothing when there is none.
    ''' </summary>
    Public Function GetCaseByBookingNumberAndRefNumber(ByVal bookingNumber As String, ByVal refNumber As String) As cCase
        If String.IsNullOrWhiteSpace(bookingNumber) OrElse String.IsNullOrWhiteSpace(refNumber) Then Return Nothing
        Dim cmd As DbCommand = Database.GetCommand("SELECT TOP 1 CaseID FROM tblCaseCharge WITH(NOLOCK) WHERE BookingNumber = @BookingNumber AND RefNumber = @RefNumber AND CaseID > 0 ORDER BY CaseChargeID")
        cmd.Parameters.Add(Database.Param("@BookingNumber", bookingNumber.Trim))
        cmd.Parameters.Add(Database.Param("@RefNumber", refNumber.Trim))
        Dim id As Integer = CIntFromObj(Database.ExecuteScalar(cmd))
        cmd.Dispose()
        Return LoadCaseByID(id)
    End Function

    ''' <summary>The staging bookings (tblJailBooking) marked ready to process, oldest first.</summary>
    Public Function GetJailImportRecordsReadyToProcess() As cJailBookings
        Dim jailBookings As New cJailBookings(Database, Me)
        jailBookings.Load("SELECT * FROM tblJailBooking WITH(NOLOCK) WHERE ReadyToProcess = 1 ORDER BY JailBookingID")
        Return jailBookings
    End Function

#End Region

End Class

Partial Public Class cGlobal

    ''' <summary>
    ''' The court's party for a vehicle tag: the first defendant of the latest case with a citation for this tag
    ''' number (and this tag state, when one is given); Nothing when none is found. The citation import uses it
    ''' for citations that take the defendant from the tag.
    ''' </summary>
    Public Function GetPartyFromSvcByTagNumber(ByVal tagNumber As String, ByVal tagState As String) As cParty
        If String.IsNullOrWhiteSpace(tagNumber) Then Return Nothing
        Dim cmd As DbCommand = Database.GetCommand("SELECT TOP 1 c.FirstDefendantID FROM tblCitation cit WITH(NOLOCK) INNER JOIN tblCase c WITH(NOLOCK) ON c.CaseID = cit.CaseID WHERE cit.VehicleTagNumber = @TagNumber AND (@TagState = '' OR cit.VehicleState = @TagState) AND c.FirstDefendantID > 0 ORDER BY c.CaseID DESC")
        cmd.Parameters.Add(Database.Param("@TagNumber", tagNumber.Trim))
        cmd.Parameters.Add(Database.Param("@TagState", If(tagState, "").Trim))
        Dim partyID As Integer = CIntFromObj(Database.ExecuteScalar(cmd))
        cmd.Dispose()
        If partyID <= 0 Then Return Nothing
        Return OpenGlobalParty(partyID)
    End Function

End Class
