' Extends cBaseCaseCharge with per-charge state flags, change events, constructors, and two text
' properties that list the charge's special sentence provisions and sentence provisions. Each
' listing picks a lookup type, using the court-type-specific one when the parent case and its
' court type are set and at least one lookup of that type exists. It then walks the charge's
' provision records in Sequence order and renders each as "code - description", or as the bare
' code when no lookup matches. Both setters ignore the value they receive.
Imports System.Linq
Imports FENRIZA.Constants
Imports FENRIZA.BMDLInterface
Imports FENRIZA.BMTagInterface

Imports CPC.Helper
Imports BMDataLayer


Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region "Property Statements"
    '----- Private Variables ------
    Private _TempChargeCount As Integer = 0

    Private mbUpdateCaseFee As Boolean = True
    Private _BondAmount As Decimal = 0
    Private _ParentCase As cCase = Nothing
    Private _Citation As cCitation = Nothing
    Private _GlobalRestCase As cCase = Nothing
    Private _UpdateCaseFees As Boolean = False
    Private _SynchronizeRestitutionFees As Boolean = False
    Private _applyingTemplate As Boolean = False
    ''' <summary>
    ''' A new cChargeFields is created for every instance when it is constructed, so this field
    ''' never starts as Nothing.
    ''' </summary>
    Private _chargeFields As cChargeFields = New cChargeFields
    Private _updateJailBookingData As Boolean = False
    Private _modifiedProperty As String = String.Empty

    Public OverrideFeeBaseFineAmount As Boolean = False

    ' Boolean to not display the charge in CaseMainScreen.
    Public Property DoNotDisplay As Boolean = False

#End Region

#Region "Events"

    ''' <summary>
    ''' The Category and Description attributes only affect how designers and property grids list
    ''' this event; they do not change how it is raised.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""GetFineAndOtherDisbursementsChanged"" property changes.")>
    Public Event GetFineAndOtherDisbursementsChanged As EventHandler

#End Region

    Public CopyingCase As Boolean = False

#Region "Constructors"

    ''' <summary>
    ''' Calls the base constructor with the database and global objects first, then sets
    ''' _HasChildTable to False.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Passing True to Obsolete turns any call to this constructor into a compile error, so callers
    ''' must use the parameterized one.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        _HasChildTable = False
    End Sub

#End Region

#Region "New Props"

    Public Property SpecialSentenceProvisions_Concat As String
        Get
            Dim pSSPStr As String = ""
            Dim pCode As String = "SpecialSentenceProvision"

            ' Pulling special sentence provisions from case's court type, as we want to redo the special sentence provision text in charge case's own
            ' alley.  Probably wouldn't trust doing that if the court type weren't set.
            If Not ParentCase Is Nothing AndAlso Not ParentCase.CourtType Is Nothing Then
                ' For example, with a court type of "CR" this looks for the lookup type
                ' "SpecialSentenceProvisionCR". If no lookup has that type, pCode stays
                ' "SpecialSentenceProvision".
                If (From pLook In GlobalClass.Lookups Where pLook.LookupType = pCode & ParentCase.CourtType.CourtType).Count > 0 Then
                    pCode &= ParentCase.CourtType.CourtType
                End If
            End If

            ' The lookups of the chosen type are copied to a list once, so each provision is
            ' matched against the same list.
            Dim pLookups = (From pLook In GlobalClass.Lookups Where pLook.LookupType = pCode).ToList

            Dim pSSP As cLookup = Nothing
            For Each SSP In (From pSSP1 In Me.CaseChargeSpecialSentenceProvisions.ToList Order By pSSP1.Sequence)
                ' If several lookups share a code, the first one wins.
                pSSP = (From pSSP2 In pLookups Where pSSP2.Code = SSP.SpecialSentenceProvision).FirstOrDefault
                If Not pSSP Is Nothing Then
                    ' IIf adds a newline only after the first entry, so there is no leading line
                    ' break. Two matched provisions give "A - descA", a newline, then "B - descB".
                    ' A charge with no provisions gives an empty string.
                    pSSPStr &= String.Format("{0}", IIf(pSSPStr.Length > 0, Environment.NewLine, "")) & pSSP.Code & " - " & pSSP.Description
                Else
                    ' A provision code with no matching lookup is still listed, but without a
                    ' description.
                    pSSPStr &= String.Format("{0}", IIf(pSSPStr.Length > 0, Environment.NewLine, "")) & SSP.SpecialSentenceProvision
                End If
            Next

            Return pSSPStr

        End Get
        Set(value As String)
            'Setter required, though setting prop doesn't in-and-of itself set special sentence provisions
        End Set
    End Property

    Public Property SentenceProvisions_Concat As String
        Get
            Dim pSSPStr As String = ""
            Dim pCode As String = "SentenceProvision"

            ' Pulling sentence provisions from case's court type, as we want to redo the sentence provision text in charge case's own
            ' alley.  Probably wouldn't trust doing that if the court type weren't set.
            If Not ParentCase Is Nothing AndAlso Not ParentCase.CourtType Is Nothing Then
                ' This uses the same court-type fallback as the special provisions, with the
                ' prefix "SentenceProvision".
                If (From pLook In GlobalClass.Lookups Where pLook.LookupType = pCode & ParentCase.CourtType.CourtType).Count > 0 Then
                    pCode &= ParentCase.CourtType.CourtType
                End If
            End If

            Dim pLookups = (From pLook In GlobalClass.Lookups Where pLook.LookupType = pCode).ToList

            Dim pSSP As cLookup = Nothing
            ' Entries are emitted in ascending Sequence order, whatever order the collection holds
            ' them in.
            For Each SSP In (From pSSP1 In Me.CaseChargeSentenceProvisions.ToList Order By pSSP1.Sequence)
                pSSP = (From pSSP2 In pLookups Where pSSP2.Code = SSP.SentenceProvision).FirstOrDefault
                If Not pSSP Is Nothing Then
                    pSSPStr &= String.Format("{0}", IIf(pSSPStr.Length > 0, Environment.NewLine, "")) & pSSP.Code & " - " & pSSP.Description
                Else
                    pSSPStr &= String.Format("{0}", IIf(pSSPStr.Length > 0, Environment.NewLine, "")) & SSP.SentenceProvision
                End If
            Next

            Return pSSPStr

        End Get
        Set(value As String)
            'Setter required, though setting prop doesn't in-and-of itself set sentence provisions
        End Set
    End Property

#End Region

#Region "Functions"

    Private _icpSelected As Boolean = False

    Private _ValidateChargeForTCATS As Boolean = False
    Public Event ADISchoolSelectedChanged As EventHandler
    Public Event BDISchoolSelectedChanged As EventHandler
    Public Event VictimImpactPanelSelectedChanged As EventHandler
    Public Event RequiredByChanged As EventHandler
    Private _temporary As Boolean = False

    Private _recalculating As Boolean = False

    Private PropertyInfoLock As System.Threading.ReaderWriterLockSlim = Nothing
    Private _arrestingAgencyDisplayName As String = String.Empty
    Private _nameAtArrest As String = String.Empty
    Private _UpdatingCaseFees As Boolean = False
    Private _FinishedUpdatingCaseFees As Boolean
    Public UpdatingFineFromFees As Boolean

    ''' <summary>
    ''' These Shared fields are shared by every cCaseCharge instance and start as Nothing.
    ''' </summary>
    Private Shared _chargeDateSequence As SortedDictionary(Of String, Integer) = Nothing
    Private Shared _chargeDateRequired As SortedDictionary(Of String, List(Of String)) = Nothing
    Private Shared _chargeDateDoNotAllowFuture As List(Of String) = Nothing

#End Region

End Class
