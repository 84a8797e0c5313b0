' Declares a collection class and a row class for the party test table. The row class adds three
' read-only display values. Two of them look up code descriptions in the shared lookup list held
' by the global context, and the third loads the requesting party from the database on every read.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information about the test history for a party. - Collection of cPartyTest objects for tblPartyTest Table")> _
Public Class cPartyTests
    Inherits cBasePartyTests


#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


<System.ComponentModel.Description("Stores information about the test history for a party. - Individual Row Class for the tblPartyTest Table")> _
Public Class cPartyTest
    Inherits cBasePartyTest

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Extra Properties"

    ''' <summary>
    ''' Searches the lookup entries in group "PartyTestType" for one whose code matches TestType
    ''' after trimming and lower-casing both sides. So " BAC " matches code "bac". The first match
    ''' wins, and when nothing matches the result is an empty string.
    ''' </summary>
    Public ReadOnly Property TestTypeDescription() As String
        Get
            Dim sRet As String = String.Empty
            Dim oItem As cLookup = GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "PartyTestType" And x.Code.Trim.ToLower = Me.TestType.Trim.ToLower).FirstOrDefault
            If oItem IsNot Nothing Then
                sRet = oItem.Description
            End If
            Return sRet
        End Get
    End Property

    Public ReadOnly Property ResultDescription() As String
        Get
            Dim sRet As String = String.Empty
            ' Works like TestTypeDescription but searches group "PartyTestResult" and matches on
            ' Result. A result with no matching code gives an empty string.
            Dim oItem As cLookup = GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "PartyTestResult" And x.Code.Trim.ToLower = Me.Result.Trim.ToLower).FirstOrDefault
            If oItem IsNot Nothing Then
                sRet = oItem.Description
            End If
            Return sRet
        End Get
    End Property

    ''' <summary>
    ''' Nothing is cached, so each read builds and loads a new party object.
    ''' </summary>
    Public ReadOnly Property RequestedByProperName() As String
        Get
            Dim sRet As String = String.Empty
            ' An ID of zero or below means no requesting party, and no database call is made.
            If Me.RequestedByPartyID > 0 Then
                Dim p As cParty = New cParty(Me._DB_, Me.GlobalClass)
                p.Load(Me.RequestedByPartyID)
                ' If the party's ID is not positive after Load, the result stays an empty string.
                If p.ID > 0 Then
                    sRet = p.ProperName
                End If
                ' The temporary party is disposed on every path that created it, even when its
                ' name was not used.
                p.Dispose()
                p = Nothing
            End If
            Return sRet
        End Get
    End Property

#End Region

End Class
