''' <summary>
''' Declares the collection and row classes for party notification records. Neither adds anything
''' beyond constructors that hand the database and global objects to their base classes.
''' </summary>
<System.ComponentModel.Description("Party Notification Events Related to a Case and a Party ID, includes message, severity and more - Collection of cPartyNotification objects for tblPartyNotification Table")> _
Public Class cPartyNotifications
    Inherits cBasePartyNotifications

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' This Obsolete attribute has no error flag, so calling this constructor only raises a
    ''' compiler warning.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<System.ComponentModel.Description("Party Notification Events Related to a Case and a Party ID, includes message, severity and more - Individual Row Class for the tblPartyNotification Table")> _
Public Class cPartyNotification
    Inherits cBasePartyNotification

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
