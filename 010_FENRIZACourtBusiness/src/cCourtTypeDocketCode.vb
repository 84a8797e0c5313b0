Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' Joiner table between tblCourtType and tblDocketCode - Collection of cCourtTypeDocketCode objects for tblCourtTypeDocketCode Table
''' </summary>
''' <remarks></remarks>
<Description("Joiner table between tblCourtType and tblDocketCode - Collection of cCourtTypeDocketCode objects for tblCourtTypeDocketCode Table")> _
Public Class cCourtTypeDocketCodes
    Inherits cBaseCourtTypeDocketCodes

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <param name="pDB">Valid database connection</param>
    ''' <param name="pGlobal">Global object instance which exposes this collection.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments go to the base collection unchanged. The only added member is the
        ' lookup by court type and docket code.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.

    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form supplies no database or global object. It exists for collection loading
        ' only, as the Obsolete message warns.
        MyBase.new() 'to suppress the warning
    End Sub

    Public Function GetByCourtTypeIDAndDocketCodeID(ByVal courtTypeID As Integer, ByVal docketCodeID As Integer) As cCourtTypeDocketCode
        ' Both IDs must match. Only items already in this collection are searched, and the
        ' first match in collection order is returned, or Nothing when there is none.
        Return Me.FirstOrDefault(Function(x) x.CourtTypeID = courtTypeID AndAlso x.DocketCodeID = docketCodeID)
    End Function

End Class

''' <summary>
''' Joiner table between tblCourtType and tblDocketCode - Individual Row Class for the tblCourtTypeDocketCode Table
''' </summary>
''' <remarks></remarks>
<Description("Joiner table between tblCourtType and tblDocketCode - Individual Row Class for the tblCourtTypeDocketCode Table")> _
Public Class cCourtTypeDocketCode
    Inherits cBaseCourtTypeDocketCode

    'CHANGE SCOPE OF CONSTRUCTOR TO PUBLIC
    ''' <summary>
    ''' Default constructor requires a valid database connection be passed in
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments go to the base row class unchanged. This class adds nothing beyond
        ' the inherited row.
        MyBase.New(pDB, pGlobal) 'pass it to the parent class which handles it.
    End Sub

    ''' <summary>
    ''' NEVER USE THIS overload, it is needed for collection processing internally, but it is flagged as obsolete so you get a warning message if you accidently try to use it.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' This form passes no database or global object. Use the two-argument constructor
        ' outside collection loading.
        MyBase.new() 'to suppress the warning
    End Sub

End Class
