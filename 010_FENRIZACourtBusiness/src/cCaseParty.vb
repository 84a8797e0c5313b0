' Represents one party's role on a court case: a case-party row that points by PartyID at a shared
' cParty, with display, address, attorney, security and attribute logic built over the inherited
' row. The party object is loaded lazily through GlobalClass.OpenGlobalParty and released through
' CloseGlobalParty. While it is loaded, its change events are relayed as PartyChanged and
' ChildOfPartyChanged. Changing PartyID drops that cached object and can push the new ID onto the
' parent case and link a case address. Attorneys are sibling rows in the same ParentCaseParties
' collection whose ParentCasePartyID points back here, ordered by PartySequence; the case's first
' defendant and first plaintiff also mirror their primary attorney onto the case object. Sealing,
' expunging and marking confidential swap the real party for a shared placeholder party while
' OriginalPartyID keeps the real one, and the name and address properties show the real details
' only to users whose rights allow it.
Option Strict On
Imports System.Text
Imports ElvaRo.ElvaRo
Imports ElvaRo.Conversion

Imports FENRIZA.SharedRemoting
Imports System.Linq.Enumerable
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' Inherited members such as PartyID, CasePartyType, PartySequence, PartySecurity, OriginalPartyID
''' and DeactivateDate carry the row's stored data; this class overrides some of them to add side
''' effects.
''' </summary>
Public Class cCaseParty
    Inherits cBaseCaseParty

    ''' <summary>
    ''' Raised by HandlePartyChanged with the party's own sender and arguments, so listeners on the
    ''' case party hear property changes of whichever cParty is currently loaded.
    ''' </summary>
    Public Event PartyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

    ''' <summary>
    ''' Raised by HandleChildOfPartyChanged with the changed child item as sender and a
    ''' PropertyChangedEventArgs built from the child change's property name.
    ''' </summary>
    Public Event ChildOfPartyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

    ''' <summary>
    ''' Cached shared party object. Replace it only through LoadParty or ClearParty, which keep the
    ''' handler wiring and the OpenGlobalParty/CloseGlobalParty calls paired.
    ''' </summary>
    Private _Party As cParty

    ''' <summary>
    ''' Shared delegate for List.Sort that orders case parties by ascending PartySequence. List.Sort
    ''' is not stable, so rows with equal sequences may come back in any order.
    ''' </summary>
    Public Shared PartySequenceComparison As Comparison(Of cCaseParty) = AddressOf PartySequenceComparisonFunc

    ''' <summary>
    ''' Returns the sign of Integer.CompareTo. For sequences 3 and 1 the result is positive, so the
    ''' sequence-1 row sorts first.
    ''' </summary>
    Protected Shared Function PartySequenceComparisonFunc(ByVal cp1 As cCaseParty, ByVal cp2 As cCaseParty) As Integer
        Return cp1.PartySequence.CompareTo(cp2.PartySequence)
    End Function

    ''' <summary>
    ''' The normal way to build an instance; the database and global objects passed here back every
    ''' later load, lookup and save.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True flag makes any call to this constructor a compile error, so all code must use the
    ''' two-argument form.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

    Private WithEvents _Attorneys As cCaseParties

    ''' <summary>
    ''' Counts process actions on the parent case that are issued to this row's PartyID and flagged
    ''' ActiveProcess. PartyID is the shared party's ID, not this case-party row's ID. Yields 0 when
    ''' no parent case is reachable.
    ''' </summary>
    Public ReadOnly Property CountOfActiveProcess As Integer
        Get
            Dim i As Integer = 0
            If ParentCase IsNot Nothing Then
                i = ParentCase.CaseProcessActions.Where(Function(x) x.IssuedToPartyID = PartyID AndAlso x.ActiveProcess).ToList.Count
            End If
            Return i
        End Get
    End Property
    ''' <summary>
    ''' Same count as CountOfActiveProcess, filtered on ActiveProcessCivil instead.
    ''' </summary>
    Public ReadOnly Property CountOfActiveProcessCivil As Integer
        Get
            Dim i As Integer = 0
            If ParentCase IsNot Nothing Then
                i = ParentCase.CaseProcessActions.Where(Function(x) x.IssuedToPartyID = PartyID AndAlso x.ActiveProcessCivil).ToList.Count
            End If
            Return i
        End Get
    End Property

    Public Property MemoryDisplayName As String = String.Empty

    ''' <summary>
    ''' Reads through the lazy Party property, so the first access may load the party; returns False
    ''' when no party can be loaded.
    ''' </summary>
    Public ReadOnly Property NeedsInterpreter() As Boolean
        Get
            If Party IsNot Nothing Then
                Return Party.NeedsInterpretor
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string, not Nothing, when no party is loaded.
    ''' </summary>
    Public ReadOnly Property NeedsInterpreterLanguage() As String
        Get
            If Party IsNot Nothing Then
                Return Party.NeedsInterpreterLanguage
            End If
            Return String.Empty
        End Get
    End Property
    ''' <summary>
    ''' Counts birthdays reached. years starts as the calendar-year gap and drops by one if toDate
    ''' falls before the anniversary in that year. Example: 24 years apart with toDate the day
    ''' before the anniversary gives 24 - 1 = 23. For a 29 February fromDate, AddYears lands on 28
    ''' February in common years, so that day already counts as the birthday. Only the Date parts
    ''' are compared, so the time of day never matters.
    ''' </summary>
    Friend Shared Function WholeYears(ByVal fromDate As Date, ByVal toDate As Date) As Int32
        Dim years As Int32 = toDate.Year - fromDate.Year
        If toDate.Date < fromDate.Date.AddYears(years) Then years -= 1
        Return years
    End Function
    Public ReadOnly Property CurrentAge() As Int32
        Get
            Dim nCurrentAge As Int32 = 0
            If Party IsNot Nothing AndAlso Party.DOB > Date.MinValue Then
                ' Whole years are counted by calendar birthdays reached, against the database
                ' clock. An unset DOB gives 0.
                nCurrentAge = WholeYears(Party.DOB, GlobalClass.Database.GetCurrentDateTime)
            End If
            Return nCurrentAge
        End Get
    End Property

    ''' <summary>
    ''' Age on the day the case opened, using the same whole-year rule. Returns 0 unless the party's
    ''' DOB, the case and its CaseOpenDate are all present and later than Date.MinValue.
    ''' </summary>
    Public ReadOnly Property AgeAtCaseOpen() As Int32
        Get
            Dim c As cCase = CaseObject
            Dim nCaseOpenAge As Int32 = 0
            If Party IsNot Nothing AndAlso Party.DOB > Date.MinValue AndAlso c IsNot Nothing AndAlso c.CaseOpenDate > Date.MinValue Then
                nCaseOpenAge = WholeYears(Party.DOB, c.CaseOpenDate)
            End If
            Return nCaseOpenAge
        End Get
    End Property
    ''' <summary>
    ''' Lazy accessor for the shared party object. A read reloads whenever nothing is cached or the
    ''' cached party's ID no longer matches _PartyID, so setting PartyID alone is enough to switch
    ''' parties.
    ''' </summary>
    Public Property Party() As cParty
        Get
            If _Party Is Nothing OrElse _Party.PartyID <> Me._PartyID Then
                LoadParty()
            End If
            Return _Party
        End Get
        Set(ByVal value As cParty)
            ' Assigning a different object first releases the old one through ClearParty, which
            ' unhooks its events and closes it globally.
            If _Party IsNot Nothing AndAlso _Party IsNot value Then
                ClearParty()
            End If
            _Party = value
            ' Syncing PartyID runs the overriding setter, which itself calls ClearParty. A value
            ' whose ID differs from the stored one is therefore released again at once, and the
            ' next read of Party reopens it by ID through OpenGlobalParty. A value with a matching
            ' ID is kept as given.
            If _Party IsNot Nothing AndAlso _PartyID <> _Party.PartyID Then
                PartyID = _Party.PartyID
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the case that owns the parent collection. Returns Nothing when CaseID is not
    ''' positive or when the collection or its case is missing. ParentCase below applies exactly the
    ''' same test.
    ''' </summary>
    Public ReadOnly Property CaseObject As cCase
        Get
            If CaseID > 0 AndAlso ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
                Return ParentCaseParties.ParentCase
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ParentCase As cCase
        Get
            If CaseID > 0 AndAlso ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
                Return ParentCaseParties.ParentCase
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Picks the party object an editor should work on. The needed right is chosen by precedence:
    ''' sealed, then expunged, then confidential. A fresh cParty is loaded for the real party only
    ''' when one of the three states applies, the user passes OnlyCanAccess for that right, and an
    ''' original party ID is known. In every other case, including a user without the right, the
    ''' current, possibly placeholder, Party is returned.
    ''' </summary>
    Public ReadOnly Property PartyToEdit As cParty
        Get
            Dim viewableParty As cParty = Nothing
            Dim partyIsSealed As Boolean = IsSealed()
            Dim partyIsExpunged As Boolean = IsExpunged()
            Dim partyIsConfidential As Boolean = IsConfidential()
            Dim viewableByCurUser As String = If(partyIsSealed, "AllowViewSealedParty", If(partyIsExpunged, "AllowViewExpungedParty", If(partyIsConfidential, "AllowViewConfidentialParty", "")))
            ' The negated pair reduces to sealed OR expunged OR confidential.
            If Not (Not partyIsSealed AndAlso Not partyIsExpunged) OrElse partyIsConfidential Then
                Dim nOriginalPartyID As Integer = GetOriginalPartyID()
                If Not String.IsNullOrEmpty(viewableByCurUser) AndAlso _DB.CurrentUser.Rights.OnlyCanAccess(viewableByCurUser) AndAlso nOriginalPartyID > 0 Then
                    viewableParty = New cParty(_DB_, _GlobalClass)
                    viewableParty.Load(nOriginalPartyID)
                End If
            End If
            ' Reads as "viewableParty is Nothing".
            If Not viewableParty IsNot Nothing Then
                'default to the normal party
                viewableParty = Me.Party
            End If
            Return viewableParty
        End Get
    End Property

    ''' <summary>
    ''' Builds the list on each read from sibling rows whose ParentCasePartyID equals this row's ID.
    ''' A row's type must be one of the attorney type codes configured for the case's court type and
    ''' case type. A row matched under more than one code is added once, and the result is sorted by
    ''' PartySequence. Unlike AttorneyDisplayNames, deactivated attorneys are included.
    ''' </summary>
    Public ReadOnly Property Attorneys As List(Of cCaseParty)
        Get
            Dim attorneyList As New List(Of cCaseParty)
            ' A row that is not attached to a collection has no siblings, so a warning is logged
            ' and an empty list is returned instead of failing.
            If ParentCollection Is Nothing OrElse ParentCollection.ParentItem Is Nothing Then
                GlobalClass.LogMessage(String.Concat("Tried to get attorneys collection of a case party initialized without a collection.  ", Me.ToString, " ", CStr(ID)), Nothing, TraceEventType.Warning, False)
                Return attorneyList
            End If
            ' Returns the type codes flagged with the Attorney special-use code for this court
            ' type and case type; the outer loop walks them one code at a time.
            Dim cpts As List(Of String) = GlobalClass.CasePartyTypes.CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(ParentCaseParties.ParentCase.CourtTypeID, ParentCaseParties.ParentCase.CaseTypeID, CasePartyTypeSpecialUseCode.Attorney)
            For Each cpt As String In cpts
                For Each CaseParty As cCaseParty In ParentCaseParties
                    If CaseParty.ParentCasePartyID = ID AndAlso CaseParty.CasePartyType = cpt AndAlso Not attorneyList.Contains(CaseParty) Then
                        attorneyList.Add(CaseParty)
                    End If
                Next
            Next
            attorneyList.Sort(PartySequenceComparison)
            Return attorneyList
        End Get
    End Property

    ''' <summary>
    ''' Builds one line per active attorney (DeactivateDate still Date.MinValue) in PartySequence
    ''' order. Attorneys are matched here on CasePartyID, whereas the Attorneys property matches on
    ''' ID. The newline after the last name is cut off: with a two-character newline, names A and B
    ''' build A, newline, B, newline, and the last two characters are dropped.
    ''' </summary>
    Public ReadOnly Property AttorneyDisplayNames() As String
        Get
            Dim sb As New StringBuilder
            If ParentCaseParties IsNot Nothing Then
                For Each cp As cCaseParty In ParentCaseParties.Where(Function(x) (x.ParentCasePartyID = Me.CasePartyID AndAlso Date.Compare(x.DeactivateDate, Date.MinValue) = 0)).OrderBy(Function(x) x.PartySequence)
                    sb.Append(cp.DisplayName & Environment.NewLine)
                Next
                Dim s As String = sb.ToString
                ' Strings of two characters or fewer are returned unchanged, so with no attorneys
                ' the result is empty.
                If s.Length > 2 Then
                    s = s.Substring(0, s.Length - 2)
                End If
                Return s
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Same as AttorneyDisplayNames, but built from each attorney's ProperName.
    ''' </summary>
    Public ReadOnly Property AttorneyProperNames() As String
        Get
            Dim sb As New StringBuilder
            If ParentCaseParties IsNot Nothing Then
                For Each cp As cCaseParty In ParentCaseParties.Where(Function(x) x.ParentCasePartyID = Me.CasePartyID AndAlso Date.Compare(x.DeactivateDate, Date.MinValue) = 0).OrderBy(Function(x) x.PartySequence)
                    sb.Append(cp.ProperName & Environment.NewLine)
                Next
                Dim s As String = sb.ToString
                If s.Length > 2 Then
                    s = s.Substring(0, s.Length - 2)
                End If
                Return s
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when no party is loaded.
    ''' </summary>
    Public ReadOnly Property PrimaryPartyName As cPartyName
        Get
            Dim cpn As cPartyName = Nothing
            If Party IsNot Nothing Then
                cpn = Party.PrimaryPartyName
            End If
            Return cpn
        End Get
    End Property

    ''' <summary>
    ''' Resolution order: 1) no party gives a fixed text; 2) a party with an empty name gives a "New
    ''' ..." label chosen from the party's primary type code; 3) a secured row shows the real
    ''' party's name with a status suffix to users holding the matching right; 4) otherwise the
    ''' alias chosen by DisplayPartyNameID, or else the party's own name.
    ''' </summary>
    Public ReadOnly Property DisplayName() As String
        Get
            If Party Is Nothing Then
                Return "No Party Selected"
            Else
                If Party.DisplayName = String.Empty Then
                    ' Codes are matched after ToUpper, so "def" and "DEF" both give "New
                    ' Defendant"; unknown codes fall to "Name Not Entered".
                    Select Case Party.PrimaryPartyType.ToUpper
                        Case "PLTF" : Return "New Plaintiff"
                        Case "DEF" : Return "New Defendant"
                        Case "WIT" : Return "New Witness"
                        Case "VICT" : Return "New Victim"
                        Case "BD" : Return "New Bond Depositor"
                        Case "BI" : Return "New Bond Insurance"
                        Case "ATT" : Return "New Attorney"
                        Case "JDG" : Return "New Judge"
                        Case "CLK" : Return "New Clerk"
                        Case "PG" : Return "New Parent/Guardian"
                        Case Else : Return "Name Not Entered"
                    End Select
                Else

                    Dim partyIsSealed As Boolean = IsSealed()
                    Dim partyIsExpunged As Boolean = IsExpunged()
                    Dim partyIsConfidential As Boolean = IsConfidential()
                    Dim viewableByCurUser As String = If(partyIsSealed, "AllowViewSealedParty", If(partyIsExpunged, "AllowViewExpungedParty", If(partyIsConfidential, "AllowViewConfidentialParty", "")))
                    ' Same gate as PartyToEdit: any one of sealed, expunged or confidential.
                    If Not (Not partyIsSealed AndAlso Not partyIsExpunged) OrElse partyIsConfidential Then
                        Dim nOriginalPartyID As Integer = GetOriginalPartyID()
                        If Not String.IsNullOrEmpty(viewableByCurUser) AndAlso _DB.CurrentUser.Rights.OnlyCanAccess(viewableByCurUser) AndAlso nOriginalPartyID > 0 Then
                            Dim real As New cParty(_DB, _GlobalClass)
                            real.Load(nOriginalPartyID)
                            If real IsNot Nothing Then
                                ' The suffix comes from the right name. "AllowViewSealedParty"
                                ' contains "seal" and gives " (SEALED)"; "AllowViewExpungedParty"
                                ' contains "expunge" and gives " (EXPUNGED)"; anything else gives
                                ' " (CONFIDENTIAL)".
                                Return String.Concat(real.DisplayName, String.Format(" ({0})", If(viewableByCurUser.ToLower.Contains("seal"), "SEALED", If(viewableByCurUser.ToLower.Contains("expunge"), "EXPUNGED", "CONFIDENTIAL"))))
                            End If
                        End If
                    End If

                    ' A DisplayPartyNameID that is not among the party's names is ignored, and the
                    ' party's own name is used.
                    If DisplayPartyNameID > 0 AndAlso Party.PartyNames.GetByID(DisplayPartyNameID) IsNot Nothing Then
                        Return Party.PartyNames(DisplayPartyNameID).DisplayName
                    End If
                    Return Party.DisplayName

                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Name of the row this one hangs under through ParentCasePartyID, such as the party an
    ''' attorney represents. Empty when there is no parent link or the parent row is not in the
    ''' collection.
    ''' </summary>
    Public ReadOnly Property ParentCasePartyDisplayName() As String
        Get
            If Party Is Nothing Then Return "No Party Selected"
            If ParentCasePartyID <> 0 Then
                Dim ParentCaseParty As cCaseParty = ParentCaseParties.GetByCasePartyID(ParentCasePartyID)
                If ParentCaseParty IsNot Nothing Then Return ParentCaseParty.DisplayName
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' The right name a user needs to see the real party, by precedence sealed, expunged,
    ''' confidential; empty when none of them applies.
    ''' </summary>
    Public ReadOnly Property PartySecurityRight() As String
        Get
            Dim partyIsSealed As Boolean = IsSealed()
            Dim partyIsExpunged As Boolean = IsExpunged()
            Dim partyIsConfidential As Boolean = IsConfidential()
            Return If(partyIsSealed, "AllowViewSealedParty", If(partyIsExpunged, "AllowViewExpungedParty", If(partyIsConfidential, "AllowViewConfidentialParty", "")))
        End Get
    End Property

    ''' <summary>
    ''' Rows whose PartySecurity is not positive use the ordinary CasePartyAddressLabel. A secured
    ''' row returns the real party's current address label only to users holding the matching right,
    ''' and only when an original ID is known. If that party has no current address, the status word
    ''' is returned. Every other path returns an empty string.
    ''' </summary>
    Public ReadOnly Property SecurityConciousCasePartyAddressLabel() As String
        Get
            If Not (PartySecurity > 0) Then Return CasePartyAddressLabel

            Dim partyIsSealed As Boolean = IsSealed()
            Dim partyIsExpunged As Boolean = IsExpunged()
            Dim partyIsConfidential As Boolean = IsConfidential()
            Dim viewableByCurUser As String = If(partyIsSealed, "AllowViewSealedParty", If(partyIsExpunged, "AllowViewExpungedParty", If(partyIsConfidential, "AllowViewConfidentialParty", "")))
            If Not (Not partyIsSealed AndAlso Not partyIsExpunged) OrElse partyIsConfidential Then
                Dim nOriginalPartyID As Integer = GetOriginalPartyID()
                ' Same right-and-original-ID test as DisplayName; a user failing it sees no
                ' address at all rather than the placeholder's.
                If Not String.IsNullOrEmpty(viewableByCurUser) AndAlso _DB.CurrentUser.Rights.OnlyCanAccess(viewableByCurUser) AndAlso nOriginalPartyID > 0 Then
                    Dim real As New cParty(_DB, _GlobalClass)
                    real.Load(nOriginalPartyID)
                    If real IsNot Nothing Then
                        If real.CurrentAddress IsNot Nothing Then
                            Return real.CurrentAddress.DisplayAddressAsLabel
                        Else
                            Return If(partyIsSealed, "SEALED", If(partyIsExpunged, "EXPUNGED", If(partyIsConfidential, "CONFIDENTIAL", "")))
                        End If
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If

        End Get
    End Property

    ''' <summary>
    ''' Prefers the first address linked on this case row, then the party's current address, then
    ''' "N/A".
    ''' </summary>
    Public ReadOnly Property DisplayAddress() As String
        Get
            If CasePartyAddresses.Count() > 0 Then
                Return CasePartyAddresses.Items(0).DisplayAddress
            ElseIf Party IsNot Nothing AndAlso Party.CurrentAddress IsNot Nothing Then
                Return Party.CurrentAddress.DisplayAddress
            Else
                Return "N/A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same precedence as DisplayAddress, but returns the address object, or Nothing.
    ''' </summary>
    Public ReadOnly Property CasePartyAddress() As cPartyAddress
        Get
            If CasePartyAddresses.Count() > 0 Then
                Return CasePartyAddresses.Items(0).PartyAddress
            ElseIf Party IsNot Nothing AndAlso Party.CurrentAddress IsNot Nothing Then
                Return Party.CurrentAddress
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Multi-line mailing label: ProperName, then each non-empty address line. Each line is
    ''' followed by a newline, so the label keeps a trailing newline. Without an address, the second
    ''' line is "No address on file".
    ''' </summary>
    Public ReadOnly Property CasePartyAddressLabel() As String
        Get
            Dim Address As New StringBuilder
            Address.Append(ProperName)
            Address.Append(Environment.NewLine)

            If CasePartyAddress IsNot Nothing Then
                If CasePartyAddress.Address1.Length > 0 Then
                    Address.Append(CasePartyAddress.Address1)
                    Address.Append(Environment.NewLine)
                End If
                If CasePartyAddress.Address2.Length > 0 Then
                    Address.Append(CasePartyAddress.Address2)
                    Address.Append(Environment.NewLine)
                End If
                If CasePartyAddress.CityStateZip.Length > 0 Then
                    Address.Append(CasePartyAddress.CityStateZip)
                    Address.Append(Environment.NewLine)
                End If

            Else
                Address.Append("No address on file")
            End If
            Return Address.ToString
        End Get
    End Property

    ''' <summary>
    ''' Same as CasePartyAddressLabel, with an "AKA:" line after the name when the party has
    ''' alternate proper names. It reads Party.ProperNameAKAs directly, so it expects a loaded
    ''' party.
    ''' </summary>
    Public ReadOnly Property CasePartyAddressAKALabel() As String
        Get
            Dim Address As New StringBuilder
            Address.Append(ProperName)
            Address.Append(Environment.NewLine)
            Dim aka As String = Party.ProperNameAKAs
            If aka.Length > 0 Then
                Address.Append("AKA: " & aka)
                Address.Append(Environment.NewLine)
            End If

            If CasePartyAddress IsNot Nothing Then
                If CasePartyAddress.Address1.Length > 0 Then
                    Address.Append(CasePartyAddress.Address1)
                    Address.Append(Environment.NewLine)
                End If
                If CasePartyAddress.Address2.Length > 0 Then
                    Address.Append(CasePartyAddress.Address2)
                    Address.Append(Environment.NewLine)
                End If
                If CasePartyAddress.CityStateZip.Length > 0 Then
                    Address.Append(CasePartyAddress.CityStateZip)
                    Address.Append(Environment.NewLine)
                End If

            Else
                Address.Append("No address on file")
            End If
            Return Address.ToString
        End Get
    End Property
    ''' <summary>
    ''' Single-line form joined by ", ". Every part adds a trailing ", " and the last one is cut
    ''' off. Example: name SMITH with only Address1 A1 builds "SMITH, A1, " and returns "SMITH, A1".
    ''' </summary>
    Public ReadOnly Property CasePartyAddressLabelComma() As String
        Get
            Dim Address As New StringBuilder

            Address.Append(If(String.IsNullOrEmpty(ProperName), "", ProperName.Trim))
            Address.Append(", ")

            If CasePartyAddress IsNot Nothing Then
                If CasePartyAddress.Address1.Length > 0 Then
                    Address.Append(CasePartyAddress.Address1.Trim)
                    Address.Append(", ")
                End If
                If CasePartyAddress.Address2.Length > 0 Then
                    Address.Append(CasePartyAddress.Address2.Trim)
                    Address.Append(", ")
                End If
                If CasePartyAddress.CityStateZip.Length > 0 Then
                    Address.Append(CasePartyAddress.CityStateZip.Trim)
                    Address.Append(", ")
                End If

            Else
                Address.Append("No address on file, ")
            End If

            ' The ", " after the name is always appended, so the length is at least 2 and this
            ' removal cannot run past the start.
            Address.Remove(Address.Length - 2, 2)

            Return Address.ToString
        End Get
    End Property


    ''' <summary>
    ''' Formats as the number followed by the phone type in parentheses; "(N/A)" when there is no
    ''' party or no primary phone.
    ''' </summary>
    Public ReadOnly Property DisplayPhone() As String
        Get
            If Party IsNot Nothing Then
                Dim pp As cPartyPhone = Party.PrimaryPhone
                If pp IsNot Nothing Then
                    Return pp.PhoneNumber & " (" & pp.PhoneType & ")"
                End If
            End If
            Return "(N/A)"
        End Get
    End Property

    Public ReadOnly Property PrimaryPartyType() As String
        Get
            If Party IsNot Nothing Then Return Party.PrimaryPartyType Else Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Finds this row's type record among the global case-party types by trimmed, case-insensitive
    ''' code. A record for the case's own CaseTypeID wins. Failing that, the first record for the
    ''' case's CourtTypeID is used. Returns Nothing when the case is unreachable or nothing matches.
    ''' </summary>
    Public ReadOnly Property CasePartyTypeClass() As cCasePartyType
        Get
            If GlobalClass Is Nothing Then Return Nothing
            If ParentCaseParties Is Nothing Then Return Nothing
            If ParentCaseParties.ParentCase Is Nothing Then Return Nothing
            Dim selroVioTypeID As Integer = ParentCaseParties.ParentCase.CourtTypeID
            Dim nCaseTypeID As Integer = ParentCaseParties.ParentCase.CaseTypeID
            If nCaseTypeID > 0 Then
                For Each cpt As cCasePartyType In GlobalClass.CasePartyTypes
                    If cpt.CasePartyType.Trim.ToLower = CasePartyType.Trim.ToLower Then
                        If cpt.CaseTypeID = nCaseTypeID Then
                            Return cpt
                        End If
                    End If
                Next
            End If
            For Each cpt As cCasePartyType In GlobalClass.CasePartyTypes
                If cpt.CasePartyType.Trim.ToLower = CasePartyType.Trim.ToLower Then
                    If cpt.CourtTypeID = selroVioTypeID Then
                        Return cpt
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' False when no type record is found.
    ''' </summary>
    Public ReadOnly Property AllowDisposition As Boolean
        Get
            Dim cpt As cCasePartyType = CasePartyTypeClass
            If cpt Is Nothing Then
                Return False
            End If
            Return CBool(cpt.AllowDisposition)
        End Get
    End Property

    Public ReadOnly Property CasePartyTypeDescription As String
        Get
            Dim cpt As cCasePartyType = CasePartyTypeClass
            If cpt Is Nothing Then
                Return ""
            End If
            Return cpt.Description
        End Get
    End Property

    ''' <summary>
    ''' Uses the type record's RespondingParty flag when a record exists; otherwise falls back to
    ''' the code being exactly "DEF".
    ''' </summary>
    Public ReadOnly Property IsADefendant As Boolean
        Get
            If CasePartyTypeClass IsNot Nothing Then
                Return CasePartyTypeClass.RespondingParty
            End If
            Return CasePartyType = "DEF"
        End Get
    End Property

    ''' <summary>
    ''' Mirrors IsADefendant, using FilingParty and the "PLTF" code.
    ''' </summary>
    Public ReadOnly Property IsAPlaintiff As Boolean
        Get
            If CasePartyTypeClass IsNot Nothing Then
                Return CasePartyTypeClass.FilingParty
            End If
            Return CasePartyType = "PLTF"
        End Get
    End Property

    ''' <summary>
    ''' Checks only the "ATT" code, not the configured attorney type list that Attorneys uses.
    ''' </summary>
    Public ReadOnly Property IsAnAttorney As Boolean
        Get
            Return CasePartyType = "ATT"
        End Get
    End Property

    ''' <summary>
    ''' Same alias rule as DisplayName, returning the proper-name form; no security substitution
    ''' happens here.
    ''' </summary>
    Public ReadOnly Property ProperName() As String
        Get
            If Party Is Nothing Then Return String.Empty
            If DisplayPartyNameID > 0 AndAlso Party.PartyNames.Contains(DisplayPartyNameID) Then
                Return Party.PartyNames(DisplayPartyNameID).ProperName
            Else
                Return Party.ProperName
            End If
        End Get
    End Property

    ''' <summary>
    ''' A row is active while DeactivateDate stays at Date.MinValue; ActivateAttorney restores that
    ''' value.
    ''' </summary>
    Public ReadOnly Property IsActiveOnCase As Boolean
        Get
            Return Date.Compare(DeactivateDate, Date.MinValue) = 0
        End Get
    End Property

    ''' <summary>
    ''' Empty when PartyID is not positive or the party cannot be loaded.
    ''' </summary>
    Public ReadOnly Property StatusCode As String
        Get
            If PartyID > 0 AndAlso Party IsNot Nothing Then
                Return Party.StatusCode
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Releases the party first, so its handlers are unhooked and it is closed globally before the
    ''' base disposes the row.
    ''' </summary>
    Public Overrides Sub Dispose()
        ClearParty()
        If _attributes IsNot Nothing Then
            For i As Integer = _attributes.Count - 1 To 0 Step -1
                _attributes(i) = Nothing
            Next
            _attributes.Clear()
        End If
        MyBase.Dispose()
    End Sub

#Region " Party Settings "

    ''' <summary>
    ''' The setter's side effects run only when the value actually changes.
    ''' </summary>
    Public Overrides Property PartyID() As Integer
        Get
            Return MyBase.PartyID
        End Get
        Set(ByVal value As Integer)

            If PartyID <> value Then

                MyBase.PartyID = value
                ' Dropping the cached party makes the next Party read load the newly referenced
                ' one.
                ClearParty()
                ' Case-level links and address linking are skipped while dirty tracking is
                ' suppressed, when the ID is cleared to 0, and during a party merge.
                If Not SuppressDirty AndAlso Not (value = 0) AndAlso Not GlobalClass.InPartyMerge Then
                    If ParentCaseParties IsNot Nothing Then
                        Dim c As cCase = ParentCaseParties.ParentCase
                        If c IsNot Nothing Then
                            ' A judge is always mirrored onto the case; a defendant or plaintiff
                            ' only when it is at sequence 1. Attorneys and other types change
                            ' nothing on the case here.
                            Select Case CasePartyType
                                Case "JDG"
                                    c.JudgeID = PartyID
                                Case "DEF"
                                    If PartySequence = 1 Then
                                        c.FirstDefendantID = PartyID
                                    End If
                                Case "PLTF"
                                    If PartySequence = 1 Then
                                        c.FirstPlaintiffID = PartyID
                                    End If
                                Case "ATT"
                                Case Else
                            End Select
                        End If

                        ' Points this row's first case address at the new party's active address,
                        ' creating that case address if none exists. Without an active address,
                        ' the party's addresses are sorted by PartyAddressID and the last item is
                        ' used. The case address is saved here.
                        If Party IsNot Nothing AndAlso Party.PartyAddresses.Count > 0 Then
                            Dim ca As cCasePartyAddress = Nothing
                            If Me.CasePartyAddresses.Count = 0 Then
                                ca = Me.CasePartyAddresses.CreateNew
                            Else
                                ca = Me.CasePartyAddresses.Items(0)
                            End If
                            If ca IsNot Nothing Then
                                If Party.PartyAddresses.ActivePartyAddress IsNot Nothing Then
                                    ca.PartyAddressID = Party.PartyAddresses.ActivePartyAddress.PartyAddressID
                                Else
                                    Party.PartyAddresses.Sort("PartyAddressID")
                                    ca.PartyAddressID = Party.PartyAddresses.Items(Party.PartyAddresses.Items.Count - 1).PartyAddressID
                                End If
                                ca.Save()
                            End If
                        End If
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the name and type code when a party loads; otherwise just the PartyID number.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = PartyID.ToString
        If Me.Party IsNot Nothing Then
            s = DisplayName & " (" & CasePartyType & ")"
        End If
        Return s
    End Function

    ''' <summary>
    ''' Codes are stored upper-case, so the "DEF", "PLTF", "ATT" and "JDG" checks throughout this
    ''' class match whatever case the caller used.
    ''' </summary>
    Public Overrides Property CasePartyType As String
        Get
            Return MyBase.CasePartyType
        End Get
        Set(ByVal value As String)
            MyBase.CasePartyType = value.ToUpper
        End Set
    End Property

    ''' <summary>
    ''' Relays the party's PropertyChanged. It is attached in LoadParty and removed in ClearParty.
    ''' </summary>
    Public Sub HandlePartyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        RaiseEvent PartyChanged(sender, e)
    End Sub

#End Region

#Region "' Attorneys '"

    ''' <summary>
    ''' Shifts every attorney's sequence, active or not, by amount; a negative amount moves them
    ''' down.
    ''' </summary>
    Public Sub IncrementAttorneyPartySequences(ByVal amount As Integer)
        For Each cp As cCaseParty In Attorneys
            cp.PartySequence += amount
        Next
    End Sub

    ''' <summary>
    ''' Returns the first attorney in sequence order with that party ID, or Nothing.
    ''' </summary>
    Public Function GetAttorneyByPartyID(ByVal pPartyID As Integer) As cCaseParty
        For Each cp As cCaseParty In Attorneys
            If cp.PartyID = pPartyID Then Return cp
        Next cp
        Return Nothing
    End Function

    ''' <summary>
    ''' Swaps sequences: the attorney holding sequence 1 takes the promoted attorney's old number,
    ''' then the promoted one becomes 1. Example: with sequences 1, 2, 3, promoting the third leaves
    ''' the old primary at 3 and the promoted one at 1. When this row is the case's first defendant
    ''' or first plaintiff, the case also records the new primary attorney and is saved. The
    ''' case-party rows themselves are not saved here.
    ''' </summary>
    Public Sub MakeAttorneyPrimaryAttorney(ByVal pattorney As cCaseParty)
        Dim nOldPrimaryPartySequence As Integer = pattorney.PartySequence

        For Each a As cCaseParty In Attorneys
            If a.PartySequence = 1 Then
                a.PartySequence = nOldPrimaryPartySequence
            End If
        Next
        pattorney.PartySequence = 1

        'Also, if this attorney is an attorney for the defendant case party or the 
        'plaintiff case party we need to update the code referencing the attorney 
        'by ID on the case object outside of the collections.
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            Dim c As cCase = ParentCaseParties.ParentCase
            If c.FirstDefendantCaseParty IsNot Nothing AndAlso ID = c.FirstDefendantCaseParty.ID Then
                ' The second argument is 1 on the defendant branch and 2 on the plaintiff branch.
                c.ChangePrimaryAttorney(pattorney.PartyID, 1, False)
                c.DefendantAttorneyID = pattorney.PartyID
                c.Save()
            ElseIf c.FirstPlaintiffCaseParty IsNot Nothing AndAlso ID = c.FirstPlaintiffCaseParty.ID Then
                c.ChangePrimaryAttorney(pattorney.PartyID, 2, False)
                c.PlaintiffAttorneyID = pattorney.PartyID
                c.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the active attorney with the lowest PartySequence. The strict less-than keeps the
    ''' first one found on ties, and the result is Nothing when every attorney is deactivated.
    ''' </summary>
    Private Function SelectNewPrimaryAttorney() As cCaseParty

        'First, find the new primary attorney which is the Active Attorney with 
        'the lowest party sequence
        Dim NewPrimaryAttorney As cCaseParty = Nothing
        Dim currentAttorney As cCaseParty = Nothing

        For i As Integer = 0 To Attorneys.Count - 1
            currentAttorney = Attorneys(i)
            If Date.Compare(currentAttorney.DeactivateDate, Date.MinValue) = 0 Then
                If NewPrimaryAttorney Is Nothing OrElse currentAttorney.PartySequence < NewPrimaryAttorney.PartySequence Then
                    NewPrimaryAttorney = currentAttorney
                End If
            End If
        Next

        Return NewPrimaryAttorney

    End Function

    ''' <summary>
    ''' Stamps the deactivate date with database time first, so the SelectNewPrimaryAttorney call
    ''' below no longer counts this attorney as active. If this row is the case's first defendant or
    ''' plaintiff and the attorney is the one recorded on the case for that side, several things
    ''' follow: the case field is cleared, the next active attorney is promoted if one exists, and
    ''' the case is saved.
    ''' </summary>
    Public Sub DeactivateAttorney(ByVal pattorney As cCaseParty)
        pattorney.DeactivateDate = _DB.GetCurrentDateTime

        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            Dim c As cCase = ParentCaseParties.ParentCase
            ' The deactivated attorney's PartyID is compared with the ID of the case's
            ' DefendantAttorney object.
            If c.FirstDefendantCaseParty IsNot Nothing AndAlso ID = c.FirstDefendantCaseParty.ID AndAlso c.DefendantAttorney IsNot Nothing AndAlso pattorney.PartyID = c.DefendantAttorney.ID Then
                c.DefendantAttorneyID = 0
                Dim naa As cCaseParty = c.FirstDefendantCaseParty.SelectNewPrimaryAttorney
                If naa IsNot Nothing Then
                    c.FirstDefendantCaseParty.MakeAttorneyPrimaryAttorney(naa)
                End If
                c.Save()
            ElseIf c.FirstPlaintiffCaseParty IsNot Nothing AndAlso ID = c.FirstPlaintiffCaseParty.ID AndAlso c.PlaintiffAttorney IsNot Nothing AndAlso pattorney.PartyID = c.PlaintiffAttorney.ID Then
                c.PlaintiffAttorneyID = 0
                Dim naa As cCaseParty = c.FirstPlaintiffCaseParty.SelectNewPrimaryAttorney
                If naa IsNot Nothing Then
                    c.FirstPlaintiffCaseParty.MakeAttorneyPrimaryAttorney(naa)
                End If
                c.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Nothing gives Date.MinValue, which is the active marker. The case is updated only
    ''' when this row is its first defendant or plaintiff and no attorney ID is recorded for that
    ''' side yet. The chosen primary is the lowest-sequence active attorney, not necessarily the one
    ''' just activated.
    ''' </summary>
    Public Sub ActivateAttorney(ByVal pattorney As cCaseParty)
        pattorney.DeactivateDate = Nothing

        'Also, if no attorney is an attorney for the defendant case party or the 
        'plaintiff case party we need to set this newly activated one as the attorney
        'by ID on the case object outside of the collections.
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            Dim c As cCase = ParentCaseParties.ParentCase
            If c.FirstDefendantCaseParty IsNot Nothing AndAlso ID = c.FirstDefendantCaseParty.ID AndAlso c.DefendantAttorneyID = 0 Then
                Dim naa As cCaseParty = c.FirstDefendantCaseParty.SelectNewPrimaryAttorney
                If naa IsNot Nothing Then
                    c.FirstDefendantCaseParty.MakeAttorneyPrimaryAttorney(naa)
                End If
                c.Save()
            ElseIf c.FirstPlaintiffCaseParty IsNot Nothing AndAlso ID = c.FirstPlaintiffCaseParty.ID AndAlso c.PlaintiffAttorneyID = 0 Then
                Dim naa As cCaseParty = c.FirstPlaintiffCaseParty.SelectNewPrimaryAttorney
                If naa IsNot Nothing Then
                    c.FirstPlaintiffCaseParty.MakeAttorneyPrimaryAttorney(naa)
                End If
                c.Save()
            End If
        End If

    End Sub

#End Region

#Region "' Private Methods '"

    ''' <summary>
    ''' ClearParty runs first, so _Party is always Nothing at the check, and any previously cached
    ''' party is closed before a new one is opened. A PartyID of 0 or less leaves no party. Two
    ''' handlers are attached to ChildChanged, and ClearParty removes the same five handlers.
    ''' </summary>
    Private Sub LoadParty()
        ClearParty()
        If _Party Is Nothing AndAlso _PartyID > 0 Then
            _Party = GlobalClass.OpenGlobalParty(_PartyID)
            If _Party IsNot Nothing Then
                AddHandler _Party.PropertyChanged, AddressOf Me.HandlePartyChanged
                AddHandler _Party.ChildAdded, AddressOf Me.HandleChildAdded
                AddHandler _Party.ChildChanged, AddressOf Me.HandleChildChanged
                AddHandler _Party.ChildRemoved, AddressOf Me.HandleChildRemoved
                AddHandler _Party.ChildChanged, AddressOf Me.HandleChildOfPartyChanged
            End If
        End If
    End Sub

    ''' <summary>
    ''' Must mirror LoadParty handler for handler; a RemoveHandler left out would keep this row
    ''' receiving events from a party it no longer holds.
    ''' </summary>
    Private Sub ClearParty()
        If _Party IsNot Nothing Then
            RemoveHandler _Party.PropertyChanged, AddressOf Me.HandlePartyChanged
            RemoveHandler _Party.ChildAdded, AddressOf Me.HandleChildAdded
            RemoveHandler _Party.ChildChanged, AddressOf Me.HandleChildChanged
            RemoveHandler _Party.ChildRemoved, AddressOf Me.HandleChildRemoved
            RemoveHandler _Party.ChildChanged, AddressOf Me.HandleChildOfPartyChanged
            GlobalClass.CloseGlobalParty(_Party)
            _Party = Nothing
        End If

    End Sub

#End Region

    Private Sub HandleAttorneyAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
        Try
            If Not SuppressDirty Then
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a child change on the party into a PropertyChangedEventArgs carrying the child's
    ''' property name.
    ''' </summary>
    Private Sub HandleChildOfPartyChanged(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs)
        RaiseEvent ChildOfPartyChanged(e.Item, New ComponentModel.PropertyChangedEventArgs(e.PropertyName))
    End Sub

    ''' <summary>
    ''' Creates an "ATT" row in the parent collection. The collection must exist, since CreateNew is
    ''' called on it before any check. Setting PartyID runs that row's setter side effects, and
    ''' ParentCasePartyID ties the row to this one so Attorneys finds it. The row is saved before
    ''' any promotion. It becomes primary only when this row is the case's first defendant or
    ''' plaintiff and the case has no attorney recorded for that side.
    ''' </summary>
    Public Function AddAttorney(ByVal attorneyPartyID As Integer) As cCaseParty
        Dim cp As cCaseParty = ParentCaseParties.CreateNew("ATT")
        cp.PartyID = attorneyPartyID
        cp.ParentCasePartyID = CasePartyID
        cp.Save()
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            Dim c As cCase = ParentCaseParties.ParentCase
            If c.FirstDefendantCaseParty IsNot Nothing AndAlso c.FirstDefendantCaseParty.ID = Me.ID AndAlso c.DefendantAttorneyID = 0 Then
                MakeAttorneyPrimaryAttorney(cp)
            ElseIf c.FirstPlaintiffCaseParty IsNot Nothing AndAlso c.FirstPlaintiffCaseParty.ID = Me.ID AndAlso c.PlaintiffAttorneyID = 0 Then
                MakeAttorneyPrimaryAttorney(cp)
            End If
        End If
        Return cp
    End Function

    ''' <summary>
    ''' Counts every row of the given type in the whole parent collection, not only this row's
    ''' attorneys, comparing codes case-insensitively.
    ''' </summary>
    Public Function CountByPartyType(ByVal psCasePartyType As String) As Integer
        Dim ct As Integer = 0
        For Each cp As cCaseParty In ParentCaseParties
            If cp.CasePartyType.ToUpper = psCasePartyType.ToUpper Then
                ct += 1
            End If
        Next
        Return ct
    End Function

    ''' <summary>
    ''' Takes the sequence from the collection-wide count of the row's type; that count includes
    ''' tCaseParty itself if it is already in the collection. The link, save and promotion steps
    ''' then follow the other overload.
    ''' </summary>
    Public Sub AddAttorney(ByVal tCaseParty As cCaseParty)
        tCaseParty.PartySequence = CountByPartyType(tCaseParty.CasePartyType)
        tCaseParty.ParentCasePartyID = CasePartyID
        tCaseParty.Save()
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            Dim c As cCase = ParentCaseParties.ParentCase
            If c.FirstDefendantCaseParty IsNot Nothing AndAlso c.FirstDefendantCaseParty.ID = Me.ID AndAlso c.DefendantAttorneyID = 0 Then
                MakeAttorneyPrimaryAttorney(tCaseParty)
            ElseIf c.FirstPlaintiffCaseParty IsNot Nothing AndAlso c.FirstPlaintiffCaseParty.ID = Me.ID AndAlso c.PlaintiffAttorneyID = 0 Then
                MakeAttorneyPrimaryAttorney(tCaseParty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every "ATT" row linked to this row, then clears the case's defendant or plaintiff
    ''' attorney ID according to this row's role. The case is not saved here.
    ''' </summary>
    Public Sub ClearAllAttorneys()
        Dim cp As cCaseParty = Nothing
        Dim oParentCase As cCase = Nothing
        If ParentCaseParties IsNot Nothing Then
            ' Walking from the end keeps the indexes still to visit valid if Delete removes the
            ' item from the collection.
            For i As Integer = ParentCaseParties.Count - 1 To 0 Step -1
                cp = ParentCaseParties.Items(i)
                If cp.IsAnAttorney AndAlso cp.ParentCasePartyID = CasePartyID Then
                    cp.Delete(True)
                End If
            Next i
            If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
                oParentCase = ParentCaseParties.ParentCase
                If IsADefendant Then
                    oParentCase.DefendantAttorneyID = 0
                ElseIf IsAPlaintiff Then
                    oParentCase.PlaintiffAttorneyID = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes a row only when it is at Normal security and its type record allows sealing. The
    ''' type is looked up by court type when the case is reachable, otherwise by code alone.
    ''' OriginalPartyID takes the current PartyID unless the row already points at the placeholder,
    ''' in which case the stored value is kept. Assigning Party goes through PartyID, so the
    ''' case-level ID mirroring and address relinking run for the placeholder. Otherwise returns
    ''' False and leaves the row unchanged.
    ''' </summary>
    Public Function Seal(Optional ByVal sealedParty As cParty = Nothing) As Boolean
        If sealedParty Is Nothing Then sealedParty = cParty.GetSealedParty(GlobalClass)
        Dim partyType As cCasePartyType = Nothing
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowPartySeal AndAlso PartySecurity = CourtConstants.CaseSecurity.Normal Then
            ' The original ID must be captured before Party is reassigned, because that assignment
            ' replaces PartyID with the placeholder's ID.
            OriginalPartyID = If(PartyID <> sealedParty.PartyID, PartyID, OriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Sealed
            Party = sealedParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same steps as Seal, using the expunged placeholder, the AllowPartyExpunge flag and Expunged
    ''' security.
    ''' </summary>
    Public Function Expunge(Optional ByVal expungedParty As cParty = Nothing) As Boolean
        If expungedParty Is Nothing Then expungedParty = cParty.GetExpungedParty(GlobalClass)
        Dim partyType As cCasePartyType = Nothing
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowPartyExpunge AndAlso PartySecurity = CourtConstants.CaseSecurity.Normal Then
            OriginalPartyID = If(PartyID <> expungedParty.PartyID, PartyID, OriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Expunged
            Party = expungedParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same steps as Seal, using the confidential placeholder, the AllowConfidentialParty flag and
    ''' Confidential security.
    ''' </summary>
    Public Function SetConfidential(Optional ByVal confidentialParty As cParty = Nothing) As Boolean
        If confidentialParty Is Nothing Then confidentialParty = cParty.GetConfidentialParty(GlobalClass)
        Dim partyType As cCasePartyType = Nothing
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowConfidentialParty AndAlso PartySecurity = CourtConstants.CaseSecurity.Normal Then
            OriginalPartyID = If(PartyID <> confidentialParty.PartyID, PartyID, OriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Confidential
            Party = confidentialParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Finds the real party to restore. That is the stored OriginalPartyID when the type allows
    ''' sealing and the row is Sealed. For a DEF row with no stored ID, it is the previous audited
    ''' PartyID value instead. Security is reset and saved, then the party is swapped and saved
    ''' again. Returns False without changes when no positive ID is found.
    ''' </summary>
    Public Function Unseal() As Boolean
        Dim partyType As cCasePartyType = Nothing
        Dim nOriginalPartyID As Integer = 0
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowPartySeal AndAlso PartySecurity = CourtConstants.CaseSecurity.Sealed Then
            nOriginalPartyID = OriginalPartyID
        End If
        ' The audit fallback applies whenever the stored original ID is not positive on a DEF row,
        ' independent of the type and security test above.
        If OriginalPartyID <= 0 AndAlso String.Compare(CasePartyType, "DEF", True) = 0 Then
            Dim PartyIDfromAudit As Object = GetPreviousAuditValue("PartyID")
            If PartyIDfromAudit IsNot Nothing AndAlso IsNumeric(PartyIDfromAudit) Then
                ' TryParse leaves nOriginalPartyID at 0 on failure, so no restore follows.
                Integer.TryParse(PartyIDfromAudit.ToString, nOriginalPartyID)
            End If
        End If
        If nOriginalPartyID > 0 Then
            Dim originalParty As New cParty(_DB, _GlobalClass)
            originalParty.Load(nOriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Normal
            Save()
            Party = originalParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same restore steps as Unseal, gated on AllowPartyExpunge and Expunged security.
    ''' </summary>
    Public Function Unexpunge() As Boolean
        Dim partyType As cCasePartyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        Dim nOriginalPartyID As Integer = 0
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowPartyExpunge AndAlso PartySecurity = CourtConstants.CaseSecurity.Expunged Then
            nOriginalPartyID = OriginalPartyID
        End If
        If OriginalPartyID <= 0 AndAlso String.Compare(CasePartyType, "DEF", True) = 0 Then
            Dim PartyIDfromAudit As Object = GetPreviousAuditValue("PartyID")
            If PartyIDfromAudit IsNot Nothing AndAlso IsNumeric(PartyIDfromAudit) Then
                Integer.TryParse(PartyIDfromAudit.ToString, nOriginalPartyID)
            End If
        End If
        If nOriginalPartyID > 0 Then
            Dim originalParty As New cParty(_DB, _GlobalClass)
            originalParty.Load(nOriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Normal
            Save()
            Party = originalParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same restore steps as Unseal, gated on AllowConfidentialParty and Confidential security.
    ''' </summary>
    Public Function UnSetConfidential() As Boolean
        Dim partyType As cCasePartyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        Dim nOriginalPartyID As Integer = 0
        If ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing Then
            partyType = GlobalClass.CasePartyTypes.GetByCourtTypeIDCasePartyType(ParentCaseParties.ParentCase.CourtTypeID, CasePartyType)
        Else
            partyType = GlobalClass.CasePartyTypes.GetByCasePartyType(CasePartyType)
        End If
        If partyType IsNot Nothing AndAlso partyType.AllowConfidentialParty AndAlso PartySecurity = CourtConstants.CaseSecurity.Confidential Then
            nOriginalPartyID = OriginalPartyID
        End If
        If OriginalPartyID <= 0 AndAlso String.Compare(CasePartyType, "DEF", True) = 0 Then
            Dim PartyIDfromAudit As Object = GetPreviousAuditValue("PartyID")
            If PartyIDfromAudit IsNot Nothing AndAlso IsNumeric(PartyIDfromAudit) Then
                Integer.TryParse(PartyIDfromAudit.ToString, nOriginalPartyID)
            End If
        End If
        If nOriginalPartyID > 0 Then
            Dim originalParty As New cParty(_DB, _GlobalClass)
            originalParty.Load(nOriginalPartyID)
            PartySecurity = CourtConstants.CaseSecurity.Normal
            Save()
            Party = originalParty
            Save()
            Refresh()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Queries only while the stored value is 0, and caches a found ID in OriginalPartyID. A
    ''' failing lookup is swallowed and leaves 0, so later calls try again.
    ''' </summary>
    Public Function GetOriginalPartyID() As Integer
        If OriginalPartyID = 0 Then
            Try
                OriginalPartyID = cParty.GetOriginalPartyID(CasePartyID, PartyID)
            Catch ex As Exception
            End Try
        End If
        Return OriginalPartyID
    End Function
    ''' <summary>
    ''' True when the row is flagged Sealed, or when a DEF row points at the shared sealed
    ''' placeholder and the whole case is Sealed.
    ''' </summary>
    Public Function IsSealed() As Boolean
        If PartySecurity = CourtConstants.CaseSecurity.Sealed Then Return True
        If String.Compare(CasePartyType, "DEF", True) = 0 Then
            Dim sealedParty As cParty = cParty.GetSealedParty(GlobalClass)
            If PartyID = sealedParty.PartyID Then
                Return ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing AndAlso ParentCaseParties.ParentCase.CaseSecurity = CourtConstants.CaseSecurity.Sealed
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same two tests as IsSealed, for Expunged.
    ''' </summary>
    Public Function IsExpunged() As Boolean
        If PartySecurity = CourtConstants.CaseSecurity.Expunged Then Return True
        If String.Compare(CasePartyType, "DEF", True) = 0 Then
            Dim expungedParty As cParty = cParty.GetExpungedParty(GlobalClass)
            If PartyID = expungedParty.PartyID Then
                Return ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing AndAlso ParentCaseParties.ParentCase.CaseSecurity = CourtConstants.CaseSecurity.Expunged
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Like IsSealed, but the placeholder test applies to any party type, not only DEF.
    ''' </summary>
    Public Function IsConfidential() As Boolean
        If PartySecurity = CourtConstants.CaseSecurity.Confidential Then Return True
        Dim confidentialParty As cParty = cParty.GetConfidentialParty(GlobalClass)
        If PartyID = confidentialParty.PartyID Then
            Return ParentCaseParties IsNot Nothing AndAlso ParentCaseParties.ParentCase IsNot Nothing AndAlso ParentCaseParties.ParentCase.CaseSecurity = CourtConstants.CaseSecurity.Confidential
        End If
        Return False
    End Function
    ''' <summary>
    ''' True when any of the three states holds; confidential and expunged are tested before sealed.
    ''' </summary>
    Public Function IsSecure() As Boolean
        If Not IsConfidential() AndAlso Not IsExpunged() Then
            Return IsSealed()
        End If
        Return True
    End Function

    Public Overrides Function Save() As Integer
        Return MyBase.Save()
    End Function

    ''' <summary>
    ''' Match modes: 0 starts with, 1 ends with, 2 contains, 3 equals; any other value gives False.
    ''' Modes 0 to 2 compare the stored names as they are against the upper-cased input, so "smi"
    ''' matches a stored "SMITH" but not "Smith". Mode 3 upper-cases both sides. A loaded party is
    ''' required.
    ''' </summary>
    Public Function DisplayNameExists(DisplayName As String, NameMatchType As Short) As Boolean
        Select Case NameMatchType
            Case 0
                Return Party.PartyNames.Where(Function(x) x.DisplayName.StartsWith(DisplayName.ToUpper)).FirstOrDefault IsNot Nothing
            Case 1
                Return Party.PartyNames.Where(Function(x) x.DisplayName.EndsWith(DisplayName.ToUpper)).FirstOrDefault IsNot Nothing
            Case 2
                Return Party.PartyNames.Where(Function(x) x.DisplayName.Contains(DisplayName.ToUpper)).FirstOrDefault IsNot Nothing
            Case 3
                Return Party.PartyNames.Where(Function(x) x.DisplayName.ToUpper = DisplayName.ToUpper).FirstOrDefault IsNot Nothing
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Reads one column for one case-party row; non-positive IDs return 0 without a query. WITH
    ''' (NOLOCK) reads without waiting on row locks, so an uncommitted value can be returned.
    ''' </summary>
    Public Shared Function PartyIDByCasePartyID(ByVal pCasePartyID As Integer) As Integer
        If pCasePartyID <= 0 Then Return 0
        Dim nPartyID As Integer = 0
        Dim sSQL As String
        sSQL = String.Format("SELECT PartyID FROM tblCaseParty WITH (NOLOCK) WHERE CasePartyID = {0}", pCasePartyID.ToString)
        nPartyID = CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sSQL))
        Return nPartyID
    End Function

    ''' <summary>
    ''' Same lookup as PartyIDByCasePartyID, for the CaseID column.
    ''' </summary>
    Public Shared Function CaseIDByCasePartyID(ByVal pCasePartyID As Integer) As Integer
        If pCasePartyID <= 0 Then Return 0
        Dim nCaseID As Integer = 0
        Dim sSQL As String
        sSQL = String.Format("SELECT CaseID FROM tblCaseParty WITH (NOLOCK) WHERE CasePartyID = {0}", pCasePartyID.ToString)
        nCaseID = CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sSQL))
        Return nCaseID
    End Function

    ''' <summary>
    ''' Image slot 1 of the party's images for this case; Side1Image and Side2Image use slots 2 and
    ''' 3. Each needs a loaded party.
    ''' </summary>
    Public ReadOnly Property FrontImage() As Bitmap
        Get
            Return Party.GetImage(CaseID, 1)
        End Get
    End Property

    Public ReadOnly Property Side1Image() As Bitmap
        Get
            Return Party.GetImage(CaseID, 2)
        End Get
    End Property

    Public ReadOnly Property Side2Image() As Bitmap
        Get
            Return Party.GetImage(CaseID, 3)
        End Get
    End Property

#Region " Driver License Info "

    ''' <summary>
    ''' Short date text, or empty while the date is unset (Date.MinValue). The other date-text
    ''' properties below follow the same rule.
    ''' </summary>
    Public ReadOnly Property DLRevokedText() As String
        Get
            If Date.Compare(DrivingPrivilegesRevokedDate, Date.MinValue) > 0 Then
                Return DrivingPrivilegesRevokedDate.ToShortDateString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property DLReStoredText() As String
        Get
            If Date.Compare(DrivingPrivilegesRestoredDate, Date.MinValue) > 0 Then
                Return DrivingPrivilegesRestoredDate.ToShortDateString
            End If
            Return String.Empty
        End Get
    End Property

#End Region

#Region " Voting Info "

    Public ReadOnly Property VotingRevokedText() As String
        Get
            If Date.Compare(VotingPrivilegesRevokedDate, Date.MinValue) > 0 Then
                Return VotingPrivilegesRevokedDate.ToShortDateString
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property VotingRestoredText() As String
        Get
            If Date.Compare(VotingPrivilegesRestoredDate, Date.MinValue) > 0 Then
                Return VotingPrivilegesRestoredDate.ToShortDateString
            End If
            Return String.Empty
        End Get
    End Property

#End Region

#Region " Examining Doctor "

    Private _examiningDoctorText As String = String.Empty
    ''' <summary>
    ''' Caches the doctor's display name after the first load, and the ExaminingDoctorPartyID setter
    ''' empties the cache so a changed ID is reloaded. A name that loads as empty is fetched again
    ''' on every read.
    ''' </summary>
    Public ReadOnly Property ExaminingDoctorText() As String
        Get
            If _examiningDoctorText.Length = 0 AndAlso ExaminingDoctorPartyID > 0 Then
                Dim doc As New cParty(_DB_, GlobalClass)
                doc.Load(ExaminingDoctorPartyID)
                _examiningDoctorText = doc.DisplayName
                doc.Dispose()
            End If
            Return _examiningDoctorText
        End Get
    End Property

    Public Overrides Property ExaminingDoctorPartyID() As Integer
        Get
            Return MyBase.ExaminingDoctorPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Clearing the cached text here keeps ExaminingDoctorText in step with the ID.
            MyBase.ExaminingDoctorPartyID = Value
            _examiningDoctorText = String.Empty
        End Set
    End Property

    Public ReadOnly Property ExaminingDoctorAssgnedDateText() As String
        Get
            Dim txt As String = String.Empty
            If Date.Compare(ExaminingDoctorAssignedDate, Date.MinValue) > 0 Then
                txt = ExaminingDoctorAssignedDate.ToShortDateString
            End If
            Return txt
        End Get
    End Property

#End Region

#Region " Examining Psychiatrist "

    Private _examiningPsychiatristText As String = String.Empty
    ''' <summary>
    ''' Same caching scheme as ExaminingDoctorText, for the psychiatrist.
    ''' </summary>
    Public ReadOnly Property ExaminingPsychiatristText() As String
        Get
            If _examiningPsychiatristText.Length = 0 AndAlso ExaminingPsychiatristPartyID > 0 Then
                Dim doc As New cParty(_DB_, GlobalClass)
                doc.Load(ExaminingPsychiatristPartyID)
                _examiningPsychiatristText = doc.DisplayName
                doc.Dispose()
            End If
            Return _examiningPsychiatristText
        End Get
    End Property

    Public Overrides Property ExaminingPsychiatristPartyID() As Integer
        Get
            Return MyBase.ExaminingPsychiatristPartyID
        End Get
        Set(ByVal Value As Integer)
            MyBase.ExaminingPsychiatristPartyID = Value
            _examiningPsychiatristText = String.Empty
        End Set
    End Property

    Public ReadOnly Property ExaminingPsychiatristAssignedDateText() As String
        Get
            Dim txt As String = String.Empty
            If Date.Compare(ExaminingPsychiatristAssignedDate, Date.MinValue) > 0 Then
                txt = ExaminingPsychiatristAssignedDate.ToShortDateString
            End If
            Return txt
        End Get
    End Property

#End Region

#Region " Examining Neutral Party "

    Private _examiningNeutralPartyText As String = String.Empty
    ''' <summary>
    ''' Same caching scheme as ExaminingDoctorText, for the neutral party.
    ''' </summary>
    Public ReadOnly Property ExaminingNeutralPartyText() As String
        Get
            If _examiningNeutralPartyText.Length = 0 AndAlso ExaminingNeutralPartyPartyID > 0 Then
                Dim doc As New cParty(_DB_, GlobalClass)
                doc.Load(ExaminingNeutralPartyPartyID)
                _examiningNeutralPartyText = doc.DisplayName
                doc.Dispose()
            End If
            Return _examiningNeutralPartyText
        End Get
    End Property

    Public Overrides Property ExaminingNeutralPartyPartyID() As Integer
        Get
            Return MyBase.ExaminingNeutralPartyPartyID
        End Get
        Set(ByVal Value As Integer)
            MyBase.ExaminingNeutralPartyPartyID = Value
            _examiningNeutralPartyText = String.Empty
        End Set
    End Property

    Public ReadOnly Property ExaminingNeutralPartyAssignedDateText() As String
        Get
            Dim txt As String = String.Empty
            If Date.Compare(ExaminingNuetralPartyAssignedDate, Date.MinValue) > 0 Then
                txt = ExaminingNuetralPartyAssignedDate.ToShortDateString
            End If
            Return txt
        End Get
    End Property

#End Region

#Region "' CSM changes '"

    ''' <summary>
    ''' Releases the party and drops the references to the case-address and relationship collections
    ''' held in the inherited fields.
    ''' </summary>
    Public Overridable Sub NullifyChildCollections()
        ClearParty()
        _FKT_CasePartyAddresses = Nothing
        _FKT_CasePartyRelationshipsByCasePartyID = Nothing
        _FKT_CasePartyRelationshipsByRelatedCasePartyID = Nothing
    End Sub

#End Region

#Region " Current Address "

    ''' <summary>
    ''' Never returns Nothing. Prefers the case address with the latest ModifyDate, using CreateDate
    ''' when ModifyDate is unset. Next comes the party's current address. Last is an unsaved
    ''' placeholder whose Address1 reads "NO ADDRESS AVAILABLE"; SuppressDirty is set on it so the
    ''' placeholder text is not treated as an edit.
    ''' </summary>
    Public ReadOnly Property CurrentAddress() As cPartyAddress
        Get
            Dim cpa As New cPartyAddress(_DB, GlobalClass)
            ' Nothing converted to Date is Date.MinValue, so this comparison tests for an unset
            ' ModifyDate.
            Dim pa As cCasePartyAddress = CasePartyAddresses.OrderByDescending(Function(x) If(Date.Compare(x.ModifyDate, Nothing) = 0, CreateDate, x.ModifyDate)).FirstOrDefault
            If pa IsNot Nothing Then
                cpa.Load(pa.PartyAddressID)
            End If
            ' A PartyAddressID of 0 or less means no case address was loaded.
            If cpa.PartyAddressID <= 0 AndAlso Party IsNot Nothing Then
                cpa.Dispose()
                cpa = Nothing
                cpa = Party.CurrentAddress
            End If
            If cpa Is Nothing Then
                cpa = New cPartyAddress(_DB_, GlobalClass)
                cpa.SuppressDirty = True
                cpa.Address1 = "NO ADDRESS AVAILABLE"
            ElseIf cpa.PartyAddressID <= 0 Then
                cpa.SuppressDirty = True
                cpa.Address1 = "NO ADDRESS AVAILABLE"
            End If
            Return cpa
        End Get
    End Property

#End Region

#Region " Attribute Collection "

    ''' <summary>
    ''' Filled by LoadCasePartyAttributesCollection and emptied by Dispose.
    ''' </summary>
    Private _attributes As List(Of cAttribute) = Nothing

    ''' <summary>
    ''' Rebuilds when the list was never built, or when it came out empty although attribute rows
    ''' now exist.
    ''' </summary>
    Public ReadOnly Property AttributeCollection As List(Of cAttribute)
        Get
            If _attributes Is Nothing OrElse (_attributes.Count = 0 AndAlso CasePartyAttributes.Count > 0) Then
                LoadCasePartyAttributesCollection()
            End If
            Return _attributes
        End Get
    End Property

    ''' <summary>
    ''' Starts a new empty list, then fills it from the first attribute row only. The template keyed
    ''' by "CasePartyAttributes" plus the case's court type code is preferred, with the plain key as
    ''' fallback. Only template objects on tblCasePartyAttribute are used, in RowSequence order.
    ''' Each one carries its question, object type and the row's current value for that field. An
    ''' unreachable case leaves the list empty.
    ''' </summary>
    Public Sub LoadCasePartyAttributesCollection()
        _attributes = New List(Of cAttribute)
        If CasePartyAttributes.Count > 0 Then
            Dim CasePartyAttribute As cCasePartyAttribute = CasePartyAttributes.ElementAt(0)
            ' here we will loop the template objects to get the objects actually used by
            ' the template and to get the sort they were added to the collection.
            If ParentCaseParties Is Nothing OrElse ParentCaseParties.ParentCase Is Nothing Then Exit Sub
            Dim t As cTemplate = GlobalClass.Templates.Where(Function(x) x.TemplateKey = "CasePartyAttributes" & ParentCaseParties.ParentCase.CourtTypeCode).FirstOrDefault
            If t Is Nothing Then t = GlobalClass.Templates.Where(Function(x) x.TemplateKey = "CasePartyAttributes").FirstOrDefault
            If t IsNot Nothing Then
                Dim oAttribute As cAttribute = Nothing
                For Each to1 As cTemplateObject In t.TemplateObjects.OrderBy(Function(x) x.RowSequence)
                    If String.Compare(to1.FieldTableName, "tblCasePartyAttribute", True) = 0 Then
                        oAttribute = New cAttribute
                        With oAttribute
                            .Sequence = to1.RowSequence
                            .FieldName = to1.FieldName
                            .FieldQuestion = to1.FieldQuestion
                            .ObjectType = to1.ObjectType
                            .Value = CasePartyAttribute.FieldByName(to1.FieldName)
                        End With
                        _attributes.Add(oAttribute)
                    End If
                Next to1
            End If
        End If
    End Sub

#End Region

#Region "' Get Display Address "

    ''' <summary>
    ''' Returns the first party address of the given type, matched exactly and case-sensitively, or
    ''' an empty string when none matches.
    ''' </summary>
    Public Function GetDisplayAddressByType(ByVal type As String) As String
        If Party IsNot Nothing AndAlso Party.PartyAddresses.Count > 0 Then
            Dim address As cPartyAddress = Party.PartyAddresses.FirstOrDefault(Function(x) x.AddressType = type)
            If address IsNot Nothing Then
                Return address.DisplayAddress
            End If
        End If
        Return ""
    End Function

#End Region

#Region "' Get Address By Type '"

    ''' <summary>
    ''' With active True, returns only the active addresses of the type; with False, every address
    ''' of the type. Never returns Nothing.
    ''' </summary>
    Public Function GetAddressesByType(ByVal type As String, Optional ByVal active As Boolean = True) As List(Of cPartyAddress)
        If Party IsNot Nothing AndAlso Party.PartyAddresses.Count > 0 Then
            Return Party.PartyAddresses.Where(Function(x) (x.AddressType = type AndAlso ((x.Active AndAlso active) OrElse Not active))).ToList
        End If
        Return New List(Of cPartyAddress)
    End Function

#End Region

#Region " Attribute "

    ''' <summary>
    ''' Writes the value into the first attribute row and saves it. Does nothing when there is no
    ''' row or the field name is not one of its fields.
    ''' </summary>
    Public Sub SaveAttribute(ByVal att As cAttribute)
        If CasePartyAttributes.Count > 0 Then
            If CasePartyAttributes.ElementAt(0).FieldExists(att.FieldName) Then
                CasePartyAttributes.ElementAt(0).FieldByName(att.FieldName) = att.Value
                CasePartyAttributes.ElementAt(0).Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverse of SaveAttribute: reloads att.Value from the first attribute row under the same
    ''' conditions.
    ''' </summary>
    Public Sub RefreshAttribute(ByVal att As cAttribute)
        If CasePartyAttributes.Count > 0 Then
            If CasePartyAttributes.ElementAt(0).FieldExists(att.FieldName) Then
                att.Value = CasePartyAttributes.ElementAt(0).FieldByName(att.FieldName)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Role tags that MemoryCasePartyTypeClassification can hold; this class itself only gives that
    ''' property its default of None.
    ''' </summary>
    Public Enum CasePartyTypeClassification
        None
        FirstDefendant
        FirstPlaintiff
        DefendantAttorney
        PlaintiffAttorney
    End Enum

    Public Property MemoryCasePartyTypeClassification As CasePartyTypeClassification = CasePartyTypeClassification.None

    ''' <summary>
    ''' Reading this has side effects. A non-blank PartyAlertCode found in the "PartyAlerts" lookup
    ''' group becomes a saved alert row when no alert with that code exists, and the field is then
    ''' cleared. If such an alert already exists, the code stays in the field.
    ''' </summary>
    Public Overrides ReadOnly Property CasePartyAlerts() As cCasePartyAlerts
        Get
            If PartyAlertCode.Trim.Length > 0 AndAlso GlobalClass.Lookups.GetByCodeLookupGroup(PartyAlertCode, "PartyAlerts") IsNot Nothing Then
                If MyBase.CasePartyAlerts.Where(Function(x) x.PartyAlertCode = PartyAlertCode).FirstOrDefault Is Nothing Then
                    Dim alert As cCasePartyAlert = MyBase.CasePartyAlerts.CreateNew
                    alert.PartyAlertCode = PartyAlertCode
                    ' The field is cleared on this row only; this row is not saved here, while the
                    ' new alert is.
                    PartyAlertCode = String.Empty
                    alert.Save()
                End If
            End If
            Return MyBase.CasePartyAlerts
        End Get
    End Property

End Class
