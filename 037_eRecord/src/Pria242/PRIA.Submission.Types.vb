' Describes the outer request. It is written as repeated KEY name/value elements, then repeated
' PRIA_REQUEST elements, with an internal account identifier and a request date/time as
' attributes.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class REQUEST_Type

	''' <summary>
	''' KEY elements are declared first, so every KEY is written before any PRIA_REQUEST element; a
	''' Nothing array writes no KEY elements.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("KEY")> _
	Public Property KEY() As PRIA_KEY_Type()
		Get
			Return Me.kEYField
		End Get
		Set(ByVal value As PRIA_KEY_Type())
			Me.kEYField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute("PRIA_REQUEST")> _
	Public Property PRIA_REQUEST() As PRIA_REQUEST_Type()
		Get
			Return Me.pRIA_REQUESTField
		End Get
		Set(ByVal value As PRIA_REQUEST_Type())
			Me.pRIA_REQUESTField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property InternalAccountIdentifier() As String
		Get
			Return Me.internalAccountIdentifierField
		End Get
		Set(ByVal value As String)
			Me.internalAccountIdentifierField = value
		End Set
	End Property

	''' <summary>
	''' Held as a string, so the caller chooses the date/time format and the serializer writes it
	''' unchanged.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property RequestDateTime() As String
		Get
			Return Me.requestDateTimeField
		End Get
		Set(ByVal value As String)
			Me.requestDateTimeField = value
		End Set
	End Property

	Private kEYField() As PRIA_KEY_Type

	Private pRIA_REQUESTField() As PRIA_REQUEST_Type

	Private internalAccountIdentifierField As String

	Private requestDateTimeField As String

End Class

End Namespace
