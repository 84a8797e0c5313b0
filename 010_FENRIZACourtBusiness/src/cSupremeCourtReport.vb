Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cSupremeCourtReport (tblSupremeCourtReport) Item Class.
''' </summary>
<Description("(tblSupremeCourtReport table has no MS_Description Extended Property) - Individual Row Class for the tblSupremeCourtReport Table")>
Public Class cSupremeCourtReport
	Inherits cBaseSupremeCourtReport

	''' <summary>
	''' Creates a New Supreme Court Report with NO Form ID - you have to set the form, date and others too...
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)

	End Sub

	''' <summary>
	''' ONLY to be used by the FENRIZACollection Modify code to call the SetClass function
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()

	End Sub

	''' <summary>
	''' Nothing when the row has no parent collection or that collection has no case.
	''' </summary>
	Public ReadOnly Property ParentCase() As cCase
		Get
			If ParentSupremeCourtReports IsNot Nothing AndAlso ParentSupremeCourtReports.ParentCase IsNot Nothing Then
				Return ParentSupremeCourtReports.ParentCase
			End If
			Return Nothing
		End Get
	End Property

	Public ReadOnly Property Termination() As Boolean
		Get
			' Remains False when the case, court type or application type is missing, or no
			' lookup has this row's code.
			Termination = False
			If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CCISApplicationType.Trim.Length > 0 Then
				Dim cl = GlobalClass.Lookups.GetByLookupGroupCode("SCRRow_Form" & ParentCase.CourtType.CCISApplicationType, SCRRow)
				If cl IsNot Nothing Then
					' A row counts as a termination when its lookup key is "termination",
					' compared ignoring case in the current culture.
					Termination = String.Equals(cl.LookupKey, "termination", StringComparison.CurrentCultureIgnoreCase)
				End If
			End If
		End Get
	End Property


End Class
