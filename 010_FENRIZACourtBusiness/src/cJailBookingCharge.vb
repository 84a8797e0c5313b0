' Wraps the base classes for the jail booking charge table, one for the collection and one for
' each row, without adding any behaviour of their own. Each class only passes the database and
' global objects given to it on to its base constructor.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("Table holds the intial charge(s) information for the jail bookings in tblJailBooking - Collection of cJailBookingCharge objects for tblJailBookingCharge Table")> _
Public Class cJailBookingCharges
    Inherits cBaseJailBookingCharges

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' With False, the Obsolete attribute only gives a compiler warning, so calls to this
    ''' constructor still build.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region


End Class

<Description("Table holds the intial charge(s) information for the jail bookings in tblJailBooking - Individual Row Class for the tblJailBookingCharge Table")> _
Public Class cJailBookingCharge
    Inherits cBaseJailBookingCharge

#Region "Constructors"

    ''' <summary>
    ''' This is the constructor to use, because it hands the database connection and the global
    ''' object to the base row class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class
