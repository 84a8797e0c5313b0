' Models one return-to party as an XML element. Its three complex members become child elements,
' and its thirteen string properties become attributes of the element itself. The XML serializer
' fills it by reading each attribute into the matching property and each child element into a new
' object. When writing, a member that is Nothing is left out. No member checks or reformats its
' value, so the object carries exactly the text found in the XML.
Imports System.Xml.Serialization

Namespace Pria242.Response
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARTIES_RETURN_TO_PARTY_Type

  ''' <summary>
  ''' Each PREFERRED_RESPONSE child maps to one array entry, with no wrapper element. A new instance
  ''' starts with this as Nothing, so check it before reading Length or indexing.
  ''' </summary>
  Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type

  ''' <summary>
  ''' Its property has no XmlElement attribute, so it is written as a child element named after the
  ''' property, NON_PERSON_ENTITY_DETAIL.
  ''' </summary>
  Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type

  Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type

  ''' <summary>
  ''' Attributes without an explicit name take the property name, leading underscore included (for
  ''' example _City). Renaming a property therefore changes the XML it reads and writes.
  ''' </summary>
  Private _IDField As String

  Private _UnparsedNameField As String

  Private _StreetAddressField As String

  ''' <summary>
  ''' Optional second address line. When it is Nothing, the attribute is omitted from the written
  ''' XML.
  ''' </summary>
  Private _StreetAddress2Field As String

  Private _CityField As String

  Private _StateField As String

  Private _PostalCodeField As String

  Private _CountyField As String

  Private _CountryField As String

  Private _CountryCodeField As String

  ''' <summary>
  ''' Held as free text, not a Boolean, so any value in the XML is kept as is and nothing here
  ''' interprets it.
  ''' </summary>
  Private nonPersonEntityIndicatorField As String

  ''' <summary>
  ''' This is a string, so comparing two values orders them as text: "10" sorts before "9".
  ''' </summary>
  Private _SequenceIdentifierField As String

  Private _TitleDescriptionField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
  Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
    Get
      Return Me.pREFERRED_RESPONSEField
    End Get
    Set(value As PRIA_PREFERRED_RESPONSE_Type())
      ' Stores the caller's array reference itself, not a copy, so later edits to that array's
      ' items show up here too.
      Me.pREFERRED_RESPONSEField = value
    End Set
  End Property

  '''<remarks/>
  Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
    Get
      Return Me.nON_PERSON_ENTITY_DETAILField
    End Get
    Set(value As PRIA_NON_PERSON_ENTITY_DETAIL_Type)
      Me.nON_PERSON_ENTITY_DETAILField = value
    End Set
  End Property

  '''<remarks/>
  Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
    Get
      Return Me.cONTACT_DETAILField
    End Get
    Set(value As PRIA_CONTACT_DETAIL_Type)
      Me.cONTACT_DETAILField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
  Public Property _ID() As String
    Get
      ' As an xs:ID attribute, this value must not repeat any other ID in the same XML document.
      Return Me._IDField
    End Get
    Set(value As String)
      Me._IDField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _UnparsedName() As String
    Get
      Return Me._UnparsedNameField
    End Get
    Set(value As String)
      Me._UnparsedNameField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _StreetAddress() As String
    Get
      Return Me._StreetAddressField
    End Get
    Set(value As String)
      Me._StreetAddressField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _StreetAddress2() As String
    Get
      Return Me._StreetAddress2Field
    End Get
    Set(value As String)
      Me._StreetAddress2Field = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _City() As String
    Get
      Return Me._CityField
    End Get
    Set(value As String)
      Me._CityField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _State() As String
    Get
      Return Me._StateField
    End Get
    Set(value As String)
      Me._StateField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _PostalCode() As String
    Get
      Return Me._PostalCodeField
    End Get
    Set(value As String)
      Me._PostalCodeField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _County() As String
    Get
      Return Me._CountyField
    End Get
    Set(value As String)
      Me._CountyField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _Country() As String
    Get
      Return Me._CountryField
    End Get
    Set(value As String)
      Me._CountryField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _CountryCode() As String
    Get
      Return Me._CountryCodeField
    End Get
    Set(value As String)
      Me._CountryCodeField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property NonPersonEntityIndicator() As String
    Get
      Return Me.nonPersonEntityIndicatorField
    End Get
    Set(value As String)
      Me.nonPersonEntityIndicatorField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _SequenceIdentifier() As String
    Get
      Return Me._SequenceIdentifierField
    End Get
    Set(value As String)
      Me._SequenceIdentifierField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _TitleDescription() As String
    Get
      Return Me._TitleDescriptionField
    End Get
    Set(value As String)
      Me._TitleDescriptionField = value
    End Set
  End Property

End Class
End Namespace
