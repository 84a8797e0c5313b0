' Row class for party email addresses, adding one display value for the user who last changed the
' row. On first read, that value is looked up by loading a party and is then kept for the life of
' the object.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Contains Email Address information for parties.  One Party may have many addresses. - Individual Row Class for the tblPartyEMail Table")> _
Public Class cPartyEMail
    Inherits cBasePartyEMail

#Region "Additional Code"

    ''' <summary>
    ''' Nothing means the name has not been looked up yet. Once set, the value is never cleared, so
    ''' a later change to ModifyByUserID does not refresh it.
    ''' </summary>
    Private _modifiedByDisplayName As String = Nothing

#End Region
#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region


#Region "Additional Properties"

    ''' <summary>
    ''' The loaded DisplayName is kept, including an empty one. If DisplayName returns Nothing, the
    ''' party is loaded again on the next read.
    ''' </summary>
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            If _modifiedByDisplayName Is Nothing Then
                ' The party is loaded from the global context's database, not the row's own
                ' handle, using ModifyByUserID as the party ID, and is disposed right after its
                ' name is copied.
                Dim oP As cParty = New cParty(Me.GlobalClass.Database, Me.GlobalClass)
                oP.Load(_ModifyByUserID)
                _modifiedByDisplayName = oP.DisplayName
                oP.Dispose()
                oP = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property

#End Region

End Class
