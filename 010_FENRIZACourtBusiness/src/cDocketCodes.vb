Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cDocketCode objects for tblDocketCode. The table class cBaseDocketCodes holds the
''' loaders; this class finds the codes the program creates dockets with by themselves.
''' </summary>
Public Class cDocketCodes
	Inherits cBaseDocketCodes

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The DocketCodeID of the free text docket code (DocketCode "freetype"); 0 when there is none.
	''' </summary>
	Public Function GetFreeTypeID() As Integer
		For Each dc As cDocketCode In Me
			If String.Compare(dc.DocketCode.Trim, "freetype", True) = 0 Then Return dc.DocketCodeID
		Next
		Return 0
	End Function

	''' <summary>
	''' The docket code whose DefaultImage is pDefaultImage followed by the court type code, else the one
	''' whose DefaultImage is pDefaultImage, else the free text docket code. Nothing when none exists.
	''' </summary>
	Public Function GetByDefaultImage(ByVal pDefaultImage As String, ByVal pCourtTypeCode As String) As cDocketCode
		Dim found As cDocketCode = Nothing
		If Not String.IsNullOrEmpty(pCourtTypeCode) Then found = FindByDefaultImage(pDefaultImage & pCourtTypeCode)
		If found Is Nothing Then found = FindByDefaultImage(pDefaultImage)
		If found Is Nothing AndAlso GetFreeTypeID() > 0 Then found = Me.Item(GetFreeTypeID())
		Return found
	End Function

	''' <summary>
	''' The first docket code whose DefaultImage, a comma-delimited list of names, holds pImageName
	''' (compared without case and surrounding spaces). Nothing when none does.
	''' </summary>
	Public Function GetByDefaultImageNameCommaDelimitedList(ByVal pImageName As String) As cDocketCode
		For Each dc As cDocketCode In Me
			If dc.DefaultImage Is Nothing Then Continue For
			For Each name As String In dc.DefaultImage.Split(","c)
				If String.Compare(name.Trim, pImageName.Trim, True) = 0 Then Return dc
			Next
		Next
		Return Nothing
	End Function

	Private Function FindByDefaultImage(ByVal pDefaultImage As String) As cDocketCode
		For Each dc As cDocketCode In Me
			If dc.DefaultImage IsNot Nothing AndAlso String.Compare(dc.DefaultImage.Trim, pDefaultImage, True) = 0 Then Return dc
		Next
		Return Nothing
	End Function

End Class
