' Defines plain data classes that XmlSerializer maps to and from XML elements whose data sits
' almost entirely in attributes. The classes cover party contact details, parcel and platted-land
' identifiers, aliases, place and date of execution, certificate signers and associated recorded
' documents. Each property reads or writes one backing field with no checks, so values pass
' between XML and callers unchanged. Several enum-typed attributes are paired with an XmlIgnore
' Boolean ending in Specified; the serializer writes the enum only while that flag is True and
' sets the flag when it reads the attribute. _CERTIFICATE nests an array of
' _SIGNER_IDENTIFICATION, and every class can also be read or written on its own as a document
' root in no namespace.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace Pria
    
    ''' <summary>
    ''' Maps an element named _BILL_TO_PARTY in no namespace. XmlRoot gives no ElementName, so the
    ''' root element takes the class name, and renaming the class changes the XML it reads and
    ''' writes. Every property is an XML attribute, so the element carries no child content.
    ''' IsNullable False means a root set to Nothing is not written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _BILL_TO_PARTY
        
        ''' <summary>
        ''' String attributes left as Nothing are omitted from the output, while an empty string is
        ''' written as an empty attribute. On reading, an absent attribute leaves the field Nothing.
        ''' </summary>
        Private _CityField As String
        
        ''' <summary>
        ''' Kept as text, so a postal code such as "01234" keeps its leading zero and no format is
        ''' enforced.
        ''' </summary>
        Private _PostalCodeField As String
        
        Private _StateField As String
        
        ''' <summary>
        ''' Holds the enum value. Until it is assigned it has the enum's default (zero) value, and
        ''' that value reaches the XML only while _NonPersonEntityIndicatorFieldSpecified is True.
        ''' </summary>
        Private _NonPersonEntityIndicatorField As _BILL_TO_PARTY_NonPersonEntityIndicator
        
        ''' <summary>
        ''' The serializer finds this flag by the property name _NonPersonEntityIndicator plus the
        ''' suffix Specified. If either property is renamed without the other, the pairing is lost
        ''' and the enum attribute is then written on every serialization.
        ''' </summary>
        Private _NonPersonEntityIndicatorFieldSpecified As Boolean
        
        Private _StreetAddress2Field As String
        
        Private _ElectronicRoutingAddressField As String
        
        Private _UnparsedNameField As String
        
        Private _StreetAddressField As String
        
        Private _ElectronicRoutingMethodTypeField As _BILL_TO_PARTY_ElectronicRoutingMethodType
        
        Private _ElectronicRoutingMethodTypeFieldSpecified As Boolean
        
        Private _CountyField As String
        
        ''' <summary>
        ''' Stored as typed text, with no normalisation of digits or separators.
        ''' </summary>
        Private _TelephoneNumberField As String
        
        Private _TitleDescriptionField As String
        
        Private _CountryCodeField As String
        
        Private _CountryField As String
        
        ''' <summary>
        ''' XmlAttribute is given no name, so the attribute name is the property name with its
        ''' leading underscore, as in _City="...". Renaming the property renames the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set
                Me._PostalCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning this property does not set _NonPersonEntityIndicatorSpecified. For example, if
        ''' this is set but the flag is left False, the output has no _NonPersonEntityIndicator
        ''' attribute at all, so callers must set both.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NonPersonEntityIndicator() As _BILL_TO_PARTY_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; it only gates the attribute above. After
        ''' reading, it is True only when the input carried the attribute, which separates a missing
        ''' value from one equal to the enum's default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set
                Me._StreetAddress2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written whenever it is not Nothing, whatever _ElectronicRoutingMethodTypeSpecified
        ''' holds. The address and its method type are not checked against each other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same gating as the indicator: this enum is written only while
        ''' _ElectronicRoutingMethodTypeSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ElectronicRoutingMethodType() As _BILL_TO_PARTY_ElectronicRoutingMethodType
            Get
                Return Me._ElectronicRoutingMethodTypeField
            End Get
            Set
                Me._ElectronicRoutingMethodTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer sets this to True on reading when _ElectronicRoutingMethodType was
        ''' present. Callers building a new instance must set it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _ElectronicRoutingMethodTypeSpecified() As Boolean
            Get
                Return Me._ElectronicRoutingMethodTypeFieldSpecified
            End Get
            Set
                Me._ElectronicRoutingMethodTypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TelephoneNumber() As String
            Get
                Return Me._TelephoneNumberField
            End Get
            Set
                Me._TelephoneNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set
                Me._TitleDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' _CountryCode and _Country are independent strings. Both, either or neither may be
        ''' written, and nothing keeps them consistent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set
                Me._CountryCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set
                Me._CountryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the other classes here, this element can carry content as well as attributes. Text
    ''' and unrecognised child elements go to Any, while _Description, _NumberIdentifier and
    ''' _TypeIdentifier sit as attributes beside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _PARCEL_IDENTIFICATION
        
        ''' <summary>
        ''' Receives the element's text and child elements as XmlNode objects in document order. It
        ''' is Nothing until something is assigned or read.
        ''' </summary>
        Private anyField() As System.Xml.XmlNode
        
        Private _DescriptionField As String
        
        Private _NumberIdentifierField As String
        
        Private _TypeIdentifierField As _PARCEL_IDENTIFICATION_TypeIdentifier
        
        Private _TypeIdentifierFieldSpecified As Boolean
        
        ''' <summary>
        ''' Putting XmlText and XmlAnyElement on one XmlNode array captures mixed content. For
        ''' example, an element whose content is the text abc followed by an empty child x reads as
        ''' two nodes: a text node "abc", then an XmlElement x. On writing, the nodes are emitted
        ''' back in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                ' Stores the array reference as given, so later changes a caller makes to that
                ' array show up in what is serialized.
                Me.anyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set
                Me._DescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The parcel number is text, so separators and leading zeros in it survive unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NumberIdentifier() As String
            Get
                Return Me._NumberIdentifierField
            End Get
            Set
                Me._NumberIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while _TypeIdentifierSpecified is True. Otherwise the parcel carries no
        ''' _TypeIdentifier attribute, even if this property was assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeIdentifier() As _PARCEL_IDENTIFICATION_TypeIdentifier
            Get
                Return Me._TypeIdentifierField
            End Get
            Set
                Me._TypeIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer sets this to True when the input had _TypeIdentifier, and leaves it False
        ''' otherwise.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeIdentifierSpecified() As Boolean
            Get
                Return Me._TypeIdentifierFieldSpecified
            End Get
            Set
                Me._TypeIdentifierFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes land by plat book, page, code and instrument number, and by lot, block, tract,
    ''' section, subdivision, building and unit. Every value is free text except _Type, which is the
    ''' one attribute gated by a Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class PLATTED_LAND
        
        ''' <summary>
        ''' Book and page are strings, so values such as "12A" pass through without numeric parsing.
        ''' </summary>
        Private _PlatPageIdentifierField As String
        
        ''' <summary>
        ''' This field and the other fields beginning with "property" back properties whose names
        ''' have no leading underscore. Their attributes are therefore PropertySectionIdentifier,
        ''' PropertyLotIdentifier, PropertyBlockIdentifier, PropertySubdivisionIdentifier and
        ''' PropertyTractIdentifier, while the rest use an underscore, as in _PlatPageIdentifier.
        ''' </summary>
        Private propertySectionIdentifierField As String
        
        Private _TypeField As PLATTED_LAND_Type
        
        ''' <summary>
        ''' Gate for _Type. While it is False, the _Type attribute is left out of the output no
        ''' matter what _TypeField holds.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        Private _PlatCodeValueField As String
        
        Private propertyLotIdentifierField As String
        
        Private propertyBlockIdentifierField As String
        
        Private _AdditionalParcelDescriptionField As String
        
        Private _AppurtenanceDescriptionField As String
        
        Private _BuildingNumberIdentifierField As String
        
        Private _UnitNumberIdentifierField As String
        
        Private propertySubdivisionIdentifierField As String
        
        Private _AppurtenanceIdentifierField As String
        
        Private propertyTractIdentifierField As String
        
        Private _PlatInstrumentNumberField As String
        
        Private _PlatBookIdentifierField As String
        
        Private _AdditionalParcelIdentifierField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PlatPageIdentifier() As String
            Get
                Return Me._PlatPageIdentifierField
            End Get
            Set
                Me._PlatPageIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Input must use this exact spelling. An attribute named _PropertySectionIdentifier does
        ''' not match and is skipped on reading, which leaves this property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PropertySectionIdentifier() As String
            Get
                Return Me.propertySectionIdentifierField
            End Get
            Set
                Me.propertySectionIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while _TypeSpecified is True. On reading, an absent attribute leaves the
        ''' enum's default value here and _TypeSpecified False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PLATTED_LAND_Type
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set this to True together with _Type when building output, or the type is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PlatCodeValue() As String
            Get
                Return Me._PlatCodeValueField
            End Get
            Set
                Me._PlatCodeValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read and written under the attribute name PropertyLotIdentifier, without an underscore,
        ''' like the other Property-prefixed members of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PropertyLotIdentifier() As String
            Get
                Return Me.propertyLotIdentifierField
            End Get
            Set
                Me.propertyLotIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PropertyBlockIdentifier() As String
            Get
                Return Me.propertyBlockIdentifierField
            End Get
            Set
                Me.propertyBlockIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The additional parcel description and identifier are separate strings. Either may be
        ''' written without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AdditionalParcelDescription() As String
            Get
                Return Me._AdditionalParcelDescriptionField
            End Get
            Set
                Me._AdditionalParcelDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AppurtenanceDescription() As String
            Get
                Return Me._AppurtenanceDescriptionField
            End Get
            Set
                Me._AppurtenanceDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BuildingNumberIdentifier() As String
            Get
                Return Me._BuildingNumberIdentifierField
            End Get
            Set
                Me._BuildingNumberIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnitNumberIdentifier() As String
            Get
                Return Me._UnitNumberIdentifierField
            End Get
            Set
                Me._UnitNumberIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PropertySubdivisionIdentifier() As String
            Get
                Return Me.propertySubdivisionIdentifierField
            End Get
            Set
                Me.propertySubdivisionIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AppurtenanceIdentifier() As String
            Get
                Return Me._AppurtenanceIdentifierField
            End Get
            Set
                Me._AppurtenanceIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PropertyTractIdentifier() As String
            Get
                Return Me.propertyTractIdentifierField
            End Get
            Set
                Me.propertyTractIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The instrument number is held as text, so any prefix or year segment in it is kept as
        ''' typed.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PlatInstrumentNumber() As String
            Get
                Return Me._PlatInstrumentNumberField
            End Get
            Set
                Me._PlatInstrumentNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PlatBookIdentifier() As String
            Get
                Return Me._PlatBookIdentifierField
            End Get
            Set
                Me._PlatBookIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _AdditionalParcelIdentifier() As String
            Get
                Return Me._AdditionalParcelIdentifierField
            End Get
            Set
                Me._AdditionalParcelIdentifierField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Records an alternative name either split into first, middle, last and suffix or as one
    ''' unparsed string. Nothing links the two forms, so both can be set and both are written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _ALIAS
        
        Private _NameSuffixField As String
        
        ''' <summary>
        ''' Enum value for _Type. It reaches the XML only while _TypeFieldSpecified is True.
        ''' </summary>
        Private _TypeField As _ALIAS_Type
        
        ''' <summary>
        ''' Companion flag matched by the name _Type plus Specified.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        Private _FirstNameField As String
        
        Private _TypeOtherDescriptionField As String
        
        Private _UnparsedNameField As String
        
        ''' <summary>
        ''' This indicator has its own gate, independent of _TypeFieldSpecified, so either enum can
        ''' be written without the other.
        ''' </summary>
        Private _NonPersonEntityIndicatorField As _ALIAS_NonPersonEntityIndicator
        
        Private _NonPersonEntityIndicatorFieldSpecified As Boolean
        
        Private _LastNameField As String
        
        ''' <summary>
        ''' Kept as text, so "01" and "1" stay different values and no numeric range is checked.
        ''' </summary>
        Private _SequenceIdentifierField As String
        
        Private _MiddleNameField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NameSuffix() As String
            Get
                Return Me._NameSuffixField
            End Get
            Set
                Me._NameSuffixField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning this property leaves _TypeSpecified unchanged. Without that flag the alias
        ''' type is not serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As _ALIAS_Type
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' True after reading only when the input element had a _Type attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set
                Me._FirstNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written whenever it is not Nothing, independent of _TypeSpecified and of which _Type
        ''' value is chosen.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The unparsed name is stored beside the split name parts, and neither is derived from the
        ''' other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while _NonPersonEntityIndicatorSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NonPersonEntityIndicator() As _ALIAS_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. It only records, or decides, whether the
        ''' indicator attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set
                Me._LastNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set
                Me._SequenceIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MiddleName() As String
            Get
                Return Me._MiddleNameField
            End Get
            Set
                Me._MiddleNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same sixteen-field attribute layout as _BILL_TO_PARTY, but with its own enum types.
    ''' Copying one party into the other means copying each property and both Specified flags, or
    ''' the copied enums are dropped on output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _TAXABLE_PARTY
        
        Private _CityField As String
        
        Private _PostalCodeField As String
        
        Private _StateField As String
        
        ''' <summary>
        ''' Uses the _TAXABLE_PARTY_NonPersonEntityIndicator enum rather than the _BILL_TO_PARTY
        ''' one.
        ''' </summary>
        Private _NonPersonEntityIndicatorField As _TAXABLE_PARTY_NonPersonEntityIndicator
        
        ''' <summary>
        ''' Gate for the indicator above. It starts False, so a new party writes no indicator until
        ''' this is set.
        ''' </summary>
        Private _NonPersonEntityIndicatorFieldSpecified As Boolean
        
        Private _StreetAddress2Field As String
        
        Private _ElectronicRoutingAddressField As String
        
        Private _UnparsedNameField As String
        
        Private _StreetAddressField As String
        
        ''' <summary>
        ''' Uses the _TAXABLE_PARTY_ElectronicRoutingMethodType enum, gated by the flag on the next
        ''' field.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeField As _TAXABLE_PARTY_ElectronicRoutingMethodType
        
        ''' <summary>
        ''' Gate for the routing method type, matched by the property name
        ''' _ElectronicRoutingMethodType plus Specified.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeFieldSpecified As Boolean
        
        Private _CountyField As String
        
        Private _TelephoneNumberField As String
        
        Private _TitleDescriptionField As String
        
        Private _CountryCodeField As String
        
        Private _CountryField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set
                Me._PostalCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning this alone is not enough: _NonPersonEntityIndicatorSpecified must also be True
        ''' for the attribute to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NonPersonEntityIndicator() As _TAXABLE_PARTY_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On reading, True only when the indicator attribute was present in the input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set
                Me._StreetAddress2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written whenever it is not Nothing, independent of the routing method type flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while _ElectronicRoutingMethodTypeSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _ElectronicRoutingMethodType() As _TAXABLE_PARTY_ElectronicRoutingMethodType
            Get
                Return Me._ElectronicRoutingMethodTypeField
            End Get
            Set
                Me._ElectronicRoutingMethodTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lets callers tell an absent routing method from one equal to the enum's default value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _ElectronicRoutingMethodTypeSpecified() As Boolean
            Get
                Return Me._ElectronicRoutingMethodTypeFieldSpecified
            End Get
            Set
                Me._ElectronicRoutingMethodTypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TelephoneNumber() As String
            Get
                Return Me._TelephoneNumberField
            End Get
            Set
                Me._TelephoneNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set
                Me._TitleDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set
                Me._CountryCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set
                Me._CountryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds four string attributes: state, county, city and date. No Specified flags are needed,
    ''' because any of them left as Nothing is simply omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class EXECUTION
        
        Private _StateField As String
        
        Private _CountyField As String
        
        Private _CityField As String
        
        ''' <summary>
        ''' The date is text, not a Date, so the serializer neither parses nor reformats it. The
        ''' input format comes back unchanged, and no calendar check is made.
        ''' </summary>
        Private _DateField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute name is _Date, taken from the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Date() As String
            Get
                Return Me._DateField
            End Get
            Set
                Me._DateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds signer details as attributes plus zero or more nested _SIGNER_IDENTIFICATION elements.
    ''' It is the only class here with a child element of another class from this set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _CERTIFICATE
        
        ''' <summary>
        ''' If this is Nothing, no signer identification elements are written, so callers reading it
        ''' must check for Nothing before looping.
        ''' </summary>
        Private _SIGNER_IDENTIFICATIONField() As _SIGNER_IDENTIFICATION
        
        Private _SigningCountyField As String
        
        Private _SignerCompanyNameField As String
        
        ''' <summary>
        ''' The unparsed signer name is kept beside the first, middle, last and suffix parts, with
        ''' no link between them.
        ''' </summary>
        Private _SignerUnparsedNameField As String
        
        Private _SignerFirstNameField As String
        
        Private _SignerTitleDescriptionField As String
        
        Private _SignerNameSuffixField As String
        
        ''' <summary>
        ''' Kept as text, so it is neither parsed nor reformatted.
        ''' </summary>
        Private _SigningDateField As String
        
        Private _SignerMiddleNameField As String
        
        Private _SignerLastNameField As String
        
        Private _SigningStateField As String
        
        ''' <summary>
        ''' A named XmlElement on an array flattens it: each item becomes its own
        ''' _SIGNER_IDENTIFICATION child, with no wrapper. For example, two items give two sibling
        ''' elements inside _CERTIFICATE, each with its own _Type and _Description attributes. The
        ''' element name is given explicitly, so renaming this property does not change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_SIGNER_IDENTIFICATION")>  _
        Public Property _SIGNER_IDENTIFICATION() As _SIGNER_IDENTIFICATION()
            Get
                Return Me._SIGNER_IDENTIFICATIONField
            End Get
            Set
                ' Keeps the caller's array reference, so changes made to that array later are seen
                ' by the serializer.
                Me._SIGNER_IDENTIFICATIONField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Signing county and state are separate free strings, with no check between them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningCounty() As String
            Get
                Return Me._SigningCountyField
            End Get
            Set
                Me._SigningCountyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The company name is stored next to the personal name fields, and both may be written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerCompanyName() As String
            Get
                Return Me._SignerCompanyNameField
            End Get
            Set
                Me._SignerCompanyNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerUnparsedName() As String
            Get
                Return Me._SignerUnparsedNameField
            End Get
            Set
                Me._SignerUnparsedNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerFirstName() As String
            Get
                Return Me._SignerFirstNameField
            End Get
            Set
                Me._SignerFirstNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerTitleDescription() As String
            Get
                Return Me._SignerTitleDescriptionField
            End Get
            Set
                Me._SignerTitleDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerNameSuffix() As String
            Get
                Return Me._SignerNameSuffixField
            End Get
            Set
                Me._SignerNameSuffixField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningDate() As String
            Get
                Return Me._SigningDateField
            End Get
            Set
                Me._SigningDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerMiddleName() As String
            Get
                Return Me._SignerMiddleNameField
            End Get
            Set
                Me._SignerMiddleNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerLastName() As String
            Get
                Return Me._SignerLastNameField
            End Get
            Set
                Me._SignerLastNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningState() As String
            Get
                Return Me._SigningStateField
            End Get
            Set
                Me._SigningStateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Appears inside _CERTIFICATE as repeated child elements. Its XmlRoot also lets it be read or
    ''' written on its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class _SIGNER_IDENTIFICATION
        
        Private _DescriptionField As String
        
        ''' <summary>
        ''' Enum value that reaches the XML only while _TypeFieldSpecified is True.
        ''' </summary>
        Private _TypeField As _SIGNER_IDENTIFICATION_Type
        
        ''' <summary>
        ''' Gate for _Type, matched by the name _Type plus Specified.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written whenever it is not Nothing, independent of whether a _Type is given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set
                Me._DescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After reading, check _TypeSpecified before trusting this value. When the attribute was
        ''' absent, it holds the enum's default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As _SIGNER_IDENTIFICATION_Type
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. It is set to True on reading only when _Type
        ''' was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Refers to another recorded document by book, volume, page, instrument number, recording date
    ''' and recording office, state, county and jurisdiction. _BookType is gated by a Specified
    ''' flag, while _Type has none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class ASSOCIATED_DOCUMENT
        
        ''' <summary>
        ''' The recording date is text and passes through in whatever format it was given.
        ''' </summary>
        Private _RecordingDateField As String
        
        ''' <summary>
        ''' Written only while _BookTypeFieldSpecified is True.
        ''' </summary>
        Private _BookTypeField As ASSOCIATED_DOCUMENT_BookType
        
        ''' <summary>
        ''' Companion flag matched by the name _BookType plus Specified.
        ''' </summary>
        Private _BookTypeFieldSpecified As Boolean
        
        Private _CountyOfRecordationNameField As String
        
        ''' <summary>
        ''' There is no Specified companion, so _Type is written on every serialization. A new
        ''' instance writes the enum's zero value, and on reading, a missing _Type attribute leaves
        ''' that same default, indistinguishable from an explicit one.
        ''' </summary>
        Private _TypeField As ASSOCIATED_DOCUMENT_Type
        
        Private _DocumentTitleField As String
        
        ''' <summary>
        ''' Page, volume, instrument and book numbers are text, so leading zeros and letters are
        ''' kept.
        ''' </summary>
        Private _PageNumberField As String
        
        Private _VolumeNumberField As String
        
        Private _InstrumentNumberField As String
        
        Private _NumberField As String
        
        Private _StateOfRecordationNameField As String
        
        Private _OfficeOfRecordationNameField As String
        
        ''' <summary>
        ''' Written whenever it is not Nothing, independent of _BookTypeSpecified.
        ''' </summary>
        Private _BookTypeOtherDescriptionField As String
        
        Private _BookNumberField As String
        
        ''' <summary>
        ''' A free-text description kept apart from the _Type enum, and written whenever it is not
        ''' Nothing.
        ''' </summary>
        Private _TypeOtherDescriptionField As String
        
        Private _RecordingJurisdictionNameField As String
        
        Private _CodeField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordingDate() As String
            Get
                Return Me._RecordingDateField
            End Get
            Set
                Me._RecordingDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning this property leaves _BookTypeSpecified untouched, and both must be set for
        ''' the book type to appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookType() As ASSOCIATED_DOCUMENT_BookType
            Get
                Return Me._BookTypeField
            End Get
            Set
                Me._BookTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' True after reading only when the input had a _BookType attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _BookTypeSpecified() As Boolean
            Get
                Return Me._BookTypeFieldSpecified
            End Get
            Set
                Me._BookTypeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountyOfRecordationName() As String
            Get
                Return Me._CountyOfRecordationNameField
            End Get
            Set
                Me._CountyOfRecordationNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Value type with no gate: whatever it holds is written as the _Type attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As ASSOCIATED_DOCUMENT_Type
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _DocumentTitle() As String
            Get
                Return Me._DocumentTitleField
            End Get
            Set
                Me._DocumentTitleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PageNumber() As String
            Get
                Return Me._PageNumberField
            End Get
            Set
                Me._PageNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _VolumeNumber() As String
            Get
                Return Me._VolumeNumberField
            End Get
            Set
                Me._VolumeNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _InstrumentNumber() As String
            Get
                Return Me._InstrumentNumberField
            End Get
            Set
                Me._InstrumentNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' _Number and _Code are separate free strings. Nothing here relates them to each other or
        ''' to _InstrumentNumber.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Number() As String
            Get
                Return Me._NumberField
            End Get
            Set
                Me._NumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StateOfRecordationName() As String
            Get
                Return Me._StateOfRecordationNameField
            End Get
            Set
                Me._StateOfRecordationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _OfficeOfRecordationName() As String
            Get
                Return Me._OfficeOfRecordationNameField
            End Get
            Set
                Me._OfficeOfRecordationNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookTypeOtherDescription() As String
            Get
                Return Me._BookTypeOtherDescriptionField
            End Get
            Set
                Me._BookTypeOtherDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _BookNumber() As String
            Get
                Return Me._BookNumberField
            End Get
            Set
                Me._BookNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The jurisdiction name sits beside the state, county and office of recordation names, all
        ''' independent strings.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordingJurisdictionName() As String
            Get
                Return Me._RecordingJurisdictionNameField
            End Get
            Set
                Me._RecordingJurisdictionNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Code() As String
            Get
                Return Me._CodeField
            End Get
            Set
                Me._CodeField = value
            End Set
        End Property
    End Class
    
End Namespace
