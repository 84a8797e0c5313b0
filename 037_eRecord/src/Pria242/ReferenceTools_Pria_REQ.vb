' Defines two XML-bound party classes that XmlSerializer maps to and from XML elements. Both have
' the same shape. Each has three child elements: a repeatable PREFERRED_RESPONSE list, an optional
' non-person-entity detail and an optional contact detail. These are followed by thirteen string
' attributes for an identifier, an unparsed name, a postal address, an indicator, a sequence value
' and a title. Every property is a plain get/set over a private field with no checks, so values
' pass straight between callers and the serializer. The serializer writes the child elements in
' the order their properties are declared, so that order is part of the output format.
Imports System.Xml.Serialization

Namespace Pria242

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class PRIA_TAXABLE_PARTY_Type

        ''' <summary>
        ''' Holds the caller's array itself, not a copy, so changes to its items after assignment
        ''' still appear when the object is serialized. A Nothing array produces no
        ''' PREFERRED_RESPONSE elements at all.
        ''' </summary>
        Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type

        ''' <summary>
        ''' When this is Nothing the NON_PERSON_ENTITY_DETAIL element is left out on write. Nothing
        ''' in this class ties it to NonPersonEntityIndicator, so the two can disagree.
        ''' </summary>
        Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type

        Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type

        ''' <summary>
        ''' The string attribute fields follow one rule: a Nothing value leaves the attribute out of
        ''' the XML, while an empty string writes it with an empty value.
        ''' </summary>
        Private _IDField As String

        Private _UnparsedNameField As String

        Private _StreetAddressField As String

        Private _StreetAddress2Field As String

        Private _CityField As String

        Private _StateField As String

        Private _PostalCodeField As String

        Private _CountyField As String

        Private _CountryField As String

        Private _CountryCodeField As String

        Private nonPersonEntityIndicatorField As String

        Private _SequenceIdentifierField As String

        Private _TitleDescriptionField As String

        ''' <summary>
        ''' The element name here makes each array item a separate sibling PREFERRED_RESPONSE
        ''' element with no wrapper. For example, two responses become two adjacent
        ''' PREFERRED_RESPONSE elements. Without this attribute the serializer would nest items
        ''' named after their type inside a container element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
        Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
            Get
                Return Me.pREFERRED_RESPONSEField
            End Get
            Set(value As PRIA_PREFERRED_RESPONSE_Type())
                Me.pREFERRED_RESPONSEField = value
            End Set
        End Property

        ''' <summary>
        ''' Has no XML attribute, so the element name comes from the property name; renaming this
        ''' property renames the element in every document written or read.
        ''' </summary>
        Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
            Get
                Return Me.nON_PERSON_ENTITY_DETAILField
            End Get
            Set(value As PRIA_NON_PERSON_ENTITY_DETAIL_Type)
                Me.nON_PERSON_ENTITY_DETAILField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared after NON_PERSON_ENTITY_DETAIL, so CONTACT_DETAIL is written after it.
        ''' Reordering these properties reorders the child elements.
        ''' </summary>
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set(value As PRIA_CONTACT_DETAIL_Type)
                Me.cONTACT_DETAILField = value
            End Set
        End Property

        ''' <summary>
        ''' Under XML Schema an xs:ID value must be an NCName, for example "P1" but not "1P", and
        ''' must be unique within one document. Two parties serialized into the same document
        ''' therefore need different values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set(value As String)
                Me._IDField = value
            End Set
        End Property

        ''' <summary>
        ''' The leading underscore belongs to the property name, so the attribute appears literally
        ''' as _UnparsedName in the XML; the same holds for the other underscored attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set(value As String)
                Me._StreetAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set(value As String)
                Me._StreetAddress2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set(value As String)
                Me._CityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set(value As String)
                Me._StateField = value
            End Set
        End Property

        ''' <summary>
        ''' A postal code kept as text keeps leading zeros, so "02134" stays five characters where a
        ''' numeric type would turn it into 2134.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set(value As String)
                Me._PostalCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set(value As String)
                Me._CountyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set(value As String)
                Me._CountryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set(value As String)
                Me._CountryCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours this name has no leading underscore, so the attribute is written
        ''' as NonPersonEntityIndicator; the serializer accepts any string here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property NonPersonEntityIndicator() As String
            Get
                Return Me.nonPersonEntityIndicatorField
            End Get
            Set(value As String)
                Me.nonPersonEntityIndicatorField = value
            End Set
        End Property

        ''' <summary>
        ''' Held as plain text, so neither numbering nor uniqueness is checked here; any ordering
        ''' meaning is up to the code that fills it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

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

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class PRIA_PARTIES_RETURN_TO_PARTY_Type

        ''' <summary>
        ''' Mirrors the other party class field for field, but the two are separate types with
        ''' nothing linking them, so a change to one is not carried to the other.
        ''' </summary>
        Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type

        Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type

        Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type

        Private _IDField As String

        Private _UnparsedNameField As String

        Private _StreetAddressField As String

        Private _StreetAddress2Field As String

        Private _CityField As String

        Private _StateField As String

        Private _PostalCodeField As String

        Private _CountyField As String

        Private _CountryField As String

        Private _CountryCodeField As String

        Private nonPersonEntityIndicatorField As String

        Private _SequenceIdentifierField As String

        Private _TitleDescriptionField As String

        ''' <summary>
        ''' Follows the same no-wrapper rule as the other class. A one-item array yields exactly one
        ''' PREFERRED_RESPONSE element under this party.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")> _
        Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
            Get
                Return Me.pREFERRED_RESPONSEField
            End Get
            Set(value As PRIA_PREFERRED_RESPONSE_Type())
                ' Stores the reference it is given, so the same array shared between two parties
                ' is written under both.
                Me.pREFERRED_RESPONSEField = value
            End Set
        End Property

        Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
            Get
                Return Me.nON_PERSON_ENTITY_DETAILField
            End Get
            Set(value As PRIA_NON_PERSON_ENTITY_DETAIL_Type)
                Me.nON_PERSON_ENTITY_DETAILField = value
            End Set
        End Property

        ''' <summary>
        ''' As in the other class, this element follows NON_PERSON_ENTITY_DETAIL in the output
        ''' because of declaration order.
        ''' </summary>
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set(value As PRIA_CONTACT_DETAIL_Type)
                Me.cONTACT_DETAILField = value
            End Set
        End Property

        ''' <summary>
        ''' The same xs:ID rules apply, and the value must not repeat any other ID attribute in the
        ''' same document, including one on a party of the other class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set(value As String)
                Me._IDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set(value As String)
                Me._StreetAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set(value As String)
                Me._StreetAddress2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set(value As String)
                Me._CityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set(value As String)
                Me._StateField = value
            End Set
        End Property

        ''' <summary>
        ''' Text storage keeps formats such as "02134" or "12345-6789" as given, with no parsing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set(value As String)
                Me._PostalCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set(value As String)
                Me._CountyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set(value As String)
                Me._CountryField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored independently of _Country, so nothing keeps the country name and code consistent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set(value As String)
                Me._CountryCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property NonPersonEntityIndicator() As String
            Get
                Return Me.nonPersonEntityIndicatorField
            End Get
            Set(value As String)
                Me.nonPersonEntityIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' The last declared attribute. Attribute order carries no meaning in XML, unlike the child
        ''' element order above, so attribute properties can be moved without changing what a reader
        ''' sees.
        ''' </summary>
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
