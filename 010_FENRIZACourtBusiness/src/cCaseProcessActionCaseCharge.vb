' Links a case process action to individual case charges and keeps per-charge bond, release-option
' and extradition-radius values on each link row. The collection behaves as a set keyed by
' CaseChargeID: lookups scan it in order, AddCaseCharge creates and saves a row only when the
' charge is absent, and each setter updates the existing row and saves it at once. The row class
' caches lookup descriptions for its two codes, clearing a cache whenever its code is assigned. It
' resolves its charge from the owning case when it can, and otherwise by loading it.
Imports System.ComponentModel

<Description("(tblCaseProcessActionCaseCharge table has no MS_Description Extended Property) - Collection of cCaseProcessActionCaseCharge objects for tblCaseProcessActionCaseCharge Table")> _
Public Class cCaseProcessActionCaseCharges
    Inherits cBaseCaseProcessActionCaseCharges

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.new
    End Sub
#End Region

#Region "Case Charge Methods"
    ''' <summary>
    ''' An ID of zero or below returns False without scanning, so an unsaved charge never counts as
    ''' linked.
    ''' </summary>
    Public Function ContainsCaseChargeID(ByVal pcaseChargeID As Integer) As Boolean
        If pcaseChargeID <= 0 Then Return False
        For Each oChargeAction As cCaseProcessActionCaseCharge In Me
            If oChargeAction.CaseChargeID = pcaseChargeID Then Return True
        Next
        Return False
    End Function
    Public Function ContainsCaseCharge(ByVal pcaseCharge As cCaseCharge) As Boolean
        If pcaseCharge Is Nothing Then Return False
        Return ContainsCaseChargeID(pcaseCharge.CaseChargeID)
    End Function
    ''' <summary>
    ''' Returns the first row with a matching ID, or Nothing; it has no positive-ID guard, so
    ''' passing 0 can match a row whose CaseChargeID is still 0.
    ''' </summary>
    Public Function GetByCaseChargeID(ByVal pcaseChargeID As Integer) As cCaseProcessActionCaseCharge
        For Each oChargeAction As cCaseProcessActionCaseCharge In Me
            If oChargeAction.CaseChargeID = pcaseChargeID Then Return oChargeAction
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A null or unsaved charge yields Nothing. If the charge is already linked, no second row is
    ''' made and the existing row is returned with its original CaseProcessActionID, not
    ''' pCaseProcessActionID. The result comes from a fresh scan of this collection after the save.
    ''' </summary>
    Public Function AddCaseCharge(ByVal pcaseCharge As cCaseCharge, ByVal pCaseProcessActionID As Integer) As cCaseProcessActionCaseCharge
        If pcaseCharge Is Nothing Then Return Nothing
        If pcaseCharge.CaseChargeID <= 0 Then Return Nothing
        If Not ContainsCaseCharge(pcaseCharge) Then
            Dim oPro As cCaseProcessActionCaseCharge = CreateNew()
            With oPro
                .CaseChargeID = pcaseCharge.CaseChargeID
                .CaseProcessActionID = pCaseProcessActionID
                .Save()
            End With

        End If
        Return GetByCaseChargeID(pcaseCharge.CaseChargeID)
    End Function

    ''' <summary>
    ''' Deletes only the link row, leaving the case charge itself alone; a null, unsaved or unlinked
    ''' charge is ignored.
    ''' </summary>
    Public Sub RemoveCPACaseCharge(ByVal pcaseCharge As cCaseCharge)
        If pcaseCharge Is Nothing Then Exit Sub
        If pcaseCharge.CaseChargeID <= 0 Then Exit Sub
        Dim oCPACharge As cCaseProcessActionCaseCharge = GetByCaseChargeID(pcaseCharge.CaseChargeID)
        If Not oCPACharge Is Nothing Then
            oCPACharge.Delete(True)
            ' The row is disposed straight after deletion, so a reference obtained earlier from
            ' GetByCaseChargeID must not be used afterwards.
            oCPACharge.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same as the charge overload, but the ID is looked up as given, with no positive-ID check.
    ''' </summary>
    Public Sub RemoveCPACaseCharge(ByVal pcaseChargeID As Integer)
        Dim oCPACharge As cCaseProcessActionCaseCharge = GetByCaseChargeID(pcaseChargeID)
        If Not oCPACharge Is Nothing Then
            oCPACharge.Delete(True)
            oCPACharge.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes the amount to both the link row and the case charge and saves both, link row first,
    ''' so the copies match; setting 500 leaves BondAmount 500 on each. The containment check means
    ''' the lookup below never returns Nothing.
    ''' </summary>
    Public Sub SetBondAmount(ByVal pcaseCharge As cCaseCharge, ByVal pbondAmount As [Decimal])
        If Not ContainsCaseCharge(pcaseCharge) Then Exit Sub
        Dim oPPacc As cCaseProcessActionCaseCharge = GetByCaseChargeID(pcaseCharge.CaseChargeID)
        oPPacc.BondAmount = pbondAmount
        pcaseCharge.BondAmount = pbondAmount
        oPPacc.Save()
        pcaseCharge.Save()
    End Sub

    ''' <summary>
    ''' Only the link row holds the release option; assigning through the overridden property also
    ''' clears the cached description.
    ''' </summary>
    Public Sub SetReleaseOption(ByVal pcaseCharge As cCaseCharge, ByVal preleaseOptionCode As String)
        If Not ContainsCaseCharge(pcaseCharge) Then Exit Sub
        Dim oPPacc As cCaseProcessActionCaseCharge = GetByCaseChargeID(pcaseCharge.CaseChargeID)
        oPPacc.ReleaseOptionCode = preleaseOptionCode
        oPPacc.Save()
    End Sub


    ''' <summary>
    ''' Same pattern as SetReleaseOption, for the extradition radius code.
    ''' </summary>
    Public Sub SetExtraditionRadius(ByVal pcaseCharge As cCaseCharge, ByVal pextraditionRadiusCode As String)
        If Not ContainsCaseCharge(pcaseCharge) Then Exit Sub
        Dim oPPacc As cCaseProcessActionCaseCharge = GetByCaseChargeID(pcaseCharge.CaseChargeID)
        oPPacc.ExtraditionRadiusCode = pextraditionRadiusCode
        oPPacc.Save()
    End Sub
#End Region

End Class

#Region " cCaseProcessActionCaseCharge Class "
<Description("(tblCaseProcessActionCaseCharge table has no MS_Description Extended Property) - Individual Row Class for the tblCaseProcessActionCaseCharge Table")> _
Public Class cCaseProcessActionCaseCharge
    Inherits cBaseCaseProcessActionCaseCharge

#Region " Properties "
    ''' <summary>
    ''' Empty means not yet resolved; filled by ReleaseOptionDescription and reset whenever
    ''' ReleaseOptionCode is assigned.
    ''' </summary>
    Private _releaseOptionDescription As String = String.Empty
    Public ReadOnly Property ReleaseOptionDescription() As String
        Get
            If Me.ReleaseOptionCode.Length > 0 AndAlso Me._releaseOptionDescription.Length > 0 Then
                Return Me._releaseOptionDescription
            Else
                ' An unknown code returns an empty string without caching anything, so the
                ' ReleaseOptions lookup is tried again on every read.
                If Me.ReleaseOptionCode.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(Me.ReleaseOptionCode, "ReleaseOptions") Is Nothing Then
                    Me._releaseOptionDescription = GlobalClass.Lookups.GetByCodeLookupGroup(Me.ReleaseOptionCode, "ReleaseOptions").Description
                    Return Me._releaseOptionDescription
                End If
            End If
            Return String.Empty
        End Get
    End Property
    ''' <summary>
    ''' Overridden so that changing the code drops the cached description, and a new code never
    ''' shows the old text.
    ''' </summary>
    Public Overrides Property ReleaseOptionCode As String
        Get
            Return MyBase.ReleaseOptionCode
        End Get
        Set(value As String)
            MyBase.ReleaseOptionCode = value
            Me._releaseOptionDescription = String.Empty
        End Set
    End Property
    ''' <summary>
    ''' Same caching scheme as the release option, against the ExtraditionRadius lookup group.
    ''' </summary>
    Private _extraditionRadiusDescription As String = String.Empty
    Public ReadOnly Property ExtraditionRadiusDescription() As String
        Get
            If Me.ExtraditionRadiusCode.Length > 0 AndAlso Me._extraditionRadiusDescription.Length > 0 Then
                Return Me._extraditionRadiusDescription
            Else
                If Me.ExtraditionRadiusCode.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(Me.ExtraditionRadiusCode, "ExtraditionRadius") Is Nothing Then
                    Me._extraditionRadiusDescription = GlobalClass.Lookups.GetByCodeLookupGroup(Me.ExtraditionRadiusCode, "ExtraditionRadius").Description
                    Return Me._extraditionRadiusDescription
                End If
            End If
            Return String.Empty
        End Get
    End Property
    Public Overrides Property ExtraditionRadiusCode As String
        Get
            Return MyBase.ExtraditionRadiusCode
        End Get
        Set(value As String)
            MyBase.ExtraditionRadiusCode = value
            Me._extraditionRadiusDescription = String.Empty
        End Set
    End Property
    ''' <summary>
    ''' True only when this row loaded its own cCaseCharge rather than using the instance held by
    ''' the parent case.
    ''' </summary>
    Private disposeCaseCharge As Boolean = False
    Private _caseCharge As cCaseCharge = Nothing
    ''' <summary>
    ''' Returns Nothing when CaseChargeID is zero or below. When the owning case's CaseCharges
    ''' contains the ID, that shared instance is returned but not cached, so the parent chain is
    ''' checked again on each read. Otherwise a separate copy is loaded once and cached.
    ''' </summary>
    Public ReadOnly Property CaseCharge() As cCaseCharge
        Get
            If Me._caseCharge Is Nothing Then
                If Me.CaseChargeID > 0 Then
                    If Not Me.ParentCaseProcessActionCaseCharges Is Nothing AndAlso _
                        Not Me.ParentCaseProcessActionCaseCharges.ParentCaseProcessAction Is Nothing AndAlso _
                        Not Me.ParentCaseProcessActionCaseCharges.ParentCaseProcessAction.ParentCase Is Nothing AndAlso _
                        Me.ParentCaseProcessActionCaseCharges.ParentCaseProcessAction.ParentCase.CaseCharges.Contains(Me.CaseChargeID) Then
                        Return Me.ParentCaseProcessActionCaseCharges.ParentCaseProcessAction.ParentCase.CaseCharges(Me.CaseChargeID)
                    End If
                    Me._caseCharge = New cCaseCharge(Me._DB_, Me.GlobalClass)
                    Me._caseCharge.Load(Me.CaseChargeID)
                    Me.disposeCaseCharge = True
                End If
            End If
            Return Me._caseCharge
        End Get
    End Property
    Public ReadOnly Property ParentCaseProcessAction() As cCaseProcessAction
        Get
            If Not Me.ParentCaseProcessActionCaseCharges Is Nothing Then
                Return Me.ParentCaseProcessActionCaseCharges.ParentCaseProcessAction
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region " Constructors "
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
#End Region


End Class
#End Region
