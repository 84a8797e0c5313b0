''' <summary>
''' Extends the court collection and row classes with permission-filtered and lazily loaded lookups.
''' For administrators, cCourts.MyCourts returns the collection itself; for anyone else it returns a
''' second collection, loaded once by SQL that filters on the logged-in party's court-type
''' permissions. cCourt loads its jurisdictions and party agencies on first read, but only when it
''' has agency jurisdictions, and keeps them in private fields. Dispose releases both of those
''' collections before the base class disposes.
''' </summary>
<System.ComponentModel.Description("(tblCourt table has no MS_Description Extended Property) - Collection of cCourt objects for tblCourt Table")> _
Public Class cCourts
    Inherits cBaseCourts

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Holds the non-administrator result of MyCourts. It is filled on the first read and reused
    ''' afterwards, so permission changes during this instance's lifetime are not picked up.
    ''' </summary>
    Private _myCourts As cCourts = Nothing
    Public ReadOnly Property MyCourts() As cCourts
        Get
            ' The role name is lowercased before the comparison, so a role named Administrator or
            ' ADMINISTRATOR also gets this whole collection instead of a filtered copy.
            If GlobalClass.Roles(GlobalClass.LoggedInParty.UserRoleID).RoleName.ToLower = "administrator" Then
                Return Me
            Else
                If _myCourts Is Nothing Then
                    _myCourts = New cCourts(_DB, GlobalClass)
                    Dim sb As New System.Text.StringBuilder
                    ' DISTINCT is needed because each court joins to one row per court type. A
                    ' court with three permitted court types would otherwise appear three times.
                    sb.Append("SELECT DISTINCT crt.* ")
                    sb.Append("FROM")
                    sb.Append("  tblCourt crt WITH(NOLOCK)")
                    sb.Append("  INNER JOIN tblCourtType ct WITH(NOLOCK)")
                    sb.Append("    ON crt.CourtID=ct.CourtID")
                    ' The logged-in party's ID is concatenated into the table-function call, which
                    ' supplies the RightPermission value that the WHERE clause tests against 2.
                    sb.Append("  INNER JOIN dbo.fnGetPartyCourtTypesWithPermission(" & GlobalClass.LoggedInParty.PartyID & ") ctp")
                    sb.Append("    ON ct.CourtTypeID=ctp.CourtTypeID ")
                    sb.Append("WHERE")
                    sb.Append("  ctp.RightPermission>=2")
                    _myCourts.Load(sb.ToString)
                End If
                Return _myCourts
            End If
        End Get
    End Property

End Class

<System.ComponentModel.Description("(tblCourt table has no MS_Description Extended Property) - Individual Row Class for the tblCourt Table")> _
Public Class cCourt
    Inherits cBaseCourt

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' DO NOT USE This (CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead)
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Dispose()
        If Not _PartyAgencies Is Nothing Then
            _PartyAgencies.Dispose()
            _PartyAgencies = Nothing
        End If
        If Not _Jurisdictions Is Nothing Then
            _Jurisdictions.Dispose()
            _Jurisdictions = Nothing
        End If
        MyBase.Dispose()
    End Sub

    Public ReadOnly Property Jursidictions() As Court.Business.cJurisdictions
        Get
            ' When the court has no agency jurisdictions, this returns Nothing without querying.
            ' Once loaded, the cached set is returned even if those jurisdictions change later.
            If _Jurisdictions Is Nothing AndAlso Me.AgencyJurisdictions.Count() > 0 Then
                _Jurisdictions = New Court.Business.cJurisdictions(_DB, GlobalClass)
                _Jurisdictions.Load("SELECT DISTINCT j.* FROM tblAgencyJurisdiction aj WITH(NOLOCK) INNER JOIN tblJurisdiction j WITH(NOLOCK) ON aj.JurisdictionID=j.JurisdictionID WHERE aj.CourtID=" & CourtID.ToString)
            End If
            Return _Jurisdictions
        End Get
    End Property
    Private _Jurisdictions As Court.Business.cJurisdictions = Nothing

    Private _PartyAgencies As cPartyAgencies = Nothing
    Public ReadOnly Property PartyAgencies() As cPartyAgencies
        Get
            If _PartyAgencies Is Nothing AndAlso Me.AgencyJurisdictions.Count() > 0 Then
                _PartyAgencies = New cPartyAgencies(_DB, GlobalClass)
                _PartyAgencies.Load("SELECT DISTINCT p.* FROM tblAgencyJurisdiction aj WITH(NOLOCK) INNER JOIN view_PartyAgency p WITH(NOLOCK) ON aj.AgencyID=p.PartyID WHERE aj.CourtID=" & CourtID.ToString)
            End If
            Return _PartyAgencies
        End Get
    End Property


End Class
