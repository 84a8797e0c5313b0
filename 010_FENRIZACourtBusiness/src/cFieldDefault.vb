Imports System.Xml.Serialization

Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion

Public Class cFieldDefault
	Inherits cBaseFieldDefault

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		_HasChildTable = False
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New()
		_HasChildTable = False
	End Sub

#Region " Enums "

	Public Enum eSendToTCATS As Short
		NoAction
		CitationAddUpdate
		DispositionAddUpdate
		CitationAndDispositionAddUpdate
		ComplianceAddUpdate
	End Enum

#End Region

	Public Overrides Function ToString() As String
		Return Me.FieldTableName & "." & Me.FieldName
	End Function

	Public ReadOnly Property SupportsLookup As Boolean
		Get
			Dim b_supportsLookup As Boolean = False
			' Lookup is supported only when columns, table and value field are all non-blank after
			' trimming; if any one is blank, the result is False.
			If Me.LookupColumns.Trim <> "" Then
				If Me.LookupTable.Trim <> "" Then
					If Me.LookupValueField.Trim <> "" Then
						b_supportsLookup = True
					End If
				End If
			End If
			Return b_supportsLookup
		End Get
	End Property

	Public Function ValidateDefaultValue() As Boolean
		Dim os As Object
		os = StringToTypedObject(Me.FieldType, Me.DefaultValue)
		' The default is valid only if converting it by FieldType gives an object; a Nothing
		' result counts as invalid.
		If os Is Nothing Then Return False
		Return True
	End Function
	Public Function LookupFields() As List(Of String)
		Dim lf As New List(Of String)
		lf.Add(Me.LookupDisplayField)
		lf.Add(Me.LookupDescriptionField)
		lf.Add(Me.LookupValueField)

		Return lf
	End Function
	Public Function GetFieldTypeDataType() As Type
		Dim tFieldType As Type = Nothing
		If String.IsNullOrEmpty(Me.FieldType) = False Then
			' Matching ignores case, so "int32" maps to Integer. An unrecognized name such as
			' "DOUBLE" returns Nothing, while a null or empty type defaults to String.
			Select Case Me.FieldType.ToUpper()
				Case "STRING"
					tFieldType = GetType(String)
				Case "DATETIME", "DATE"
					tFieldType = GetType(DateTime)
				Case "INT", "INTEGER", "INT32"
					tFieldType = GetType(Integer)
				Case "INT16"
					tFieldType = GetType(Int16)
				Case "DECIMAL"
					tFieldType = GetType(Decimal)
				Case "BOOLEAN"
					tFieldType = GetType(Boolean)
			End Select
		Else
			tFieldType = GetType(String)
		End If
		Return tFieldType
	End Function

End Class
