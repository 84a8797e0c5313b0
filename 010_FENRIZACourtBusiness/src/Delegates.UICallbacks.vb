Imports FENRIZA.Court.ModTypesDeclarations

''' <summary>
''' Callback the interface supplies to show a CourtException, with the title and message type
''' chosen by the caller.
''' </summary>
Public Delegate Sub ShowCourtException(ByVal title As String, ByVal msgType As CourtException.MessageType, ByVal ex As CourtException)

Public Delegate Sub SendVORNotification(ByVal VORnotify As VORNotification)

Public Delegate Sub CheckOutObject(ByVal pcBaseClassItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem)

''' <summary>
''' Signal to find the first party matching search criteria
''' </summary>
''' <param name="partyID"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Delegate Function ShowSearchParty(ByRef partyID As Integer) As Boolean

Public Delegate Function ShowSearchCase() As Integer

''' <summary>
''' Display a popup Form to allow selection of a party based on Name
''' </summary>
''' <param name="partyCode"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Delegate Function ShowSearchPartyByCode(ByVal partyCode As String) As cParty

''' <summary>
''' Display a selector for the next event.
''' </summary>
''' <param name="pcase"></param>
''' <param name="judge"></param>
''' <param name="currentEvent"></param>
''' <param name="selectedEvents"></param>
''' <param name="continuedCases"></param>
''' <remarks></remarks>
Public Delegate Sub SelectNextEvent(ByVal pcase As cCase, ByVal judge As cPartyJudge, ByVal currentEvent As cEvent, ByRef selectedEvents As List(Of cEvent), ByRef continuedCases As List(Of cCase))

Public Delegate Function ShowNextEvent() As List(Of Integer)

''' <summary>
''' Function asks the user if they wish to add a party.
''' </summary>
''' <returns></returns>
''' <remarks></remarks>
Public Delegate Function SelectPartyAttorneyDelegate() As Integer

''' <summary>
''' A function asks the user to select a division if one is not available
''' </summary>
''' <returns></returns>
''' <remarks></remarks>
Public Delegate Function SelectDivision(ByVal pcase As cCase) As Integer

''' <summary>
''' Display a selection of fees from the list to the user.
''' </summary>
''' <param name="list"></param>
''' <param name="isoverage"></param>
''' <returns></returns>
''' <remarks></remarks>
Public Delegate Function SelectFeeFromList(ByVal list As List(Of Integer), ByVal isoverage As Boolean) As Integer

Public Delegate Function SelectFeeGroup(ByVal list As List(Of cFeeGroup)) As cFeeGroup


Public Delegate Function SelectTemplateDelegate(ByVal courtTypeID As Integer, ByVal statuteID As Integer) As cSentenceTemplate

''' <summary>
''' The returned Stream is IDisposable, so whoever receives it must close it after reading the
''' PDF.
''' </summary>
Public Delegate Function PDFStreamFromReport(ByVal pCase As cCase, ByVal query As cQuery, ByVal baseItems As List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem), ByVal baseItemFieldNames As List(Of String)) As System.IO.Stream

''' <summary>
''' Takes an event and an array of items but no field names, unlike PDFStreamFromReport.
''' </summary>
Public Delegate Function PDFStreamFromReportAndAutoDocket(ByVal pCase As cCase, ByVal pEvent As cEvent, ByVal query As cQuery, ByVal items() As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As System.IO.Stream

Public Delegate Sub PresentCaseProcessAction(ByVal pcaseProcessAction As Court.Business.cCaseProcessAction)

''' <summary>
''' Signal to display the report form
''' </summary>
''' <remarks></remarks>
Public Delegate Sub ShowReport(ByVal pQueryID As Integer, ByVal pBaseItems() As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pBaseItemFieldNames() As String, ByVal pBaseItemDispose() As Boolean, ByVal pCase As cCase, ByVal pEvent As cEvent, ByVal pBaseItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem)

''' <summary>
''' Signal to present the value prompt form
''' </summary>
''' <param name="pValues"></param>
''' <param name="pCodes"></param>
''' <remarks></remarks>
Public Delegate Function ShowValuePrompt(ByVal pValues As List(Of Object), ByVal pCodes As List(Of String)) As Boolean
''' <summary>
''' Override type and right are plain strings that caller and implementer must agree on, since
''' no enum constrains them.
''' </summary>
Public Delegate Function ShowOverrideForm(ByVal pcBaseClassItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal psOverrideType As String, ByVal psRight As String) As Boolean

Public Delegate Function ShowEditParty(ByVal party As cParty) As cParty

Public Delegate Function ShowSearchCaseCharge(ByVal c As cCase) As cCaseCharge


''' <summary>
''' This signature uses Windows Forms types, so the business layer references
''' System.Windows.Forms and any implementer must return a DialogResult.
''' </summary>
Public Delegate Function ShowMessageBox(ByVal message As String, ByVal title As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult

''' <summary>
''' The maximum comes before the minimum, so StartProgress(msg, 100, 0) sets a range of 0 to
''' 100.
''' </summary>
Public Delegate Sub StartProgress(ByVal pMessage As String, ByVal pMaxValue As Integer, ByVal pMinValue As Integer)

Public Delegate Sub SetTransactionDetailID(ByVal pID As Integer)
