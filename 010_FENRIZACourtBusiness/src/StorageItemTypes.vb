Imports System.ComponentModel
Imports System.Text

<Description("contains data regarding storage item types - Collection of cStorageItemType objects for tblStorageItemType Table")> _
Public Class cStorageItemTypes
	Inherits cBaseStorageItemTypes

	''' <summary>
	''' Do not use this constructor directly - it is required for Web Services, and is only public so it will run from other projects.  Doing so will produce unexpected results
	''' </summary>
	''' <remarks></remarks>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
		MyBase.New()
	End Sub

	' constructor to allow the class to be intiated with the needs of BOTH progressive and non-progressive databases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	Public Function GetByApplicationKey(ByVal pkey As String) As cStorageItemType
		For Each itm As cStorageItemType In Me
			If String.Compare(itm.ApplicationKey, pkey, True) = 0 Then
				Return itm
			End If
		Next
		Return Nothing
	End Function

End Class
<Description("contains data regarding storage item types - Individual Row Class for the tblStorageItemType Table")> _
Public Class cStorageItemType
	Inherits cBaseStorageItemType

	' constructor to allow the class to be intiated with the needs of BOTH progressive and non-progressive databases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Do not use this constructor directly - it is required for Web Services, and is only public so it will run from other projects.  Doing so will produce unexpected results
	''' </summary>
	''' <remarks></remarks>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	Private _formatInfo As cFormatInfo = Nothing
	Public ReadOnly Property FormatInfo() As cFormatInfo
		Get
			If (_formatInfo Is Nothing) Then
				_formatInfo = New cFormatInfo(GlobalClass)
				_formatInfo.ApplyFormat(Me.SwipeFormat)
			End If
			Return _formatInfo
		End Get
	End Property
	Public Function GetSearchSQL(pTableName As String, texttoparse As String, Optional ByVal restrictStatus As Boolean = False, Optional ByVal allowMultiple As Boolean = False) As String
		Return Me.FormatInfo.GetSearchSQLFromSwipetext(pTableName, texttoparse, restrictStatus, allowMultiple)
	End Function

	Public Function GetFieldValueFromSwipe(pFieldName As String, texttoparse As String) As String
		Return Me.FormatInfo.GetFieldValue(pFieldName, texttoparse)
	End Function

	Public Function GetPurgeDocumentationCodes(purgeItem As IPurgeItem) As String
		Dim rval As New StringBuilder()
		For Each row As cStorageItemTypePurgeDocumentation In Me.StorageItemTypePurgeDocumentations

			Select Case Me.ApplicationKey

				Case "CASEFILE"

					If purgeItem.CourtTypeID = row.CourtTypeID OrElse row.CourtTypeID = 0 Then
						rval.AppendFormat("{0}{1}|{2}", IIf(rval.Length > 0, "~~", ""), row.Code, row.Description)
					End If


				Case "EVIDENCE"
					If purgeItem.EvidenceTypeID = row.EvidenceType OrElse row.EvidenceType = 0 Then
						rval.AppendFormat("{0}{1}|{2}", IIf(rval.Length > 0, "~~", ""), row.Code, row.Description)
					End If
			End Select
		Next
		Return rval.ToString()
	End Function

	Public Function GetPurgeDocumentationRecordForCodeAndPurgeItem(code As String, purgeItem As IPurgeItem) As cStorageItemTypePurgeDocumentation
		For Each row As cStorageItemTypePurgeDocumentation In Me.StorageItemTypePurgeDocumentations
			If row.Code = code Then
				Select Case Me.ApplicationKey

					Case "CASEFILE"

						If purgeItem.CourtTypeID = row.CourtTypeID OrElse row.CourtTypeID = 0 Then
							Return row
						End If


					Case "EVIDENCE"
						If purgeItem.EvidenceTypeID = row.EvidenceType OrElse row.EvidenceType = 0 Then
							Return row
						End If
				End Select

			End If
		Next
		Return Nothing

	End Function

	Public Function HasCaseFilePurgeDocumentionRecordForCodeAndCourtTypeID(code As String, courtTypeID As Integer) As Boolean
		For Each row As cStorageItemTypePurgeDocumentation In Me.StorageItemTypePurgeDocumentations
			If row.Code = code AndAlso (row.CourtTypeID = 0 OrElse row.CourtTypeID = courtTypeID) Then
				Return True
			End If
		Next
		Return False
	End Function

End Class
Public Class cFormatInfo

	Private GlobalClass As cGlobal = Nothing


	Public Startindex As Integer    ' flag for starting search in the left or the right
	Public FieldNames As New Dictionary(Of Integer, String)
	Public Joins As New Dictionary(Of Integer, String)
	Public Aliases As New Dictionary(Of Integer, String)
	Public Values As New Dictionary(Of Integer, String)
	Public Between As New List(Of String)           ' array to hold what's between the {{xxx}} parameters - it holds one more than the formattofields array
	''' <summary>
	''' pull the format information for a given Storage Item Type from the class into the Format Array, and the between array
	''' </summary>
	''' <remarks></remarks>
	Public Sub New(ByVal tglobal As cGlobal)
		Me.GlobalClass = tglobal
	End Sub
	Public Sub ApplyFormat(formattoapply As String)
		' if the format doesn't have any of the format markers, punt - return nothing
		If Not (formattoapply.Contains("{{") AndAlso formattoapply.Contains("}}")) OrElse
		  Not (formattoapply.IndexOf("{{") < formattoapply.IndexOf("}}")) Then
			Exit Sub
		End If
		Dim format As String = formattoapply.Trim()
		Dim leftmarker As Integer = -1
		Dim rightmarker As Integer = -1
		' if the {{ is not at the start of the information then we need to grab the text before the next one, 
		' trim the text before and after, and get the next marker to the right
		leftmarker = format.IndexOf("{{")
		If leftmarker > 0 Then
			Dim firstbetween As String = format.Substring(0, leftmarker)
			Between.Add(firstbetween.Trim())
		End If
		Dim begincount As Integer = leftmarker
		Dim work As String = String.Empty
		Dim localalias As String = String.Empty
		Dim cnt As Integer = 0
		While (Not begincount < 0)
			Try
				rightmarker = format.IndexOf("}}", begincount + 2)
			Catch
				Exit Sub
			End Try
			work = format.Substring(begincount + 2, (rightmarker - 1) - (begincount + 2) + 1)
			' handle the variaous cases here..
			'  1  the value has no . and no alias  
			'  2   the value has a . and an alias
			'  3. the value between the markers has an alias  with no period  ( NOT SUPPORTED)
			If work.Contains(".") Then
				localalias = work.Substring(0, work.IndexOf("."))
				work = work.Replace(localalias, "").Replace(".", "")
			Else
				localalias = ""
			End If
			FieldNames.Add(cnt, work)
			If localalias.Length > 0 Then
				Joins.Add(cnt, localalias)
				Aliases.Add(cnt, Chr(Asc("A"c) + cnt))
			Else
				Joins.Add(cnt, "")
				Aliases.Add(cnt, "XX")
			End If
			Try
				format = format.Substring(rightmarker + 2)
			Catch
				Exit While
			End Try
			If format.Length = 0 Then Exit While
			begincount = format.IndexOf("{{")
			If begincount > 0 Then
				' we have some more to process - so get some stuff
				Between.Add(format.Substring(0, begincount))
				format = format.Substring(begincount)
				begincount = format.IndexOf("{{")
			Else
				Between.Add(format)
			End If
			cnt += 1
		End While
	End Sub
	''' <summary>
	''' parse the string data into the Values array
	''' </summary>
	''' <param name="parsetext"></param>
	''' <remarks></remarks>
	Public Sub GetValues(parsetext As String)
		Values.Clear()
		' used to allow us to parse from the Start
		Dim leftbetween As Integer = -1
		' used to allow us to parse to the end
		Dim rightbetween As Integer = -1
		' value start
		Dim startpos As Integer = 0
		' value end
		Dim endpos As Integer = 0
		Dim foundleft As Integer = 0
		' value end
		Dim foundright As Integer = 0
		' used to hold our loop position - moves one Value to the next
		Dim currentpos As Integer = 0

		' making these two clear is not needed, but can be useful for debugging.  With a string, this is easy, with Integers, there is no efficient way to set them
		Dim foundvalue As String = String.Empty

		' -------------------------------------------------------------------------------
		' -------------------------------------------------------------------------------

		For ptr As Integer = 0 To FieldNames.Count - 1
			' make sure the foundvalue Variable is empty when we're starting
			foundvalue = String.Empty
			' if the current position in the data is longer than the position in the string, we have nothing more to find
			If currentpos > parsetext.Length - 1 Then
				Values.Add(ptr, foundvalue)

				Continue For
			End If
			' we need to get our Seperator values in place
			If Me.Startindex > 0 Then
				leftbetween = ptr

				rightbetween = ptr + 1

			Else

				leftbetween = ptr - 1
				rightbetween = ptr

			End If

			' ----------------------------------------------------------
			' we are now ready to set the Start and end of the value we need to get
			' now use those values to actually parse our text
			' ----------------------------------------------------------
			' set the between and start areas

			' if we have a valid left between Seperator (not the start of the string) then
			If leftbetween >= 0 AndAlso leftbetween <= Me.Between.Count - 1 Then
				foundleft = parsetext.IndexOf(Between(leftbetween), currentpos)

				' if we could not find the left between Seperator, we're done for this value, so cont to the next one
				If foundleft < 0 Then
					Values.Add(ptr, foundvalue)
					' continue to the next field
					Continue For
				Else
					' the start of the found value is at the left between + the length of the between string
					startpos = foundleft + Between(leftbetween).Length
				End If
			Else
				' if we don't have a left between Seperator, then we start parsing from the Start of the string
				startpos = currentpos
			End If


			' -------------------------------------------------------------
			' set the end or right position

			' if we have a valid right between Seperator (not the end of the string) then
			If rightbetween >= 0 AndAlso rightbetween <= Me.Between.Count - 1 Then
				' use the right in between Seperator to find the Seperator on the right side of the value
				' we don't add one this time, since there is no pos before the first Seperator, it is the last char of the Value we want
				foundright = parsetext.IndexOf(Between(rightbetween), startpos) - 1
				' the found right moves to the next Seperator on the left side of the one we just found

				' if we could not find the left between Seperator, then look for the next non-zero length between
				If foundright < 0 Then
					Dim foundone As Boolean = False
					For intern As Integer = rightbetween + 1 To Me.Between.Count - 1
						If parsetext.IndexOf(Me.Between(intern), startpos) > 0 Then
							endpos = parsetext.IndexOf(Me.Between(intern), startpos) - 1
							foundone = True
							Exit For
						End If
					Next
					' if we did not find a right Seperator, just get the last char of the string
					If Not foundone Then
						endpos = parsetext.Length - 1
					End If


				Else
					endpos = foundright
				End If
			Else
				' if we don't have a right between Seperator, then we parse to the end of the string
				endpos = parsetext.Length - 1
			End If
			foundvalue = parsetext.Substring(startpos, endpos - startpos + 1)
			Values.Add(ptr, foundvalue)
			currentpos = endpos + 1
		Next
	End Sub

	Public Function GetFieldValue(pFieldName As String, swipetext As String) As String
		Me.GetValues(swipetext)
		For f As Integer = 0 To Me.FieldNames.Count - 1
			If String.Compare(pFieldName, Me.FieldNames(f), True) = 0 Then
				Return Values(f)
			End If
		Next
		Return String.Empty
	End Function
	Public Function GetSearchSQLFromSwipetext(pbaseTableName As String, swipetext As String, Optional ByVal restrictStatus As Boolean = False, Optional ByVal allowMultiple As Boolean = False) As String

		Me.GetValues(swipetext)
		Dim sb As New StringBuilder()
		sb.AppendLine("SELECT")
		sb.AppendLine("   XX.StorageItemID")
		sb.AppendLine("  ,ISNULL((CASE WHEN XX.caseID = 0 THEN NULL ELSE XX.caseID END),CE.CaseID) as CaseID")
		sb.AppendLine("  ,CSCF.CourtTypeID AS CSCFCourtTypeID")
		sb.AppendLine("  ,XX.EvidenceID")
		sb.AppendFormat("FROM {0} XX WITH (NOLOCK){1}", pbaseTableName, ControlChars.Lf)
		sb.AppendLine("     LEFT OUTER JOIN tblCaseEvidence CE")
		sb.AppendLine("         ON XX.EvidenceID = CE.EvidenceID")
		sb.AppendLine("     LEFT OUTER JOIN tblCase CSCF WITH (NOLOCK)")
		sb.AppendLine("         ON ISNULL((CASE WHEN XX.caseID = 0 THEN NULL ELSE XX.caseID END),CE.CaseID) = CSCF.CaseID")
		' add the joins
		Dim jrecID As String = String.Empty
		For joincounter As Integer = 0 To Me.Joins.Count - 1
			If Me.Joins(joincounter).Length > 0 Then
				sb.AppendFormat("  LEFT OUTER JOIN {0} {1} WITH (NOLOCK){2}", Me.Joins(joincounter), Me.Aliases(joincounter), ControlChars.Lf)
				jrecID = Me.Joins(joincounter).Replace("tbl", "") & "ID"
				sb.AppendFormat("    ON XX.{0} = {1}.{2}{3}", jrecID, Me.Aliases(joincounter), jrecID, ControlChars.Lf)
			End If
		Next
		' add the wheresection checks
		Dim hasWhereTest As Boolean = False
		Dim valuesid As Integer = 0
		Dim Casenumber As String = String.Empty
		For valueid As Integer = 0 To Me.Values.Count - 1
			If Me.Values(valueid).Length > 0 Then
				If Not hasWhereTest Then
					sb.AppendLine("WHERE")
					hasWhereTest = True
				End If
				If valuesid > 0 Then
					sb.AppendLine("  AND")
				End If
				If String.Compare(Me.FieldNames(valueid), "CaseNumber", True) = 0 Then
					Casenumber = Me.Values(valueid)
					If cCase.CaseNumberCount(Casenumber, 0) = 0 Then
						Casenumber = GlobalClass.FormatCaseNumber(Casenumber, restrictStatus, allowMultiple, False, False)
					End If
					If Casenumber IsNot Nothing Then
						Casenumber = Casenumber.Replace("'", "''")
					End If
					sb.AppendFormat("    (ISNULL({0}.{1},'') like '{2}' OR REPLACE(ISNULL({0}.{1},''),' ','') like '{2}'){3}", Me.Aliases(valueid), Me.FieldNames(valueid), Casenumber, ControlChars.Lf)
				Else
					If Me.FieldNames(valueid).ToLower.Trim().EndsWith("id") Then
						Dim idValue As Long
						If Long.TryParse(Me.Values(valueid), idValue) Then
							sb.AppendFormat("    ISNULL({0}.{1},'') = {2}{3}", Me.Aliases(valueid), Me.FieldNames(valueid), Me.Values(valueid), ControlChars.Lf)
						Else
							sb.AppendFormat("    ISNULL({0}.{1},'') = '{2}'{3}", Me.Aliases(valueid), Me.FieldNames(valueid), Me.Values(valueid).Replace("'", "''"), ControlChars.Lf)
						End If
					Else
						sb.AppendFormat("    ISNULL({0}.{1},'') = '{2}'{3}", Me.Aliases(valueid), Me.FieldNames(valueid), Me.Values(valueid).Replace("'", "''"), ControlChars.Lf)
					End If

				End If
				valuesid += 1
			End If
		Next
		If restrictStatus Then
			sb.AppendLine(If(hasWhereTest, " AND ", " WHERE ") & "CSCF.CaseStatus NOT IN ('DELETED','EFILEP','PEND')")
		End If


		Return sb.ToString()
	End Function

End Class
