' Row class for tblCaseCure. Its ParentCase resolves the case the same way as the bankruptcy row:
' from the parent collection's owner, or else opened by CaseID and cached. Party creates one
' cParty lazily, reloads it from the current PartyID on every read, and disposes it when the row
' is disposed or PartyID changes.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseCure
''' -----------------------------------------------------------------------------
''' <summary>
'''(tblCaseCure table has no MS_Description Extended Property) - Individual Row Class for the tblCaseCure Table
''' </summary>
''' <history>
''' 	[Administrator]	5/13/2018	Created
''' </history>
''' <CodeTemplate>Table_Item</CodeTemplate>
<System.ComponentModel.Description("(tblCaseCure table has no MS_Description Extended Property) - Individual Row Class for the tblCaseCure Table")> _
Public Class cCaseCure
    Inherits cBaseCaseCure
#Region " Class Definition "
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
    Private _ParentCase As cCase = Nothing
    Public ReadOnly Property ParentCase() As cCase
        Get
            If _ParentCase Is Nothing Then
                If Not ParentCollection Is Nothing Then
                    If Not ParentCollection.ParentItem Is Nothing Then
                        If TypeOf (ParentCollection.ParentItem) Is cCase Then
                            ' The owning case is returned without being cached, so _ParentCase
                            ' stays Nothing on this path.
                            Return ParentCollection.ParentItem
                        End If
                    End If
                End If
            End If
            ' Opens the case only for a positive CaseID; otherwise the result is Nothing.
            If _ParentCase Is Nothing AndAlso CaseID > 0 Then
                _ParentCase = GlobalClass.OpenGlobalCase(CaseID)
            End If
            Return _ParentCase
        End Get
    End Property
    Private _Party As cParty = Nothing
    ''' <summary>
    ''' Party associated with Cure. (Note: This is the person related to the Cure, not necessarily the person owing for the Cure.)
    ''' </summary>
    <System.ComponentModel.Description("Party associated with Cure. (Note: This is the person related to the Cure, not necessarily the person owing for the Cure.)")> _
    <System.ComponentModel.Category("Foreign Reference Open")> _
    Public ReadOnly Property Party() As cParty
        Get
            If _Party Is Nothing Then
                ' Passes the raw _GlobalClass field, which is Nothing when this row uses the
                ' shared global, not the GlobalClass property.
                _Party = New cParty(_DB, _GlobalClass)
            End If
            ' Load runs on every read, so each access queries by the current PartyID even when it
            ' has not changed.
            _Party.Load(PartyID)
            Return _Party
        End Get
    End Property
    ''' <summary>
    ''' Handles the base Disposed event, so the cached cParty is released together with this row.
    ''' </summary>
    Private Sub cCaseCure_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If Not _Party Is Nothing Then
            _Party.Dispose()
            _Party = Nothing
        End If
    End Sub
    Private Sub cCaseCure_PartyIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PartyIDChanged
        ' Discards the cached cParty only when SuppressDirty is False; the next Party read then
        ' builds a fresh instance.
        If SuppressDirty = False AndAlso Not _Party Is Nothing Then
            _Party.Dispose()
            _Party = Nothing
        End If
    End Sub
End Class
