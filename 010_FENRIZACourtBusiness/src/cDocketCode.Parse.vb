Imports FENRIZA.SharedRemoting

''' <summary>
''' Fills a docket from the docket code's templates: DocketText and DocketDateDefault are parser
''' expressions run against the object the docket is made for.
''' </summary>
Partial Public Class cDocketCode

	Private _Parser As ElvaRo.FENRIZAParser = Nothing

	''' <summary>
	''' The parser of the last Parse or ParseDate; its ErrorCount tells how many errors that run had.
	''' </summary>
	Public ReadOnly Property Parser() As ElvaRo.FENRIZAParser
		Get
			If _Parser Is Nothing Then _Parser = New ElvaRo.FENRIZAParser(False, False)
			Return _Parser
		End Get
	End Property

	''' <summary>The docket text for pObject: DocketText run through the parser.</summary>
	Public Function Parse(ByVal pObject As Object) As String
		Parser.OwnerObject = pObject
		Parser.Text = DocketText
		Dim hasError As Boolean = False
		Dim result As String = Parser.Run(hasError, False)
		Parser.OwnerObject = Nothing
		Return result
	End Function

	''' <summary>
	''' Runs DocketDateDefault against pObject. A result that reads as a date is stored in pDate and
	''' an empty string returned; otherwise pDate is left as it was and the parser's text is returned.
	''' </summary>
	Public Function ParseDate(ByVal pObject As Object, ByRef pDate As Date) As String
		Parser.OwnerObject = pObject
		Parser.Text = DocketDateDefault
		Dim hasError As Boolean = False
		Dim result As String = Parser.Run(hasError, False)
		Parser.OwnerObject = Nothing
		Dim parsed As Date
		If Not hasError AndAlso Date.TryParse(result, parsed) AndAlso parsed <> Date.MinValue Then
			pDate = parsed
			Return String.Empty
		End If
		Return result
	End Function

	''' <summary>DefaultHideFromWeb read as eHideCode: what a new docket of this code hides.</summary>
	Public ReadOnly Property DefaultHideCode() As eHideCode
		Get
			Return CType(DefaultHideFromWeb, eHideCode)
		End Get
	End Property

	''' <summary>
	''' The cached docket code with the given ID from pGlobal (the shared globals when Nothing);
	''' Nothing when it is not cached.
	''' </summary>
	Public Shared Function GetByID(ByVal pDocketCodeID As Integer, ByVal pGlobal As cGlobal) As cDocketCode
		Dim g As cGlobal = If(pGlobal, GlobalsShared)
		If g Is Nothing OrElse Not g.DocketCodes.Contains(pDocketCodeID) Then Return Nothing
		Return g.DocketCodes(pDocketCodeID)
	End Function

End Class
