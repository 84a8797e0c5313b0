Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' Holds data concerning what reports should be run for a court result. - Collection of cCourtTypeCourtResultReport objects for tblCourtTypeCourtResultReport Table
''' </summary>
''' <remarks></remarks>
<Description("Holds data concerning what reports should be run for a court result. - Collection of cCourtTypeCourtResultReport objects for tblCourtTypeCourtResultReport Table")> _
Public Class cCourtTypeCourtResultReports
    Inherits cBaseCourtTypeCourtResultReports

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <param name="pDB">Valid database connection</param>
    ''' <param name="pGlobal">Global object instance which exposes this collection.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments go to the base collection unchanged. This class adds no members, so
        ' loading and lookups are all inherited.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.

    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form supplies no database or global object. It is meant only for collection
        ' loading; other callers use the two-argument form.
        MyBase.new() 'to suppress the warning
    End Sub

End Class

''' <summary>
''' Holds data concerning what reports should be run for a court result. - Individual Row Class for the tblCourtTypeCourtResultReport Table
''' </summary>
''' <remarks></remarks>
<Description("Holds data concerning what reports should be run for a court result. - Individual Row Class for the tblCourtTypeCourtResultReport Table")> _
Public Class cCourtTypeCourtResultReport
    Inherits cBaseCourtTypeCourtResultReport

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments go to the base row class unchanged. This class adds no fields or
        ' behaviour of its own.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.
    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form passes no database or global object to the base class. Use the
        ' two-argument constructor outside collection loading.
        MyBase.new() 'to suppress the warning
    End Sub

End Class
