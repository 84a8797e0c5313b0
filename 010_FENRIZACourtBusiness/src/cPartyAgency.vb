' Represents an agency row of the party table, tagged with party type code AGCY, and lazily
' exposes the jurisdictions the agency may work in. On first access the jurisdictions linked
' through the agency-to-jurisdiction table are read and cached in a private field. Whenever that
' cached list is empty, every jurisdiction except the one whose UserCode is 'ALL' is loaded
' instead.
Option Strict On
Option Explicit On
Imports FENRIZA.SharedRemoting
Imports BMDLLib

<System.ComponentModel.Description("Stores Bond Insurance information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyAgency
    Inherits cParty
    Implements ISubPartySingleItemClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Carries the Obsolete error flag, so any call to this constructor fails to compile; it passes
    ''' Nothing for both the database and the global object.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "AGCY"
        End Get
    End Property

    Private _Jurisdictions As cJurisdictions = Nothing
    Public ReadOnly Property Jurisdictions() As cJurisdictions
        Get
            If _Jurisdictions Is Nothing Then
                _Jurisdictions = New cJurisdictions(Me._DB_, Me._GlobalClass)
                _Jurisdictions.Load("SELECT * FROM tblJurisdiction WITH (NOLOCK) WHERE JurisdictionID IN (SELECT JurisdictionID FROM tblAgencyJurisdiction WITH (NOLOCK) WHERE AgencyID=" + Me.PartyID.ToString + ")")
                'allowing the Return of ALL for this cause we want this class use as much as possible, but they need to be able to use it before they manage it.
            End If
            ' This check runs on every access, not only the first, so an agency with no linked
            ' rows goes back to the database for the fallback list each time the cache is empty.
            If _Jurisdictions.Count = 0 Then _Jurisdictions.Load("SELECT * FROM tblJurisdiction WITH (NOLOCK) WHERE UserCode<>'ALL'")
            Return _Jurisdictions
        End Get
    End Property
End Class
