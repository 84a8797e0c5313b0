' Defines data classes that XmlSerializer maps to and from recording XML. They cover grantor
' names, the property's location and legal description, signatures, the preparer's details and the
' involved parties. Each class only keeps values in private fields behind public properties, with
' no validation or logic, so whatever a caller sets is written out exactly. Nesting follows the
' XML: PROPERTY holds _IDENTIFICATION, PARSED_STREET_ADDRESS and _LEGAL_DESCRIPTION as child
' elements, _LEGAL_DESCRIPTION holds lists such as UNPLATTED_LAND and _OTHER_LEGAL, and PARTIES
' holds lists of party elements. Several non-string attributes are paired with a Boolean
' ...Specified property, which must be True before serializing or the attribute is left out.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml

Namespace Pria

    ''' <summary>
    ''' Each class below carries this same attribute set. Serializable allows runtime field
    ''' serialization, and DebuggerStepThrough makes the debugger skip the accessors. AnonymousType
    ''' keeps the type unnamed in a derived schema, and the empty Namespace places the element in no
    ''' XML namespace. GRANTOR is the only one whose root has IsNullable True, so a Nothing GRANTOR
    ''' serialized as the root is written as an element marked xsi:nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=True)> _
    Public Class GRANTOR

        ''' <summary>
        ''' Alias entries for the grantor. Both Nothing and a zero-length array produce no _ALIAS
        ''' elements on output.
        ''' </summary>
        Private _ALIASField() As _ALIAS

        ''' <summary>
        ''' The marital status value reaches the XML only when _MaritalStatusTypeFieldSpecified is
        ''' True. Otherwise it stays in memory and is never written.
        ''' </summary>
        Private _MaritalStatusTypeField As GRANTOR_MaritalStatusType

        ''' <summary>
        ''' XmlSerializer uses this flag to decide whether _MaritalStatusType is emitted. On read it
        ''' becomes True only when the attribute is present in the input.
        ''' </summary>
        Private _MaritalStatusTypeFieldSpecified As Boolean

        Private _CapacityField As String

        Private _NameSuffixField As String

        Private _FirstNameField As String

        ''' <summary>
        ''' The whole name as one string. It sits beside the separate first, middle, last and suffix
        ''' parts, and this class never derives one form from the other.
        ''' </summary>
        Private _UnparsedNameField As String

        ''' <summary>
        ''' The grantor's person-or-entity indicator. Like the marital status, it is gated by its
        ''' own Specified flag.
        ''' </summary>
        Private _NonPersonEntityIndicatorField As GRANTOR_NonPersonEntityIndicator

        Private _NonPersonEntityIndicatorFieldSpecified As Boolean

        Private _LastNameField As String

        Private _MiddleNameField As String


        ''' <summary>
        ''' There is no wrapper element. Each array item becomes its own _ALIAS sibling directly
        ''' inside GRANTOR, so a two-item array yields two consecutive _ALIAS children in array
        ''' order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_ALIAS")> _
        Public Property _ALIAS() As _ALIAS()
            Get
                Return Me._ALIASField
            End Get
            Set(ByVal value As _ALIAS())
                Me._ALIASField = value
            End Set
        End Property


        ''' <summary>
        ''' The XmlAttribute here gives no name, so the attribute is named after the property,
        ''' leading underscore included: _MaritalStatusType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MaritalStatusType() As GRANTOR_MaritalStatusType
            Get
                Return Me._MaritalStatusTypeField
            End Get
            Set(ByVal value As GRANTOR_MaritalStatusType)
                Me._MaritalStatusTypeField = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, and XmlSerializer pairs it with
        ''' _MaritalStatusType by name. For example, setting _MaritalStatusType while leaving this
        ''' False writes a GRANTOR element with no _MaritalStatusType attribute at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _MaritalStatusTypeSpecified() As Boolean
            Get
                Return Me._MaritalStatusTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._MaritalStatusTypeFieldSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' Free text with no fixed list of values. A Nothing value omits the attribute, while an
        ''' empty string writes it with an empty value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Capacity() As String
            Get
                Return Me._CapacityField
            End Get
            Set(ByVal value As String)
                Me._CapacityField = value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NameSuffix() As String
            Get
                Return Me._NameSuffixField
            End Get
            Set(ByVal value As String)
                Me._NameSuffixField = value
            End Set
        End Property


        ''' <summary>
        ''' The first name is stored as given. The serializer neither trims it nor changes its case.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set(ByVal value As String)
                Me._FirstNameField = value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property


        ''' <summary>
        ''' This is written only when _NonPersonEntityIndicatorSpecified is True. After a read where
        ''' the attribute was absent, the field holds only its type's default value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NonPersonEntityIndicator() As GRANTOR_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set(ByVal value As GRANTOR_NonPersonEntityIndicator)
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property


        ''' <summary>
        ''' Set this to True together with _NonPersonEntityIndicator when building a GRANTOR to
        ''' serialize. After deserializing, False means the input had no such attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' The last name attribute. Like the other string members, it is omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set(ByVal value As String)
                Me._LastNameField = value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MiddleName() As String
            Get
                Return Me._MiddleNameField
            End Get
            Set(ByVal value As String)
                Me._MiddleNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds document content that is not bound to typed members. Whatever XmlSerializer collects
    ''' into Any is kept as raw XmlNode objects, to be handled with the System.Xml DOM.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class DOCUMENT

        ''' <summary>
        ''' Raw node storage behind Any. Callers that build output by hand must create these nodes
        ''' through an XmlDocument before assigning the array.
        ''' </summary>
        Private anyField() As System.Xml.XmlNode

        ''' <summary>
        ''' XmlText lets the array take the element's character content, and XmlAnyElement with the
        ''' name ANY lets it also accept child elements named ANY. This member does not capture
        ''' child elements with other names. The brackets are needed because Any is a reserved word
        ''' in VB.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(), _
         System.Xml.Serialization.XmlAnyElementAttribute("ANY")> _
        Public Property [Any]() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As System.Xml.XmlNode())
                Me.anyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Location codes for the property. They are written as attributes on the single
    ''' _IDENTIFICATION child of PROPERTY.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class _IDENTIFICATION

        ''' <summary>
        ''' Kept as a String, so leading zeros survive a round trip. For example, "001" is written
        ''' back as "001" rather than 1.
        ''' </summary>
        Private _CountyFIPSCodeField As String

        Private _StateFIPSCodeField As String

        ''' <summary>
        ''' Attribute _CountyFIPSCode. There is no length or digit check, so any text set here is
        ''' written unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountyFIPSCode() As String
            Get
                Return Me._CountyFIPSCodeField
            End Get
            Set(ByVal value As String)
                Me._CountyFIPSCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute _StateFIPSCode. It is stored separately from PROPERTY._State, and nothing here
        ''' checks that the two agree.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StateFIPSCode() As String
            Get
                Return Me._StateFIPSCodeField
            End Get
            Set(ByVal value As String)
                Me._StateFIPSCodeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The street address split into components, all carried as attributes of one
    ''' PARSED_STREET_ADDRESS element. PROPERTY also keeps _StreetAddress as a single string, and
    ''' nothing links the two forms.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class PARSED_STREET_ADDRESS

        Private _RuralRouteField As String

        ''' <summary>
        ''' A String rather than a number, so house numbers such as "12A" or "100-102" keep their
        ''' full text.
        ''' </summary>
        Private _HouseNumberField As String

        Private _StreetSuffixField As String

        Private _StreetNameField As String

        Private _ApartmentOrUnitField As String

        Private _DirectionSuffixField As String

        Private _DirectionPrefixField As String

        Private _StreetTypeField As String

        ''' <summary>
        ''' Attribute _RuralRoute. It is independent of the house number and street name, and
        ''' several parts may be set together.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _RuralRoute() As String
            Get
                Return Me._RuralRouteField
            End Get
            Set(ByVal value As String)
                Me._RuralRouteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _HouseNumber() As String
            Get
                Return Me._HouseNumberField
            End Get
            Set(ByVal value As String)
                Me._HouseNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' _StreetSuffix and _StreetType are separate attributes. Setting one does not fill or
        ''' clear the other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetSuffix() As String
            Get
                Return Me._StreetSuffixField
            End Get
            Set(ByVal value As String)
                Me._StreetSuffixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetName() As String
            Get
                Return Me._StreetNameField
            End Get
            Set(ByVal value As String)
                Me._StreetNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute _ApartmentOrUnit. It is omitted from the output when left as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ApartmentOrUnit() As String
            Get
                Return Me._ApartmentOrUnitField
            End Get
            Set(ByVal value As String)
                Me._ApartmentOrUnitField = value
            End Set
        End Property

        ''' <summary>
        ''' _DirectionSuffix and _DirectionPrefix are plain text and are written exactly as given,
        ''' with no abbreviation or normalization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _DirectionSuffix() As String
            Get
                Return Me._DirectionSuffixField
            End Get
            Set(ByVal value As String)
                Me._DirectionSuffixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _DirectionPrefix() As String
            Get
                Return Me._DirectionPrefixField
            End Get
            Set(ByVal value As String)
                Me._DirectionPrefixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _StreetType() As String
            Get
                Return Me._StreetTypeField
            End Get
            Set(ByVal value As String)
                Me._StreetTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one property. It has three optional child elements plus address attributes. The
    ''' class name needs brackets because Property is a VB keyword, and the XML element is still
    ''' named PROPERTY.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class [PROPERTY]

        ''' <summary>
        ''' A single object rather than an array, so a PROPERTY writes at most one _IDENTIFICATION
        ''' child. Nothing omits that child.
        ''' </summary>
        Private _IDENTIFICATIONField As _IDENTIFICATION

        ''' <summary>
        ''' The field name starts in lower case, unlike its neighbours. Only the public property
        ''' name affects the XML.
        ''' </summary>
        Private pARSED_STREET_ADDRESSField As PARSED_STREET_ADDRESS

        Private _LEGAL_DESCRIPTIONField As _LEGAL_DESCRIPTION

        Private _CityField As String

        Private _AssessorsParcelIdentifierField As String

        Private _PostalCodeField As String

        Private _StateField As String

        Private _StreetAddress2Field As String

        Private _StreetAddressField As String

        Private _CountyField As String

        Private _CountryField As String

        ''' <summary>
        ''' There is no XmlElement attribute, so the child element name defaults to the property
        ''' name, _IDENTIFICATION. Renaming the property would change the element name and stop
        ''' existing XML from binding.
        ''' </summary>
        Public Property _IDENTIFICATION() As _IDENTIFICATION
            Get
                Return Me._IDENTIFICATIONField
            End Get
            Set(ByVal value As _IDENTIFICATION)
                Me._IDENTIFICATIONField = value
            End Set
        End Property

        ''' <summary>
        ''' Child element PARSED_STREET_ADDRESS, whose parts are all attributes. The serializer
        ''' writes child elements in declaration order, so it follows _IDENTIFICATION.
        ''' </summary>
        Public Property PARSED_STREET_ADDRESS() As PARSED_STREET_ADDRESS
            Get
                Return Me.pARSED_STREET_ADDRESSField
            End Get
            Set(ByVal value As PARSED_STREET_ADDRESS)
                Me.pARSED_STREET_ADDRESSField = value
            End Set
        End Property

        ''' <summary>
        ''' Child element for the legal description. Several lots or parcels go into the arrays
        ''' inside this one object, not into repeated _LEGAL_DESCRIPTION elements.
        ''' </summary>
        Public Property _LEGAL_DESCRIPTION() As _LEGAL_DESCRIPTION
            Get
                Return Me._LEGAL_DESCRIPTIONField
            End Get
            Set(ByVal value As _LEGAL_DESCRIPTION)
                Me._LEGAL_DESCRIPTIONField = value
            End Set
        End Property

        ''' <summary>
        ''' City is an attribute on PROPERTY itself, not on PARSED_STREET_ADDRESS.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set(ByVal value As String)
                Me._CityField = value
            End Set
        End Property

        ''' <summary>
        ''' The assessor's parcel identifier as free text, so separators such as dashes are kept.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _AssessorsParcelIdentifier() As String
            Get
                Return Me._AssessorsParcelIdentifierField
            End Get
            Set(ByVal value As String)
                Me._AssessorsParcelIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' A String, so a value such as 12345-6789 keeps its hyphen and leading zeros.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set(ByVal value As String)
                Me._PostalCodeField = value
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
        ''' The second address line. It is written only when not Nothing, independently of
        ''' _StreetAddress.
        ''' </summary>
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
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set(ByVal value As String)
                Me._StreetAddressField = value
            End Set
        End Property

        ''' <summary>
        ''' The county name as text. It sits alongside the numeric county code held in
        ''' _IDENTIFICATION.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set(ByVal value As String)
                Me._CountyField = value
            End Set
        End Property


        ''' <summary>
        ''' Country as text. This class has no separate country-code attribute, unlike
        ''' _PREPARED_BY_PARTY.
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
    End Class

    ''' <summary>
    ''' A legal description that can combine several forms at once: parcel identifiers, platted
    ''' land, unplatted land and other legal text. Each form is a list of repeated child elements,
    ''' and the element also carries type and free-text attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class _LEGAL_DESCRIPTION

        ''' <summary>
        ''' Any of the four arrays may be Nothing or empty at the same time as the others. In that
        ''' case none of their elements are written.
        ''' </summary>
        Private _PARCEL_IDENTIFICATIONField() As _PARCEL_IDENTIFICATION

        Private pLATTED_LANDField() As PLATTED_LAND

        Private uNPLATTED_LANDField() As UNPLATTED_LAND

        Private _OTHER_LEGALField() As _OTHER_LEGAL

        Private _TypeOtherDescriptionField As String

        Private _TypeField As _LEGAL_DESCRIPTION_Type

        Private _TypeFieldSpecified As Boolean

        Private _TextDescriptionField As String

        ''' <summary>
        ''' Items are written in array order as unwrapped _PARCEL_IDENTIFICATION siblings. Because
        ''' XmlSerializer writes members in declaration order, every _PARCEL_IDENTIFICATION precedes
        ''' any PLATTED_LAND.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_PARCEL_IDENTIFICATION")> _
        Public Property _PARCEL_IDENTIFICATION() As _PARCEL_IDENTIFICATION()
            Get
                Return Me._PARCEL_IDENTIFICATIONField
            End Get
            Set(ByVal value As _PARCEL_IDENTIFICATION())
                Me._PARCEL_IDENTIFICATIONField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated PLATTED_LAND children, named exactly as given and without a leading underscore.
        ''' They are written after the parcel identifiers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PLATTED_LAND")> _
        Public Property PLATTED_LAND() As PLATTED_LAND()
            Get
                Return Me.pLATTED_LANDField
            End Get
            Set(ByVal value As PLATTED_LAND())
                Me.pLATTED_LANDField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated UNPLATTED_LAND children, each one a UNPLATTED_LAND object made entirely of
        ''' attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("UNPLATTED_LAND")> _
        Public Property UNPLATTED_LAND() As UNPLATTED_LAND()
            Get
                Return Me.uNPLATTED_LANDField
            End Get
            Set(ByVal value As UNPLATTED_LAND())
                Me.uNPLATTED_LANDField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated _OTHER_LEGAL children, which are the last child elements written for this
        ''' description.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_OTHER_LEGAL")> _
        Public Property _OTHER_LEGAL() As _OTHER_LEGAL()
            Get
                Return Me._OTHER_LEGALField
            End Get
            Set(ByVal value As _OTHER_LEGAL())
                Me._OTHER_LEGALField = value
            End Set
        End Property

        ''' <summary>
        ''' A free-text attribute stored independently of _Type. Nothing here requires it to be
        ''' filled or empty for any particular _Type value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TypeOtherDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute _Type. It is written only when _TypeSpecified is True, so setting this alone
        ''' has no visible effect on the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As _LEGAL_DESCRIPTION_Type
            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As _LEGAL_DESCRIPTION_Type)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' The Specified flag for _Type. It is XmlIgnore'd, so it is never an attribute itself.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A free-form legal description. It can be present together with the structured arrays
        ''' above.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TextDescription() As String
            Get
                Return Me._TextDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TextDescriptionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One unplatted land description made entirely of attributes, so the serialized UNPLATTED_LAND
    ''' element has no child content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class UNPLATTED_LAND

        ''' <summary>
        ''' Gated by _TypeFieldSpecified, in the same way as the other optional typed attributes in
        ''' this set.
        ''' </summary>
        Private _TypeField As UNPLATTED_LAND_Type

        Private _TypeFieldSpecified As Boolean

        ''' <summary>
        ''' Text left over from a metes-and-bounds description, written verbatim.
        ''' </summary>
        Private _MetesAndBoundsRemainingTextField As String

        Private _LandGrantIdentifierField As String

        ''' <summary>
        ''' _MeridianNumber and _BaseNumber are strings, not numbers, so no numeric conversion or
        ''' range check happens on read or write.
        ''' </summary>
        Private _MeridianNumberField As String

        Private _QuarterSectionIdentifierField As String

        Private _BaseAndMeridianIdentifierField As String

        ''' <summary>
        ''' The abstract number identifier as free text.
        ''' </summary>
        Private _AbstractNumberIdentifierField As String

        Private _BaseNumberField As String

        Private _SectionIdentifierField As String

        ''' <summary>
        ''' Its property has no leading underscore, so the XML attribute is named
        ''' PropertyRangeIdentifier. Adding an underscore to the property would rename the attribute
        ''' and stop existing documents from binding.
        ''' </summary>
        Private propertyRangeIdentifierField As String

        ''' <summary>
        ''' Like the range identifier, its property name PropertyTownshipIdentifier is used directly
        ''' as the attribute name.
        ''' </summary>
        Private propertyTownshipIdentifierField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As UNPLATTED_LAND_Type
            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As UNPLATTED_LAND_Type)
                Me._TypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MetesAndBoundsRemainingText() As String
            Get
                Return Me._MetesAndBoundsRemainingTextField
            End Get
            Set(ByVal value As String)
                Me._MetesAndBoundsRemainingTextField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _LandGrantIdentifier() As String
            Get
                Return Me._LandGrantIdentifierField
            End Get
            Set(ByVal value As String)
                Me._LandGrantIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _MeridianNumber() As String
            Get
                Return Me._MeridianNumberField
            End Get
            Set(ByVal value As String)
                Me._MeridianNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' The quarter-section identifier, kept as given, for example a value such as "NE".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _QuarterSectionIdentifier() As String
            Get
                Return Me._QuarterSectionIdentifierField
            End Get
            Set(ByVal value As String)
                Me._QuarterSectionIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _BaseAndMeridianIdentifier() As String
            Get
                Return Me._BaseAndMeridianIdentifierField
            End Get
            Set(ByVal value As String)
                Me._BaseAndMeridianIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _AbstractNumberIdentifier() As String
            Get
                Return Me._AbstractNumberIdentifierField
            End Get
            Set(ByVal value As String)
                Me._AbstractNumberIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _BaseNumber() As String
            Get
                Return Me._BaseNumberField
            End Get
            Set(ByVal value As String)
                Me._BaseNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SectionIdentifier() As String
            Get
                Return Me._SectionIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SectionIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlAttribute gives no name, so the attribute name equals this property name exactly,
        ''' including its capital P.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PropertyRangeIdentifier() As String
            Get
                Return Me.propertyRangeIdentifierField
            End Get
            Set(ByVal value As String)
                Me.propertyRangeIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PropertyTownshipIdentifier() As String
            Get
                Return Me.propertyTownshipIdentifierField
            End Get
            Set(ByVal value As String)
                Me.propertyTownshipIdentifierField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One other legal description, made of three attributes: description text, a type, and free
    ''' text for the type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class _OTHER_LEGAL

        Private _DescriptionField As String

        Private _TypeOtherDescriptionField As String

        Private _TypeField As _OTHER_LEGAL_Type

        Private _TypeFieldSpecified As Boolean

        ''' <summary>
        ''' The description text. It is omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set(ByVal value As String)
                Me._DescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TypeOtherDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute _Type. It is emitted only when _TypeSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As _OTHER_LEGAL_Type
            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As _OTHER_LEGAL_Type)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True by callers before serializing, or _Type is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TypeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One signature. It holds an optional _ELECTRONIC_SIGNATURE child element plus attributes for
    ''' the signatory's name, capacity, organization and the signature date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class PRIA_SIGNATURE

        ''' <summary>
        ''' A single child object. When it is Nothing, no _ELECTRONIC_SIGNATURE element is written
        ''' and only the attributes remain.
        ''' </summary>
        Private _ELECTRONIC_SIGNATUREField As _ELECTRONIC_SIGNATURE

        Private _SignatoryMiddleNameField As String

        Private _SignatoryLastNameField As String

        ''' <summary>
        ''' The date is kept as a String, so it is neither parsed nor reformatted. Whatever text is
        ''' set is written exactly, and no date format is enforced on read.
        ''' </summary>
        Private _SignatureDateField As String

        Private _SignatoryFirstNameField As String

        Private _SignatoryUnparsedNameField As String

        Private _SignatoryOrganizationPositionField As String

        Private _SignatoryCapacityField As String

        Private _SignatoryNameSuffixField As String

        Private _SignatoryOrganizationNameField As String

        ''' <summary>
        ''' There is no serialization attribute, so this is written as a child element named
        ''' _ELECTRONIC_SIGNATURE.
        ''' </summary>
        Public Property _ELECTRONIC_SIGNATURE() As _ELECTRONIC_SIGNATURE
            Get
                Return Me._ELECTRONIC_SIGNATUREField
            End Get
            Set(ByVal value As _ELECTRONIC_SIGNATURE)
                Me._ELECTRONIC_SIGNATUREField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryMiddleName() As String
            Get
                Return Me._SignatoryMiddleNameField
            End Get
            Set(ByVal value As String)
                Me._SignatoryMiddleNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryLastName() As String
            Get
                Return Me._SignatoryLastNameField
            End Get
            Set(ByVal value As String)
                Me._SignatoryLastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatureDate() As String
            Get
                Return Me._SignatureDateField
            End Get
            Set(ByVal value As String)
                Me._SignatureDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryFirstName() As String
            Get
                Return Me._SignatoryFirstNameField
            End Get
            Set(ByVal value As String)
                Me._SignatoryFirstNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The signatory's whole name as one string. It is independent of the separate name parts,
        ''' and either form may be set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryUnparsedName() As String
            Get
                Return Me._SignatoryUnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._SignatoryUnparsedNameField = value
            End Set
        End Property

        ''' <summary>
        ''' _SignatoryOrganizationPosition and _SignatoryOrganizationName describe a signer acting
        ''' for an organization, and both are optional.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryOrganizationPosition() As String
            Get
                Return Me._SignatoryOrganizationPositionField
            End Get
            Set(ByVal value As String)
                Me._SignatoryOrganizationPositionField = value
            End Set
        End Property

        ''' <summary>
        ''' The signatory's capacity as free text. It is unrelated to GRANTOR._Capacity in this
        ''' code.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryCapacity() As String
            Get
                Return Me._SignatoryCapacityField
            End Get
            Set(ByVal value As String)
                Me._SignatoryCapacityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryNameSuffix() As String
            Get
                Return Me._SignatoryNameSuffixField
            End Get
            Set(ByVal value As String)
                Me._SignatoryNameSuffixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignatoryOrganizationName() As String
            Get
                Return Me._SignatoryOrganizationNameField
            End Get
            Set(ByVal value As String)
                Me._SignatoryOrganizationNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Details for a party shown as preparing the document: address, phone, title and electronic
    ''' routing. It has two optional typed attributes, each gated by a Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class _PREPARED_BY_PARTY

        Private _CityField As String

        Private _PostalCodeField As String

        Private _StateField As String

        ''' <summary>
        ''' The routing method is written only when _ElectronicRoutingMethodTypeFieldSpecified is
        ''' True.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeField As _PREPARED_BY_PARTY_ElectronicRoutingMethodType

        ''' <summary>
        ''' Defaults to False, so a newly created party omits the routing method until this flag is
        ''' set.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeFieldSpecified As Boolean

        Private _StreetAddress2Field As String

        Private _UnparsedNameField As String

        ''' <summary>
        ''' The entity indicator, which appears only when its Specified flag is True.
        ''' </summary>
        Private _NonPersonEntityIndicatorField As _PREPARED_BY_PARTY_NonPersonEntityIndicator

        Private _NonPersonEntityIndicatorFieldSpecified As Boolean

        Private _StreetAddressField As String

        Private _ElectronicRoutingAddressField As String

        Private _CountyField As String

        Private _TelephoneNumberField As String

        Private _TitleDescriptionField As String

        Private _CountryCodeField As String

        Private _CountryField As String

        ''' <summary>
        ''' Address parts are attributes on the party element itself. There is no nested
        ''' parsed-address child here.
        ''' </summary>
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
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set(ByVal value As String)
                Me._PostalCodeField = value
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
        Public Property _ElectronicRoutingMethodType() As _PREPARED_BY_PARTY_ElectronicRoutingMethodType
            Get
                Return Me._ElectronicRoutingMethodTypeField
            End Get
            Set(ByVal value As _PREPARED_BY_PARTY_ElectronicRoutingMethodType)
                Me._ElectronicRoutingMethodTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore'd Specified flag. After deserializing, it tells whether
        ''' _ElectronicRoutingMethodType came from the input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _ElectronicRoutingMethodTypeSpecified() As Boolean
            Get
                Return Me._ElectronicRoutingMethodTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ElectronicRoutingMethodTypeFieldSpecified = value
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

        ''' <summary>
        ''' The party's whole name as one string. This class has no separate first or last name
        ''' parts.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _NonPersonEntityIndicator() As _PREPARED_BY_PARTY_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set(ByVal value As _PREPARED_BY_PARTY_NonPersonEntityIndicator)
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NonPersonEntityIndicatorFieldSpecified = value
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

        ''' <summary>
        ''' The routing address is stored independently of the routing method type. Nothing checks
        ''' that the two are set together.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set(ByVal value As String)
                Me._CountyField = value
            End Set
        End Property

        ''' <summary>
        ''' The telephone number is kept as text, so formatting characters such as parentheses or
        ''' dashes are preserved.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TelephoneNumber() As String
            Get
                Return Me._TelephoneNumberField
            End Get
            Set(ByVal value As String)
                Me._TelephoneNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TitleDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' _CountryCode and _Country are separate attributes, and both can be written on the same
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set(ByVal value As String)
                Me._CountryCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set(ByVal value As String)
                Me._CountryField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups the lists of parties. Each array maps to repeated child elements with no wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class PARTIES

        ''' <summary>
        ''' Each party array may be Nothing or empty independently of the others, and then none of
        ''' its elements are written.
        ''' </summary>
        Private _RETURN_TO_PARTYField() As _RETURN_TO_PARTY

        Private _PREPARED_BY_PARTYField() As _PREPARED_BY_PARTY

        Private _TAXABLE_PARTYField() As _TAXABLE_PARTY

        Private _BILL_TO_PARTYField() As _BILL_TO_PARTY

        ''' <summary>
        ''' Return-to parties come first on output, because XmlSerializer writes members in
        ''' declaration order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_RETURN_TO_PARTY")> _
        Public Property _RETURN_TO_PARTY() As _RETURN_TO_PARTY()
            Get
                Return Me._RETURN_TO_PARTYField
            End Get
            Set(ByVal value As _RETURN_TO_PARTY())
                Me._RETURN_TO_PARTYField = value
            End Set
        End Property

        ''' <summary>
        ''' Every _PREPARED_BY_PARTY element is written after all _RETURN_TO_PARTY elements,
        ''' whatever order the input had.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_PREPARED_BY_PARTY")> _
        Public Property _PREPARED_BY_PARTY() As _PREPARED_BY_PARTY()
            Get
                Return Me._PREPARED_BY_PARTYField
            End Get
            Set(ByVal value As _PREPARED_BY_PARTY())
                Me._PREPARED_BY_PARTYField = value
            End Set
        End Property

        ''' <summary>
        ''' Taxable parties are written third, as unwrapped _TAXABLE_PARTY siblings in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_TAXABLE_PARTY")> _
        Public Property _TAXABLE_PARTY() As _TAXABLE_PARTY()
            Get
                Return Me._TAXABLE_PARTYField
            End Get
            Set(ByVal value As _TAXABLE_PARTY())
                Me._TAXABLE_PARTYField = value
            End Set
        End Property

        ''' <summary>
        ''' Bill-to parties are written last among the PARTIES children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_BILL_TO_PARTY")> _
        Public Property _BILL_TO_PARTY() As _BILL_TO_PARTY()
            Get
                Return Me._BILL_TO_PARTYField
            End Get
            Set(ByVal value As _BILL_TO_PARTY())
                Me._BILL_TO_PARTYField = value
            End Set
        End Property
    End Class


End Namespace
