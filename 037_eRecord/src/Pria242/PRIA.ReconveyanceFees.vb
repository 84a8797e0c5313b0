' Describes the fee block of a recording endorsement: repeated _RECORDING_FEE child elements, plus
' an xs:ID attribute and a total amount.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_RECORDING_ENDORSEMENT_FEES_Type

	<System.Xml.Serialization.XmlElementAttribute("_RECORDING_FEE")> _
	Public Property _RECORDING_FEE() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type()
		Get
			Return Me._RECORDING_FEEField
		End Get
		Set(ByVal value As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type())
			Me._RECORDING_FEEField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
	Public Property _ID() As String
		Get
			Return Me._IDField
		End Get
		Set(ByVal value As String)
			Me._IDField = value
		End Set
	End Property

	''' <summary>
	''' The total is a plain string and is never computed from the _RECORDING_FEE entries, so the
	''' caller must keep it equal to their sum; for example, fees of 10.00 and 5.50 call for a
	''' _TotalAmount of 15.50.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _TotalAmount() As String
		Get
			Return Me._TotalAmountField
		End Get
		Set(ByVal value As String)
			Me._TotalAmountField = value
		End Set
	End Property

	Private _RECORDING_FEEField() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type

	Private _IDField As String

	Private _TotalAmountField As String

End Class

End Namespace
