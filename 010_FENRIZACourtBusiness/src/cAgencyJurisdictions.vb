' Collection and row classes for agency-jurisdiction records, built on generated base classes.
' Both are constructed with a database connection and a global object, which are handed to the
' base. The collection adds a helper that counts the loaded rows for an agency.
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
''' <summary>
''' Collection Class holding cAgencyJurisdiction Objects from the tblAgencyJurisdiction table
''' </summary>
<Description("(tblAgencyJurisdiction table has no MS_Description Extended Property) - Collection of cAgencyJurisdiction objects for tblAgencyJurisdiction Table")> _
Public Class cAgencyJurisdictions
    Inherits cBaseAgencyJurisdictions

    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Passing True to Obsolete makes any call to this constructor a compile error, so code can
    ''' only use the parameterized constructor.
    ''' </summary>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Counts only rows already loaded into this collection and does not query the database. It
    ''' returns zero when the collection is empty or no row has the agency; for example, rows with
    ''' AgencyIDs 3, 5, 3 give 2 for agencyID 3.
    ''' </summary>
    Public Function AgencyJusrisdictionCount(ByVal agencyID As Integer) As Integer
        Dim _Return As Integer = 0
        For Each oAgencyJurisdiction As cAgencyJurisdiction In Me
            If oAgencyJurisdiction.AgencyID = agencyID Then
                _Return += 1
            End If
        Next
        Return _Return
    End Function
End Class

''' <summary>
''' Row Class matching the tblAgencyJurisdiction table
''' </summary>
<Description("(tblAgencyJurisdiction table has no MS_Description Extended Property) - Individual Row Class for the tblAgencyJurisdiction Table")> _
Public Class cAgencyJurisdiction
    Inherits cBaseAgencyJurisdiction

    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
