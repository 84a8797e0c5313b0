Imports System.ComponentModel

''' <summary>
''' Contains Email Address information for parties.  One Party may have many addresses. - Collection of cPartyEMail objects for tblPartyEMail Table
''' </summary>
''' <remarks></remarks>
<Description("Contains Email Address information for parties.  One Party may have many addresses. - Collection of cPartyEMail objects for tblPartyEMail Table")>
Public Class cPartyEMails
    Inherits cBasePartyEMails

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Methods"

    ''' <summary>
    ''' Matches ignoring case and surrounding spaces, and the first match wins when addresses
    ''' repeat. Gives Nothing when there is no match. The address must not be Nothing, or
    ''' ToLower throws.
    ''' </summary>
    Public Function GetByEmailAddress(ByVal address As String) As cPartyEMail

        Return Me.Where(Function(x) x.EMailAddress.ToLower.Trim = address.ToLower.Trim).FirstOrDefault

    End Function

#End Region 'Public Methods

End Class
