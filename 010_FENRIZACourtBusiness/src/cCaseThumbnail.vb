' Builds a read-only summary of one court case for display. The constructor stores the database
' and the case ID and runs LoadHeader at once. LoadHeader formats the ID into the header query,
' copies the returned columns into fields and closes the reader, so the header properties are
' filled as soon as construction returns. Properties return those fields and format the filing
' date and balance as strings, while Division, Jurisdiction and ArrestingCaseNumber can also be
' set by callers. Two further queries select the PLTF, DEF and JDG parties and the charges of the
' same case, and Dispose drops the database reference and empties the collections.
Imports FENRIZA.Court.DAL

Public Class cCaseThumbnail
	Implements IDisposable
#Region " Fields "
	Private _database As FENRIZA.SharedRemoting.FENRIZADataBase = Nothing
	Private _caseNumber As String = String.Empty
	Private _style As String = String.Empty
	Private _fileDate As Date
	Private _status As String = String.Empty
	Private _judge As String = String.Empty
	Private _division As String
	Private _jurisdiction As String
	Private _custody As String = String.Empty
	Private _alerts As Collections.ObjectModel.Collection(Of String)
	Private _outstandingBalance As Decimal
	Private _plaintiffs As New Collections.ObjectModel.Collection(Of cPartyThumbnail)
	Private _plAttorney As String = String.Empty
	Private _defendants As New Collections.ObjectModel.Collection(Of cPartyThumbnail)
	Private _defAttorney As String = String.Empty
	Private _charges As New Collections.ObjectModel.Collection(Of cChargeThumbnail)
	Private _bookingNumber As String = String.Empty
	Private _agencyName As String = String.Empty
	Private _arrestingCaseNumber As String = String.Empty
	Private _uniformCaseNumber As String = String.Empty
	Private _caseId As Integer
	Private disposedValue As Boolean = False        ' To detect redundant calls
#End Region
#Region " Header SQL "
	''' <summary>
	''' Selects the header columns for one case. The balance is the sum of AmountOutstanding over
	''' assessed fees only, or 0.00 when there are none, and ArrestingCaseNumber comes back trimmed,
	''' with NULL turned into an empty string. {0} takes the numeric case ID.
	''' </summary>
	Private Const _header_sql As String = _
	  "  SELECT    " & _
	  "	 c.CaseNumber" & _
	  "	,c.CaseOpenDate as FileDate" & _
	  "	,c.CustodyLocationCode" & _
	  "	,c.CaseStatus" & _
	  "	,c.BookingNumber" & _
	  "	,ISNULL(RTRIM(LTRIM(c.ArrestingCaseNumber)), '') as ArrestingCaseNumber" & _
	  "	,c.UniformCaseNumber" & _
		"	,ISNULL((Select SUM(AmountOutstanding) FROM tblCaseFee WITH (NOLOCK) WHERE CaseID = c.CaseID AND Assessed = 1), 0.00) AS TotalAmountOutstanding" & _
	  " FROM tblCase c WITH (NOLOCK) WHERE c.CaseId = {0}"
#End Region
#Region " Parties SQL "
	''' <summary>
	''' Returns the case's rows of type PLTF, DEF and JDG, each with a display name from
	''' fnGetDisplayNameByPartyID. The rows are ordered by type and then by PartySequence, so
	''' parties of one type stay together.
	''' </summary>
	Private Const _parties_sql As String = _
		" SELECT " & _
	  "  CasePartyType, " & _
	  "  PartySequence, " & _
	  "  dbo.fnGetDisplayNameByPartyID(PartyID) FullName, " & _
	  "  PartyID,CasePartyID " & _
	  "FROM " & _
	  "  tblCaseParty WITH (NOLOCK) " & _
	  "WHERE " & _
	  "  CaseID = {0} " & _
	  "AND " & _
	  "  CasePartyType IN ('PLTF','DEF','JDG') " & _
	  "ORDER BY CasePartyType, PartySequence"
#End Region
#Region " Charges SQL "
	''' <summary>
	''' Builds one Info string per charge in the form sequence|status|statute code|short
	''' description, using the sequence and status columns of the phase in ChargePhase (I, P or C).
	''' Any other value, including blank, uses the initial columns. Each statute join also requires
	''' its own phase, so at most one of si, sp and sc matches a row. Rows are ordered by
	''' ProsecutorSequenceNumber and then InitialSequenceNumber.
	''' </summary>
	Private Const _charges_sql As String = _
	  "SELECT " & _
		"	cc.ChargePhase " & _
		"	,CASE LTRIM(RTRIM(ISNULL(cc.ChargePhase, ''))) " & _
		"		WHEN 'I' THEN (CAST(cc.InitialSequenceNumber as varchar(1)) + '|' + cc.InitialChargeStatus + '|' + si.UserDefinedCode + '|' + si.StatuteShortDescription) " & _
		"		WHEN 'P' THEN (CAST(cc.ProsecutorSequenceNumber as varchar(1)) + '|' + cc.ProsecutorChargeStatus + '|' + sp.UserDefinedCode + '|' + sp.StatuteShortDescription) " & _
		"		WHEN 'C' THEN (CAST(cc.CourtSequenceNumber as varchar(1)) + '|' + cc.CourtChargeStatus + '|' + sc.UserDefinedCode + '|' + sc.StatuteShortDescription) " & _
		"		ELSE (CAST(cc.InitialSequenceNumber as varchar(1)) + '|' + cc.InitialChargeStatus + '|' + si.UserDefinedCode + '|' + si.StatuteShortDescription) " & _
		"	 END AS Info " & _
		"FROM " & _
		"	tblCaseCharge cc " & _
		"		LEFT OUTER JOIN " & _
		"			tblStatute si  WITH (NOLOCK) ON si.StatuteID = cc.InitialStatuteID AND cc.ChargePhase = 'I' " & _
		"		LEFT OUTER JOIN " & _
		"			tblStatute sp  WITH (NOLOCK) ON sp.StatuteID = cc.ProsecutorStatuteID AND cc.ChargePhase = 'P' " & _
		"		LEFT OUTER JOIN " & _
		"			tblStatute sc  WITH (NOLOCK) ON sc.StatuteID = cc.CourtStatuteID AND cc.ChargePhase = 'C' " & _
		"WHERE " & _
		"	CaseId = {0} " & _
		"ORDER BY cc.ProsecutorSequenceNumber, cc.InitialSequenceNumber"

#End Region
#Region " Properties "
	Public ReadOnly Property UniformCaseNumber() As String
		Get
			Return _uniformCaseNumber
		End Get
	End Property
	Public ReadOnly Property BookingNumber() As String
		Get
			Return _bookingNumber
		End Get
	End Property
	Public ReadOnly Property AgencyName() As String
		Get
       Return _agencyName
     End Get
	End Property
	Public Property ArrestingCaseNumber() As String
		Get
       Return _arrestingCaseNumber
     End Get
		Set(ByVal value As String)
       _arrestingCaseNumber = value
     End Set
	End Property
	Public ReadOnly Property [CaseNumber]() As String
		Get
       Return _caseNumber
     End Get
	End Property
	''' <summary>
	''' Uses the current culture's short date format; when no header row was read this is the
	''' default Date, which shows as 1/1/0001 under en-US.
	''' </summary>
	Public ReadOnly Property [FileDate]() As String
		Get
       Return _fileDate.ToShortDateString
     End Get
	End Property
	Public ReadOnly Property [Status]() As String
		Get
       Return _status
     End Get
	End Property
	Public ReadOnly Property [Judge]() As String
		Get
       Return _judge
     End Get
	End Property
	Public Property [Division]() As String
		Get
			Return _division
		End Get
		Set(value As String)
			_division = value
		End Set
	End Property
	Public Property [Jurisdiction]() As String
		Get
			Return _jurisdiction
		End Get
		Set(value As String)
			_jurisdiction = value
		End Set
	End Property
   Public ReadOnly Property [Custody]() As String
     Get
       Return _custody
     End Get
   End Property
   Public ReadOnly Property [Alerts]() As Collections.ObjectModel.Collection(Of String)
     Get
       Return _alerts
     End Get
   End Property
   ''' <summary>
   ''' Joins the alerts with a comma and a space, so A and B give "A, B"; the result is an empty
   ''' string when Alerts is Nothing or empty.
   ''' </summary>
   Public ReadOnly Property OneLineAlerts() As String
     Get
       Dim s As New System.Text.StringBuilder
       If Not Me.Alerts Is Nothing Then
         For Each i As String In Me.Alerts
           If s.Length > 0 Then s.Append(", ")
           s.Append(i)
         Next
       End If

       Return s.ToString
     End Get
   End Property
	''' <summary>
	''' Adds group separators and two decimals in the current culture; under en-US, 1234.5 gives
	''' "1,234.50" and 0 gives "0.00".
	''' </summary>
	Public ReadOnly Property OutstandingBalance() As String
		Get
			Return Format(_outstandingBalance, "##,##0.00")
		End Get
	End Property
#End Region
#Region " Publics "
	''' <summary>
	''' Only a reference to DB is kept. The header is queried immediately, so a failing query
	''' surfaces as an exception from the constructor.
	''' </summary>
	Public Sub New(ByVal caseID As Integer, ByVal DB As FENRIZA.SharedRemoting.FENRIZADataBase)
		MyBase.New()
		_database = DB
		_caseId = caseID
		Me.LoadHeader()
	End Sub
#End Region
#Region " Privates "
	Private Sub LoadHeader()
		' The case ID is written into the SQL text as an integer string.
		Dim dbCom As Common.DbCommand = _database.GetCommand(String.Format(_header_sql, _caseId.ToString))
		Dim dbReader As Common.DbDataReader = _database.GetDataReader(dbCom, CommandBehavior.Default)
		With dbReader
			' Each row read overwrites the fields, so when there are several rows the last one
			' wins; when there are none, the fields keep their initial values of empty strings, a
			' zero balance and the default date.
			Do While (.Read)
				_caseNumber = ElvaRo.StringUtils.GetString(dbReader("CaseNumber"), "")
				_fileDate = ElvaRo.Conversion.CDateFromObj(dbReader("FileDate"))
				_outstandingBalance = ElvaRo.Conversion.CDecFromObj(dbReader("TotalAmountOutstanding"))
				_status = ElvaRo.StringUtils.GetString(dbReader("CaseStatus"), "")
				_custody = ElvaRo.StringUtils.GetString(dbReader("CustodyLocationCode"), "")
				_bookingNumber = ElvaRo.StringUtils.GetString(dbReader("BookingNumber"), "")
				_arrestingCaseNumber = ElvaRo.StringUtils.GetString(dbReader("ArrestingCaseNumber"), "")
				_uniformCaseNumber = ElvaRo.StringUtils.GetString(dbReader("UniformCaseNumber"), "")
			Loop
		End With
		' The reader and the command are closed together through the database object once all rows
		' have been read.
		_database.CloseDataReader(dbReader, dbCom)
	End Sub
#End Region

#Region " IDisposable Support "

	' IDisposable
	Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
		' Set objects to nothing
		_database = Nothing
		' Clears and drops these references on every call, not just the first; the null checks let
		' repeated calls pass without error.
		_division = Nothing
     _jurisdiction = Nothing
     If _charges IsNot Nothing Then _charges.Clear()
		If _plaintiffs IsNot Nothing Then _plaintiffs.Clear()
		If _alerts IsNot Nothing Then _alerts.Clear()

		_charges = Nothing
		_plaintiffs = Nothing
		_alerts = Nothing

		' No need to call this twice.
		If Not Me.disposedValue Then
			' Free your own state (unmanaged objects).
			' Set large fields to null.
			If disposing Then
				' Free other state (managed objects).
			End If
		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Overloads Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
		System.GC.SuppressFinalize(Me)
	End Sub

#End Region

End Class
