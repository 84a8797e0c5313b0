Imports FENRIZA.SharedRemoting

''' <summary>
''' Row class for tblComplianceType. The table class cBaseComplianceType holds the fields; this class
''' works out the due date of a new compliance.
''' </summary>
Public Class cComplianceType
	Inherits cBaseComplianceType

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

	Private _parser As ElvaRo.FENRIZAParser = Nothing

	''' <summary>
	''' The due date of a compliance made for pBaseItem on pParentCase. BaseDate is a parser
	''' expression: one starting "ParentCase." runs against the case, any other against pBaseItem; an
	''' empty BaseDate, a failed parse or an error gives the database's current date. EndOfMonth moves
	''' that date to the last day of its month, then the year, month and day modifiers are added in
	''' that order.
	''' </summary>
	Public Function GetDueDate(ByVal pBaseItem As FENRIZABaseClassItem, ByVal pParentCase As cCase) As Date
		Dim dtNow As Date = _DB.GetCurrentDateTime()
		Dim rv As Date = dtNow
		If BaseDate IsNot Nothing AndAlso BaseDate.Trim.Length > 0 Then
			Try
				If _parser Is Nothing Then _parser = New ElvaRo.FENRIZAParser(False, False)
				If BaseDate.Contains("ParentCase.") Then
					_parser.OwnerObject = pParentCase
					_parser.Text = BaseDate.Replace("ParentCase.", "")
				Else
					_parser.OwnerObject = pBaseItem
					_parser.Text = BaseDate
				End If
				Dim parseFailed As Boolean = False
				Dim parsed As String = _parser.Run(parseFailed, True)
				If Not parseFailed Then rv = ElvaRo.Conversion.CDateFromObj(parsed)
				If rv = Date.MinValue Then rv = dtNow
			Catch
				rv = dtNow
			End Try
		End If
		If EndOfMonth Then rv = New Date(rv.Year, rv.Month, Date.DaysInMonth(rv.Year, rv.Month), rv.Hour, rv.Minute, rv.Second)
		rv = DateAdd(DateInterval.Year, DueDateModifier_Years, rv)
		rv = DateAdd(DateInterval.Month, DueDateModifier_Months, rv)
		rv = DateAdd(DateInterval.Day, DueDateModifier_Days, rv)
		Return rv
	End Function

End Class
