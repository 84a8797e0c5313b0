' Describes one volume/page reference, written as a _VOLUME_PAGE element inside a recording
' endorsement with three string attributes: an xs:ID, a number and a sequence.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_VOLUME_PAGE_Type

	''' <summary>
	''' As an xs:ID, the value has to be a valid XML name and unique among ID values in the same
	''' document; Nothing omits the attribute.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
	Public Property _ID() As String
		Get
			Return Me._IDField
		End Get
		Set(ByVal value As String)
			Me._IDField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _NumberIdentifier() As String
		Get
			Return Me._NumberIdentifierField
		End Get
		Set(ByVal value As String)
			Me._NumberIdentifierField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _SequenceIdentifier() As String
		Get
			Return Me._SequenceIdentifierField
		End Get
		Set(ByVal value As String)
			Me._SequenceIdentifierField = value
		End Set
	End Property

	Private _IDField As String

	Private _NumberIdentifierField As String

	Private _SequenceIdentifierField As String

End Class

End Namespace
