' Describes, for XML serialization, the two parties named in a recording request: the submitting
' party and the requesting party. Both classes follow the same pattern. Contact details and
' preferred responses are written as repeated child elements, and name and address values are
' written as attributes on the party element. Only the submitting party carries login and
' identifier attributes, and only the requesting party carries _Country. There is no shared state
' and no required call order, but the serializer relies on each class keeping a public
' parameterless constructor, so adding a constructor with parameters alone would stop these types
' from being read back.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Pria242
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_SUBMITTING_PARTY_Type

	''' <summary>
	''' Because the array uses XmlElement rather than XmlArray, each entry is written as its own
	''' CONTACT_DETAIL element directly inside the party element, with no wrapping list element. Two
	''' entries produce two sibling CONTACT_DETAIL elements, and a Nothing or empty array produces
	''' none.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")> _
	Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
		Get
			Return Me.cONTACT_DETAILField
		End Get
		Set(ByVal value As PRIA_CONTACT_DETAIL_Type())
			Me.cONTACT_DETAILField = value
		End Set
	End Property

	''' <summary>
	''' Child elements are written in the order the properties are declared, so every
	''' PREFERRED_RESPONSE element follows the CONTACT_DETAIL elements; moving this property above
	''' CONTACT_DETAIL would change the element order in the output.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
	Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
		Get
			Return Me.pREFERRED_RESPONSEField
		End Get
		Set(ByVal value As PRIA_PREFERRED_RESPONSE_Type())
			Me.pREFERRED_RESPONSEField = value
		End Set
	End Property

	''' <summary>
	''' An XmlAttribute with no name takes the property name, leading underscore included, so this
	''' becomes a _Name attribute on the party element; when the value is Nothing the serializer
	''' leaves the attribute out instead of writing an empty one.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Name() As String
		Get
			Return Me._NameField
		End Get
		Set(ByVal value As String)
			Me._NameField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _StreetAddress() As String
		Get
			Return Me._StreetAddressField
		End Get
		Set(ByVal value As String)
			Me._StreetAddressField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _StreetAddress2() As String
		Get
			Return Me._StreetAddress2Field
		End Get
		Set(ByVal value As String)
			Me._StreetAddress2Field = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _City() As String
		Get
			Return Me._CityField
		End Get
		Set(ByVal value As String)
			Me._CityField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _State() As String
		Get
			Return Me._StateField
		End Get
		Set(ByVal value As String)
			Me._StateField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _PostalCode() As String
		Get
			Return Me._PostalCodeField
		End Get
		Set(ByVal value As String)
			Me._PostalCodeField = value
		End Set
	End Property

	''' <summary>
	''' Unlike the address attributes, these two names have no leading underscore, so they serialize
	''' as LoginAccountIdentifier and LoginAccountPassword, and the requesting party type has
	''' neither.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property LoginAccountIdentifier() As String
		Get
			Return Me.loginAccountIdentifierField
		End Get
		Set(ByVal value As String)
			Me.loginAccountIdentifierField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property LoginAccountPassword() As String
		Get
			Return Me.loginAccountPasswordField
		End Get
		Set(ByVal value As String)
			Me.loginAccountPasswordField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Identifier() As String
		Get
			Return Me._IdentifierField
		End Get
		Set(ByVal value As String)
			Me._IdentifierField = value
		End Set
	End Property

	''' <summary>
	''' Setters store exactly what they are given, with no copying, trimming or validation, so an
	''' array assigned here is the caller's own instance and later changes to its entries appear in
	''' the serialized output.
	''' </summary>
	Private cONTACT_DETAILField() As PRIA_CONTACT_DETAIL_Type

	Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type

	Private _NameField As String

	Private _StreetAddressField As String

	Private _StreetAddress2Field As String

	Private _CityField As String

	Private _StateField As String

	Private _PostalCodeField As String

	Private loginAccountIdentifierField As String

	Private loginAccountPasswordField As String

	Private _IdentifierField As String

End Class

''' <summary>
''' Has the same child elements as the submitting party but no login or identifier attributes, and
''' adds _Country; the two classes share no base type, so code that fills both must set each one
''' separately.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_REQUESTING_PARTY_Type

	<System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")> _
	Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
		Get
			Return Me.cONTACT_DETAILField
		End Get
		Set(ByVal value As PRIA_CONTACT_DETAIL_Type())
			Me.cONTACT_DETAILField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
	Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
		Get
			Return Me.pREFERRED_RESPONSEField
		End Get
		Set(ByVal value As PRIA_PREFERRED_RESPONSE_Type())
			Me.pREFERRED_RESPONSEField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Name() As String
		Get
			Return Me._NameField
		End Get
		Set(ByVal value As String)
			Me._NameField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _StreetAddress() As String
		Get
			Return Me._StreetAddressField
		End Get
		Set(ByVal value As String)
			Me._StreetAddressField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _StreetAddress2() As String
		Get
			Return Me._StreetAddress2Field
		End Get
		Set(ByVal value As String)
			Me._StreetAddress2Field = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _City() As String
		Get
			Return Me._CityField
		End Get
		Set(ByVal value As String)
			Me._CityField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _State() As String
		Get
			Return Me._StateField
		End Get
		Set(ByVal value As String)
			Me._StateField = value
		End Set
	End Property

	''' <summary>
	''' Declared between _State and _PostalCode, but attribute order carries no meaning in XML, so
	''' its position here affects only readability.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Country() As String
		Get
			Return Me._CountryField
		End Get
		Set(ByVal value As String)
			Me._CountryField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _PostalCode() As String
		Get
			Return Me._PostalCodeField
		End Get
		Set(ByVal value As String)
			Me._PostalCodeField = value
		End Set
	End Property

	Private cONTACT_DETAILField() As PRIA_CONTACT_DETAIL_Type

	Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type

	Private _NameField As String

	Private _StreetAddressField As String

	Private _StreetAddress2Field As String

	Private _CityField As String

	Private _StateField As String

	Private _CountryField As String

	Private _PostalCodeField As String

End Class

End Namespace
