' Extends the scan batch queue type row with a typed case-number format and a rights check driven
' by field names. CanAllow reads a named boolean column. When that column is true, it reads a
' companion column named with the suffix "RightName" and checks any non-blank value against the
' current user's rights. CanAllowAnyOf applies that check to a comma-separated list.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared
Imports ElvaRo.Conversion

<Description("Stores the queuetypes used in central batch scan. - Individual Row Class for the tblScanBatchQueueType Table")> _
Public Class cScanBatchQueueType
	Inherits cBaseScanBatchQueueType
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	''' <summary>
	''' SplitColumns is 0 and SingleColumns is 1, matching the stored CaseNumberFormat numbers.
	''' </summary>
	Public Enum enumCaseNumberFormat
		SplitColumns = 0
		SingleColumns
	End Enum

	Public Property eCaseNumberFormat() As enumCaseNumberFormat
		Get
			Return CType([Enum].Parse(GetType(enumCaseNumberFormat), CaseNumberFormat.ToString), enumCaseNumberFormat)
		End Get
		Set(ByVal value As enumCaseNumberFormat)
			CaseNumberFormat = value
		End Set
	End Property
	Public Function CanAllowAnyOf(ByVal pBooleanFieldNames As String) As Boolean
		' Stops at the first name that passes and returns False if none does.
		Dim names() As String = Split(pBooleanFieldNames, ",")
		For n As Integer = 0 To names.Length - 1
			If CanAllow(names(n)) Then Return True
		Next
		Return False
	End Function
	Public Function CanAllow(ByVal pBooleanFieldName As String) As Boolean
		If FieldExists(pBooleanFieldName) Then
			Dim found As Boolean = True
			' The value goes through CBoolFromObj and back through a string parse; a failed parse
			' and a False value both deny.
			If Boolean.TryParse(CBoolFromObj(Me.FieldByName(pBooleanFieldName)).ToString, found) = False Then Return False
			If found = False Then Return False
			' A field "AllowRescan" takes its right from column "AllowRescanRightName", and a
			' blank right name means no right is needed.
			Dim rn As String = String.Format("{0}{1}", pBooleanFieldName, "RightName")
			Dim rnval As String = FieldByName(rn).ToString.Trim
			If rnval.Length > 0 Then Return _DB_.CurrentUser.Rights.CanAccess(rnval)
			Return True
		Else
			Return False
		End If
	End Function

End Class
