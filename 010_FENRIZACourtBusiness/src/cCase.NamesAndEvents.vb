' Exposes read-only views of a case's first defendant, first plaintiff, officers, magistrate,
' charges, foreclosures, parcels and scheduled events, mostly as display strings or dates with
' fixed fallback text when data is absent. The defendant name and age getters share one masking
' rule: the case's CaseSecurity and the party's own sealed or expunged flags decide which right is
' checked, and users without it get a placeholder instead of the real value. The driver's licence
' and booking number setters look a party up through GlobalClass, attach it to the first
' defendant, creating a DEF case party if needed, and raise a change event. Event getters sort
' CaseEvents by CaseStartDateTime, and the date wrappers turn a missing event into Date.MinValue.
' TCATSFlags turns pending citation, disposition and compliance transmission states into one
' comma-separated summary.
Imports System.Text
Imports ceTe.DynamicPDF
Imports ceTe.DynamicPDF.Merger
Imports FENRIZA.Interfaces
Imports FENRIZA.Lookup
Imports FENRIZA.Utilities
Imports FENRIZA.CourtParty
Imports FENRIZA.Billing
Imports FENRIZA.JailCorrectionsTED
Imports Microsoft.VisualBasic
Imports FENRIZA.eRecord
Imports FENRIZA.Balancing

Partial Public Class cCase
    Inherits FENRIZA.Court.Business.cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

    ''' <summary>
    ''' Falls back to "N/A" when no defendant attorney is set; unlike the defendant name getters, no
    ''' sealed or expunged masking is applied here.
    ''' </summary>
    Public ReadOnly Property DefendantAttorneyName() As String
        Get
            Dim sReturn As String = "N/A"
            If DefendantAttorney IsNot Nothing Then sReturn = DefendantAttorney.DisplayName
            Return sReturn
        End Get
    End Property
    Public ReadOnly Property PlaintiffAttorneyName() As String
        Get
            Dim sReturn As String = "N/A"
            If PlaintiffAttorney IsNot Nothing Then sReturn = PlaintiffAttorney.DisplayName
            Return sReturn
        End Get
    End Property

    ''' <summary>
    ''' Plain holder for a defendant name kept on the object; it is not derived from CaseParties and
    ''' is not masked.
    ''' </summary>
    Public Property MemoryFirstDefendantName() As String
        Get
            Return _MemoryFirstDefendantName
        End Get
        Set(ByVal value As String)
            _MemoryFirstDefendantName = value
        End Set
    End Property


    ''' <summary>
    ''' Starts from the placeholder, takes the first defendant's DisplayName when there is one, then
    ''' masks it. Either the case or the party can mark it sealed or expunged, and sealed wins when
    ''' both apply. For example, an expunged case whose defendant is also sealed checks only
    ''' AllowViewSealedParty, and a user without that right sees "SEALED". Masking also runs when
    ''' there is no defendant, so on a sealed case "Defendant Not Entered" becomes "SEALED" for such
    ''' a user.
    ''' </summary>
    Public ReadOnly Property FirstDefendantName() As String
        Get
            Dim sReturn As String = "Defendant Not Entered"
            Dim oCaseParty As cCaseParty = Me.FirstDefendant
            Dim bIsSealed As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed
            Dim bIsExpunged As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged

            If oCaseParty IsNot Nothing Then
                sReturn = oCaseParty.DisplayName
                bIsSealed = bIsSealed OrElse oCaseParty.IsSealed
                bIsExpunged = bIsExpunged OrElse oCaseParty.IsExpunged
            End If

            ' An empty right name means neither flag is set, so the check below is skipped and the
            ' name is shown.
            Dim RightToCheck As String = ""
            If bIsSealed Then
                RightToCheck = "AllowViewSealedParty"
            ElseIf bIsExpunged Then
                RightToCheck = "AllowViewExpungedParty"
            End If

            If Not String.IsNullOrEmpty(RightToCheck) Then
                If Not _DB.Rights.OnlyCanAccess(RightToCheck) Then
                    ' The label comes from testing the right's name for "seal", so the two right
                    ' strings above must keep that spelling for the label to match.
                    sReturn = If(RightToCheck.ToLower.Contains("seal"), "SEALED", "EXPUNGED")
                End If
            End If

            Return sReturn
        End Get
    End Property

    ''' <summary>
    ''' Uses the same sealed and expunged rule as FirstDefendantName but masks with 0. A caller
    ''' therefore cannot tell a hidden age from a missing defendant or a CurrentAge of 0.
    ''' </summary>
    Public ReadOnly Property FirstDefendantAge() As Integer
        Get
            Dim iReturn As Integer = 0
            Dim oCaseParty As cCaseParty = Me.FirstDefendant
            Dim bIsSealed As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed
            Dim bIsExpunged As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged

            If oCaseParty IsNot Nothing Then
                iReturn = oCaseParty.CurrentAge
                bIsSealed = bIsSealed OrElse oCaseParty.IsSealed
                bIsExpunged = bIsExpunged OrElse oCaseParty.IsExpunged
            End If

            Dim RightToCheck As String = ""
            If bIsSealed Then
                RightToCheck = "AllowViewSealedParty"
            ElseIf bIsExpunged Then
                RightToCheck = "AllowViewExpungedParty"
            End If

            If Not String.IsNullOrEmpty(RightToCheck) Then
                If Not _DB.Rights.OnlyCanAccess(RightToCheck) Then
                    iReturn = 0
                End If
            End If

            Return iReturn
        End Get
    End Property
    ''' <summary>
    ''' Same masking as FirstDefendantAge, applied to the party's AgeAtCaseOpen instead of
    ''' CurrentAge.
    ''' </summary>
    Public ReadOnly Property FirstDefendantAgeAtCaseOpen() As Integer
        Get
            Dim iReturn As Integer = 0
            Dim oCaseParty As cCaseParty = Me.FirstDefendant
            Dim bIsSealed As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed
            Dim bIsExpunged As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged

            If oCaseParty IsNot Nothing Then
                iReturn = oCaseParty.AgeAtCaseOpen
                bIsSealed = bIsSealed OrElse oCaseParty.IsSealed
                bIsExpunged = bIsExpunged OrElse oCaseParty.IsExpunged
            End If

            Dim RightToCheck As String = ""
            If bIsSealed Then
                RightToCheck = "AllowViewSealedParty"
            ElseIf bIsExpunged Then
                RightToCheck = "AllowViewExpungedParty"
            End If

            If Not String.IsNullOrEmpty(RightToCheck) Then
                If Not _DB.Rights.OnlyCanAccess(RightToCheck) Then
                    iReturn = 0
                End If
            End If

            Return iReturn
        End Get
    End Property
    ''' <summary>
    ''' Like FirstDefendantName, but a non-blank NameAtArrest on the charge numbered 1 replaces the
    ''' display name. The mask is applied after that swap, so the arrest name is hidden under the
    ''' same rights.
    ''' </summary>
    Public ReadOnly Property FirstDefendantArrestName() As String
        Get
            Dim sReturn As String = "Defendant Not Entered"
            Dim oCaseParty As cCaseParty = Me.FirstDefendant
            Dim bIsSealed As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Sealed
            Dim bIsExpunged As Boolean = Me.CaseSecurity = CourtConstants.CaseSecurity.Expunged

            If oCaseParty IsNot Nothing Then
                sReturn = oCaseParty.DisplayName
                ' The AndAlso chain stops at the first failed test, so NameAtArrest is only read
                ' once the charge numbered 1 is known to exist.
                If Me.CaseCharges.Count > 0 AndAlso Me.CaseCharges.GetByChargeCount(1) IsNot Nothing AndAlso Me.CaseCharges.GetByChargeCount(1).NameAtArrest.Trim.Length > 0 Then
                    sReturn = Me.CaseCharges.GetByChargeCount(1).NameAtArrest
                End If
                bIsSealed = bIsSealed OrElse oCaseParty.IsSealed
                bIsExpunged = bIsExpunged OrElse oCaseParty.IsExpunged
            End If

            Dim RightToCheck As String = ""
            If bIsSealed Then
                RightToCheck = "AllowViewSealedParty"
            ElseIf bIsExpunged Then
                RightToCheck = "AllowViewExpungedParty"
            End If

            If Not String.IsNullOrEmpty(RightToCheck) Then
                If Not _DB.Rights.OnlyCanAccess(RightToCheck) Then
                    sReturn = If(RightToCheck.ToLower.Contains("seal"), "SEALED", "EXPUNGED")
                End If
            End If

            Return sReturn
        End Get
    End Property


    ''' <summary>
    ''' Looks only at the first process action. Appending "" turns a Nothing warrant number into "",
    ''' so null and empty both give the not-assigned text; a number W1 gives "Warrant# W1".
    ''' </summary>
    Public ReadOnly Property FirstWarrantNumber() As String
        Get
            If CaseProcessActions IsNot Nothing AndAlso CaseProcessActions.Count > 0 AndAlso (CaseProcessActions.Items(0).WarrantNumber & "") <> "" Then
                Return "Warrant# " & CaseProcessActions.Items(0).WarrantNumber
            Else
                Return "Warrant Number Not Assigned"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads the licence number from the first defendant's party, and returns "" when either the
    ''' defendant or its party is missing.
    ''' </summary>
    Public Property FirstDefendantDLNumber() As String
        Get
            Dim oCaseParty As cCaseParty = Me.FirstDefendant
            If oCaseParty IsNot Nothing Then
                If oCaseParty.Party IsNot Nothing Then Return oCaseParty.Party.DriversLicenseNumber
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' The value is not stored anywhere. When the lookup finds no party, the defendant is
            ' left unchanged and no event is raised.
            Dim partyFromSvc As cParty = GlobalClass.GetPartyFromSvcByDLNumber(value)
            If partyFromSvc IsNot Nothing Then
                Dim oCaseParty As cCaseParty = Me.FirstDefendant
                ' A case without a defendant gets a new DEF case party here, so setting a known
                ' licence number can add a party to the case.
                If oCaseParty Is Nothing Then oCaseParty = CaseParties.CreateNew("DEF")
                oCaseParty.Party = partyFromSvc

                ' Raised only after the party is attached, so handlers already see the new
                ' defendant.
                RaiseEvent FirstDefendantDLNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the licence setter, the booking number is stored first and kept even when the lookup
    ''' finds no party.
    ''' </summary>
    Public Property BookingNumberAndLookup() As String
        Get
            Return Me.BookingNumber
        End Get
        Set(ByVal value As String)
            Me.BookingNumber = value

            Dim partyFromSvc As cParty = GlobalClass.GetPartyFromSvcByBookingNumber(value)
            If partyFromSvc IsNot Nothing Then
                Dim oCaseParty As cCaseParty = Me.FirstDefendant
                If oCaseParty Is Nothing Then oCaseParty = CaseParties.CreateNew("DEF")
                oCaseParty.Party = partyFromSvc

                RaiseEvent BookingNumberAndLookupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The warrant text and the (possibly masked) defendant name are joined with a line break,
    ''' giving a two-line value.
    ''' </summary>
    Public ReadOnly Property FirstWarrantNumberAndFirstDefendantName() As String
        Get
            Return FirstWarrantNumber & vbCrLf & FirstDefendantName
        End Get
    End Property
    ''' <summary>
    ''' Returns exactly the same text as FirstWarrantNumberAndFirstDefendantName.
    ''' </summary>
    Public ReadOnly Property NoCaseNumberFirstWarrantNumberAndFirstDefendantName() As String
        Get
            Return FirstWarrantNumberAndFirstDefendantName
        End Get
    End Property
    ''' <summary>
    ''' The officer is found by the ID that GetOfficerIDFromCaseParties returns; without a matching
    ''' case party the placeholder text is returned.
    ''' </summary>
    Public ReadOnly Property OfficerName() As String
        Get
            Dim sReturn As String = "Officer Not Entered"
            Dim oOfficer As cCaseParty = CaseParties.GetByPartyID(GetOfficerIDFromCaseParties)
            If oOfficer IsNot Nothing Then sReturn = oOfficer.DisplayName
            Return sReturn
        End Get
    End Property
    ''' <summary>
    ''' Resolves SwornByOfficerID against this case's parties only, so an officer ID with no
    ''' matching case party gives the placeholder.
    ''' </summary>
    Public ReadOnly Property SwornOfficerName() As String
        Get
            Dim sReturn As String = "Sworn Officer Not Entered"
            Dim oOfficer As cCaseParty = Nothing

            oOfficer = CaseParties.GetByPartyID(SwornByOfficerID)

            If oOfficer IsNot Nothing Then sReturn = oOfficer.DisplayName
            Return sReturn
        End Get
    End Property

    ''' <summary>
    ''' Returns the party of the first case party whose primary type is "mag" in any letter case. A
    ''' "mag" entry with no loaded Party is skipped and the loop goes on. When no such party exists,
    ''' the party behind SwornByMagistrateID is used, if it is on the case.
    ''' </summary>
    Public ReadOnly Property Magistrate() As cParty
        Get
            For Each oCaseParty As cCaseParty In CaseParties
                If oCaseParty.PrimaryPartyType.ToLower = "mag" Then
                    If oCaseParty.Party IsNot Nothing Then
                        Return oCaseParty.Party
                    End If
                End If
            Next

            'If no magistrate is found
            'check if the case is sworn by a magistrate
            Dim oSwornByMagCaseParty As cCaseParty = Nothing

            oSwornByMagCaseParty = CaseParties.GetByPartyID(SwornByMagistrateID)

            If oSwornByMagCaseParty Is Nothing OrElse oSwornByMagCaseParty.Party Is Nothing Then
                Return Nothing
            Else
                Return oSwornByMagCaseParty.Party
            End If

        End Get
    End Property


    ''' <summary>
    ''' Resolves SwornByMagistrateID the same way as SwornOfficerName; it does not use the "mag"
    ''' party search in Magistrate.
    ''' </summary>
    Public ReadOnly Property SwornMagistrateName() As String
        Get
            Dim sReturn As String = "Sworn Magistrate Not Entered"
            Dim oSwornMag As cCaseParty = Nothing

            oSwornMag = CaseParties.GetByPartyID(SwornByMagistrateID)

            If oSwornMag IsNot Nothing Then sReturn = oSwornMag.DisplayName
            Return sReturn
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when there are no foreclosures; otherwise the first in collection order.
    ''' </summary>
    Public ReadOnly Property FirstCaseForeclosure() As cCaseForeclosure
        Get
            Dim oForeclosure As cCaseForeclosure = Nothing
            If CaseForeclosures.Count > 0 Then
                oForeclosure = CaseForeclosures.FirstOrDefault
            End If
            Return oForeclosure
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when there are no parcels; otherwise the first in collection order.
    ''' </summary>
    Public ReadOnly Property FirstCaseParcel() As cCaseParcel
        Get
            Dim oFirstCaseParcel As cCaseParcel = Nothing
            If CaseParcels.Count > 0 Then
                oFirstCaseParcel = CaseParcels.FirstOrDefault
            End If
            Return oFirstCaseParcel
        End Get
    End Property


    ''' <summary>
    ''' Uses the first charge in collection order, not the charge numbered 1. The court statute
    ''' description wins when it is non-blank, otherwise the initial one is used. When there is no
    ''' charge, or reading it throws, the placeholder text is returned.
    ''' </summary>
    Public ReadOnly Property FirstChargeDescription() As String
        Get
            Dim sReturn As String = "Charge Not Found"
            Dim oCharge As cCaseCharge = Nothing
            If Me.CaseCharges.Count > 0 Then
                ' Any exception from Items(0) is swallowed, leaving oCharge as Nothing so the
                ' fallback path runs.
                Try
                    oCharge = Me.CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If

            If oCharge IsNot Nothing Then
                If oCharge.CourtStatuteDescription.Trim <> "" Then
                    sReturn = oCharge.CourtStatuteDescription
                Else
                    sReturn = oCharge.InitialStatuteDescription
                End If
            End If

            Return sReturn
        End Get
    End Property


    ''' <summary>
    ''' With no first charge this returns Nothing, which for a Date is Date.MinValue.
    ''' </summary>
    Public ReadOnly Property FirstChargeArrestDate() As Date
        Get
            Dim oCharge As cCaseCharge = Nothing
            If Me.CaseCharges.Count > 0 Then
                Try
                    oCharge = Me.CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If

            If oCharge IsNot Nothing Then
                Return oCharge.ArrestDate
            End If

            Return Nothing
        End Get
    End Property
    Public ReadOnly Property FirstChargeArrestDateString() As String
        Get
            Dim oCharge As cCaseCharge = Nothing
            If Me.CaseCharges.Count > 0 Then
                Try
                    oCharge = Me.CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If

            ' Comparing with Nothing means comparing with the default Date, so an arrest date that
            ' was never set returns an empty string rather than a year-one date.
            If oCharge IsNot Nothing AndAlso oCharge.ArrestDate > Nothing Then
                ' The M/d/yyyy pattern writes month and day without leading zeros.
                Return oCharge.ArrestDate.ToString("M/d/yyyy")
            End If

            Return String.Empty
        End Get
    End Property
    ''' <summary>
    ''' Same first-charge lookup as FirstChargeArrestDate, returning the offense date or
    ''' Date.MinValue.
    ''' </summary>
    Public ReadOnly Property FirstChargeOffenseDate() As Date
        Get
            Dim oCharge As cCaseCharge = Nothing
            If Me.CaseCharges.Count > 0 Then
                Try
                    oCharge = Me.CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If

            If oCharge IsNot Nothing Then
                Return oCharge.OffenseDate
            End If

            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Same rule as FirstChargeArrestDateString: an unset offense date gives an empty string.
    ''' </summary>
    Public ReadOnly Property FirstChargeOffenseDateString() As String
        Get
            Dim oCharge As cCaseCharge = Nothing
            If Me.CaseCharges.Count > 0 Then
                Try
                    oCharge = Me.CaseCharges.Items(0)
                Catch ex As Exception
                End Try
            End If

            If oCharge IsNot Nothing AndAlso oCharge.OffenseDate > Nothing Then
                Return oCharge.OffenseDate.ToString("M/d/yyyy")
            End If

            Return String.Empty
        End Get
    End Property
    Public Function FirstDefendantNameByType(ByVal partyNameType As Integer) As String
        ' Starts from FirstDefendantName, so that text is returned when there is no defendant, no
        ' name of the requested type, or the name is masked. The first name of the matching type
        ' wins.
        Dim sReturn As String = FirstDefendantName
        ' Comparing the result with DisplayName tells whether it was masked or is a placeholder.
        ' When FirstDefendantName gave "SEALED" or placeholder text, the comparison fails and the
        ' loop is skipped.
        If FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso sReturn = FirstDefendant.DisplayName Then
            For Each oPartyName As cPartyName In FirstDefendant.Party.PartyNames
                If oPartyName.PartyNameType = partyNameType Then
                    sReturn = oPartyName.DisplayName
                    Exit For
                End If
            Next
        End If
        Return sReturn
    End Function


    ''' <summary>
    ''' Works like FirstDefendantNameByType for the first plaintiff. The name list is only searched
    ''' when FirstPlaintiffName matches either the plaintiff's DisplayName or its party's PartyCode;
    ''' any other result is returned unchanged.
    ''' </summary>
    Public Function FirstPlaintiffNameByType(ByVal partyNameType As Integer) As String
        Dim sReturn As String = FirstPlaintiffName
        If FirstPlaintiff IsNot Nothing AndAlso FirstPlaintiff.Party IsNot Nothing AndAlso (sReturn = FirstPlaintiff.DisplayName OrElse sReturn = FirstPlaintiff.Party.PartyCode) Then
            For Each oPartyName As cPartyName In FirstPlaintiff.Party.PartyNames
                If oPartyName.PartyNameType = partyNameType Then
                    sReturn = oPartyName.DisplayName
                    Exit For
                End If
            Next
        End If
        Return sReturn
    End Function
    ''' <summary>
    ''' Counts case parties of the court type's defendant party type; FirstDefendant is not
    ''' consulted.
    ''' </summary>
    Public ReadOnly Property NumberofDefendants() As Integer
        Get
            Return CaseParties.GetPartiesByCasePartyType(CourtType.CasePartyTypeDEF).Count
        End Get
    End Property
    ''' <summary>
    ''' Counts case parties of the court type's plaintiff party type.
    ''' </summary>
    Public ReadOnly Property NumberofPlaintiffs() As Integer
        Get
            Return CaseParties.GetPartiesByCasePartyType(CourtType.CasePartyTypePLTF).Count
        End Get
    End Property

    ''' <summary>
    ''' Takes the first foreclosure, in collection order, whose attorney file number is non-empty.
    ''' Returns Nothing when there are no foreclosures or none has a number.
    ''' </summary>
    Public ReadOnly Property AttorneyFileNumber() As String
        Get
            Return CaseForeclosures.Where(Function(x) Not String.IsNullOrEmpty(x.AttorneyFileNumber)).Select(Function(y) y.AttorneyFileNumber).FirstOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' Plain flag stored on the object; nothing in this file reads it.
    ''' </summary>
    Public Property CaseIsBeingTransferred() As Boolean
        Get
            Return _caseIsBeingTransferred
        End Get
        Set(ByVal value As Boolean)
            _caseIsBeingTransferred = value
        End Set
    End Property

    ''' <summary>
    ''' Walks every charge with a citation, then every compliance, and appends ", " plus a label for
    ''' each pending action. For example, one citation flagged AddNew with disposition Update gives
    ''' ", CITATION ADD, DISPOSITION UPDATE", returned as "CITATION ADD, DISPOSITION UPDATE".
    ''' Charges without a citation add nothing.
    ''' </summary>
    Public Function TCATSFlags() As String
        Dim oSb As New StringBuilder
        Dim oDefaultCitation As cCitation = Nothing
        Dim oLkup As cLookup = Nothing

        For iCharge As Integer = 0 To CaseCharges.Count - 1
            Dim oCharge As cCaseCharge = CaseCharges.Items(iCharge)
            oDefaultCitation = oCharge.Citation
            If oDefaultCitation IsNot Nothing Then
                'CITATION
                'TCATS Status
                '	0 = NOT Transmitted
                '	1 = ADD
                '	2 = UPDATE
                '	3 = UPDATE but CITATION Number has CHANGED, must first DELETE old value and then ADD with new CITATION number
                '	4 = DELETE
                Select Case oDefaultCitation.TCATSFlag
                    ' NoAction matches but appends nothing; a flag value outside these cases also
                    ' appends nothing.
                    Case cCitation.enumTCATSFlag.NoAction  'Do not transmit
                    Case cCitation.enumTCATSFlag.AddNew  'ADD
                        oSb.Append(", CITATION ADD")
                    Case cCitation.enumTCATSFlag.Update  'UPDATE
                        oSb.Append(", CITATION UPDATE")
                    Case cCitation.enumTCATSFlag.DeleteAddNew  'DELETE/ADD
                        oSb.Append(", CITATION DELETE/ADD NEW")
                    Case cCitation.enumTCATSFlag.Delete  'DELETE (before Adding)
                        oSb.Append(", CITATION DELETE")
                End Select

                'DISPOSITION
                'TCATS Status
                '	0 = NOT Transmitted
                '	1 = ADD
                '	2 = UPDATE with no changes
                '	3 = UPDATE with changes
                Select Case oDefaultCitation.TCATSDisposition
                    Case cCitation.eTCATSDiposition.NoAction
                    Case cCitation.eTCATSDiposition.AddNew
                        oSb.Append(", DISPOSITION ADD")
                    ' Sent is matched explicitly so an already-sent disposition adds no text.
                    Case cCitation.eTCATSDiposition.Sent
                        'do nothing
                    Case cCitation.eTCATSDiposition.Update
                        oSb.Append(", DISPOSITION UPDATE")
                End Select

            End If

        Next



        ' Among the D6 action codes, only 1 (ADD) and 3 (CLEAR) produce text, and 3 only when the
        ' SendD6Clearance setting is on. Codes 0, 2 and 4, and any others, add nothing.
        For Each oCaseCompliance As cCaseCompliance In CaseCompliances
            'TCATS ACTION
            Select Case oCaseCompliance.TCATSD6Action
                Case 0
                    'NOT TRANSMITTED
                    ' do nothing
                Case 1
                    'TRANSMITTED ADD
                    Dim sComplianceAction As String = oCaseCompliance.ComplianceAction
                    ' The description from the "complianceaction" lookup is used when the code is
                    ' found; otherwise the raw code stays in the text.
                    oLkup = GlobalClass.Lookups.GetByCode(oCaseCompliance.ComplianceAction, "complianceaction")
                    If oLkup IsNot Nothing Then sComplianceAction = oLkup.Description

                    oSb.Append(", " & sComplianceAction & " ADD")
                Case 2
                Case 3
                    'TRANSMITTED CLEAR
                    If GlobalClass.Settings.SendD6Clearance Then
                        Dim sComplianceAction As String = oCaseCompliance.ComplianceAction
                        oLkup = GlobalClass.Lookups.GetByCode(oCaseCompliance.ComplianceAction, "complianceaction")
                        If oLkup IsNot Nothing Then sComplianceAction = oLkup.Description

                        oSb.Append(", " & sComplianceAction & " CLEAR")
                    End If
                Case 4
            End Select

        Next

        'cut off the first ", "
        If oSb.Length > 0 Then
            ' Every fragment starts with ", ", so dropping the first two characters removes only
            ' the leading separator.
            Return oSb.ToString.Substring(2)
        Else
            Return String.Empty
        End If
    End Function

#Region " ERecord Functions"

    ''' <summary>
    ''' Returns the recording fee amount on an associated eRecord by ID.
    ''' </summary>
    ''' <returns>Decimal</returns>
    ''' <remarks>This call does a node load because the eRecordID is not set on the Case if ERecord is only for Deeds with no foreclosure.
    '''  eRecordID is only set on the Case only if ERecord is for Deeds with foreclosure.</remarks>
    Public Function GetRecordingFeeAmountForERecordID(ByVal eRecordID As Integer) As Decimal

        ' Starts at 0, so an ID of zero or less returns 0 without loading any record.
        Dim decRecordingFeeAmount As Decimal = 0

        If eRecordID > 0 Then
            ' The Using block disposes the loaded record once the fee has been read.
            Using oERecord As New ceRecord(GlobalClass.Database, GlobalClass)
                oERecord.Load(eRecordID)
                If oERecord IsNot Nothing Then
                    decRecordingFeeAmount = oERecord.RecordingFees
                End If
            End Using
        End If

        Return decRecordingFeeAmount
    End Function

#End Region


#Region " Case Event Wrapper Functions"

    ''' <summary>
    ''' Court comes from CourtType; a case without a court type returns Nothing.
    ''' </summary>
    Public ReadOnly Property Court() As FENRIZA.Court.Business.cCourt
        Get
            If Me.CourtType IsNot Nothing Then
                Return CourtType.Court
            End If

            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Same path as Court: the county comes from CourtType, or Nothing without one.
    ''' </summary>
    Public ReadOnly Property County() As FENRIZA.Court.Business.cCounty
        Get
            If Me.CourtType IsNot Nothing Then
                Return CourtType.County
            End If

            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns an empty string rather than Nothing when no county can be resolved.
    ''' </summary>
    Public ReadOnly Property CountyName() As String
        Get
            If Me.County IsNot Nothing Then
                Return Me.County.CountyName
            End If

            Return String.Empty
        End Get
    End Property
    ''' <summary>
    ''' Returns an empty string when no court can be resolved.
    ''' </summary>
    Public ReadOnly Property CourtDescription() As String
        Get
            If Me.Court IsNot Nothing Then
                Return Me.Court.CourtDescription
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Earliest event by CaseStartDateTime, including events that already have a result. OrderBy
    ''' keeps collection order among equal times, so the first-listed tied event wins.
    ''' </summary>
    Public ReadOnly Property MinEvent() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                oEvent = Me.CaseEvents.OrderBy(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property
    ''' <summary>
    ''' Latest event by start time. OrderByDescending also keeps collection order among equal times,
    ''' so the first-listed tied event is returned.
    ''' </summary>
    Public ReadOnly Property MaxEvent() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                oEvent = Me.CaseEvents.OrderByDescending(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property
    ''' <summary>
    ''' Latest event whose CourtResult equals the given text. Returns Nothing when the case has no
    ''' events or none matches.
    ''' </summary>
    Public Function GetMaxEventByCourtResult(ByVal courtResult As String) As cCaseEvent
        Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
        If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
            oEvent = Me.CaseEvents.Where(Function(x) x.CourtResult = courtResult).OrderByDescending(Function(x) x.CaseStartDateTime).FirstOrDefault

        End If

        Return oEvent
    End Function
    ''' <summary>
    ''' Like GetMaxEventByCourtResult, but any of the given results matches. Called with no
    ''' arguments, the array is empty and the result is Nothing.
    ''' </summary>
    Public Function GetMaxEventByCourtResults(ByVal ParamArray courtresults() As String) As cCaseEvent
        Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
        If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
            oEvent = Me.CaseEvents.Where(Function(x) courtresults.Contains(x.CourtResult)).OrderByDescending(Function(x) x.CaseStartDateTime).FirstOrDefault

        End If

        Return oEvent
    End Function

    ''' <summary>
    ''' "No result" means CourtResult is Nothing or empty; the earliest such event is returned.
    ''' </summary>
    Public ReadOnly Property MinEventNoResult() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                oEvent = Me.CaseEvents.Where(Function(x) String.IsNullOrEmpty(x.CourtResult)).OrderBy(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property
    ''' <summary>
    ''' Latest event whose CourtResult is Nothing or empty.
    ''' </summary>
    Public ReadOnly Property MaxEventNoResult() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                oEvent = Me.CaseEvents.Where(Function(x) String.IsNullOrEmpty(x.CourtResult)).OrderByDescending(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property

    ''' <summary>
    ''' Takes the current time from GlobalClass once and returns the earliest event starting at or
    ''' after it. The comparison includes time of day, so an event earlier today counts as past.
    ''' </summary>
    Public ReadOnly Property NextEvent() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                Dim currdate As DateTime = GlobalClass.GetCurrentDateTime
                oEvent = Me.CaseEvents.Where(Function(x) x.CaseStartDateTime >= currdate).OrderBy(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property
    ''' <summary>
    ''' Combines both filters: no court result and a start at or after the current time.
    ''' </summary>
    Public ReadOnly Property NextEventNoResult() As cCaseEvent
        Get
            Dim oEvent As FENRIZA.Court.Business.cCaseEvent = Nothing
            If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
                Dim currdate As Date = GlobalClass.GetCurrentDateTime
                oEvent = Me.CaseEvents.Where(Function(x) String.IsNullOrEmpty(x.CourtResult) AndAlso x.CaseStartDateTime >= currdate).OrderBy(Function(x) x.CaseStartDateTime).FirstOrDefault
            End If

            Return oEvent
        End Get
    End Property

    ''' <summary>
    ''' Returns Date.MinValue when there is no event. MinEvent is evaluated twice, so the events are
    ''' sorted twice.
    ''' </summary>
    Public ReadOnly Property MinEventDate() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.MinEvent IsNot Nothing Then dtReturn = Me.MinEvent.CaseStartDateTime

            Return dtReturn
        End Get
    End Property
    ''' <summary>
    ''' Date.MinValue when there is no event; otherwise the latest start time.
    ''' </summary>
    Public ReadOnly Property MaxEventDate() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.MaxEvent IsNot Nothing Then dtReturn = Me.MaxEvent.CaseStartDateTime

            Return dtReturn
        End Get
    End Property
    ''' <summary>
    ''' Date.MinValue when no event lacks a court result.
    ''' </summary>
    Public ReadOnly Property MinEventDateNoResult() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.MinEventNoResult IsNot Nothing Then dtReturn = Me.MinEventNoResult.CaseStartDateTime

            Return dtReturn
        End Get
    End Property
    ''' <summary>
    ''' Date.MinValue when no event lacks a court result; otherwise the latest such start time.
    ''' </summary>
    Public ReadOnly Property MaxEventDateNoResult() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.MaxEventNoResult IsNot Nothing Then dtReturn = Me.MaxEventNoResult.CaseStartDateTime

            Return dtReturn
        End Get
    End Property

    ''' <summary>
    ''' Date.MinValue when no event starts at or after the current time.
    ''' </summary>
    Public ReadOnly Property NextEventDate() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.NextEvent IsNot Nothing Then dtReturn = Me.NextEvent.CaseStartDateTime

            Return dtReturn
        End Get
    End Property
    ''' <summary>
    ''' Date.MinValue when no upcoming event lacks a court result.
    ''' </summary>
    Public ReadOnly Property NextEventDateNoResult() As Date
        Get
            Dim dtReturn As Date = Date.MinValue
            If Me.NextEventNoResult IsNot Nothing Then dtReturn = Me.NextEventNoResult.CaseStartDateTime

            Return dtReturn
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Always returns Nothing for the IImageParent contract.
    ''' </summary>
    ReadOnly Property ImageParent As FENRIZA.SharedRemoting.FENRIZABaseClassItem Implements IImageParent.ImageParent
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Plain holder for an image class set by callers; this file only stores and returns it.
    ''' </summary>
    Public Property SelectedImageClass() As IImageClass
        Get
            Return _SelectedImageClass
        End Get
        Set(ByVal value As IImageClass)
            _SelectedImageClass = value
        End Set
    End Property

    ''' <summary>
    ''' With a positive FirstPlaintiffID, the case type's filing or plaintiff party types are tried
    ''' in list order, then the court type's. The first type under which that ID is a case party
    ''' wins, and its party is given this case's CaseParties. If none match, Nothing is returned
    ''' without scanning the parties.
    ''' </summary>
    Public ReadOnly Property FirstPlaintiff() As cCaseParty
        Get
            If Me.FirstPlaintiffID > 0 Then
                Dim oCaseParty As cCaseParty = Nothing
                If CaseType IsNot Nothing AndAlso CaseType.CasePartyTypes.Count > 0 Then
                    For Each oCasePartyType As cCasePartyType In CaseType.CasePartyTypes
                        If oCasePartyType.FilingParty OrElse oCasePartyType.SpecialUseCode = CasePartyTypeSpecialUseCode.Plaintiff Then
                            ' The same lookup is repeated on the next line to get the value it has
                            ' just tested.
                            If CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, oCasePartyType.CasePartyType) IsNot Nothing Then
                                oCaseParty = CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, oCasePartyType.CasePartyType)
                                If oCaseParty IsNot Nothing AndAlso oCaseParty.Party IsNot Nothing Then
                                    oCaseParty.Party.CaseParties = Me.CaseParties
                                End If
                                Return oCaseParty
                            End If
                        End If
                    Next
                End If

                If CourtType IsNot Nothing AndAlso CourtType.CasePartyTypes.Count > 0 Then
                    For Each oCasePartyType As cCasePartyType In CourtType.CasePartyTypes
                        If oCasePartyType.FilingParty OrElse oCasePartyType.SpecialUseCode = CasePartyTypeSpecialUseCode.Plaintiff Then
                            If CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, oCasePartyType.CasePartyType) IsNot Nothing Then
                                oCaseParty = CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, oCasePartyType.CasePartyType)
                                If oCaseParty IsNot Nothing AndAlso oCaseParty.Party IsNot Nothing Then
                                    oCaseParty.Party.CaseParties = Me.CaseParties
                                End If
                                Return oCaseParty
                            End If
                        End If
                    Next
                End If
                Return Nothing

            Else
                ' Without a stored ID, the first plaintiff with a positive PartyID is used and its
                ' ID is written to FirstPlaintiffID. This getter therefore changes state, and
                ' later calls take the ID-based path above.
                For Each oCaseParty As cCaseParty In CaseParties
                    If oCaseParty.IsAPlaintiff AndAlso oCaseParty.PartyID > 0 Then
                        Me.FirstPlaintiffID = oCaseParty.PartyID
                        If oCaseParty.Party IsNot Nothing Then oCaseParty.Party.CaseParties = CaseParties
                        Return oCaseParty
                    End If
                Next
                Return Nothing
            End If
        End Get
    End Property

End Class
