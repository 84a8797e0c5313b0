' Court citation business logic built on the base citation class. It keeps the citation tied to
' its parent case, its charge and an automatically created case docket. It also recalculates fines
' when speed or zone fields change, and it decides and validates what the citation will send to
' TCATS. Event handlers on CaseID, jurisdiction, violation date and general property changes push
' values onto the parent case and charge, and they mark the citation for a TCATS re-check. Save
' stamps completion and runs SetTCATSFields when that mark is set, then saves the base record and
' the cached auto docket. Validation writes newline-separated messages, each ending in a '~'
' form-location string, into TCATSErrors.
Imports System.Text
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports System.Runtime.Remoting.Messaging
Imports CourtDataLayer.DataBaseShared
Imports FENRIZA.Court.DTO


Partial Public Class cCitation
    Inherits cBaseCitation

    ''' <summary>
    ''' Cached auto docket returned by CitationAutoDocket. It is filled only when this object loads
    ''' or creates the docket itself. It is cleared by AssignCitationToCase so that the next lookup
    ''' goes through the parent case's dockets.
    ''' </summary>
    Private _CitationAutoDocket As cCaseDocket = Nothing
    ''' <summary>
    ''' Backing value for MemoryCaseChargeID. Zero or less means "not known yet", so the getter
    ''' queries again on each read until it gets a positive value.
    ''' </summary>
    Private _MemoryCaseChargeID As Integer = 0
    ''' <summary>
    ''' One-shot request for SetTCATSFields to recompute flags even when no database field changed.
    ''' SetTCATSFields always resets it in its Finally block.
    ''' </summary>
    Private _DoTCATSValidation As Boolean = False
    Private _document As cDocument
    Public BatchItemNumber As Integer = 1
    Public BatchTotalCount As Integer = 1
    ''' <summary>
    ''' Set to True by the parameterized constructor. No other code here reads or changes it.
    ''' </summary>
    Private _newrecord As Boolean = False
    ''' <summary>
    ''' Set by the property-change handlers when a TCATS-relevant property changes. Save checks it
    ''' to decide whether to run SetTCATSFields, then clears it after the base save.
    ''' </summary>
    Private _ValidateCitationForTCATS As Boolean = False
    Public Property CourtType As cCourtType = Nothing
    ''' <summary>
    ''' When True, CitationAutoDocket loads the docket with the current CaseDocketID into the newly
    ''' created docket object before filling its fields, instead of starting from a blank one.
    ''' </summary>
    Public Property Consolidating As Boolean = False

    ''' <summary>
    ''' Lazily loaded images whose source is this citation row. Used by Documents only when no auto
    ''' docket applies, and disposed in Dispose.
    ''' </summary>
    Private _docs As cDocuments = Nothing

    Public Property MemoryArrestingCaseNumber As String = String.Empty

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        ' A citation built through this constructor is flagged as new. The flag is only a property
        ' here; nothing in this class branches on it.
        NewRecord = True
    End Sub

    ''' <summary>
    ''' The Obsolete attribute is given True as its error argument, so any code that calls this
    ''' parameterless constructor fails to compile. Only the database-and-global constructor can be
    ''' used.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

    ''' <summary>
    '''  Sets ID JurisdictionID on parent case from citation
    ''' </summary>
    Private Sub SetJurisdictionIDOnParentCase()
        ' Copies the citation's jurisdiction to the case only when the citation has one and the
        ' case has none (JurisdictionID 0). An existing case jurisdiction is never overwritten.
        ' Example: citation 5 and case 0 gives case 5, but citation 5 and case 3 leaves the case
        ' at 3.
        If JurisdictionID > 0 AndAlso ParentCase IsNot Nothing Then
            If ParentCase.JurisdictionID = 0 Then
                ParentCase.JurisdictionID = Me.JurisdictionID
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the JurisdictionIDChanged event of the Citation control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cCitation_JurisdictionIDChanged(sender As Object, e As EventArgs) Handles Me.JurisdictionIDChanged
        ' Runs on every jurisdiction change, so a citation added to a case without a jurisdiction
        ' fills it in as soon as its own jurisdiction is set.
        SetJurisdictionIDOnParentCase()
    End Sub


    ''' <summary>
    ''' Re-applies the configured citation auto-docket code to an existing docket. If the docket's
    ''' code differs from the code configured now, it switches the code, re-parses the docket text
    ''' and default date through the parser with this citation as owner, and saves both docket and
    ''' case. Nothing happens when the citation has no case.
    ''' </summary>
    Public Sub CheckCitationAutoDocketCode()
        If CaseID > 0 Then
            ' The citation is saved first so that it has a CitationID before it is looked up in or
            ' added to the parent case's collections.
            Me.Save()

            If ParentCase IsNot Nothing AndAlso Not ParentCase.Citations.Contains(CitationID) Then ParentCase.Citations.Add(Me)

            ' CitationAutoDocket() is called here and again on the next lines. Its first call may
            ' create and save a docket, and later calls return the cached or case-held instance.
            If ParentCase IsNot Nothing AndAlso CitationAutoDocket() IsNot Nothing AndAlso Not ParentCase.CaseDockets.Contains(CitationAutoDocket.CaseDocketID) Then ParentCase.CaseDockets.Add(CitationAutoDocket)

            ' Docket codes are looked up by default image name, first with the case's court type
            ' code appended and then with the bare name. For example, court type "TR" tries
            ' "CitationAutoDocketTR" before "CitationAutoDocket".
            If CitationAutoDocket() IsNot Nothing AndAlso ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
                'CitationAutoDocketCitation is the default docket image name for this kind of auto docket code
                Dim dcode As cDocketCode = GlobalClass.DocketCodes.GetByDefaultImageNameCommaDelimitedList("CitationAutoDocket" & ParentCase.CourtTypeCode)
                If dcode Is Nothing Then
                    dcode = GlobalClass.DocketCodes.GetByDefaultImageNameCommaDelimitedList("CitationAutoDocket")
                End If

                If dcode IsNot Nothing Then
                    ' Only a changed code triggers re-parsing. If the code already matches, the
                    ' docket text and date are left exactly as they are.
                    If CitationAutoDocket().DocketCodeID <> dcode.DocketCodeID Then
                        CitationAutoDocket.DocketCodeID = dcode.DocketCodeID

                        With CitationAutoDocket
                            Dim hasAutoText As Boolean = False
                            Using aParser As New ElvaRo.FENRIZAParser(False)
                                aParser.OwnerObject = Me
                                aParser.Text = dcode.DocketText
                                .DocketText = aParser.Run(hasAutoText)

                                ' The same parser instance is reused for the date template.
                                ' hasAutoText is reset so that the flag from the text run does not
                                ' decide whether the date string is used.
                                aParser.Text = dcode.DocketDateDefault
                                hasAutoText = False
                                Dim dtString As String = aParser.Run(hasAutoText)
                                If Not hasAutoText Then
                                    ' Date.TryParse is given the DocketDate property ByRef. VB
                                    ' copies the result back, so a failed parse leaves DocketDate
                                    ' as Date.MinValue, which equals Nothing, and the next check
                                    ' replaces it with the database's current time.
                                    Date.TryParse(dtString, .DocketDate)
                                End If
                                ' Covers three cases: the parser reported auto text, the parse
                                ' failed, or the template was empty. In each, the docket gets the
                                ' database server's current date and time instead of an empty
                                ' date.
                                If .DocketDate = Nothing Then
                                    .DocketDate = GlobalClass.Database.GetCurrentDateTime
                                End If
                            End Using
                            .DocketIcon = 1
                            .Save()
                        End With

                        ' Saving the parent case persists the collections that the citation and
                        ' docket were just added to.
                        Me.ParentCase.Save()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Handles the CaseIDChanged event of the Citation control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cCitation_CaseIDChanged(sender As Object, e As EventArgs) Handles Me.CaseIDChanged
        ' The docket's CaseID is updated before the CaseID check, so moving the citation off a
        ' case (CaseID 0) also clears the case link on its docket.
        If CitationAutoDocket() IsNot Nothing Then
            CitationAutoDocket.CaseID = CaseID
        End If

        ' With a real case, the citation is saved, registered in the case's citation and docket
        ' collections, and gives the case its jurisdiction. CheckCitationAutoDocketCode is then
        ' called; it saves and checks membership again before reconciling the docket code.
        If CaseID > 0 Then
            Me.Save()

            If ParentCase IsNot Nothing AndAlso Not ParentCase.Citations.Contains(CitationID) Then ParentCase.Citations.Add(Me)

            If ParentCase IsNot Nothing AndAlso CitationAutoDocket() IsNot Nothing AndAlso Not ParentCase.CaseDockets.Contains(CitationAutoDocket.CaseDocketID) Then ParentCase.CaseDockets.Add(CitationAutoDocket)

            SetJurisdictionIDOnParentCase()

            CheckCitationAutoDocketCode()
        End If

    End Sub


    ''' <summary>
    ''' Handles the CitationNumberChanged event of the Citation control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cCitation_CitationNumberChanged(sender As Object, e As EventArgs) Handles Me.CitationNumberChanged
        ' The call is made only for its side effect. CitationAutoDocket creates and saves a docket
        ' when the number is non-empty and none exists yet. The returned docket is discarded.
        If CitationNumber.Length > 0 Then CitationAutoDocket()
    End Sub


    ''' <summary>
    ''' Handles the TCATSFlagChanged event of the Citation control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cCitation_TCATSFlagChanged(sender As Object, e As EventArgs) Handles Me.TCATSFlagChanged, Me.TCATSDispositionChanged
        ' The case is told about a TCATS flag or disposition change only while the citation has no
        ' validation errors. A citation with errors does not trigger the case-level update.
        If TCATSErrors = String.Empty Then
            If ParentCitations IsNot Nothing AndAlso ParentCitations.ParentCase IsNot Nothing Then
                Dim cc As cCase = ParentCitations.ParentCase
                cc.TCATSFlagChanged()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles ViolationDateChanged event of the cCitation control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' <remarks>
    '''  We need to update the OffenseDate in the ParentCaseCharge's TableChanges
    ''' </remarks>
    Private Sub cCitation_ViolationDateChanged(sender As Object, e As EventArgs) Handles Me.ViolationDateChanged
        ' Keeps the charge's offense date equal to the citation's violation date. The inequality
        ' test avoids setting it, and raising change tracking, when the two already match.
        If ParentCaseCharge IsNot Nothing AndAlso ParentCaseCharge.OffenseDate <> Me.ViolationDate Then
            ParentCaseCharge.OffenseDate = Me.ViolationDate
        End If
    End Sub


    Public Property NewRecord() As Boolean
        Get
            Return _newrecord
        End Get
        Set(ByVal value As Boolean)
            _newrecord = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether [validate citation for TCATS]
    ''' </summary>
    ''' <value><c>true</c> if [validate citation for TCATS]; otherwise, <c>false</c>.</value>
    Public Property ValidateCitationForTCATS() As Boolean
        Get
            Return _ValidateCitationForTCATS
        End Get
        Set(ByVal value As Boolean)
            _ValidateCitationForTCATS = value

        End Set
    End Property

    '''<summary>
    ''' Gets the document object associated with the citation.
    '''</summary>
    Public ReadOnly Property Document() As cDocument
        Get
            ' Loaded once on first access, and only when DocumentID is positive. With no document
            ' ID the property returns Nothing.
            If _document Is Nothing Then
                If DocumentID > 0 Then
                    _document = New cDocument(Me._DB, GlobalClass)
                    _document.Load(DocumentID)
                End If
            End If
            Return _document
        End Get
    End Property

    Public ReadOnly Property Documents() As cDocuments
        Get
            ' When the citation has a docket ID and the docket resolves, its images are the
            ' docket's documents. Otherwise the images still attached to the citation row are
            ' queried once, ordered by document then page sequence, and cached in _docs.
            If CaseDocketID > 0 AndAlso Me.CitationAutoDocket IsNot Nothing Then
                Return CitationAutoDocket.Documents
            Else
                If _docs Is Nothing Then
                    Dim tsql As String = String.Format("SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblCitation' AND SourceTableID = {0} ORDER BY DocumentSequence,PageSequence", CitationID)
                    _docs = New cDocuments(_DB_, GlobalClass)
                    _docs.Load(tsql)
                End If
                Return _docs
            End If

        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the document ID.
    ''' </summary>
    ''' <remarks>
    ''' This document ID represents the ID of the image document associated with the citation
    ''' and is different from the document ID of the auto-created docket.
    ''' </remarks>
    Public Overrides Property DocumentID() As Integer
        Get
            Return MyBase.DocumentID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the lazy getter, a positive ID loads the matching document immediately, so
            ' Document reflects the new ID at once.
            MyBase.DocumentID = Value
            If Value > 0 Then
                _document = New cDocument(Me._DB, GlobalClass)
                _document.Load(Value)
            End If
        End Set
    End Property

    Public Property DoTCATSValidation() As Boolean
        Get
            Return _DoTCATSValidation
        End Get
        Set(ByVal b As Boolean)
            _DoTCATSValidation = b
        End Set
    End Property

    Public Property MemoryCaseChargeID() As Integer
        Get
            ' Looks up the charge ID for this citation and case only when nothing positive is
            ' cached and the citation has been saved. A zero result is not cached as a final
            ' answer.
            If _MemoryCaseChargeID <= 0 Then
                If CitationID > 0 Then
                    _MemoryCaseChargeID = cCaseCharge.CaseChargeIDByCitationID(CitationID, CaseID)
                End If
            End If
            Return _MemoryCaseChargeID
        End Get
        Set(ByVal i As Integer)
            _MemoryCaseChargeID = i
        End Set
    End Property

    ''' <summary>
    ''' Represents a strongly typed version of the Base TCATS Flag
    ''' </summary>
    ''' <value>The t CATS flag.</value>
    Public Property eTCATSFlag() As enumTCATSFlag
        Get
            ' Converts the base record's numeric TCATSFlag to the enum. Enum.ToObject does not
            ' reject values outside the enum, so an unknown stored number comes back as an
            ' undefined enum value rather than an error.
            Return CType([Enum].ToObject(GetType(enumTCATSFlag), MyBase.TCATSFlag), enumTCATSFlag)
        End Get
        Set(value As enumTCATSFlag)
            ' Writes the enum back to the base class as a 16-bit integer.
            MyBase.TCATSFlag = ElvaRo.Conversion.CInt16FromObj(value)
        End Set
    End Property

    Public Overrides Property CitationNumber() As String
        Get
            Return MyBase.CitationNumber
        End Get
        Set(ByVal Value As String)
            MyBase.CitationNumber = Value
        End Set
    End Property

    Public Overrides Property CheckDigit() As String
        Get
            Return MyBase.CheckDigit
        End Get
        Set(ByVal value As String)
            MyBase.CheckDigit = value
        End Set
    End Property

    ''' <summary>
    ''' A changed ActualSpeed makes the charge's fine follow the statute again, because statute fine
    ''' amounts can depend on speed.
    ''' </summary>
    Public Overrides Property ActualSpeed() As Integer
        Get
            Return MyBase.ActualSpeed
        End Get
        Set(ByVal value As Integer)
            ' Reads the base class's backing field directly, so setting the same speed again skips
            ' both the base setter and the fine recalculation.
            If _ActualSpeed = value Then Return
            MyBase.ActualSpeed = value
            ' SuppressDirty skips the recalculation, for example while values are loaded rather
            ' than edited.
            If SuppressDirty = False Then
                Dim cc As cCaseCharge = Me.ParentCaseCharge
                If cc IsNot Nothing Then
                    ' OverrideFeeBaseFineAmount is raised while the charge fine is recomputed and
                    ' the fees are rewritten, then lowered again.
                    cc.OverrideFeeBaseFineAmount = True
                    cc.FineAmount = cc.GetStatuteFineAmount
                    ' Only unpaid FINE fees linked to this charge take the new amount. A fee with
                    ' any payment keeps its old base fine. Each matching fee is saved immediately.
                    For Each cf As cCaseFee In Me.ParentCase.CaseFees
                        If cf.Fee.FeeType = CourtConstants.eFeeType.FINE _
                            AndAlso cf.AmountPaid = 0 _
                            AndAlso cf.CaseChargeID = cc.CaseChargeID Then 'Make sure it is linked properly
                            cf.BaseFineAmount = cc.FineAmount
                            cf.Save()
                        End If
                    Next
                    cc.OverrideFeeBaseFineAmount = False
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same fine recalculation as ActualSpeed, triggered by a change to the posted limit.
    ''' </summary>
    Public Overrides Property PostedSpeed() As Integer
        Get
            Return MyBase.PostedSpeed
        End Get
        Set(ByVal value As Integer)
            If _PostedSpeed = value Then Return
            MyBase.PostedSpeed = value
            If SuppressDirty = False Then
                Dim cc As cCaseCharge = Me.ParentCaseCharge
                If cc IsNot Nothing Then
                    cc.OverrideFeeBaseFineAmount = True
                    cc.FineAmount = cc.GetStatuteFineAmount
                    For Each cf As cCaseFee In Me.ParentCase.CaseFees
                        If cf.Fee.FeeType = CourtConstants.eFeeType.FINE _
                            AndAlso cf.AmountPaid = 0 _
                            AndAlso cf.CaseChargeID = cc.CaseChargeID Then 'Make sure it is linked properly
                            cf.BaseFineAmount = cc.FineAmount
                            cf.Save()
                        End If
                    Next
                    cc.OverrideFeeBaseFineAmount = False
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Zone changes go through the same recalculation. Here the override flag is reset in a Finally
    ''' block, so it is lowered even if a fee save throws.
    ''' </summary>
    Public Overrides Property ConstructionZone() As Boolean
        Get
            Return MyBase.ConstructionZone
        End Get
        Set(ByVal Value As Boolean)
            If _ConstructionZone = Value Then Return
            MyBase.ConstructionZone = Value
            If SuppressDirty = False Then
                Dim cc As cCaseCharge = Me.ParentCaseCharge
                If cc IsNot Nothing Then
                    Try
                        cc.OverrideFeeBaseFineAmount = True
                        cc.FineAmount = cc.GetStatuteFineAmount
                        For Each cf As cCaseFee In Me.ParentCase.CaseFees
                            If cf.Fee.FeeType = CourtConstants.eFeeType.FINE _
                                AndAlso cf.AmountPaid = 0 _
                                AndAlso cf.CaseChargeID = cc.CaseChargeID Then 'Make sure it is linked properly
                                cf.BaseFineAmount = cc.FineAmount
                                cf.Save()
                            End If
                        Next
                    Finally
                        cc.OverrideFeeBaseFineAmount = False
                    End Try
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' School-zone changes follow the ConstructionZone pattern, including the Finally reset of the
    ''' charge's override flag.
    ''' </summary>
    Public Overrides Property SchoolZone() As Boolean
        Get
            Return MyBase.SchoolZone
        End Get
        Set(ByVal Value As Boolean)
            If _SchoolZone = Value Then Return
            MyBase.SchoolZone = Value
            If SuppressDirty = False Then
                Dim cc As cCaseCharge = Me.ParentCaseCharge
                If cc IsNot Nothing Then
                    Try
                        cc.OverrideFeeBaseFineAmount = True
                        cc.FineAmount = cc.GetStatuteFineAmount
                        For Each cf As cCaseFee In Me.ParentCase.CaseFees
                            If cf.Fee.FeeType = CourtConstants.eFeeType.FINE _
                                AndAlso cf.AmountPaid = 0 _
                                AndAlso cf.CaseChargeID = cc.CaseChargeID Then 'Make sure it is linked properly
                                cf.BaseFineAmount = cc.FineAmount
                                cf.Save()
                            End If
                        Next
                    Finally
                        cc.OverrideFeeBaseFineAmount = False
                    End Try
                End If
            End If

        End Set
    End Property

    Public ReadOnly Property SpeedLimitOverage() As Integer
        Get
            ' Never negative. Example: actual 70 and posted 55 gives 15, while actual 50 and
            ' posted 55 gives 0.
            If ActualSpeed > PostedSpeed Then
                Return ActualSpeed - PostedSpeed
            End If

            Return 0
        End Get
    End Property

    Public ReadOnly Property ParentCaseCharge() As cCaseCharge
        Get
            If ParentCitations IsNot Nothing _
            AndAlso ParentCitations.ParentCase IsNot Nothing _
            AndAlso ParentCitations.ParentCase.CaseCharges IsNot Nothing Then

                ' The charge is found in the case's charge list by this citation's ID, so the
                ' citation must have a CitationID for the lookup to match. It returns Nothing when
                ' the citation is not in a collection that has a case.
                Return ParentCitations.ParentCase.CaseCharges.GetByCitationID(CitationID)

            End If

            Return Nothing
        End Get

    End Property

    Public ReadOnly Property ParentCase() As cCase
        Get
            If ParentCitations IsNot Nothing _
             AndAlso ParentCitations.ParentCase IsNot Nothing Then
                ' The case comes only through the owning citations collection. A citation loaded
                ' on its own has no ParentCase even when its CaseID is set.
                Return ParentCitations.ParentCase
            End If

            Return Nothing
        End Get

    End Property

    Public Overrides Property ViolationTime() As Date
        Get
            Return MyBase.ViolationTime
        End Get
        Set(ByVal Value As Date)
            ' Only the time of day is kept. The date part is always 1 January 1900, so 14:35:20 on
            ' any day is stored as that fixed date at 14:35:20. Milliseconds are dropped.
            Dim d As New Date(1900, 1, 1, Value.Hour, Value.Minute, Value.Second)
            MyBase.ViolationTime = d
        End Set
    End Property

    Public ReadOnly Property Officer() As cParty
        Get
            ' Without a global context, a standalone party is loaded from the officer ID.
            ' Otherwise the officer comes from the cached officer collection.
            If _GlobalClass Is Nothing Then
                Dim officerParty As New cParty(Nothing, Nothing)
                officerParty.Load(Me.OfficerID)
                Return officerParty
            End If

            Return _GlobalClass.PartyOfficers.Item(Me.OfficerID)

        End Get

    End Property


    Private Sub CheckPropertyChangeForTCATS(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' The setting picks between per-field configuration rows and the fixed list of exempt
        ' property names. Both paths only ever set _ValidateCitationForTCATS to True.
        If GlobalClass.Settings.UseFieldDefaultSendToTCATS Then
            CheckPropertyChangeForTcatsWithFieldDefaults(e.PropertyName)
        Else
            CheckPropertyChangeForTcatsClassic(e.PropertyName)
        End If
    End Sub

    ''' <summary>
    ''' Checks the property change for TCATS with field defaults and finer control
    ''' </summary>
    ''' <param name="propertyName">Name of the property.</param>
    Private Sub CheckPropertyChangeForTcatsWithFieldDefaults(propertyName As String)
        ' A field with no configuration row, or one set to NoAction, leaves the flag unchanged.
        ' Only the automatic-if-value and manual options mark the citation, and other option
        ' values are ignored.
        Dim fd As cFieldDefault = GlobalClass.FieldDefaults_GetByTableNameFieldName(Me.GetTableName, propertyName)
        If fd IsNot Nothing AndAlso fd.SendToTCATS <> CourtConstants.eSendToTCATS.NoAction Then
            Dim valid As Boolean = False
            Select Case fd.SendToTCATS
                Case CourtConstants.eSendToTCATS.YesAutomaticallyIfHasValue, CourtConstants.eSendToTCATS.YesManually
                    valid = True
            End Select
            If valid Then
                _ValidateCitationForTCATS = True

            End If
        End If
    End Sub

    Private Sub CheckPropertyChangeForTcatsClassic(ByVal propertyName As String)
        ' The names listed below are bookkeeping, linkage or fields the classic rules do not
        ' check, and a change to them does nothing. Any other property name, including ones added
        ' later, marks the citation for TCATS re-checking.
        Select Case propertyName
            Case "CaseDocketID", "TemplateID", "TemplateHighlightID", "DocumentID", "BatchID", "FHPID", _
            "Status", "CompleteDate", "CompleteByUserID", "CheckOutDate", "CheckOutByUserID", "TCATSLastID", _
            "TCATSErrors", "TCATSHasErrors", "TCATSFlag", "TCATSDisposition", "SendToTCATS", "CreateByUserID", _
            "CreateDate", "ModifyByUserID", "ModifyDate", "ViolationCityName", "VehicleYear", "VehicleMake", _
            "VehicleStyle", "VehicleColor", "VehicleTagNumber", "VehicleTrailerTagNumber", "VehicleState", _
            "VehicleTagExpirationYear", "CompanionCitation", "ViolationLocation", "DistanceFeet", "DistanceMiles", _
            "DirectionN", "DirectionS", "DirectionE", "DirectionW", "OfNode", "RoadType", "OtherComments", "FLDLEdit", _
            "MethodOfArrest", "CriminalCourtAppearanceRequired", "InfractionCourtAppearanceRequired", "CourtDate", _
            "ArrestDeliveredTo", "ArrestDeliveredDate", "OfficerID", "CriminalIndicator", "FineAmount", _
            "OfficerInformation", "DUIBAROffice", "CaseID"

            Case Else
                _ValidateCitationForTCATS = True
        End Select

    End Sub

    Public Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged

        ' CaseID changes are also handled by cCitation_CaseIDChanged. This handler only moves an
        ' existing or newly created auto docket to a positive case. It does not save the citation
        ' or the docket.
        Select Case e.PropertyName
            Case "CaseID"
                If CaseID > 0 Then

                    If CitationAutoDocket() IsNot Nothing Then
                        CitationAutoDocket.CaseID = CaseID
                    End If

                End If
            Case Else
        End Select

        ' Every property change, including CaseID, then goes through the TCATS relevance check.
        CheckPropertyChangeForTCATS(sender, e)

    End Sub

    Public Sub ClearCitation(ByVal fieldsToIgnore As List(Of String))
        ' A freshly constructed citation holds default values. Its CopyTo is given this citation's
        ' base item and the ignore list as an array, so the listed fields keep their current
        ' values.
        Dim citation As New cCitation(Me._DB_, Me.GlobalClass)
        citation.CopyTo(Me.ToBaseItem(), fieldsToIgnore.ToArray())
    End Sub


    Public Shared Function CheckForDuplicateCitationNumber(ByVal citationNumber As String, ByVal connectionstring As String) As Boolean
        Dim ret As Boolean = False
        Using conn As New SqlClient.SqlConnection(connectionstring)
            conn.Open()
            ' The duplicate check is done by a stored procedure that receives only the citation
            ' number. Its scalar result is converted to Boolean, so a Nothing or DBNull result
            ' converts to False as far as CBoolFromObj allows.
            Using cmd As New SqlClient.SqlCommand("win_CheckForDuplicateCitationNumber_2_5", conn)
                cmd.CommandType = CommandType.StoredProcedure
                Dim p As SqlClient.SqlParameter = cmd.CreateParameter
                With p
                    .ParameterName = "@CitationNumber"
                    .DbType = DbType.String
                    .Value = citationNumber
                End With
                cmd.Parameters.Add(p)

                ret = ElvaRo.Conversion.CBoolFromObj(cmd.ExecuteScalar)
            End Using
        End Using

        Return ret
    End Function

    ''' <summary>
    ''' Moves this citation onto pnewCase, links parentcharge to it, and moves any citation images
    ''' into the citation's auto docket. pexistingCitationOnNewCase is ByRef: when given, that
    ''' citation is detached from the case, saved with CaseID 0, its docket is dropped from the
    ''' case's list, and it is disposed and set to Nothing for the caller.
    ''' </summary>
    Public Sub AssignCitationToCase(ByVal pnewCase As cCase, ByRef pexistingCitationOnNewCase As cCitation, ByVal parentcharge As cCaseCharge)

        'associate citation with case
        Me.CaseID = pnewCase.CaseID
        ' Setting CaseID raises the CaseID handlers, which may already save, register the citation
        ' and create a docket. The explicit Save makes sure the citation has an ID before the
        ' charge link below.
        Me.Save()

        pnewCase.Citations.Add(Me)

        'link charge to citation
        parentcharge.CitationID = Me.ID

        ' The replaced citation is removed from the case collection before it is saved, so the
        ' case no longer lists it.
        Dim hasexistingcitation As Boolean = pexistingCitationOnNewCase IsNot Nothing
        Dim hasexistingcitationdocket As Boolean = False
        If hasexistingcitation Then
            pnewCase.Citations.Remove(pexistingCitationOnNewCase)
            pexistingCitationOnNewCase.CaseID = 0
            pexistingCitationOnNewCase.Save()

            hasexistingcitationdocket = pexistingCitationOnNewCase.CitationAutoDocket IsNot Nothing
            If hasexistingcitationdocket Then
                ' Only the docket's entry in the case's collection is removed here. The docket
                ' itself is not deleted.
                pnewCase.CaseDockets.Remove(pexistingCitationOnNewCase.CitationAutoDocket.CaseDocketID)
            End If

            pexistingCitationOnNewCase.Dispose()
            pexistingCitationOnNewCase = Nothing
        End If

        Dim citationdocket As cCaseDocket = CitationAutoDocket()
        Dim hasNewCitationDocket As Boolean = citationdocket IsNot Nothing
        If hasNewCitationDocket Then

            'get any other images there might be on citation
            Dim docs As New cDocuments(_DB_, GlobalClass)
            ' Picks up images still stored against the citation row and sorts them by page so that
            ' their order is kept when they move.
            docs.Load("SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName='tblCitation' AND SourceTableID=" & CitationID)
            docs.Sort("PageSequence")

            ' Existing docket pages come first. Example: the docket already holds 2 documents and
            ' the citation has pages 1 and 2, so they become pages 3 and 4 under document sequence
            ' 1 and are re-pointed at the docket row.
            Dim docseq As Integer = citationdocket.Documents.Count
            For Each doc As cDocument In docs
                doc.DocumentSequence = 1
                doc.PageSequence = doc.PageSequence + docseq
                doc.SourceTableName = "tblCaseDocket"
                doc.SourceTableID = citationdocket.CaseDocketID
                doc.Save()
            Next

            'move images to citation case docket
            For i As Integer = docs.Count - 1 To 0 Step -1
                citationdocket.Documents.Add(docs.Items(i))
            Next
            citationdocket.DocumentCount = citationdocket.Documents.Count
            citationdocket.SetDocketIcon()
            citationdocket.Save()

            ' The citation records the docket ID and is saved again so that the link survives
            ' reload.
            Me.CaseDocketID = citationdocket.CaseDocketID
            Me.Save()

            ' Clearing the cache sends the next CitationAutoDocket call through the parent case's
            ' dockets, where the docket is registered just below.
            _CitationAutoDocket = Nothing
            If pnewCase IsNot Nothing Then
                If Not pnewCase.CaseDockets.Contains(citationdocket.CaseDocketID) Then pnewCase.CaseDockets.Add(citationdocket)
            End If
        End If
    End Sub

    Public Event CitationAutoDocketCreated As CitationAutoDocketCreatedEventHandler
    Public Delegate Sub CitationAutoDocketCreatedEventHandler(ByVal sender As Object, ByVal e As CitationAutoDocketCreatedEventArgs)

    ''' <summary>
    ''' True only when this object loaded the docket itself by ID. Dispose then disposes it. Dockets
    ''' obtained from the parent case, or created through it, are left to their owner.
    ''' </summary>
    Private _disposeCaseDocket As Boolean = False

    ''' <summary>
    ''' Returns the citation's auto docket, creating one when needed. There is no docket when there
    ''' is no citation number and no docket ID. A cached docket is returned as is. A docket held by
    ''' the parent case is returned from there. Otherwise the docket is loaded by ID, and when that
    ''' finds nothing a new docket is created, saved, linked and announced through
    ''' CitationAutoDocketCreated. Calling it can therefore save both the docket and the citation.
    ''' </summary>
    Public Function CitationAutoDocket() As cCaseDocket
        Try
            If CitationNumber.Length = 0 AndAlso CaseDocketID <= 0 Then
                Return Nothing
            End If

            If _CitationAutoDocket IsNot Nothing Then Return _CitationAutoDocket

            Dim fireEvent As Boolean = False
            If CaseID > 0 Then
                If CaseDocketID > 0 Then
                    If ParentCase IsNot Nothing Then
                        ' A docket already in the parent case's collection is returned without
                        ' caching. This keeps the case's instance as the only one in use.
                        If ParentCase.CaseDockets.Contains(CaseDocketID) Then
                            Return ParentCase.CaseDockets.Item(CaseDocketID)
                        Else
                            ' If the docket ID is not in the case and the linked charge is
                            ' disposed, no new docket is created for the closed charge.
                            If ParentCaseCharge IsNot Nothing AndAlso ParentCaseCharge.ChargeIsDisposed Then
                                Return Nothing
                            End If
                            fireEvent = True
                        End If
                    Else
                        _CitationAutoDocket = New cCaseDocket(Me._DB, GlobalClass)
                        _CitationAutoDocket.Load(CaseDocketID)
                        ' Load leaves CaseDocketID at 0 when the row does not exist. The stale ID
                        ' is then cleared and a replacement docket is created below.
                        If _CitationAutoDocket.CaseDocketID > 0 Then
                            _disposeCaseDocket = True
                            Return _CitationAutoDocket
                        Else
                            CaseDocketID = 0
                            fireEvent = True
                        End If
                    End If
                Else
                    ' A citation on a case with no docket yet gets one, unless its charge is
                    ' already disposed.
                    If ParentCaseCharge IsNot Nothing AndAlso ParentCaseCharge.ChargeIsDisposed Then
                        Return Nothing
                    End If
                    fireEvent = True
                End If
            Else
                ' A citation without a case can still own a docket: an existing one is loaded by
                ' ID, otherwise a new free-standing docket is created.
                If CaseDocketID > 0 Then
                    _CitationAutoDocket = New cCaseDocket(Me._DB, GlobalClass)
                    _CitationAutoDocket.Load(CaseDocketID)
                    If _CitationAutoDocket.CaseDocketID > 0 Then
                        _disposeCaseDocket = True
                        Return _CitationAutoDocket
                    Else
                        CaseDocketID = 0
                        fireEvent = True
                    End If
                Else
                    fireEvent = True
                End If
            End If

            If fireEvent Then
                Dim courtTypeCode As String = String.Empty
                If ParentCase IsNot Nothing Then
                    ' Creating through the case's collection makes the new docket part of the
                    ' case. Without a case the docket is free-standing, and no court type code is
                    ' added to the code lookup.
                    _CitationAutoDocket = ParentCase.CaseDockets.CreateNew()

                    courtTypeCode = ParentCase.CourtTypeCode

                Else
                    _CitationAutoDocket = New cCaseDocket(Me._DB, GlobalClass)
                End If

                'CitationAutoDocketCitation is the default docket image name for this kind of auto docket code
                Dim dcode As cDocketCode = GlobalClass.DocketCodes.GetByDefaultImageNameCommaDelimitedList("CitationAutoDocket" & courtTypeCode)
                If dcode Is Nothing Then
                    dcode = GlobalClass.DocketCodes.GetByDefaultImageNameCommaDelimitedList("CitationAutoDocket")
                End If

                ' In consolidation the existing docket row is loaded into the new object first, so
                ' the fields set below overwrite that row instead of making a new one.
                If Consolidating Then
                    _CitationAutoDocket.Load(CaseDocketID)
                End If
                With _CitationAutoDocket
                    ' The docket points back to this citation through its source table name and
                    ' ID, as well as through its CaseID.
                    .CaseID = Me.CaseID
                    .SourceTableName = Me.GetTableName()
                    .SourceTableID = Me.ID
                    If dcode IsNot Nothing Then
                        .DocketCodeID = dcode.DocketCodeID

                        'fill DocketText in with custom parsed stuff
                        Dim hasAutoText As Boolean = False
                        Using aParser As New ElvaRo.FENRIZAParser(False)
                            aParser.OwnerObject = Me
                            aParser.Text = dcode.DocketText
                            ' Parser failures are swallowed here, unlike in
                            ' CheckCitationAutoDocketCode, so a bad template never blocks creating
                            ' the docket.
                            Try
                                .DocketText = aParser.Run(hasAutoText)
                            Catch
                                'just leave .DocketText alone
                            End Try

                            aParser.Text = dcode.DocketDateDefault
                            hasAutoText = False
                            Dim dtString As String = String.Empty
                            Try
                                dtString = aParser.Run(hasAutoText)
                            Catch
                                'just leave dtString alone
                            End Try
                            If Not hasAutoText Then
                                ' A failed parse writes Date.MinValue back into DocketDate through
                                ' the ByRef property argument. The Nothing check that follows
                                ' turns that into the current database time.
                                Date.TryParse(dtString, .DocketDate)
                            End If
                            If .DocketDate = Nothing Then
                                .DocketDate = GlobalClass.Database.GetCurrentDateTime
                            End If
                        End Using
                    Else
                        ' With no configured code, the docket uses the free-type code with fixed
                        ' text and the current database time.
                        .DocketCodeID = GlobalClass.DocketCodes.GetFreeTypeID
                        .DocketText = "CITATION FILED"
                        .DocketDate = Me.GlobalClass.Database.GetCurrentDateTime
                    End If
                    .DocketIcon = 1
                    .Save()
                End With

                ' Assigning CaseDocketID raises a property change. "CaseDocketID" is on the
                ' classic exempt list, so it does not mark the citation for TCATS. Save then
                ' persists the link and saves the cached docket again.
                CaseDocketID = _CitationAutoDocket.CaseDocketID
                Save()
            End If

            If fireEvent Then
                ' The event fires for every created docket, whether it belongs to a case or is
                ' free-standing, and passes the new docket in its arguments.
                RaiseEvent CitationAutoDocketCreated(Me, New CitationAutoDocketCreatedEventArgs(_CitationAutoDocket))
            End If

            Return _CitationAutoDocket

        Catch ex As Exception
            ' Any failure is rethrown as an ApplicationException that carries the original
            ' message. The original exception's InnerException, not the original exception itself,
            ' becomes the new inner exception.
            Throw New ApplicationException(ex.Message, ex.InnerException)
        End Try
    End Function

    ''' <summary>
    ''' Decides the TCATS action flag, checking in this order: a current-phase statute not sent to
    ''' TCATS, the Inactive flag, deletion, an unknown statute, a statute not sent to TCATS, nothing
    ''' changed. Each of these exits early. Otherwise the flag depends on whether the citation
    ''' number changed and whether it was sent before, and validation then runs.
    ''' </summary>
    Public Sub SetTCATSFields()
        Try
            If ParentCaseCharge IsNot Nothing AndAlso ParentCaseCharge.CurrentPhaseStatute IsNot Nothing _
                    AndAlso ParentCaseCharge.CurrentPhaseStatute.SendToTCATS = False Then
                'we don't want to violate the current phase statute, ignore this one.
                Exit Sub
            End If

            ' Inactive is final here: nothing on the citation changes its flag while it is set.
            If eTCATSFlag = enumTCATSFlag.Inactive Then
                Exit Sub
            End If

            If IsDeleted Then
                ' Only a citation that TCATS already knows (TCATSLastID non-zero) becomes a
                ' Delete. Errors are cleared, and IsDeleted is reset so the record is saved with
                ' the Delete flag. A citation never sent exits with no change.
                If TCATSLastID <> 0 Then
                    eTCATSFlag = enumTCATSFlag.Delete
                    TCATSErrors = String.Empty 'this way we don't break when flag is moved from addnew to delete
                    IsDeleted = False
                End If
                Exit Sub
            End If

            If StatuteID > 0 Then
                ' A statute ID that is missing from the global statute list leaves the flag
                ' untouched.
                If Not GlobalClass.Statutes.Contains(Me.StatuteID) Then Exit Sub

                If Not GlobalClass.Statutes(Me.StatuteID).SendToTCATS Then
                    eTCATSFlag = enumTCATSFlag.NoAction
                    Exit Sub
                End If

                ' Without field changes, a forced validation or a relevant property change, the
                ' existing flag is kept.
                If DBFieldHasChanged() = False AndAlso Not DoTCATSValidation AndAlso Not ValidateCitationForTCATS Then
                    Exit Sub 'No values were changed, do not change flags.
                End If

                ' Previously sent (TCATSLastID non-zero) with a changed number gives DeleteAddNew,
                ' and with the same number gives Update. Never sent gives AddNew in both cases.
                If HasFieldChanged("CitationNumber") Then
                    If TCATSLastID <> 0 Then
                        eTCATSFlag = enumTCATSFlag.DeleteAddNew
                    Else
                        eTCATSFlag = enumTCATSFlag.AddNew
                    End If
                Else
                    If TCATSLastID <> 0 Then
                        eTCATSFlag = enumTCATSFlag.Update
                    Else
                        eTCATSFlag = enumTCATSFlag.AddNew
                    End If
                End If

                ' Called with the default argument, so the classic disposition date check does not
                ' run from here.
                ValidateTCATS()
            End If
        Finally
            ' Whichever exit is taken, the one-shot validation request is cleared.
            DoTCATSValidation = False

        End Try

    End Sub

    ''' <summary>
    ''' Classic TCATS rule check. Each failure adds "Field: message~location" to a builder, and the
    ''' text is stored in TCATSErrors at the end. The case comes from ParentCase, the open-case
    ''' cache, or is opened globally and closed again in Finally. The charge is the remembered one
    ''' when the case holds it, otherwise the one linked by CitationID.
    ''' </summary>
    Private Sub ValidateClassicTCATS(Optional bValidateTCATSDisposition As Boolean = False)
        Dim sb As New StringBuilder
        Dim tCase As cCase = Nothing
        Dim bCaseNeedsToBeClosed As Boolean = False
        Dim ccharge As cCaseCharge = Nothing

        Dim linkCaseID As Integer = 0
        Dim linkChargeID As Integer = 0

        Dim temp As String = String.Empty
        Dim fieldName As String = String.Empty
        Dim errormessage As String = String.Empty


        Try

            If ParentCase Is Nothing Then
                If GlobalClass.OpenCases.Contains(CaseID) Then
                    tCase = CType(GlobalClass.OpenCases(CaseID), cGlobal.OpenCaseInfo).CaseObject
                Else
                    tCase = GlobalClass.OpenGlobalCase(CaseID)
                    bCaseNeedsToBeClosed = True
                End If
            Else
                tCase = ParentCase
            End If

            If tCase IsNot Nothing Then

                If MemoryCaseChargeID > 0 AndAlso tCase.CaseCharges.Contains(_MemoryCaseChargeID) Then
                    ccharge = tCase.CaseCharges(MemoryCaseChargeID)
                Else
                    ccharge = tCase.CaseCharges.GetByCitationID(CitationID)
                End If

                linkCaseID = tCase.CaseID
                If ccharge IsNot Nothing Then
                    linkChargeID = ccharge.CaseChargeID
                End If
            End If
            Const partyLink As String = "~frmEditParty({0})"
            Dim tcLink As String = String.Format("~frmCaseInformation({0}).General", linkCaseID)
            Dim initialLink As String = String.Format("~frmCaseInformation({0}).ucCharges({1}).initial", linkCaseID, linkChargeID)
            ' citationLink keeps a literal {0} after "***" for a second String.Format. Example:
            ' case 12 and charge 34 with field "CitationNumber" give
            ' "~frmCaseInformation(12).ucCharges(34).ucChargeDetails.citations.***CitationNumber".
            Dim citationLink As String = String.Format("~frmCaseInformation({0}).ucCharges({1}).ucChargeDetails.citations.{2}", linkCaseID, linkChargeID, "***{0}") 'This will be the common math for link ID, and then the other partial module string

            'From OJAutopopulateTCATSValues

            fieldName = "CitationNumber"
            temp = "CitationNumber"
            ' The detailed messages are added only when the shared number validator rejects the
            ' number. A number rejected for some other reason can produce no message at all.
            If Not CourtFunctions.Citations.ValidateCitationNumber(Me.CitationNumber) Then
                If CitationNumber.Length <> 7 Then
                    errormessage = "should be 7 characters long" & String.Format(citationLink, temp)
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If

                If CitationNumber.Contains("-") Then
                    errormessage = "cannot contain hyphens" & String.Format(citationLink, temp)
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If

                If CitationNumber.Length >= 4 Then
                    Dim failure As Boolean = False
                    ' Each of the first four characters must be numeric. Example: "12A4567" fails
                    ' at the third character.
                    For i As Integer = 0 To 3
                        If Not ElvaRo.Numbers.IsPureNumeric(CitationNumber.Substring(i, 1)) Then
                            failure = True
                        End If
                    Next

                    If failure Then
                        errormessage = "the first four characters must be numeric" & String.Format(citationLink, temp)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                End If

                If CitationNumber.Length >= 7 Then
                    ' The seventh character (index 6) must be an upper-case letter. "1234567A"
                    ' passes this check, while "1234567" fails it because the seventh character is
                    ' '7'.
                    If Not Char.IsUpper(CitationNumber, 6) Then
                        errormessage = "the seventh character must be upper-case alphabetic" & String.Format(citationLink, temp)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                End If
            End If

            fieldName = "CheckDigit"
            temp = "CheckDigit"
            ' The check digit must be all digits, exactly "X", or empty.
            If Not ElvaRo.Numbers.IsPureNumeric(Me.CheckDigit) AndAlso Me.CheckDigit <> "X" _
                AndAlso Me.CheckDigit <> "" Then

                errormessage = "must be numeric, 'X', or blank" & String.Format(citationLink, temp)
                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            End If

            If Me.CheckDigit.Length > 0 Then
                Dim calcCheckDigit As String = cCitation.GetCalculatedCheckDigit(Me.CitationNumber)
                ' Compared without regard to case, so an entered "x" matches a computed "X". An
                ' empty check digit skips the comparison.
                If String.Compare(Me.CheckDigit, calcCheckDigit, True) <> 0 Then
                    errormessage = "does not equal computed value of " & calcCheckDigit & String.Format(citationLink, temp)
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If
            End If

            fieldName = "Jurisdiction"
            If JurisdictionID > 0 Then
                ' A positive ID that is not in the global jurisdiction list is reported the same
                ' way as no jurisdiction.
                Dim j As cJurisdiction = GlobalClass.Jurisdictions(Me.JurisdictionID)
                If j Is Nothing Then
                    errormessage = "must be selected" & tcLink
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If
            Else
                errormessage = "must be selected" & tcLink
                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            End If

            fieldName = "Agency"
            Dim agencyType As Integer = 0

            If AgencyID > 0 Then
                Dim agencyParty As New cParty(Me._DB_, Me.GlobalClass)
                agencyParty.Load(AgencyID)

                ' The agency type comes from the lookup row that matches the party's primary
                ' subtype in the AgencyType group. Without such a row it is taken from words in
                ' the party's display name, in the order tested.
                Dim lu As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(agencyParty.PrimaryPartySubType, "AgencyType")
                If lu IsNot Nothing Then
                    agencyType = ElvaRo.Conversion.CIntFromObj(lu.TCATSCode)
                    lu = Nothing
                Else
                    'i guess we do it old-school
                    Dim agencyName As String = agencyParty.DisplayName.ToUpper
                    If agencyName.Contains("FLORIDA HIGHWAY PATROL") Then
                        agencyType = 1
                    ElseIf agencyName.Contains("SHERIFF") Then
                        agencyType = 2
                    ElseIf agencyName.Contains("POLICE") Then
                        agencyType = 3
                    Else
                        agencyType = 4
                    End If
                End If

                ' A blank agency name is an error only for agency types 4 and 2.
                If agencyType = 4 Or agencyType = 2 Then 'most other ones do not require a name, apparently :P
                    If agencyParty.DisplayName.Length = 0 Then
                        errormessage = "name must not be blank" & String.Format(partyLink, AgencyID)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                End If

                agencyParty.Dispose()
            Else
                errormessage = "must be selected" & String.Format(citationLink, temp)
                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            End If

            fieldName = "OffenseDate"
            Dim viDate As Date = Nothing
            If ccharge IsNot Nothing Then
                viDate = ccharge.OffenseDate
            End If
            ' The offense date is taken from the charge, not the citation. With no charge, viDate
            ' stays Nothing and "must be selected" is reported.
            If viDate = Nothing Then
                errormessage = "must be selected" & initialLink
                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            Else
                ' Only the date part of the offense is compared, so an offense later today is not
                ' in the future.
                If viDate.Date > GlobalClass.Database.GetCurrentDateTime() Then
                    errormessage = "is in the future" & initialLink
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If
            End If


            fieldName = "Defendant"
            If tCase IsNot Nothing Then
                If tCase.FirstDefendant IsNot Nothing Then
                    Dim primaryDefendant As cParty = tCase.FirstDefendant.Party
                    If primaryDefendant IsNot Nothing Then
                        ' Name type 0 is the primary name. Each part is checked with
                        ' IsNameCompliantWithTCATS, and an empty middle name or suffix passes
                        ' because the loop has no characters to reject.
                        Dim n As cPartyName = primaryDefendant.PartyNames.GetByPartyNameType(0)
                        If n IsNot Nothing Then
                            Dim namefieldName = "Defendant.FirstName"
                            If n.FirstName.Length = 0 Then
                                errormessage = "does not have a first name" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                            Else
                                If Not IsNameCompliantWithTCATS(n.FirstName) Then
                                    errormessage = "must be alphabetic (spaces and hyphens are permitted)" & _
                                        String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                                End If

                            End If
                            namefieldName = "Defendant.MiddleName"
                            If Not IsNameCompliantWithTCATS(n.MiddleName) Then

                                errormessage = "must be alphabetic (spaces and hyphens are permitted)" & _
                                    String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                            End If

                            namefieldName = "Defendant.LastName"
                            If n.LastOrBusinessName.Length = 0 Then
                                errormessage = "does not have a last name" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                            Else
                                If Not IsNameCompliantWithTCATS(n.LastOrBusinessName) Then
                                    errormessage = "must be alphabetic (spaces and hyphens are permitted)" & _
                                        String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                                End If

                            End If

                            namefieldName = "Defendant.Suffix"
                            If Not IsNameCompliantWithTCATS(n.SuffixName, True) Then
                                errormessage = "must be alphabetic (spaces and hyphens are permitted)" & _
                                    String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", namefieldName, errormessage))
                            End If

                            n = Nothing
                        Else
                            errormessage = "does not have a primary party name." & String.Format(partyLink, primaryDefendant.PartyID)
                            sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                        End If

                        Dim DLStateCrossesBoundaries As Boolean = False
                        temp = "DLState"
                        ' The license state differs from the state of the county set in
                        ' Settings.CountyCode, ignoring case, when both lookups resolve. When
                        ' either lookup fails, only a license number without a resolvable state is
                        ' reported.
                        Dim stateDL As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("States", primaryDefendant.DriversLicenseState)
                        If stateDL IsNot Nothing AndAlso _
                            GlobalClass.Counties.GetByOBTSCode(GlobalClass.Settings.CountyCode) IsNot Nothing AndAlso _
                            GlobalClass.Lookups.GetByLookupGroupLookupKey("States", GlobalClass.Counties.GetByOBTSCode(GlobalClass.Settings.CountyCode).StateCode.ToString) IsNot Nothing Then

                            If String.Equals(stateDL.Code, GlobalClass.Lookups.GetByLookupGroupLookupKey("States", GlobalClass.Counties.GetByOBTSCode(GlobalClass.Settings.CountyCode).StateCode.ToString).Code, _
                                              StringComparison.CurrentCultureIgnoreCase) = False Then

                                DLStateCrossesBoundaries = True
                            End If
                        Else
                            If primaryDefendant.DriversLicenseNumber.Length > 0 Then
                                errormessage = "must be filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                            End If
                        End If
                        'if the state for DL is the same as the state set as the state in the county settings (FL), 
                        'make sure the DL validates against the name, DOB, gender and state
                        If primaryDefendant.DriversLicenseNumber.Length > 0 Then

                            temp = "DLNumber"
                            Dim nodash As String = primaryDefendant.DriversLicenseNumber.Replace("-", "").Trim()
                            ' Format rules for a "FL" license use the number with dashes removed
                            ' and trimmed.
                            If primaryDefendant.DriversLicenseState = "FL" Then
                                Me.ValidateDLNumTCATSRules(nodash, sb, String.Format(partyLink, primaryDefendant.PartyID))
                            End If

                            If stateDL IsNot Nothing AndAlso stateDL.Code = "FL" Then
                                Dim state As CourtFunctions.Names.eState
                                Select Case stateDL.Code
                                    Case "FL"
                                        state = CourtFunctions.Names.eState.FL
                                End Select
                                Dim persondl As cPartyName = primaryDefendant.PartyNames.GetByPartyNameType(0)

                                If persondl IsNot Nothing Then
                                    ' The license is compared with one built from name, DOB and
                                    ' gender only when gender, DOB and the first, middle and last
                                    ' names are all present.
                                    If primaryDefendant.Gender.Length > 0 AndAlso primaryDefendant.DOB <> Nothing _
                                        AndAlso primaryDefendant.PartyNames.GetByPartyNameType(0).FirstName.Length > 0 _
                                        AndAlso primaryDefendant.PartyNames.GetByPartyNameType(0).MiddleName.Length > 0 _
                                        AndAlso primaryDefendant.PartyNames.GetByPartyNameType(0).LastOrBusinessName.Length > 0 Then

                                        Dim namegender As CourtFunctions.Names.eGender
                                        ' Any gender other than "M" is treated as female when the
                                        ' expected license is built.
                                        If primaryDefendant.Gender = "M" Then
                                            namegender = CourtFunctions.Names.eGender.Male
                                        Else
                                            namegender = CourtFunctions.Names.eGender.Female
                                        End If
                                        Dim constructedDL As String = CourtFunctions.Names.DriverLicenseFromName(namegender, persondl.LastOrBusinessName, _
                                                                        persondl.FirstName, persondl.MiddleName, primaryDefendant.DOB, state)

                                        ' The first 12 characters of the entered number, without
                                        ' dashes, are compared ignoring case with characters 3 to
                                        ' 14 of the constructed value. Setting DLOverride on the
                                        ' party skips this check.
                                        If primaryDefendant.DLOverride = False AndAlso _
                                                    primaryDefendant.DriversLicenseNumber <> String.Empty AndAlso _
                                                    String.Compare(primaryDefendant.DriversLicenseNumber.Replace("-", "").Substring(0, 12), constructedDL.Substring(2, 12), True) <> 0 Then
                                            errormessage = "is not valid for name, DOB, gender and state" & String.Format(partyLink, primaryDefendant.PartyID)
                                            sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                        End If


                                    End If
                                End If
                            End If


                            ' On muni systems a license with state code "AL" gets the extra format
                            ' check below.
                            If GlobalClass.Settings.MuniSystem Then

                                If stateDL IsNot Nothing Then
                                    If stateDL.Code.Trim.ToUpper = "AL" Then
                                        If Not primaryDefendant.DriversLicenseNumber.Trim = String.Empty Then

                                            Dim result As Boolean = False
                                            ' An Zendadex licence must be 7 characters. The first
                                            ' is a digit or i/f in either case, and the other six
                                            ' are digits. Example: "F123456" passes.
                                            If primaryDefendant.DriversLicenseNumber.Trim.Length = 7 Then

                                                result = True

                                                Dim dlChar As String = primaryDefendant.DriversLicenseNumber.Trim.Substring(0, 1).ToLower()
                                                Select Case dlChar
                                                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "i", "f"
                                                        'always ok
                                                    Case Else
                                                        result = False
                                                End Select

                                                If result Then

                                                    ' Positions 2 to 7 must all be digits. A failure at
                                                    ' any position leaves result False.
                                                    For i = 1 To 6
                                                        dlChar = primaryDefendant.DriversLicenseNumber.Trim.Substring(i, 1).ToLower()
                                                        Select Case dlChar
                                                            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                                                                'always ok
                                                            Case Else
                                                                result = False
                                                        End Select

                                                    Next
                                                End If
                                            End If
                                            If result = False Then
                                                errormessage = "is not valid for the state of Zendadex"
                                                sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                            End If
                                        End If

                                    End If
                                End If

                            End If

                        End If

                        ' A missing license number, or a license state other than FL, IL or WI,
                        ' also requires the full address, phone, birth date and gender checks
                        ' below.
                        If primaryDefendant.DriversLicenseNumber.Length = 0 Then
                            DLStateCrossesBoundaries = True
                        End If

                        If stateDL IsNot Nothing AndAlso (stateDL.Code <> "FL" AndAlso stateDL.Code <> "IL" AndAlso stateDL.Code <> "WI") Then
                            DLStateCrossesBoundaries = True

                        End If


                        If DLStateCrossesBoundaries Then
                            temp = "Defendant.Address"

                            Dim addr As cPartyAddress = Nothing

                            Dim cpas As cCasePartyAddresses = Nothing
                            cpas = tCase.FirstDefendant.CasePartyAddresses
                            ' The preferred address is the party address linked by the case-party
                            ' address with the highest ID. Without case links, the party address
                            ' with the highest ID is used. If the linked ID is not found, addr
                            ' stays Nothing and "no address" is reported.
                            If primaryDefendant.PartyAddresses.Count > 0 Then
                                If cpas.Count > 0 Then
                                    cpas.Sort("CasePartyAddressID DESC")

                                    addr = primaryDefendant.PartyAddresses.GetByPartyAddressID(cpas.Items(0).PartyAddressID)
                                Else
                                    primaryDefendant.PartyAddresses.Sort("PartyAddressID DESC")
                                    addr = primaryDefendant.PartyAddresses.Items(0)

                                End If
                            End If

                            If addr IsNot Nothing Then

                                temp = "Address1"

                                If addr.Address1.Length > 0 Then
                                    ' Address lines go through IsAddressCompliantWithTCATS, which
                                    ' first strips periods, apostrophes and hyphens. Example: "123
                                    ' MAIN ST." passes, while "123 Main St" fails on the
                                    ' lower-case letters.
                                    If Not IsAddressCompliantWithTCATS(addr.Address1) Then
                                        errormessage = "must be upper case alphabetic (#, -, /, and spaces are permitted)" & String.Format(partyLink, primaryDefendant.PartyID)
                                        sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                    End If
                                Else
                                    errormessage = "is not filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If

                                temp = "Address2"
                                If Not IsAddressCompliantWithTCATS(addr.Address2) Then
                                    errormessage = "must be upper case alphabetic (#, -, /, and spaces are permitted)" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If

                                temp = "City"
                                If addr.City.Length > 0 Then
                                    If Not IsAlphabeticUpperCaseWithSpace(addr.City) Then
                                        errormessage = "must be upper case alphabetic (spaces are permitted)" & String.Format(partyLink, primaryDefendant.PartyID)
                                        sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                    End If
                                Else
                                    errormessage = "is not filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If

                                temp = "State"
                                If addr.State.Length > 0 Then
                                    If Not IsAlphabeticUpperCaseWithSpace(addr.State) Then
                                        errormessage = "must be upper case alphabetic (spaces are permitted)" & String.Format(partyLink, primaryDefendant.PartyID)
                                        sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                    End If
                                Else
                                    errormessage = "is not filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If

                                temp = "Zip"
                                ' Any non-blank zip is accepted without a format check.
                                If addr.Zip.Trim.Length > 0 Then
                                    'For now, just accept a wholly filled one OR entry. Not particular about whether the hyphen is correct with -any- string
                                Else
                                    errormessage = "is not filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If
                            Else
                                errormessage = "this defendant has no address" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                            End If

                            temp = "PhoneNumber"

                            ' The phone is checked only when the party has one. A missing phone is
                            ' not an error.
                            Dim pp As cPartyPhone = primaryDefendant.PartyPhones.GetLatestPrimaryPhoneHomePhoneAnyPhone()
                            If pp IsNot Nothing Then
                                If Not IsNumericWithSpacesParensDashes(pp.PhoneNumber) Then
                                    errormessage = "must be numbers only (spaces, parens and dashes are permitted)" & String.Format(partyLink, primaryDefendant.PartyID)
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If
                            End If

                            temp = "BirthDate"
                            Dim dob As Date = primaryDefendant.DOB
                            If dob = Nothing Then
                                errormessage = "must be filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                            Else
                                ' The birth date must not be later than the charge's offense date.
                                ' This check is skipped when there is no charge.
                                If ccharge IsNot Nothing AndAlso dob > ccharge.OffenseDate Then
                                    errormessage = "is after offense date" & initialLink
                                    sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                                End If
                            End If

                            temp = "Gender"
                            If primaryDefendant.Gender.Length = 0 Then
                                errormessage = "is not filled out" & String.Format(partyLink, primaryDefendant.PartyID)
                                sb.AppendLine(String.Format("{0}: {1}", temp, errormessage))
                            End If
                        End If
                    Else
                        errormessage = "this case has no defendant" & tcLink
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                Else
                    errormessage = "this case has no defendant" & tcLink
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                End If


                fieldName = "TagNumber"
                temp = "VehicleTagNumber"
                ' Spaces are removed before the alphanumeric check, so only characters outside
                ' upper-case letters and the 48-58 code range fail. Lower-case tags fail.
                If Me.VehicleTagNumber.Trim.Length > 0 Then
                    If Not IsAlphaNumeric(Me.VehicleTagNumber.Replace(" ", "")) Then
                        errormessage = "must be alphanumeric with no spaces" & String.Format(citationLink, temp)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                End If

                fieldName = "TrailerTagNumber"
                temp = "VehicleTrailerTagNumber"
                If Me.VehicleTrailerTagNumber.Trim.Length > 0 Then
                    If Not IsAlphaNumeric(Me.VehicleTrailerTagNumber.Replace(" ", "")) Then
                        errormessage = "must be alphanumeric with no spaces" & String.Format(citationLink, temp)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                End If

                fieldName = "Statute"
                temp = "StatuteID"
                Dim speedNeeded As Boolean = False
                Dim tStat As cStatute = Nothing
                Dim tStatID As Integer

                ' Statute precedence: the court statute if it requires a citation, then the
                ' prosecutor statute if it requires a citation, then the initial statute, then the
                ' citation's own StatuteID. The citation's StatuteID is overwritten to match the
                ' chosen charge statute, so validation can change the record.
                If ccharge IsNot Nothing AndAlso ccharge.CourtStatute IsNot Nothing AndAlso ccharge.CourtStatute.CitationRequired Then
                    tStat = GlobalClass.Statutes(ccharge.CourtStatuteID)
                    tStatID = ccharge.CourtStatuteID
                    If tStatID <> Me.StatuteID Then
                        StatuteID = tStatID
                    End If

                ElseIf ccharge IsNot Nothing AndAlso ccharge.ProsecutorStatute IsNot Nothing AndAlso ccharge.ProsecutorStatute.CitationRequired Then
                    tStat = GlobalClass.Statutes(ccharge.ProsecutorStatuteID)
                    tStatID = ccharge.ProsecutorStatuteID
                    If tStatID <> Me.StatuteID Then
                        StatuteID = tStatID
                    End If

                ElseIf ccharge IsNot Nothing AndAlso ccharge.InitialStatute IsNot Nothing Then
                    tStat = GlobalClass.Statutes(ccharge.InitialStatuteID)
                    tStatID = ccharge.InitialStatuteID
                    If tStatID <> Me.StatuteID Then
                        StatuteID = tStatID
                    End If

                ElseIf StatuteID > 0 AndAlso GlobalClass.Statutes.Contains(StatuteID) Then

                    tStat = GlobalClass.Statutes(StatuteID)
                    tStatID = StatuteID
                End If

                ' tStatID is 0 when no source applies, which gives "must be entered". A chosen ID
                ' with no statute object gives "not contained".
                If tStatID > 0 Then
                    If tStat IsNot Nothing Then
                        speedNeeded = tStat.RequireSpeeds

                        ' Speeds are required by the statute's RequireSpeeds flag, or by violation
                        ' codes 574, 575 or 589. Code 803 also needs the citation marked as a
                        ' commercial vehicle.
                        If Not tStat.ViolationCode.Length = 0 Then
                            'special case of speeding over 75/85... (ugh!) if they "meet" speeding which over 75 = 575
                            'this is straight from the TCATS Rules document
                            If Not speedNeeded Then
                                If String.Compare(tStat.ViolationCode, "574", True) = 0 _
                                    OrElse String.Compare(tStat.ViolationCode, "575", True) = 0 _
                                    OrElse String.Compare(tStat.ViolationCode, "589", True) = 0 Then
                                    speedNeeded = True
                                End If
                            End If

                            If String.Compare(tStat.ViolationCode, "803", True) = 0 Then
                                If Me.CommercialVehicle = False Then
                                    errormessage = "this violation only applies to commercial vehicles." & String.Format(citationLink, temp)
                                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                                End If
                            End If
                        Else
                            errormessage = "the violation code in the statute table is not entered" & String.Format(citationLink, temp)
                            sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                        End If
                    Else
                        errormessage = "is not contained in the statute table" & String.Format(citationLink, temp)
                        sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                Else
                    errormessage = "must be entered." & initialLink
                    sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))

                End If

                If tStat IsNot Nothing Then

                    fieldName = "ActualSpeed"
                    temp = "ActualSpeed"
                    If speedNeeded Then
                        ' For code 574 the actual speed, if entered, must be below the posted
                        ' speed, and the posted speed is optional. For other codes both speeds are
                        ' required and actual must exceed posted. Example: posted 55 with actual
                        ' 50 gives "must be greater than posted speed".
                        If tStat.ViolationCode <> "574" Then
                            If Me.ActualSpeed = 0 Then
                                errormessage = "must be entered." & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If

                            If Me.ActualSpeed <= Me.PostedSpeed Then
                                errormessage = "must be greater than posted speed" & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If
                        Else
                            If Me.ActualSpeed >= Me.PostedSpeed AndAlso Me.ActualSpeed > 0 Then
                                errormessage = "must be less than posted speed" & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If
                        End If

                        If tStat.ViolationCode <> "574" Then
                            fieldName = "PostedSpeed"
                            temp = "PostedSpeed"
                            If Me.PostedSpeed = 0 Then
                                errormessage = "must be entered" & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If
                        End If
                    Else
                        ' When speeds are not needed, any entered speed is an error, except under
                        ' code 586.
                        If tStat.ViolationCode <> "586" Then
                            If ActualSpeed > 0 Then
                                fieldName = "ActualSpeed"
                                temp = "ActualSpeed"
                                errormessage = "should not be entered." & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If

                            If PostedSpeed > 0 Then
                                fieldName = "PostedSpeed"
                                temp = "PostedSpeed"
                                errormessage = "should not be entered." & String.Format(citationLink, temp)
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If
                        End If

                    End If

                End If

            Else
                errormessage = "there is no case associated with this citation, cannot get defendant name."
                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            End If

            ' Disposition checks run only when requested and when the charge has a court action.
            ' The decision date must be set and must not be after the database's current time.
            If bValidateTCATSDisposition Then 'migrated from validatetcatsdisposition() old method.
                If ccharge IsNot Nothing Then
                    If ccharge.CourtActionTaken.Length <> 0 Then
                        fieldName = "CourtDecisionDate"
                        Dim decisionDate As Date = Nothing
                        If ccharge IsNot Nothing Then
                            decisionDate = ccharge.CourtDecisionDate
                        End If
                        If decisionDate = Nothing Then
                            errormessage = "must be selected" & initialLink
                            sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                        Else
                            If decisionDate > _DB.GetCurrentDateTime() Then
                                errormessage = "is in the future" & initialLink
                                sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                            End If
                        End If

                    End If

                End If

            End If


        Catch ex As Exception
            ' Any exception stops the remaining checks. The messages already collected are kept,
            ' and one generic error line pointing at the charge's citation panel is added.
            errormessage = "Error Validating TCATS data" & String.Format("~frmCaseInformation({0}).ucCharges({1}).ucChargeDetails.citations", linkCaseID, linkChargeID)
            sb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
        Finally
            ' A case opened only for this validation is closed again. Cases from the parent or the
            ' open-case cache are left open.
            If bCaseNeedsToBeClosed Then
                GlobalClass.CloseGlobalCase(tCase)
            End If
            tCase = Nothing
            ccharge = Nothing

        End Try

        ' Written after the Try block, so the error text and HasErrors are updated even when an
        ' exception was caught.
        TCATSErrors = sb.ToString()
        TCATSHasErrors = TCATSErrors.Length > 0

    End Sub

    ''' <summary>
    ''' Rule-driven alternative to the classic check. Each configured validation rule is evaluated
    ''' against the case, charge, citation or party, and the message of each rule whose condition
    ''' holds is collected. With no rules configured, TCATSErrors becomes empty and HasErrors False.
    ''' </summary>
    Private Sub ValidateCustomTCATS(Optional bValidateTCATSDisposition As Boolean = False)
        Dim sb As New StringBuilder
        Dim tCase As cCase = Nothing
        Dim bCaseNeedsToBeClosed As Boolean = False
        Dim ccharge As cCaseCharge = Nothing

        Dim linkCaseID As Integer = 0
        Dim linkChargeID As Integer = 0

        Try

            ' Case and charge are resolved only when there are rules to run, in the same way as in
            ' the classic check.
            Dim rules As cValidationRules = GlobalClass.ValidationRules
            If rules IsNot Nothing AndAlso rules.Count > 0 Then

                If ParentCase Is Nothing Then
                    If GlobalClass.OpenCases.Contains(CaseID) Then
                        tCase = CType(GlobalClass.OpenCases(CaseID), cGlobal.OpenCaseInfo).CaseObject
                    Else
                        tCase = GlobalClass.OpenGlobalCase(CaseID)
                        bCaseNeedsToBeClosed = True
                    End If
                Else
                    tCase = ParentCase
                End If

                If tCase IsNot Nothing Then

                    If MemoryCaseChargeID > 0 AndAlso tCase.CaseCharges.Contains(MemoryCaseChargeID) Then
                        ccharge = tCase.CaseCharges(MemoryCaseChargeID)
                    Else
                        ccharge = tCase.CaseCharges.GetByCitationID(CitationID)
                    End If

                    linkCaseID = tCase.CaseID
                    If ccharge IsNot Nothing Then
                        linkChargeID = ccharge.CaseChargeID
                    End If

                End If

                For Each rule As cValidationRule In rules
                    ' A rule returns Nothing when its condition does not hold, and blank results
                    ' are skipped.
                    Dim message As String = ValidateCustomRuleTCATS(rule, tCase, ccharge)
                    If Not String.IsNullOrWhiteSpace(message) Then
                        sb.AppendLine(message)
                    End If
                Next

            End If
        Catch ex As Exception

            ' One failing rule ends the loop. Earlier messages are kept and a single "Custom
            ' Validation" line is added.
            Dim errormessage As String = "Error Validating TCATS data" & String.Format("~frmCaseInformation({0}).ucCharges({1}).ucChargeDetails.citations", linkCaseID, linkChargeID)
            sb.AppendLine(String.Format("Custom Validation: {0}", errormessage))
        Finally
            If bCaseNeedsToBeClosed Then
                GlobalClass.CloseGlobalCase(tCase)
            End If
            tCase = Nothing
            ccharge = Nothing

        End Try

        TCATSErrors = sb.ToString()
        TCATSHasErrors = TCATSErrors.Length > 0

    End Sub

    ''' <summary>
    ''' Builds the location first, then returns the rule's error message with the location appended,
    ''' but only when the rule's conditional check reports that the error applies.
    ''' </summary>
    Private Function ValidateCustomRuleTCATS(ByVal pValidationRule As cValidationRule, ByVal pCase As cCase, ByVal pCaseCharge As cCaseCharge) As String
        Dim ret As String = Nothing
        Dim temp As String = String.Empty
        Dim fieldName As String = String.Empty

        Dim validLocationString As String = GetTCATSValidationLocationString(pValidationRule, pCase, pCaseCharge)

        Dim errorConditionApplies As Boolean = ValidationRuleCheckConditionals(pValidationRule, pCase, pCaseCharge)

        If errorConditionApplies Then
            ret = pValidationRule.ErrorMessage & validLocationString
        End If

        Return ret

    End Function

    Private Function ValidationRuleCheckConditionals(ByVal pValidationRule As cValidationRule, ByVal pCase As cCase, ByVal pCaseCharge As cCaseCharge) As Boolean
        Dim errorConditionApplies As Boolean = False

        ' The rule's table name, compared in lower case, picks the object to test. Case and
        ' citation rules test those objects, charge rules test the resolved charge, and party
        ' rules test the agency or first defendant. An unknown table name never reports an error.
        Select Case pValidationRule.TableName.ToLower()
            Case "tblcase"
                errorConditionApplies = pValidationRule.CheckConditionals(pCase, pCase)

            Case "tblcasecharge"
                errorConditionApplies = pValidationRule.CheckConditionals(pCaseCharge, pCase)

            Case "tblcitation"
                errorConditionApplies = pValidationRule.CheckConditionals(Me, pCase)

            Case "tblparty"
                Dim obj As cParty = Nothing
                ' A field name mentioning "firstdefendant" takes priority over "agency" because it
                ' is checked second. A party rule with no matching party passes.
                If pValidationRule.FieldName.ToLower.Contains("agency") AndAlso Me.AgencyID > 0 Then
                    obj = GlobalClass.PartyAgencies.GetByID(Me.AgencyID)
                End If
                If pValidationRule.FieldName.ToLower.Contains("firstdefendant") _
                    AndAlso pCase.FirstDefendant IsNot Nothing Then
                    obj = pCase.FirstDefendant.Party
                End If

                If obj IsNot Nothing Then
                    errorConditionApplies = pValidationRule.CheckConditionals(obj, pCase)
                End If

            Case Else
        End Select

        Return errorConditionApplies
    End Function

    Private Function GetTCATSValidationLocationString(ByVal pValidationRule As cValidationRule, ByVal pCase As cCase, ByVal pCaseCharge As cCaseCharge) As String
        Const partyLink As String = "~frmEditParty({0})"
        ' Uses pCase.CaseID and pCaseCharge.CaseChargeID directly, so both must be non-Nothing.
        ' Otherwise the exception ends up in ValidateCustomTCATS's Catch.
        Dim caseLink As String = String.Format("~frmCaseInformation({0}).General", pCase.CaseID)
        Dim initialLink As String = String.Format("~frmCaseInformation({0}).ucCharges({1}).initial", pCase.CaseID, pCaseCharge.CaseChargeID)
        Dim citationLink As String = String.Format("~frmCaseInformation({0}).ucCharges({1}).ucChargeDetails.citations.{2}", pCase.CaseID, pCaseCharge.CaseChargeID, "***{0}") 'This will be the common math for link ID, and then the other partial module string

        ' The case's General location is the default. Charge, citation and party rules override it
        ' with more specific locations.
        Dim validationLocationString = caseLink
        Select Case pValidationRule.TableName.ToLower()
            Case "tblcase"
                validationLocationString = caseLink
            Case "tblcasecharge"
                validationLocationString = initialLink
            Case "tblcitation"
                validationLocationString = String.Format(citationLink, pValidationRule.FieldName)
            Case "tblparty"
                Dim obj As cParty = Nothing
                If pValidationRule.FieldName.ToLower.Contains("agency") AndAlso Me.AgencyID > 0 Then
                    obj = GlobalClass.PartyAgencies.GetByID(Me.AgencyID)
                End If
                If pValidationRule.FieldName.ToLower.Contains("firstdefendant") _
                    AndAlso pCase.FirstDefendant IsNot Nothing Then
                    obj = pCase.FirstDefendant.Party
                End If

                If obj IsNot Nothing Then
                    validationLocationString = String.Format(partyLink, obj.PartyID)
                End If

            Case Else
        End Select

        Return validationLocationString
    End Function


    Public Sub ValidateTCATS(Optional ByVal bValidateTCATSDisposition As Boolean = False)

        ' The setting selects rule-driven or classic validation. Only the classic path receives
        ' the disposition argument.
        If GlobalClass.Settings.CustomTCATSValidation Then
            ValidateCustomTCATS()
        Else
            ValidateClassicTCATS(bValidateTCATSDisposition)

        End If

    End Sub


    ''' <summary>
    ''' Format rules for a license number already stripped of dashes: length 12 or 13, an upper-case
    ''' letter first, digits after that, and the second to fourth characters no greater than 6.
    ''' Example: "A123456789012" passes, while "A173456789012" fails with "character 3 must be &lt;=
    ''' 6".
    ''' </summary>
    Private Sub ValidateDLNumTCATSRules(ByVal pDLNum As String, ByVal psb As StringBuilder, ByVal pLocationCode As String)
        Dim fieldName As String = "DriversLicenseNumber"
        Dim errormessage As String = String.Empty

        If pDLNum.Length <> 12 AndAlso pDLNum.Length <> 13 Then
            errormessage = "must be 12 or 13 characters long (excluding hyphens and spaces)." & pLocationCode
            psb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
        End If

        ' The first character is read with Substring(0, 1), so pDLNum must have at least one
        ' character after trimming.
        If Not IsAlphabeticUpperCaseWithSpace(pDLNum.Trim.Substring(0, 1)) Then
            errormessage = "1st character must be alphabetic upper case" & pLocationCode
            psb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
        End If

        If pDLNum.Length >= 4 Then

            ' The digit-by-digit check of characters 2 to 4 runs only when everything after the
            ' first character is numeric.
            If Not ElvaRo.Numbers.IsPureNumeric(pDLNum.Substring(1)) Then
                errormessage = "characters 2 thru the end must be numeric (hyphens ignored)" & pLocationCode
                psb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
            Else

                For i = 1 To 3
                    If ElvaRo.Conversion.CIntFromString(pDLNum.Substring(i, 1)) > 6 Then
                        errormessage = String.Format("character {0} must be <= 6", i + 1) & pLocationCode
                        psb.AppendLine(String.Format("{0}: {1}", fieldName, errormessage))
                    End If
                Next

            End If
        End If

    End Sub


    Public Overrides Function ToString() As String
        ' The default text uses the citation ID. With a statute, the statute summary replaces it,
        ' taken from a standalone load without a global context and from the global statute list
        ' otherwise.
        Dim ret As String = String.Format("Citation ({0})", Me.ID.ToString)
        If Me.StatuteID > 0 Then
            If _GlobalClass Is Nothing Then
                Dim s As New cStatute(Nothing, Nothing)
                s.Load(Me.StatuteID)
                ret = s.Summary()
            Else
                Dim s As cStatute = _GlobalClass.Statutes.Item(Me.StatuteID)
                ret = s.Summary()
            End If
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Forces disposal of this citation
    ''' </summary>
    Public Overrides Sub Dispose()
        ' Only a docket this citation loaded itself is disposed. Dockets owned by the parent case
        ' are left alone.
        If _CitationAutoDocket IsNot Nothing AndAlso _disposeCaseDocket Then
            _CitationAutoDocket.Dispose()
        End If
        If _docs IsNot Nothing Then
            _docs.Dispose()
        End If
        Me.CourtType = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Saves this object to the database
    ''' </summary>
    ''' <returns>The number of records inserted/updated (includes the auto docket)</returns>
    Public Overrides Function Save() As Integer
        ' A disposed citation saves nothing and returns 0.
        If IsDisposed Then Return 0
        ' The first save on a case whose status is neither "PEND" nor "EFILEP" stamps the
        ' completion date, and the completing user when someone is logged in. Later saves keep the
        ' first stamp.
        If CompleteDate = Nothing AndAlso CaseID > 0 AndAlso ParentCase IsNot Nothing AndAlso _
            ParentCase.CaseStatus <> "PEND" AndAlso ParentCase.CaseStatus <> "EFILEP" Then
            CompleteDate = GlobalClass.Database.GetCurrentDateTime
            If GlobalClass.LoggedInParty IsNot Nothing Then
                CompleteByUserID = GlobalClass.LoggedInParty.PartyID
            End If
        End If

        ' TCATS flags are computed before the base save so that they are written with the same
        ' record.
        If _ValidateCitationForTCATS Then SetTCATSFields()

        Dim i As Integer = MyBase.Save()

        ' The cached docket is saved on every citation save, and its row count is added to the
        ' result.
        If _CitationAutoDocket IsNot Nothing Then i += _CitationAutoDocket.Save()
        _ValidateCitationForTCATS = False

        Return i

    End Function

    ''' <summary>
    ''' Accepts code points 48 to 58 (the digits and ':'), space, hyphen and parentheses. An empty
    ''' string returns True.
    ''' </summary>
    Private Shared Function IsNumericWithSpacesParensDashes(ByVal pString As String) As Boolean
        Dim dec As Integer = 0
        For i As Integer = 0 To pString.Length - 1
            dec = Char.ConvertToUtf32(pString, i)
            If (dec < 48 OrElse dec > 58) AndAlso dec <> 32 AndAlso dec <> 45 AndAlso Not (dec >= 40 AndAlso dec <= 41) Then Return False
        Next

        Return True
    End Function


    ''' <summary>
    ''' Names may contain only A-Z, hyphen, space and apostrophe, so lower-case letters fail. With
    ''' bSuffix, code points 50 to 53 are also allowed. An empty name passes.
    ''' </summary>
    Private Shared Function IsNameCompliantWithTCATS(ByVal pName As String, Optional ByVal bSuffix As Boolean = False) As Boolean
        Dim dec As Integer = 0

        For i As Integer = 0 To pName.Length - 1
            dec = Char.ConvertToUtf32(pName, i)

            If bSuffix Then
                If (dec < 65 OrElse dec > 90) AndAlso dec <> 45 AndAlso dec <> 32 AndAlso dec <> 39 _
                    AndAlso Not (dec >= 50 AndAlso dec <= 53) Then
                    Return False
                End If
            Else
                If (dec < 65 OrElse dec > 90) AndAlso dec <> 45 AndAlso dec <> 32 AndAlso dec <> 39 Then
                    Return False
                End If
            End If
        Next

        Return True

    End Function

    Private Shared Function IsAddressCompliantWithTCATS(ByVal pAddress As String) As Boolean
        Dim dec As Integer = 0

        ' Periods, apostrophes and hyphens are removed before the character check, so they never
        ' cause a failure.
        Dim strippedAddress As String = pAddress.Replace(".", "").Replace("'", "").Replace("-", "")

        For i As Integer = 0 To strippedAddress.Length - 1
            dec = Char.ConvertToUtf32(strippedAddress, i)

            ' Allowed characters: A-Z, code points 48 to 58, space, '#' and '/'. The hyphen test
            ' never applies because hyphens were already stripped.
            If (dec < 65 OrElse dec > 90) AndAlso (dec < 48 OrElse dec > 58) AndAlso dec <> 45 AndAlso dec <> 32 _
                AndAlso dec <> 35 AndAlso dec <> 47 Then
                Return False
            End If
        Next

        Return True

    End Function

    Private Shared Function IsAlphabeticUpperCaseWithSpace(ByVal pString As String) As Boolean
        Dim dec As Integer = 0
        For i As Integer = 0 To pString.Length - 1
            dec = Char.ConvertToUtf32(pString, i)
            ' A-Z, space and hyphen only. An empty string passes.
            If (dec < 65 OrElse dec > 90) AndAlso dec <> 32 AndAlso dec <> 45 Then Return False
        Next

        Return True
    End Function

    Private Shared Function IsAlphaNumeric(ByVal pString As String) As Boolean
        Dim dec As Integer = 0
        For i As Integer = 0 To pString.Length - 1
            dec = Char.ConvertToUtf32(pString, i)
            ' Code points 48 to 58 and A-Z only. An empty string passes.
            If (dec < 48 OrElse dec > 58) AndAlso (dec < 65 OrElse dec > 90) Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Finds another citation with the same number and check digit by loading through a standalone
    ''' instance. The query excludes the given ID, and quotes are doubled for the SQL literal. A
    ''' Nothing check digit is treated as empty, and an empty citation number returns Nothing
    ''' without a query.
    ''' </summary>
    Public Shared Function CitationExists(ByVal citationNumber As String, ByVal checkDigit As String, ByVal id As Integer) As cCitation
        If citationNumber = String.Empty Then
            Return Nothing
        End If

        Using c As New cCitation(Nothing, Nothing)

            Dim s As String = String.Format("SELECT * FROM tblCitation WITH (NOLOCK) WHERE CitationNumber = '{0}' AND CheckDigit = '{1}' AND CitationID<>{2}", _
                                            citationNumber.Replace("'", "''"), If(checkDigit, String.Empty).Replace("'", "''"), id.ToString)
            c.Load(s)

            ' Load leaves CitationID at 0 when no row matches. Only a positive ID different from
            ' the excluded one counts as a match.
            If c.CitationID <> id AndAlso c.CitationID > 0 Then
                Return c
            End If

            Return Nothing
        End Using
    End Function

    ''' <summary>
    ''' Same lookup as the overload above, but matching the citation number alone, regardless of
    ''' check digit.
    ''' </summary>
    Public Shared Function CitationExists(ByVal citationNumber As String, ByVal id As Integer) As cCitation
        If citationNumber = String.Empty Then
            Return Nothing
        End If

        Using c As New cCitation(Nothing, Nothing)

            Dim s As String = String.Format("SELECT * FROM tblCitation WITH (NOLOCK) WHERE CitationNumber = '{0}' AND CitationID<>{1}", _
                                            citationNumber.Replace("'", "''"), id.ToString)
            c.Load(s)

            If c.CitationID <> id AndAlso c.CitationID > 0 Then
                Return c
            End If

            Return Nothing
        End Using
    End Function


    ''' <summary>
    ''' Counts the charges that reference the citation. A non-positive ID returns 0 without
    ''' querying.
    ''' </summary>
    Public Shared Function ReferenceCount(ByVal citationID As Integer) As Integer
        Dim rc As Integer = 0
        If citationID <= 0 Then
            Return rc
        End If

        Dim s As String = String.Format("SELECT COUNT(cc.CaseChargeID) FROM tblCaseCharge cc WITH(NOLOCK) WHERE cc.CitationID = {0}", citationID)
        rc = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(s))

        Return rc

    End Function

    ' Computes the check digit for a citation number and returns it in pCheckDigit.
    Public Shared Function ComputeFloridaCheckDigit(ByVal pcitationnumber As String, ByRef pCheckDigit As String) As Boolean

        ComputeFloridaCheckDigit = True
        Dim upperNumber As String
        Dim Ctr As Integer
        Dim position As String = String.Empty
        Dim CharacterValues As Integer = 0
        Dim PositionMultiplier As Integer = 1
        Dim computedValue As Integer = 0

        upperNumber = pcitationnumber.ToUpper()
        Dim strArray As String() = New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}

        Dim alpha_positions As New SortedDictionary(Of String, String)

        For char_as_number As Integer = 1 To 26
            alpha_positions.Add(Chr(char_as_number + 64), char_as_number.ToString("00"))
        Next

        Ctr = 0

        Do Until Ctr >= upperNumber.Length

            If Array.IndexOf(strArray, upperNumber.Substring(Ctr, 1)) >= 0 Then
                position = position & upperNumber.Substring(Ctr, 1)
            ElseIf Asc(upperNumber.Substring(Ctr, 1)) >= 65 AndAlso Asc(upperNumber.Substring(Ctr, 1)) <= 90 Then
                position = position & alpha_positions(upperNumber.Substring(Ctr, 1))
            End If
            Ctr = Ctr + 1
        Loop

        alpha_positions.Clear()
        alpha_positions = Nothing

        If ComputeFloridaCheckDigit = True Then
            CharacterValues = 0
            PositionMultiplier = 1
            computedValue = 0
            Ctr = position.Length - 1

            Do While Ctr >= 0
                computedValue = PositionMultiplier
                If computedValue > 6 Then computedValue = computedValue - 6
                CharacterValues = CharacterValues + (ElvaRo.Conversion.CIntFromObj(position.Substring(Ctr, 1)) * computedValue)
                PositionMultiplier = PositionMultiplier + 1
                Ctr = Ctr - 1
            Loop

            computedValue = CharacterValues Mod 11
            If computedValue = 10 OrElse computedValue = 0 Then
                pCheckDigit = "X"
            Else
                pCheckDigit = computedValue.ToString
            End If
        End If

    End Function

    ''' <summary>
    ''' Same scheme as ComputeFloridaCheckDigit, but weights cycle 1 to 6 then back to 1, and a
    ''' non-numeric character outside A-Z adds "00" because IndexOf returns -1. Example: "1234A"
    ''' expands to "123401", weights from the right give 1+0+12+12+10+6 = 41, and 41 mod 11 = 8
    ''' gives "8".
    ''' </summary>
    Public Shared Function GetCalculatedCheckDigit(ByVal citationNumber As String) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To citationNumber.Length - 1
            If IsNumeric(citationNumber.Substring(i, 1)) Then
                sb.Append(citationNumber.Chars(i))
            Else
                ' The letter's position is padded to two digits, so "A" becomes "01" and "Z"
                ' becomes "26".
                sb.Append((Letters.IndexOf(citationNumber.Substring(i, 1).ToUpper) + 1).ToString.PadLeft(2, Convert.ToChar("0")))
            End If
        Next

        Dim total As Double = 0
        Dim mult As Integer = 1
        For i As Integer = sb.Length - 1 To 0 Step -1
            total += Convert.ToInt32(sb.ToString().Substring(i, 1)) * mult

            If mult = 6 Then
                mult = 1
            Else
                mult += 1
            End If
        Next

        Dim mod11 As Integer = Convert.ToInt32(total Mod 11)
        ' A remainder of 0 or 10 cannot be written as one digit that matches, so both become "X".
        If mod11 = 0 Or mod11 = 10 Then
            Return "X"
        Else
            Return mod11.ToString
        End If
    End Function

    Private Const Letters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    Public Property CitationTifFileNameForCitationDataReader As String = String.Empty

    Public Property CitationOtherImageFileNameForCitationDataReader As String = String.Empty

    Public Property OfficerCourtDate As Date = Nothing

    Public ReadOnly Property MyTCATSDisposition() As eTCATSDiposition
        Get
            ' Casts the base disposition number to the nested enum, with no range check.
            Return CType(TCATSDisposition, eTCATSDiposition)
        End Get

    End Property

    Public Enum eTCATSDiposition
        NoAction
        AddNew
        Sent
        Update
        SingleNoAction
        SingleAddNew
        SentSingle
        SingleUpdate
    End Enum

    Public Overrides Property VehicleTagNumber() As String
        Get
            Return MyBase.VehicleTagNumber
        End Get
        Set(ByVal t As String)
            ' Every space is removed and the result trimmed. Example: "ABC 123" is stored as
            ' "ABC123".
            t = t.Replace("  ", "")
            t = t.Replace(" ", "")
            MyBase.VehicleTagNumber = t.Trim
        End Set
    End Property

    Public Overrides Property VehicleTrailerTagNumber() As String
        Get
            Return MyBase.VehicleTrailerTagNumber
        End Get
        Set(ByVal t As String)
            ' Same normalization as VehicleTagNumber, applied to the trailer tag.
            t = t.Replace("  ", "")
            t = t.Replace(" ", "")
            MyBase.VehicleTrailerTagNumber = t.Trim
        End Set
    End Property

    Public Enum enumTCATSFlag
        NoAction
        AddNew      'Will send A/D record when Case submitted
        Update      'Will send U/C record when Case submitted
        DeleteAddNew 'Delete/Add New Record
        Delete      'Will send D record when Case is submitted
        Inactive    'Pull the flag
    End Enum

End Class
