' Provides an abstract collection of cEvent rows from tblEvent, filled from the database by
' indexed columns and searched in memory once filled. Each LoadBy method builds a parameterised
' SELECT from the base class's field list and table name, runs it through the base Load, disposes
' the command and returns Load's integer result unchanged. Each GetBy method only scans items
' already in the collection, so a LoadBy call must come first. The global settings object and the
' database fall back to the shared CourtDataLayer instances unless the constructor receives
' different ones.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable, FENRIZATableInfo("tblEvent", "Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, _
                            ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEvent", CollectionClassName:="cEvents", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cEvent objects for tblEvent Table - Contains Event Information, IE things such as scheduled Court Dates, Hearings, what judge and room, etc.")> _
Public MustInherit Class cBaseEvents
  Inherits FENRIZABaseClassCollection(Of cEvent)

  ''' <summary>
  ''' Holds a cGlobal only when the constructor received one other than the shared instance. Nothing
  ''' means GlobalClass resolves to CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' The shared globals are read at the time of each call rather than copied into the field, so
      ' a collection without its own cGlobal always follows whatever GlobalsShared currently
      ' holds.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

#Region "Collection"
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' A null or shared cGlobal leaves _GlobalClass as Nothing. The field is reserved for a
    ' distinct instance, and GlobalClass handles the fallback.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' The same rule applies to the database. _DB_ is assigned only for a non-null database that is
    ' not the shared one, even though pDB has already been passed to the base constructor.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after both fields are assigned, so anything Init reads from them already reflects
    ' the instances that were passed in.
    Init()
  End Sub
  ''' <summary>
  ''' The parameterless form passes no database to the base and leaves _GlobalClass Nothing, so
  ''' GlobalClass returns the shared globals.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub
#End Region

#Region "Foreign Key Other"
#End Region

#Region "IndexBasedLoadBy"

  <Description("Load a collection based on the " & "IX_tblEvent_EndDateTime" & " index on the " & "EndDateTime" & " column")> _
  <IndexInfoItem("IX_tblEvent_EndDateTime", "", False, False, False, "tblEvent", "EndDateTime")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByEndDateTime(ByVal pEndDateTime As Date) As Integer
    ' Only the field list and table name are concatenated into the text; the date travels as a
    ' parameter. WITH (NOLOCK) lets SQL Server read without shared locks, so uncommitted rows may
    ' appear. Date equality is exact: a value of 09:00 will not match a stored 09:30.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EndDateTime = @EndDateTime"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@EndDateTime", pEndDateTime))
    ' Whatever Load returns is passed back to the caller as is. This method adds no further
    ' interpretation of the result.
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

  <Description("Load a collection based on the " & "IX_tblEvent_EventTypeID" & " index on the " & "EventTypeID" & " column")> _
  <IndexInfoItem("IX_tblEvent_EventTypeID", "", False, False, False, "tblEvent", "EventTypeID")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByEventTypeID(ByVal pEventTypeID As Integer) As Integer
    ' Follows the same build, parameterise, load and dispose sequence as LoadByEndDateTime,
    ' filtering on the event type.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EventTypeID = @EventTypeID"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@EventTypeID", pEventTypeID))
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

  <Description("Load a collection based on the " & "IX_tblEvent_JudgeID" & " index on the " & "JudgeID" & " column")> _
  <IndexInfoItem("IX_tblEvent_JudgeID", "", False, False, False, "tblEvent", "JudgeID")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByJudgeID(ByVal pJudgeID As Integer) As Integer
    ' Follows the same sequence, filtering on the judge; every event for that judge ID is loaded.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

  <Description("Load a collection based on the " & "IX_tblEvent_StartDateTime" & " index on the " & "StartDateTime" & " column")> _
  <IndexInfoItem("IX_tblEvent_StartDateTime", "", False, False, False, "tblEvent", "StartDateTime")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByStartDateTime(ByVal pStartDateTime As Date) As Integer
    ' Follows the same sequence, filtering on an exact start date and time.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StartDateTime = @StartDateTime"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@StartDateTime", pStartDateTime))
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

  <Description("Load a collection based on the " & "IX_tblEvent_Web_CalendarEvents" & " index on the " & "JudgeID,StartDateTime,EventID,EventTypeID,CourtRoomCode" & " columns")> _
  <IndexInfoItem("IX_tblEvent_Web_CalendarEvents", "", False, False, False, "tblEvent", "JudgeID,StartDateTime,EventID,EventTypeID,CourtRoomCode")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByJudgeIDStartDateTimeEventIDEventTypeIDCourtRoomCode(ByVal pJudgeID As Integer, ByVal pStartDateTime As Date, ByVal pEventID As Integer, ByVal pEventTypeID As Integer, ByVal pCourtRoomCode As String) As Integer
    ' All five conditions are joined with AND, so a row must match every argument. Because EventID
    ' alone is the primary key, this query returns at most one row.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID AND StartDateTime = @StartDateTime AND EventID = @EventID AND EventTypeID = @EventTypeID AND CourtRoomCode = @CourtRoomCode"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))
    DBCmd.Parameters.Add(_DB.Param("@StartDateTime", pStartDateTime))
    DBCmd.Parameters.Add(_DB.Param("@EventID", pEventID))
    DBCmd.Parameters.Add(_DB.Param("@EventTypeID", pEventTypeID))
    DBCmd.Parameters.Add(_DB.Param("@CourtRoomCode", pCourtRoomCode))
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

  <Description("Load a collection based on the " & "PK_tblEvent" & " index on the " & "EventID" & " column (PRIMARY KEY)")> _
  <IndexInfoItem("PK_tblEvent", "", True, True, True, "tblEvent", "EventID")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByEventID(ByVal pEventID As Integer) As Integer
    ' EventID is the primary key, so this loads zero or one row.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EventID = @EventID"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    DBCmd.Parameters.Add(_DB.Param("@EventID", pEventID))
    Dim R As Integer = Me.Load(DBCmd)
    DBCmd.Dispose()
    DBCmd = Nothing
    Return R
  End Function

#End Region

#Region "IndexBasedGetBy"

  <Description("Get an object in this collection based on the " & "IX_tblEvent_EndDateTime" & " index on the " & "EndDateTime" & " column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByEndDateTime(ByVal pEndDateTime As Date) As cEvent
    ' This is a purely in-memory search with no database access. It returns the first matching
    ' item in collection order, or Nothing when there is none. For example, after
    ' LoadByJudgeID(5), this searches only that judge's events.
    Return Me.Where(Function(x) x.EndDateTime = pEndDateTime).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the " & "IX_tblEvent_EventTypeID" & " index on the " & "EventTypeID" & " column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByEventTypeID(ByVal pEventTypeID As Integer) As cEvent
    ' Several loaded events can share a type, and only the first in collection order is returned.
    Return Me.Where(Function(x) x.EventTypeID = pEventTypeID).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the " & "IX_tblEvent_JudgeID" & " index on the " & "JudgeID" & " column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByJudgeID(ByVal pJudgeID As Integer) As cEvent
    ' Only the first loaded event for the judge is returned, even if the collection holds many.
    Return Me.Where(Function(x) x.JudgeID = pJudgeID).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the " & "IX_tblEvent_StartDateTime" & " index on the " & "StartDateTime" & " column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByStartDateTime(ByVal pStartDateTime As Date) As cEvent
    ' The exact Date equality used here means a time-of-day difference yields Nothing.
    Return Me.Where(Function(x) x.StartDateTime = pStartDateTime).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the " & "IX_tblEvent_Web_CalendarEvents" & " index on the " & "JudgeID,StartDateTime,EventID,EventTypeID,CourtRoomCode" & " columns")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByJudgeIDStartDateTimeEventIDEventTypeIDCourtRoomCode(ByVal pJudgeID As Integer, ByVal pStartDateTime As Date, ByVal pEventID As Integer, ByVal pEventTypeID As Integer, ByVal pCourtRoomCode As String) As cEvent
    ' The comparison uses VB's String = operator, which treats Nothing and "" as equal. As a
    ' result, a Nothing room code matches items whose code is empty, and the reverse also holds.
    Return Me.Where(Function(x) x.JudgeID = pJudgeID AndAlso x.StartDateTime = pStartDateTime AndAlso x.EventID = pEventID AndAlso x.EventTypeID = pEventTypeID AndAlso x.CourtRoomCode = pCourtRoomCode).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the " & "PK_tblEvent" & " index on the " & "EventID" & " column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByEventID(ByVal pEventID As Integer) As cEvent
    ' With EventID unique, FirstOrDefault can find at most one item.
    Return Me.Where(Function(x) x.EventID = pEventID).FirstOrDefault
  End Function

#End Region

#Region "ForeignKeyParent"
  ''' <summary>
  ''' The getter only returns the backing field and never queries tblEventType. It stays Nothing
  ''' until some caller assigns a parent.
  ''' </summary>
  <Description("Returns a Single " & "cEventType" & " Item from " & "tblEventType" & " (" & "Stores event type information such as Hearings." & ") based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("tblEvent", "EventTypeID", "tblEvent", "EventTypeID", ParentLink:=True, CascadeSave:=True)> _
  <Bindable(False), ListBindable(False), Browsable(False)> _
  <Category("ForeignKeyParent")> _
  Public Overridable Property ParentEventType() As cEventType
    Get
      Return Me._FKP_EventType
    End Get
    Set(ByVal value As cEventType)
      Me._FKP_EventType = value
    End Set
  End Property
  Protected _FKP_EventType As cEventType = Nothing
#End Region

  '**************************** DO NOT ADD ANYTHING BELOW THIS LINE *******************************************
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base class is disposed first, and then the parent and globals references are dropped, so
    ' the collection no longer holds them after disposal.
    MyBase.Dispose(disposing)
    _FKP_EventType = Nothing
    _GlobalClass = Nothing
  End Sub

End Class
