Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
'''  (tblPersonalEvent table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEvent Table
''' </summary>
''' <remarks>
''' </remarks>
<DescriptionAttribute("(tblPersonalEvent table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEvent Table")> _
Public Class cPersonalEvent
    Inherits cBasePersonalEvent

    ''' <summary>
    ''' Creates a new instance of this class of objects
    ''' </summary>
    ''' <param name="pDB">This value cannot be nothing.  This is the current valid database pointer.  Usually the Global_DB is passed.</param>
    ''' <param name="pGlobal">This value may be set to Nothing to use a default cGlobal Object, set this pointer to the application Globals pointer</param>
    ''' <remarks>This object is usually protected as methods that call the New are usually overridden to handle the data being pulled.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both pointers go to the base, which stores them only if they differ from the shared
        ' ones.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' New constructor you must override and use the Global Base Class and Database Pointers.  You Should not be using this if any FK parent loads exist.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

End Class
''' <summary>
'''  (tblPersonalEvent table has no MS_Description Extended Property) - Collection of cPersonalEvent objects for tblPersonalEvent Table
''' </summary>
''' <remarks>
''' </remarks>
<DescriptionAttribute("(tblPersonalEvent table has no MS_Description Extended Property) - Collection of cPersonalEvent objects for tblPersonalEvent Table")> _
Public Class cPersonalEvents
    Inherits cBasePersonalEvents

    ''' <summary>
    ''' Creates a new instance of this class of objects
    ''' </summary>
    ''' <param name="pDB">This value cannot be nothing.  This is the current valid database pointer.  Usually the Global_DB is passed.</param>
    ''' <param name="pGlobal">This value may be set to Nothing to use a default cGlobal Object, set this pointer to the application Globals pointer</param>
    ''' <remarks>This object is usually protected as methods that call the New are usually overridden to handle the data being pulled.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' New constructor you must override and use the Global Base Class and Database Pointers.  You Should not be using this if any FK parent loads exist.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Function GetPersonalEventsForPartyForDate(ByVal partyID As Int32, ByVal eventDate As Date) As Int32
        Return MyBase.LoadProcedureWithParams("win_GetPersonalEventsForPartyForDate_2_5", New KeyValuePair(Of String, Object)() {New KeyValuePair(Of String, Object)("@PartyID", partyID), New KeyValuePair(Of String, Object)("@EventDate", eventDate)})
    End Function

    ''' <summary>
    ''' Shared, so it always uses CourtDataLayer.DataBaseShared, never a database given to a
    ''' constructor. "DateTime" names the result column read into each list entry.
    ''' </summary>
    Public Shared Function GetDatesWithPersonalEvents(ByVal partyID As Int32) As List(Of DateTime)
        Return CourtDataLayer.DataBaseShared.ExecuteProcedureOfList(Of DateTime)("win_GetDatesWithPersonalEvents_2_5", "DateTime", New KeyValuePair(Of String, Object)() {New KeyValuePair(Of String, Object)("@PartyID", partyID)})
    End Function

End Class
