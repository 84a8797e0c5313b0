' Holds the report rows of one parent case and answers questions about the case's opening and
' closing rows on a given form. NewCaseRecord and CloseCaseRecord search the items already loaded
' in this collection. The Get functions instead load a separate temporary collection, using the
' same database and global objects and filtered by ParentCase.CaseID, and return its items as a
' list. OpenRecords and CloseRecords count rows directly in the database, and Open and Closed
' compare those two counts. Every query method reads ParentCase, so a parent case must be attached
' before calling them.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cSupremeCourtReports (tblSupremeCourtReport) Collection Class.
''' </summary>
<Description("(tblSupremeCourtReport table has no MS_Description Extended Property) - Collection of cSupremeCourtReport objects for tblSupremeCourtReport Table")>
Public Class cSupremeCourtReports
	Inherits cBaseSupremeCourtReports

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)

	End Sub

	''' <summary>
	''' ONLY to be used by the FENRIZACollection class to set the DBObjs, do not call directly
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()

	End Sub

	''' <summary>
	''' Open Record
	''' </summary>
	Public ReadOnly Property NewCaseRecord() As cSupremeCourtReport
		Get
			NewCaseRecord = Nothing

			' Without a case, a court type and a non-blank application type there is no form to
			' match, so the property stays Nothing.
			If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CCISApplicationType.Trim.Length > 0 Then
				'first figure out which type of row has an original case
				Dim cl = GlobalClass.Lookups.GetByLookupGroupLookupKey("SCRRow_Form" & ParentCase.CourtType.CCISApplicationType, "newcase")
				If cl IsNot Nothing Then
					' The lookup's Code is the row value that marks a new case on this form. If
					' several items match, the first one in collection order is returned.
					NewCaseRecord = Me.FirstOrDefault(Function(x) x.SCRForm = ParentCase.CourtType.CCISApplicationType AndAlso x.SCRRow = cl.Code)
				Else

				End If
			Else

			End If

		End Get
	End Property

	''' <summary>
	''' Close Record
	''' </summary>
	Public ReadOnly Property CloseCaseRecord() As cSupremeCourtReport
		Get
			CloseCaseRecord = Nothing

			If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CCISApplicationType.Trim.Length > 0 Then
				' Each item decides Termination through its own lookup on its SCRRow. Among the
				' matching items, the one with the earliest SCRDate is returned.
				CloseCaseRecord = Me.Where(Function(x) x.SCRForm = ParentCase.CourtType.CCISApplicationType AndAlso x.Termination).OrderBy(Function(y) y.SCRDate).FirstOrDefault
			Else

			End If

		End Get
	End Property

	Public Function GetBySCRFormRowCol(scrForm As String, scrRow As String, scrColumn As String) As List(Of cSupremeCourtReport)
		' A separate collection is loaded so that this collection's own items are left as they
		' are. Single quotes in the text arguments are doubled before they are placed in the SQL.
		Using tmp As New cSupremeCourtReports(_DB, _GlobalClass)
			tmp.Load("SELECT * FROM tblSupremeCourtReport WITH(NOLOCK) WHERE CaseID=" & ParentCase.CaseID.ToString & " AND SCRForm='" & Replace(scrForm, "'", "''") & "' AND SCRRow='" & Replace(scrRow, "'", "''") & "' AND SCRColumn='" & Replace(scrColumn, "'", "''") & "'")
			Return tmp.ToList
		End Using
	End Function

	Public Function GetBySCRFormRow(scrForm As String, scrRow As String) As List(Of cSupremeCourtReport)
		Using tmp As New cSupremeCourtReports(_DB, _GlobalClass)
			tmp.Load("SELECT * FROM tblSupremeCourtReport WITH(NOLOCK) WHERE CaseID=" & ParentCase.CaseID.ToString & " AND SCRForm='" & Replace(scrForm, "'", "''") & "' AND SCRRow='" & Replace(scrRow, "'", "''") & "'")
			Return tmp.ToList
		End Using
	End Function

	Public Function GetBySCRFormRowDate(scrForm As String, scrRow As String, scrDate As Date) As List(Of cSupremeCourtReport)
		Using tmp As New cSupremeCourtReports(_DB, _GlobalClass)
			tmp.Load("SELECT * FROM tblSupremeCourtReport WITH(NOLOCK) WHERE CaseID=" & ParentCase.CaseID.ToString & " AND SCRForm='" & Replace(scrForm, "'", "''") & "' AND SCRRow='" & Replace(scrRow, "'", "''") & "' AND SCRDate='" & scrDate.ToString("MM/dd/yyyy") & "'")
			Return tmp.ToList
		End Using
	End Function

	Public Function OpenRecords(scrForm As String) As Integer
		' Rows whose SCRRow is '1', '2' or '3' count as openings for the form.
		Return CIntFromObj(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblSupremeCourtReport WITH(NOLOCK) WHERE CaseID=" & ParentCase.CaseID.ToString & " AND SCRForm='" & Replace(scrForm, "'", "''") & "' AND SCRRow IN ('1','2','3')"))
	End Function

	Public Function CloseRecords(scrForm As String) As Integer
		' SCRRow is converted to int in SQL, so rows numbered 5 or higher count as closings.
		Return CIntFromObj(_DB.ExecuteScalar("SELECT COUNT(*) FROM tblSupremeCourtReport WITH(NOLOCK) WHERE CaseID=" & ParentCase.CaseID.ToString & " AND SCRForm='" & Replace(scrForm, "'", "''") & "' AND CONVERT(int,SCRRow)>=5"))
	End Function

	Public Function Open(scrForm As String) As Boolean
		' For example, 2 openings and 1 closing give 1, so Open is True, while 1 and 1 give 0, so
		' it is False.
		Return OpenRecords(scrForm) - CloseRecords(scrForm) > 0
	End Function

	Public Function Closed(scrForm As String) As Boolean
		' 1 opening and 1 closing give 0, so Closed is True. A form with no rows at all (0 - 0)
		' also counts as closed.
		Return CloseRecords(scrForm) - OpenRecords(scrForm) >= 0
	End Function

End Class
