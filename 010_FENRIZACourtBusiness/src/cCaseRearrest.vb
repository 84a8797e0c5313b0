' Adds display helpers to the rearrest row class; the collection and row classes otherwise only
' forward their constructors. The row turns its stored agency ID into a party through
' GlobalClass.PartyAgencies and its reason code into text through GlobalClass.Lookups. Both
' results therefore depend on the global object that the row can reach.
Imports System
Imports System.Data.SqlClient
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Utils


<System.ComponentModel.Description("Stores information related to Case Rearrests - Collection of cCaseRearrest objects for tblCaseRearrest Table")> _
Public Class cCaseRearrests
    Inherits cBaseCaseRearrests

    ''' <summary>
    ''' This is the constructor to call: the database and global object go unchanged to
    ''' cBaseCaseRearrests.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    ''' <summary>
    ''' Obsolete makes every call site compile with a warning that points to the two-argument
    ''' constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
End Class

<System.ComponentModel.Description("Stores information related to Case Rearrests - Individual Row Class for the tblCaseRearrest Table")> _
Public Class cCaseRearrest
    Inherits cBaseCaseRearrest

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
#Region "Properties"

    Public ReadOnly Property RearrestAgency() As Court.Business.cParty
        Get
            ' An ID of zero or less counts as no agency, so no lookup is made and Nothing is
            ' returned.
            If Me.RearrestAgencyID > 0 Then
                Return Me.GlobalClass.PartyAgencies.GetByID(Me.RearrestAgencyID)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property RearrestAgencyName() As String
        Get
            ' Each read of RearrestAgency repeats the lookup, so this getter searches
            ' PartyAgencies twice when an ID is set.
            If Not Me.RearrestAgency Is Nothing Then
                Return Me.RearrestAgency.DisplayName
            Else
                Return String.Empty
            End If
        End Get
    End Property
    Public ReadOnly Property RearrestReasonDescription() As String
        Get
            Dim sDescription As String = String.Empty
            ' An empty code skips the lookup. A code with no match in the "RearrestReason" group
            ' also leaves the empty string.
            If Me.RearrestReasonCode.Length > 0 Then
                Dim oLookup As cLookup = Me.GlobalClass.Lookups.GetByCodeLookupGroup(Me.RearrestReasonCode, "RearrestReason")
                If Not oLookup Is Nothing Then sDescription = oLookup.Description
                oLookup = Nothing
            End If
            Return sDescription
        End Get
    End Property

#End Region

End Class
