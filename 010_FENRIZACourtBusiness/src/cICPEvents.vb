' Declares the concrete collection and row classes for In Court Processing events. Each one only
' hands its constructor arguments to the matching generated base class, so custom event behaviour
' belongs here.
Imports System
Imports System.Data.SqlClient
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Utils


<System.ComponentModel.Description("Holds relevant data pertaining to an event that has processed in In Court Processing. - Collection of cICPEvent objects for tblICPEvent Table")> _
Public Class cICPEvents
    Inherits cBaseICPEvents

    ''' <summary>
    ''' This is the constructor to use: the database and global object pass unchanged to
    ''' cBaseICPEvents.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    ''' <summary>
    ''' Obsolete only raises a compiler warning at call sites. The parameterless form still runs and
    ''' calls the base's empty constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
End Class

<System.ComponentModel.Description("Holds relevant data pertaining to an event that has processed in In Court Processing. - Individual Row Class for the tblICPEvent Table")> _
Public Class cICPEvent
    Inherits cBaseICPEvent

    ''' <summary>
    ''' Rows built this way pass the caller's database and global object on to cBaseICPEvent.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
        'Put Additional constructor code here
    End Sub
    ''' <summary>
    ''' Marked obsolete for the same reason as the collection's empty constructor. Prefer the
    ''' two-argument form above.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        'Put Additional constructor code here
    End Sub
End Class
