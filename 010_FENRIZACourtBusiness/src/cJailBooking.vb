' Adds a case-based loader and a display-ready date string to the base classes for the jail
' booking table, one class for the collection and one for each row. Both classes take the database
' and global objects through their constructors, and those are passed straight on to the base
' classes.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases. - Collection of cJailBooking objects for tblJailBooking Table")> _
Public Class cJailBookings
    Inherits cBaseJailBookings

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Public Function LoadByCaseID(ByVal caseID As Int32) As Integer
        ' The WHERE value comes from an Int32, so only digits and a possible minus sign reach the
        ' SQL text. NOLOCK lets the read go ahead without waiting on locks, so it can return rows
        ' that are still uncommitted.
        Return Load("SELECT " & GetCSVListofDBFields() & " FROM tblJailBooking WITH (NOLOCK) WHERE CaseID = " & caseID.ToString)
    End Function

End Class

<Description("Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases. - Individual Row Class for the tblJailBooking Table")> _
Public Class cJailBooking
    Inherits cBaseJailBooking

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Public ReadOnly Property AcceptedDateString() As String
        Get
            Dim strDate As String = String.Empty
            ' An unset Date equals Nothing, which is Date.MinValue, so an unset date gives an
            ' empty string rather than "1/1/0001". Any other date uses the current culture's short
            ' format.
            If AcceptedDate <> Nothing Then strDate = AcceptedDate.ToShortDateString
            Return strDate
        End Get
    End Property
End Class
