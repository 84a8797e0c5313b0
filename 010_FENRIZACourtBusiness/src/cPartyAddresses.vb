Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo
''' <summary>
''' Party address collection with lookups by active flag, display address and court.
''' </summary>
<Description("Links party addresses to a party. - Collection of cPartyAddress objects for tblPartyAddress Table")> _
Public Class cPartyAddresses
   Inherits cBasePartyAddresses

Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
MyBase.New(pDB, pGlobal)
End Sub

<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
MyBase.New()
End Sub

   ''' <summary>
   ''' Returns the most recently updated active Party Address for this party 
   ''' If there is no active address the Nothing is returned.
   ''' </summary>
   ''' <value>Read-Only cPartyAddress object that is considerd to be active for the party.</value>
   ''' <returns>cPartyAddress Object that is active</returns>
   ''' <remarks></remarks>
   Public ReadOnly Property ActivePartyAddress() As cPartyAddress
      Get
         ' Sorts the collection in place by ascending ID and scans from the end, so the active
         ' address with the highest PartyAddressID wins. The collection keeps the new order
         ' afterwards.
         Sort("PartyAddressID ASC")
         For i As Integer = Count() - 1 To 0 Step -1
            If Items(i).Active = True Then
               Return Items(i)
            End If
         Next
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Returns a cPartyAddress object with the DisplayAddress
   ''' corresponding to the argument "psDisplayAddress"  will return
   ''' Nothing if it can locate a party address that matches. 
   ''' </summary>
   ''' <param name="psDisplayAddress">string object that holds the display address to use to locate a party address object.</param>
   ''' <returns>cPartyAddress object or Nothing if no party address is found.</returns>
   ''' <remarks></remarks>
   Public Function GetByDisplayAddress(psDisplayAddress As String) As cPartyAddress
      Return CType(Me.GetItemByFieldValue("DisplayAddress", psDisplayAddress), cPartyAddress)
   End Function

   ''' <summary>
   ''' Loads the current collection with party addresses that relate to the
   ''' party passed in and Courts that the passed in party has access to through it's UserGroupCourttypes
   ''' If no party addresses are available for the current party and court compination the function returns
   ''' party addresses that do not have a court assigned to them.
   ''' </summary>
   ''' <param name="pPartyID"></param>
   ''' <remarks></remarks>
   Public Sub LoadByPartyIDAndCourtIdOfCurrentUser(pPartyID As Integer)
      'Get a list of court id's that the current user has access to
      Dim sCourtIDs As New List(Of String)
      ' Single quotes are stripped before the court type lookup. Each court ID is added once,
      ' so the IN list holds no duplicates.
      For Each sCourtType As String In _DB.CurrentUser.UserCourtTypes(True)
         Dim cCourtType As cCourtType = GlobalClass.CourtTypes.GetByCourtType(sCourtType.Replace("'", ""))
         If Not cCourtType Is Nothing Then
            Dim courtid As Integer = cCourtType.CourtID
            If Not sCourtIDs.Contains(courtid.ToString) Then
               sCourtIDs.Add(courtid.ToString)
            End If
         End If
      Next

      'more than one court id allowed
      Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
                           " FROM " & GetTableName() & " WITH (NOLOCK)" & _
                           " WHERE PartyId = " & pPartyID.ToString & _
                           " AND CourtID IN (" & String.Join(",", sCourtIDs.ToArray) & " )"
      If sCourtIDs.Count > 0 Then
         Using dbCmd As Common.DbCommand = _DB.GetCommand(sSQL)
            Load(dbCmd)
         End Using
      End If

      'if no address is located with a court parameter
      'do a secondary search for the party for a court addrule with no court specified.
      If Count = 0 Then
         sSQL = "SELECT " & GetCSVListofDBFields() & _
                " FROM " & GetTableName() & " WITH (NOLOCK)" & _
                " WHERE PartyId = " & pPartyID.ToString & _
                " AND ISNULL(CourtID,0) = 0 "
         Using dbCmd As Common.DbCommand = _DB.GetCommand(sSQL)
            Load(dbCmd)
         End Using
      End If
   End Sub

   ''' <summary>
   ''' Loads the current collection with party addresses that relate to the
   ''' party passed in and the passed in court.
   ''' </summary>
   ''' <param name="pPartyID">Integer object used to hold the party id to use for loading the addresses</param>
   ''' <param name="pCourtID">Integer object used to hold the court id to use for loading the addresses</param>
   ''' <remarks></remarks>
   Public Sub LoadByPartyIDAndCourtID(pPartyID As Integer, pCourtID As Integer)
      Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
                           " FROM " & GetTableName() & " WITH (NOLOCK)" & _
                           " WHERE PartyId = " & pPartyID.ToString & _
                           " AND CourtID = " & pCourtID.ToString
      Using dbCmd As Common.DbCommand = _DB.GetCommand(sSQL)
         Load(dbCmd)
      End Using
   End Sub

   ''' <summary>
   ''' Returns the most recent ACTIVE address given a specific court
   ''' </summary>
   ''' <param name="pCourtID"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Overridable Function GetActiveAddressByCourtID(pCourtID As Integer) As cPartyAddress
      ' Returns the highest PartyAddressID among active addresses for the court, or Nothing if
      ' there is none. Unlike ActivePartyAddress, it leaves the collection order as it is.
      Return (From x As cPartyAddress In Me.OrderByDescending(Function(x) x.PartyAddressID) Where x.CourtID = pCourtID AndAlso x.Active).FirstOrDefault()
   End Function
   Public Overridable Function GetAddressesByCourtID(pCourtID As Integer) As cPartyAddresses
      Dim res As New cPartyAddresses(GlobalClass.Database, GlobalClass)
      For Each item As cPartyAddress In Me
         ' Addresses with CourtID 0 are included alongside the court's own. The result holds
         ' the same objects, not copies.
         If item.CourtID = pCourtID OrElse item.CourtID = 0 Then
            res.Add(item)
         End If
      Next
      Return res
   End Function

End Class
