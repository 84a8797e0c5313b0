' A single party phone record. Setting OptIn also stamps OptOutDate: Date.MinValue on opt-in and
' the current time on opt-out. The display name of the party who last modified the record is
' loaded once and cached.
Imports FENRIZA.SharedRemoting

Public Class cPartyPhone
    Inherits cBasePartyPhone

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

#Region "Properties"
    Private _modifiedByDisplayName As String = Nothing
    ''' <summary>
    ''' Called only from the OptIn setter, after the base value is stored, so it reads the new
    ''' value.
    ''' </summary>
    Private Sub SetOptOutDate()
        If OptIn Then
            OptOutDate = Date.MinValue
        Else
            OptOutDate = Date.Now
        End If

    End Sub 'SetOptOutDate
    Public Overrides Function ToString() As String
        Dim AsString As String = PhoneNumber.ToString & " " & PhoneType

        Return AsString
    End Function 'ToString
    Public Overrides Property OptIn() As Boolean
        Get
            Return MyBase.OptIn
        End Get
        Set(ByVal Value As Boolean)
            MyBase.OptIn = Value
            SetOptOutDate()
        End Set
    End Property 'OptIn
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            If _modifiedByDisplayName Is Nothing Then
                ' Loads the party whose ID is _ModifyByUserID into a temporary cParty only to read
                ' its DisplayName, then disposes it.
                Dim p As New cParty(GlobalClass.Database, GlobalClass)
                p.Load(_ModifyByUserID)
                _modifiedByDisplayName = p.DisplayName
                p.Dispose()
                p = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property

#End Region 'Properties

End Class 'cPartyPhone
