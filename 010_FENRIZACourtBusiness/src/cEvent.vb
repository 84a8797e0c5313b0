Option Strict Off
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Linq
Imports System.Text

Imports FENRIZA.SharedRemoting

Imports CourtDataLayer.DataBaseShared

''' <summary>
''' ALL Subclasses of cEvent Should Inherit from this Class
''' Other classes can be inherited from cEvent that implement specific behaivors
''' </summary>
''' <remarks>
''' DO NOT DELETE Class Collection or Parent Collection keys, esp CaseEvent
''' </remarks>
Public Class cEvent
    Inherits cBaseEvent

#Region "Constructors and Destructors"
    ''' <summary>
    ''' Parameterizd constructor.  FENRIZADataLayer.DataBaseSharedBase class should be passed
    ''' as the _DB field does not know the difference between a web a non-web environment
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    ''' <summary>
    ''' Override default constructor to make it Obsolete.  Making it obsolete 
    ''' does not mean do not use,  but it generates a compiler wanrning when called.
    ''' making it possible to filter out invalid calls using new.
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        ' Passing True to Obsolete makes any call to this constructor a compile error, not just a
        ' warning, so only the parameterized constructor can be used.
        MyBase.New()

    End Sub
#End Region

#Region "Public Properties Methods and Functions"

    Private _Judge As cPartyJudge = Nothing

    ''' <summary>
    ''' ICP flag used to determine if you need to add this event to the case event when the case is saved
    ''' Used on the Interactive Event Parent view only.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ICPSelected As Boolean
    Public Property ICPMultiSelected As Boolean

    ''' <summary>
    ''' UI layer properties to access start and time as string
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StartDate() As String
        Get
            Dim ps As String = String.Empty
            If StartDateTime > DateTime.MinValue Then
                ps = StartDateTime.Date.ToShortDateString
            End If
            Return ps
        End Get
    End Property
    Public ReadOnly Property StartTime() As String
        Get
            Dim ps As String = String.Empty
            If StartDateTime > DateTime.MinValue Then
                ps = StartDateTime.ToString("h:mm tt")
            End If
            Return ps
        End Get
    End Property
    Public ReadOnly Property EndTime() As String
        Get
            Dim ps As String = String.Empty
            If EndDateTime > DateTime.MinValue Then
                ps = EndDateTime.ToString("h:mm tt")
            End If
            Return ps
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Judge assigned to this event.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Judge() As cPartyJudge
        Get
            ' The judge is resolved once from the global judge cache and then reused. The setter
            ' keeps JudgeID in step, and Nothing sets it to 0.
            If _Judge Is Nothing AndAlso JudgeID > 0 Then
                _Judge = CType(GlobalClass.PartyJudges(JudgeID), cPartyJudge)
            End If
            Return _Judge
        End Get
        Set(ByVal Value As cPartyJudge)
            _Judge = Value
            If Not _Judge Is Nothing Then
                JudgeID = _Judge.ID
            Else
                JudgeID = 0
            End If
        End Set
    End Property

    Public ReadOnly Property JudgeName() As String
        Get
            If Not Judge Is Nothing Then
                Return Judge.DisplayName
            Else
                Return "N/A"
            End If
        End Get
    End Property

    Public ReadOnly Property SupportingJudicialOfficerName() As String
        Get
            If SupportingJudicialOfficerID > 0 Then
                ' Each read constructs a party and loads it again from the database; nothing is
                ' cached between reads.
                Dim pcParty As New cParty(Me.GlobalClass.Database, GlobalClass)
                pcParty.Load(Me.SupportingJudicialOfficerID)
                If Not pcParty Is Nothing Then
                    Return pcParty.DisplayName
                Else
                    Return "N/A"
                End If
            Else
                Return "N/A"
            End If
        End Get
    End Property

    Public ReadOnly Property SAOAttorneyName() As String
        Get
            If SAOAttorneyPartyID > 0 Then
                Dim pcParty As New cParty(Me.GlobalClass.Database, GlobalClass)
                pcParty.Load(Me.SAOAttorneyPartyID)
                If Not pcParty Is Nothing Then
                    Return pcParty.DisplayName
                Else
                    Return "N/A"
                End If
            Else
                Return "N/A"
            End If
        End Get
    End Property

    Public ReadOnly Property PublicDefenderName() As String
        Get
            If PublicDefenderPartyID > 0 Then
                Dim pcParty As New cParty(Me.GlobalClass.Database, GlobalClass)
                pcParty.Load(PublicDefenderPartyID)
                If Not pcParty Is Nothing Then
                    Return pcParty.DisplayName
                Else
                    Return "N/A"
                End If
            Else
                Return "N/A"
            End If
        End Get
    End Property

    Public ReadOnly Property EventTypeCode() As String
        Get
            If Not EventType Is Nothing Then
                Return EventType.EventTypeCode
            Else : Return "(N/A)"
            End If
        End Get
    End Property

    Private _EventType As cEventType = Nothing
    Public Property EventType() As cEventType
        Get
            ' The resolved type is cached, and later changes to EventTypeID alone do not replace
            ' it. Setting EventType updates EventTypeID, and Nothing sets it to 0.
            If _EventType Is Nothing AndAlso EventTypeID > 0 Then
                _EventType = GlobalClass.EventTypes.Item(EventTypeID)
            End If
            Return _EventType
        End Get
        Set(ByVal Value As cEventType)
            _EventType = Value
            If Not _EventType Is Nothing Then
                EventTypeID = _EventType.EventTypeID
            Else
                EventTypeID = 0
            End If
        End Set

    End Property

    Private _CourtRoom As cLookup = Nothing
    Public Property CourtRoom() As cLookup
        Get
            ' An empty CourtRoomCode skips the lookup and returns Nothing. Once resolved, the
            ' lookup is cached like EventType.
            If _CourtRoom Is Nothing AndAlso String.Compare(CourtRoomCode, String.Empty) <> 0 Then
                _CourtRoom = GlobalClass.Lookups.GetByCodeLookupGroup(CourtRoomCode, "CourtRoom")
            End If
            Return _CourtRoom
        End Get
        Set(ByVal Value As cLookup)
            _CourtRoom = Value
            If Not _CourtRoom Is Nothing Then
                CourtRoomCode = _CourtRoom.Code
            Else
                CourtRoomCode = ""
            End If
        End Set

    End Property

    Public ReadOnly Property TreeViewText As String
        Get
            Return Me.ToString
        End Get
    End Property

    Public ReadOnly Property ICPDescription As String
        Get
            Dim sb As New System.Text.StringBuilder()

            ' The first separator is always empty because the builder starts empty. The two-space
            ' separator appears before the tree text only when a start date was appended.
            sb.Append(CStr(IIf(sb.Length > 0, "  ", "")) & CStr(IIf(StartDateTime > DateTime.MinValue, StartDateTime.ToShortDateString(), "")))
            sb.Append(CStr(IIf(sb.Length > 0, "  ", "")) & Me.TreeViewText)
            sb.Append(JudgeName)
            Return sb.ToString
        End Get
    End Property
    Public ReadOnly Property EventTypeDescription() As String
        Get
            ' The fallback text includes the ID, for example "(Unknown Event Type 7)", so an
            ' unresolved type can still be identified.
            Dim s As String = "(Unknown Event Type " & EventTypeID.ToString() & ")"
            If Not EventType Is Nothing Then
                s = EventType.EventTypeDescription
            End If
            Return s
        End Get
    End Property
    Public ReadOnly Property CourtRoomDescription() As String
        Get
            Dim s As String = "(Unknown Courtroom)"
            ' An empty code returns the fallback without a lookup; the lookup also falls back to
            ' the same text.
            If _CourtRoomCode <> String.Empty Then
                s = GlobalClass.Lookups.GetDescriptionForCode(_CourtRoomCode, "CourtRoom", "(Unknown Courtroom)")
            End If
            Return s
        End Get
    End Property

#Region "Properties with Custom Get Functions"

    Public ReadOnly Property PrimaryClerkDisplayName As String
        Get
            Dim pDisplayName As String = "(N/A)"
            If Me.PrimaryClerkID > 0 Then
                ' Clerks come from the global clerk cache. An ID of 0 or one not found in the
                ' cache gives "(N/A)".
                Dim pcClerk As cParty = Me.GlobalClass.PartyClerks.Item(Me.PrimaryClerkID)
                If Not pcClerk Is Nothing Then
                    pDisplayName = pcClerk.DisplayName
                End If
            End If
            Return pDisplayName
        End Get
    End Property

    Public ReadOnly Property SecondaryClerkDisplayName As String
        Get
            Dim pDisplayName As String = "(N/A)"
            If Me.SecondaryClerkID > 0 Then
                Dim pcClerk As cParty = Me.GlobalClass.PartyClerks.Item(Me.SecondaryClerkID)
                If Not pcClerk Is Nothing Then
                    pDisplayName = pcClerk.DisplayName
                End If
            End If
            Return pDisplayName
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Count of cases set up tblCase scheduled at this event
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaseEventCount() As Integer
        Get
            Dim piAns As Integer = 0
            ' When the case events collection is already loaded, the in-memory items are counted;
            ' otherwise the stored rows are counted without loading the collection.
            If Not _FKT_CaseEvents Is Nothing Then
                piAns = CaseEvents.Count
            Else
                piAns = CType(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblCaseEvent WITH (NOLOCK) WHERE EventID = " & ID), Integer)
            End If
            Return piAns
        End Get
    End Property
    Public ReadOnly Property JuvenileCaseEventCount() As Integer
        Get

            Dim strCriminals As StringBuilder = New StringBuilder("SELECT COUNT(*) " & _
                                                                    "FROM tblCase c WITH (NOLOCK) " & _
                                                                    "INNER JOIN tblCaseEvent ce WITH (NOLOCK)" & _
                                                                    "   ON c.CaseID=ce.CaseID " & _
                                                                    "LEFT OUTER JOIN tblCourtTypeCourtResult ctcr WITH (NOLOCK)" & _
                                                                    "   ON c.CourtTypeID = ctcr.CourtTypeID AND ce.CourtResult = ctcr.CourtResult " & _
                                                                    "WHERE ce.EventID=" & Me.ID.ToString() & ""
                                                                 )
            ' Only CJ court type cases are counted, and only those not disposed. The left join
            ' plus ISNULL treats a case with no matching court result row as not disposed.
            strCriminals.Append(" AND c.CourtTypeID=(SELECT CourtTypeID FROM tblCourtType WHERE CourtType='CJ') AND ISNULL(ctcr.Disposed,0) = 0 ")

            Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar(strCriminals.ToString()))

        End Get
    End Property

#Region "Web UI Layer Properties"
    Public ReadOnly Property DisplayText() As String
        Get
            Dim ps As String = String.Empty
            ' The AM/PM designator is taken as the last space-separated token of the long time
            ' string. Where the culture puts no designator there, the whole time string is taken,
            ' it never equals "PM", and the hour stays in 24-hour form.
            Dim pi As Integer = StartDateTime.ToLongTimeString.LastIndexOf(" ") + 1
            ps = StartDateTime.ToLongTimeString.Substring(pi)
            ' Converts afternoon hours to 12-hour form while noon stays 12. For example, 14:05
            ' gives "02:05 PM" and 12:30 gives "12:30 PM".
            Dim startHour As Integer = ElvaRo.Conversion.CIntFromString(CStr(IIf((ps = "PM" AndAlso StartDateTime.Hour <> 12), StartDateTime.Hour - 12, StartDateTime.Hour)).ToString())

            Dim ps2 As String = String.Empty
            pi = EndDateTime.ToLongTimeString.LastIndexOf(" ") + 1
            ps2 = EndDateTime.ToLongTimeString.Substring(pi)
            Dim endHour As Integer = ElvaRo.Conversion.CIntFromString(CStr(IIf((ps2 = "PM" AndAlso EndDateTime.Hour <> 12), EndDateTime.Hour - 12, EndDateTime.Hour)).ToString())

            Return String.Format("{7} - ON {0} FROM {1}:{2} {3} TO {4}:{5} {6}", StartDateTime.ToShortDateString(), startHour.ToString("00"), StartDateTime.Minute.ToString("00"), ps, endHour.ToString("00"), EndDateTime.Minute.ToString("00"), ps2, Me.EventTypeDescription)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Overridden toString function used in the Parent View Tree.
    ''' </summary>
    ''' <returns>String value</returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String

        Dim eventTypeDesc As String = Nothing
        If Not Me.EventType Is Nothing AndAlso Not String.IsNullOrEmpty(Me.EventType.EventTypeDescription) Then
            eventTypeDesc = Me.EventType.EventTypeDescription
        Else
            eventTypeDesc = "EVENT TYPE NOT SET"
        End If

        ' The result has the form "<type description> IN <code>-<room description>,  <start> TO
        ' <end>", with two spaces after the comma.
        Return String.Format("{0} IN {1}-{2},  {3} TO {4}",
                             eventTypeDesc, CourtRoomCode, CourtRoomDescription, StartDateTime.ToShortTimeString(), EndDateTime.ToShortTimeString())

    End Function

    ''' <summary>
    ''' Used to dispose of the object, should be overridden to 
    ''' dispose of any object that inherit from this class or
    ''' reference objects of this class. 
    ''' </summary>
    ''' <remarks>
    ''' Since objects don't get completely disposed of until the garbage collector
    ''' deallocates the memory, we set the important references to nothing to 
    ''' increase the chances of this happening.
    ''' </remarks>
    Public Overrides Sub Dispose()
        'best practice dispose all objects with field variables of this class here
        _Judge = Nothing
        _CourtRoom = Nothing
        _EventType = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' This method should always call MyBase.Refresh() first and then
    ''' refresh any collection which libeles this object as their parent. 
    ''' </summary>
    ''' <remarks>
    ''' ALWAYS CALL MyBase.Refresh() FIRST
    ''' </remarks>
    Public Overrides Sub Refresh()

        MyBase.Refresh()

        'best practice, refresh any fkt collections here
    End Sub

    ''' <summary>
    ''' Event save method. PLEASE NOTE you must extended this method is if
    ''' has  data in a related table tblEventXXXXX and you are implementing that in your App
    ''' </summary>
    ''' <param name="ptDate">
    ''' Save timestamp
    ''' </param>
    ''' <returns></returns>
    ''' <remarks>This method returns the count of items saved
    ''' </remarks>
    Public Overrides Function Save(ByVal ptDate As DateTime) As Integer

        Dim iCntAns As Integer = 0

        Try

            ' Child case events and the base record are saved inside this one named transaction,
            ' so they commit together at PopTrans or are rolled back together in the Catch.
            _DB.PushTrans("cEventSave")

            'ABSOLUTLY MUST ALWAYS SAVE ChILD ITEMS FIRST

            'best practice, save any fkt collections here
            If Not _FKT_CaseEvents Is Nothing Then
                ' Children are saved before the base record, and their saved count is included in
                ' the returned total.
                iCntAns = CaseEvents.Save(ptDate)
            End If

            iCntAns += MyBase.Save(ptDate)

            'DO NOT REMOVE.  This is to test for rollbacks forcing an error
            If My.Computer.FileSystem.FileExists(AppDomain.CurrentDomain.BaseDirectory & "cEvent.txt") Then
                ' The check comes after both saves and before PopTrans, so the forced error rolls
                ' back rows that were already written.
                Throw New Exception("Test cEvent Error")
            End If

            _DB.PopTrans()

            Return iCntAns

        Catch ex As Exception
            ' Rollback comes before the message is sent, so the message reports a transaction that
            ' has already been undone.
            _DB.RollbackTransNow()

            _DB.SendRollBackMessage(New cRollBackException(enumRollBackExceptionType.Save, ex, True))

        End Try

    End Function

    ''' <summary>
    ''' Event delete method. PLEASE NOTE you must extended this method is if
    ''' has  data in a related table tblEventXXXXX and you are implementing that in your App
    ''' </summary>
    ''' <param name="pbSave"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Delete(Optional ByVal pbSave As Boolean = False)

        'Delete any children items first
        CaseEvents.DeleteAllItemsInCollection(pbSave)

        MyBase.Delete(pbSave)

    End Sub
    Sub UpdateFromRoomEventAndTime(ByVal pcREAT As cRoomEventAndTime)
        Try
            ' Keeps the event's existing start and end dates and replaces only the time with the
            ' slot's 12-hour hour, minute and AM/PM. For example, hour "2", minute "30" and "PM"
            ' become "<date> 2:30:00 PM".
            Dim sStartTime As String = Me.StartDateTime.ToShortDateString & " " & pcREAT.StartHour & ":" & pcREAT.sStartMinute & ":00 " & pcREAT.sStartAMPM
            Dim sEndTime As String = Me.EndDateTime.ToShortDateString & " " & pcREAT.EndHour & ":" & pcREAT.sEndMinute & ":00 " & pcREAT.sEndAMPM
            Dim dtStartTime As DateTime = ElvaRo.Conversion.CDateFromObj(sStartTime)
            Dim dtEndTime As DateTime = ElvaRo.Conversion.CDateFromObj(sEndTime)
            Me.StartDateTime = dtStartTime
            Me.EndDateTime = dtEndTime
            ' CourtRoomCode and EventTypeID are set directly, and any CourtRoom or EventType object
            ' cached earlier is cleared so that it is resolved again from the new values.
            Me.CourtRoomCode = pcREAT.sRoomCode
            _CourtRoom = Nothing
            Me.EventTypeID = pcREAT.iEvenTypeID
            _EventType = Nothing
            Me.EventCountMax = pcREAT.EventCountMax
        Catch ex As Exception
            ' Any parse or assignment failure is rethrown as an ApplicationException, with the
            ' original exception kept as the inner exception.
            Throw New System.ApplicationException(ex.Message, ex)
        End Try
    End Sub
    Public Function CaseCountByCourtTypeID(ByVal CourtTypeID As Integer) As Integer
        Dim sSQL As String = String.Format("SELECT COUNT(*) FROM tblCaseEvent ce WITH (NOLOCK) INNER JOIN tblCase c WITH (NOLOCK) ON ce.CaseID=c.CaseID WHERE ce.EventID={0} AND c.CourtTypeID={1}", Me.EventID.ToString(), CourtTypeID.ToString())
        Return ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar(sSQL))
    End Function
#Region "CourtBook 3207"
    Public Shared Function CaseNumbersFromEventID(ByVal peventID As Integer) As List(Of String)
        Dim pCaseNumList As New List(Of String)
        ' An ID of 0 or less returns an empty list without querying.
        If peventID > 0 Then
            Dim sSelect As String = String.Format("SELECT DISTINCT c.CaseNumber FROM tblCase c INNER JOIN tblCaseEvent ce ON c.CaseID = ce.CaseID WHERE ce.EventID = {0}", peventID)
            Dim sCaseNumber As String = String.Empty
            Using reader As DbDataReader = CourtDataLayer.DataBaseShared.GetDataReader(sSelect)
                While reader.Read()
                    sCaseNumber = reader.GetString(0) 'CaseNumber
                    ' Each case number is added only once, in reader order.
                    If Not pCaseNumList.Contains(sCaseNumber) Then
                        pCaseNumList.Add(sCaseNumber)
                    End If
                End While
                reader.Close()
            End Using
        End If
        Return pCaseNumList
    End Function
#End Region
#End Region

End Class

Public Class cRoomEventAndTime : Implements IDisposable
    Private _DB As FENRIZA.SharedRemoting.FENRIZADataBase = Nothing
    Private GlobalClass As cGlobal = Nothing
    Public sDay As String = String.Empty
    Private sStartHour As String = String.Empty
    Public sStartMinute As String = String.Empty
    Public sStartAMPM As String = String.Empty
    Private sEndHour As String = String.Empty
    Public sEndMinute As String = String.Empty
    Public sEndAMPM As String = String.Empty
    Public sRoomCode As String = String.Empty
    Public iEvenTypeID As Integer = 0

    Public Sub New(ByRef pDatabase As FENRIZA.SharedRemoting.FENRIZADataBase, ByRef pcGlobalClass As cGlobal)
        _DB = pDatabase
        GlobalClass = pcGlobalClass
    End Sub

    Private mcEvents As cEvents = Nothing
    Public Property Events() As cEvents
        Get
            If mcEvents Is Nothing Then
                mcEvents = New cEvents(_DB, GlobalClass)
            End If
            Return mcEvents
        End Get
        Set(ByVal Value As cEvents)
            mcEvents = Value
        End Set
    End Property
    Public ReadOnly Property DisplayText() As String
        Get
            Return sDay & " FROM " & sStartHour & ":" & sStartMinute & " " & sStartAMPM & " TO " & sEndHour & ":" & sEndMinute & " " & sEndAMPM
        End Get
    End Property
    Public ReadOnly Property StartTime() As String
        Get
            Return sStartHour & ":" & sStartMinute & " " & sStartAMPM
        End Get
    End Property
    Public ReadOnly Property EndTime() As String
        Get
            Return sEndHour & ":" & sEndMinute & " " & sEndAMPM
        End Get
    End Property
    Public Property StartHour() As String
        Get
            Return sStartHour
        End Get
        Set(ByVal value As String)
            ' Converts a 24-hour value to 12-hour form, for example "14" becomes "2". Values of 12
            ' or less, including "0" for midnight, are stored unchanged.
            If ElvaRo.Conversion.CIntFromObj(value) > 12 Then
                Dim i As Integer = ElvaRo.Conversion.CIntFromObj(value) - 12
                sStartHour = i.ToString
            Else
                sStartHour = value
            End If
        End Set
    End Property
    Public Property EndHour() As String
        Get
            Return sEndHour
        End Get
        Set(ByVal value As String)
            If ElvaRo.Conversion.CIntFromObj(value) > 12 Then
                Dim i As Integer = ElvaRo.Conversion.CIntFromObj(value) - 12
                sEndHour = i.ToString
            Else
                sEndHour = value
            End If
        End Set
    End Property
    Public ReadOnly Property NodeText() As String
        Get
            Dim pcRoom As cLookup = Me.GlobalClass.Lookups.GetByCodeLookupGroup(Me.sRoomCode, "CourtRoom")
            Dim pcEvent As cEventType = Me.GlobalClass.EventTypes.Item(Me.iEvenTypeID)
            ' Both the room and the event type must resolve; if either lookup gives Nothing, this
            ' line throws a NullReferenceException.
            Return pcEvent.EventTypeDescription & " IN " & pcRoom.Code & "-" & pcRoom.Description & ",  " & Me.StartTime & " TO " & Me.EndTime
        End Get
    End Property
    Private miEventCountMax As Integer = 0
    Public Property EventCountMax() As Integer
        Get
            Return miEventCountMax
        End Get
        Set(ByVal value As Integer)
            miEventCountMax = value
        End Set
    End Property

    ''' <summary>
    ''' This overloads rather than overrides Object.Equals, so List.Contains, dictionaries and
    ''' hashing do not use it. A Nothing argument throws.
    ''' </summary>
    Public Function Equals(ByRef pCompare As cRoomEventAndTime) As Boolean
        Dim pbAns As Boolean = True
        If Me.sDay <> pCompare.sDay Then pbAns = False
        ' Hours are folded to 12-hour form before comparing, so "14" and "2" match. Minutes and
        ' AM/PM are compared as exact strings, so "05" and "5" do not match.
        If Me.sStartHour <> pCompare.sStartHour Then
            'comparison made to pass slots starting on PM and and converted back to military time
            Dim i12HourStart As Integer = ElvaRo.Conversion.CIntFromObj(Me.sStartHour)
            Dim i12HourCompare As Integer = ElvaRo.Conversion.CIntFromObj(pCompare.sStartHour)
            If i12HourStart > 12 Then
                i12HourStart = i12HourStart - 12
            End If
            If i12HourCompare > 12 Then
                i12HourCompare = i12HourCompare - 12
            End If
            If i12HourCompare <> i12HourStart Then
                pbAns = False
            End If
        End If
        If Me.sStartMinute <> pCompare.sStartMinute Then pbAns = False
        If Me.sStartAMPM <> pCompare.sStartAMPM Then pbAns = False
        If Me.sEndHour <> pCompare.sEndHour Then
            'comparison made to pass slots ending on PM and and converted back to military time
            Dim i12HourStart As Integer = ElvaRo.Conversion.CIntFromObj(Me.sEndHour)
            Dim i12HourCompare As Integer = ElvaRo.Conversion.CIntFromObj(pCompare.sEndHour)
            If i12HourStart > 12 Then
                i12HourStart = i12HourStart - 12
            End If
            If i12HourCompare > 12 Then
                i12HourCompare = i12HourCompare - 12
            End If
            If i12HourCompare <> i12HourStart Then
                pbAns = False
            End If
        End If

        If Me.sEndMinute <> pCompare.sEndMinute Then pbAns = False
        If Me.sEndAMPM <> pCompare.sEndAMPM Then pbAns = False
        If Me.sRoomCode <> pCompare.sRoomCode Then pbAns = False
        If Me.iEvenTypeID <> pCompare.iEvenTypeID Then pbAns = False
        ' Every field is checked without an early exit; any single difference makes the result
        ' False.
        Return pbAns
    End Function
    Public Sub LoadEvent(ByRef pcEvent As cEvent)
        ' DayOfWeek.ToString gives the enum name, for example "Monday", whatever the current
        ' culture.
        Me.sDay = pcEvent.StartDateTime.DayOfWeek.ToString
        ' Assigning through the StartHour property converts the 24-hour DateTime hour to 12-hour
        ' form.
        Me.StartHour = pcEvent.StartDateTime.Hour.ToString
        ' Minutes are padded to two digits so that slots loaded here compare equal as strings in
        ' Equals.
        Me.sStartMinute = pcEvent.StartDateTime.Minute.ToString("00")
        Dim pi As Integer = pcEvent.StartDateTime.ToLongTimeString.LastIndexOf(" ") + 1
        ' The AM/PM text comes from the last token of the long time string, in the same way as
        ' cEvent.DisplayText, so it depends on the current culture.
        sStartAMPM = pcEvent.StartDateTime.ToLongTimeString.Substring(pi)
        Me.EndHour = pcEvent.EndDateTime.Hour.ToString
        sEndMinute = pcEvent.EndDateTime.Minute.ToString("00")
        pi = pcEvent.EndDateTime.ToLongTimeString.LastIndexOf(" ") + 1

        Me.sEndAMPM = pcEvent.EndDateTime.ToLongTimeString.Substring(pi)

        Me.sRoomCode = pcEvent.CourtRoomCode
        Me.iEvenTypeID = pcEvent.EventTypeID
        Me.miEventCountMax = pcEvent.EventCountMax
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the references are cleared; repeated calls do nothing more after the first.
        If Not Me.disposedValue Then
            If disposing Then
                _DB = Nothing
                GlobalClass = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
