Imports System.Web
Imports System.Web.Mail

''' -----------------------------------------------------------------------------
''' Project	 : ElvaRo
''' Class	 : FENRIZALogItem
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Container For Logging to the Database
''' </summary>
''' -----------------------------------------------------------------------------
Public Class FENRIZALogItem
#Region "Private Memeber Variables"
  ''' <summary>
  ''' Set once when the instance is created, in local time. The constructor never changes it, so
  ''' assign Time to log an earlier moment.
  ''' </summary>
  Private _LogTime As Date = Now
  Private _LogItemType As TraceEventType = TraceEventType.Information
  Private _LogText As String = ""
  Private _StackTrace As String = ""
  ''' <summary>
  ''' Kept as the exception object so that ExceptionText can render the full text only when it is
  ''' asked for.
  ''' </summary>
  Private _AssociatedException As Exception = Nothing
  Private _ReportID As String = ""
#End Region

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Sets up a Log Item to be run with the specified Information
  ''' </summary>
  ''' <param name="psMessage">Text Data to be written to the database (Required)</param>
  ''' <param name="pEx">Exception associated with this log item (Not Required)</param>
  ''' <param name="pErrorType">Severity From the Trace Event Type Enumeration (Required)</param>
  ''' <param name="psStackTrace">Stack Trace to send to the log (Not Required)</param>
  ''' -----------------------------------------------------------------------------
  Public Sub New(ByRef psMessage As String, ByRef pEx As Exception, ByRef pErrorType As TraceEventType, ByVal psStackTrace As String, ByVal psReportID As String)
    ' The ByRef parameters are only read here and nothing is written back to the caller. Message,
    ' exception, stack trace and report ID may all be Nothing.
    ItemType = pErrorType
    Text = psMessage
    Exception = pEx
    StackTrace = psStackTrace
    ReportID = psReportID
  End Sub

#Region "Properties"
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets/Sets the date and time this log item was created.  Defauts to Now
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Property Time() As Date
    Get
      Return _LogTime
    End Get
    Set(ByVal newValue As Date)
      _LogTime = newValue
    End Set
  End Property


  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' The Report ID shows which Application to run this log item under.  Required, should be short
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Property ReportID() As String
    Get
      Return _ReportID
    End Get
    Set(ByVal newValue As String)
      _ReportID = newValue
    End Set
  End Property

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets/Sets the logItem Type from the Trace Event Type Structure
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  <ComponentModel.Bindable(False)> _
  Public Property ItemType() As TraceEventType
    Get
      Return (_LogItemType)
    End Get
    Set(ByVal Value As TraceEventType)
      _LogItemType = Value
    End Set
  End Property
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  '''Gets or sets the User Supplied text to be entered into the log.
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Property Text() As String
    Get
      Return _LogText
    End Get
    Set(ByVal Value As String)
      _LogText = Value
    End Set
  End Property

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Message Body that may contain extended information if it is not available inside the regular method.  May be empty or null.
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  <System.ComponentModel.Bindable(False)> _
  Public Property [Exception]() As Exception
    Get
      Return _AssociatedException
    End Get
    Set(ByVal Value As Exception)
      _AssociatedException = Value
    End Set
  End Property

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets the string value used to write the ItemType to the database
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public ReadOnly Property ItemTypeName() As String
    Get
      Try
        ' A value not defined in TraceEventType gives Nothing from GetName rather than a name.
        ' ToString then shows no severity text.
        Return (System.Enum.GetName(GetType(Diagnostics.TraceEventType), _LogItemType))
      Catch ex As Exception
        Return ("(Unknown: " & Convert.ToInt32(_LogItemType) & ")")
      End Try
    End Get
  End Property

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets The Text of the exception associated with this log entry.  
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  <System.ComponentModel.Bindable(False)> _
  Public ReadOnly Property ExceptionText() As String
    Get
      If (Not Exception Is Nothing) Then
        ' Exception.ToString includes the type, message, stack trace and any inner exceptions, so
        ' this text can be long.
        Return (Exception.ToString())
      End If
      Return ("")
    End Get
  End Property


  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Text containing the textual description of the stack for this log item. May be empty or null.
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Property StackTrace() As String
    Get
      Return _StackTrace
    End Get
    Set(ByVal Value As String)
      _StackTrace = Value
    End Set
  End Property

#End Region

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Returns the ToString Header Only
  ''' </summary>
  ''' <returns>A formatted string of the time and the text message if it is not empty</returns>
  ''' -----------------------------------------------------------------------------
  Public Overrides Function ToString() As String
    ' For example, ItemType Error, ReportID "AB" and Text "Disk full" give "<time> (Error:AB):Disk
    ' full". The ":AB" part is left out when ReportID is empty or Nothing, because VB compares
    ' Nothing as equal to "". Time uses the current culture's default date and time format, and a
    ' Nothing Text adds nothing after the colon.
    Return (Time.ToString & " (" & ItemTypeName & IIf(ReportID <> "", ":" & ReportID, "").ToString & "):" & Text)
  End Function


End Class
