' Links case parties to party e-mail records. The row class loads the linked cPartyEMail on first
' use and exposes its address and type. It also builds a text noting who last modified the link
' and when. The cached e-mail object is dropped when PartyEMailID is changed outside a
' SuppressDirty phase and when the row is disposed, so the next read reloads it.
Imports System.ComponentModel

<Description("Swing table relating partyemail records to caseparty records. - Collection of cCasePartyEmailAddress objects for tblCasePartyEmailAddress Table")> _
Public Class cCasePartyEmailAddresss
    Inherits cBaseCasePartyEmailAddresss

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub


End Class

<Description("Swing table relating partyemail records to caseparty records. - Individual Row Class for the tblCasePartyEmailAddress Table")> _
Public Class cCasePartyEmailAddress
    Inherits cBaseCasePartyEmailAddress


    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub


    Private _partyemail As cPartyEMail = Nothing
    Private _modifiedByDisplayName As String = Nothing
    Public ReadOnly Property PartyEmail As cPartyEMail
        Get
            ' The load happens only when PartyEMailID is positive. For a zero or negative ID this
            ' returns Nothing and tries again on the next read.
            If _partyemail Is Nothing Then
                If PartyEMailID > 0 Then
                    _partyemail = New cPartyEMail(Me.GlobalClass.Database, Me.GlobalClass)
                    _partyemail.Load(PartyEMailID)
                End If
            End If

            Return _partyemail

        End Get

    End Property

    Public ReadOnly Property EmailAddress As String
        Get
            ' Falls back to an empty string when no e-mail record is linked. EMailType below
            ' follows the same rule.
            Dim sRetval As String = String.Empty

            If PartyEmail IsNot Nothing Then
                sRetval = PartyEmail.EMailAddress

            End If

            Return sRetval

        End Get

    End Property

    Public Overrides Property PartyEMailID As Integer
        Get
            Return MyBase.PartyEMailID
        End Get
        Set(ByVal value As Integer)

            MyBase.PartyEMailID = value

            ' While SuppressDirty is set, the old cached e-mail object is kept. Otherwise it is
            ' disposed, so PartyEmail reloads for the new ID.
            If SuppressDirty Then

            Else
                If _partyemail IsNot Nothing Then
                    _partyemail.Dispose()
                    _partyemail = Nothing
                End If
            End If


        End Set
    End Property

    Public ReadOnly Property EMailType As String
        Get
            Dim sRetval As String = String.Empty

            If PartyEmail IsNot Nothing Then
                sRetval = PartyEmail.EMailType

            End If

            Return sRetval

        End Get

    End Property

    Public ReadOnly Property ModifiedByDisplayName As String
        Get
            ' The name is fetched once and then kept, even if the modifying user changes later. A
            ' Nothing DisplayName causes a fresh load on the next read.
            If _modifiedByDisplayName Is Nothing Then
                Dim p As cParty = New cParty(Me.GlobalClass.Database, Me.GlobalClass)
                p.Load(_ModifyByUserID)
                _modifiedByDisplayName = p.DisplayName
                p.Dispose()
                p = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property

    Public ReadOnly Property ModifiedText As String
        Get
            ' Empty when no address is linked. Otherwise it reads "(Modified <ModifyDate> By
            ' <name>)", with ModifyDate in its default ToString form.
            Return If(String.IsNullOrEmpty(EmailAddress), "", ("(Modified " + Me.ModifyDate.ToString + " By " + Me.ModifiedByDisplayName + ")"))
        End Get
    End Property

    Private Sub cCasePartyEmailAddress_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If _partyemail IsNot Nothing Then
            _partyemail.Dispose()
            _partyemail = Nothing
        End If
    End Sub


End Class
