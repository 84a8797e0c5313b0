' Defines the classes that XmlSerializer maps to and from the XML of a PRIA_DOCUMENT and several
' of the elements it contains: a return-to party, embedded files, grantees, notaries, recording
' endorsements and their fees. Scalar data travels as XML attributes, and each attribute is named
' exactly after its property, leading underscore included. Nested objects and arrays travel as
' child elements, so an EMBEDDED_FILE is written inside PRIA_DOCUMENT and its DOCUMENT inside the
' EMBEDDED_FILE. Every property is a plain accessor over a private field with no validation or
' conversion, so text read from XML reaches callers unchanged. Enum attributes that have a Boolean
' ...Specified companion are written only when that companion is True. Option Strict Off permits
' implicit narrowing conversions and late binding in this file, while Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace Pria
    ''' <summary>
    ''' Maps to a root element named _RETURN_TO_PARTY in no namespace, and every data member is an
    ''' attribute, so the element itself has no child content. IsNullable false means that a Nothing
    ''' root is not written with xsi:nil. Serializable also allows runtime formatters to use the
    ''' type. DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory("code") opens the file in the code view rather than in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class _RETURN_TO_PARTY

        Private _CityField As String

        Private _PostalCodeField As String

        Private _CountyField As String

        ''' <summary>
        ''' Enum fields are value types and start at their first member, so this field alone cannot
        ''' tell an unset value from that member; the flag below makes the distinction.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeField As _RETURN_TO_PARTY_ElectronicRoutingMethodType

        ''' <summary>
        ''' This flag is False on a new instance, so the routing-method attribute is left out of the
        ''' output until a caller sets it. When reading XML, XmlSerializer sets it to True only if
        ''' the attribute was present.
        ''' </summary>
        Private _ElectronicRoutingMethodTypeFieldSpecified As Boolean

        Private _StreetAddress2Field As String

        Private _UnparsedNameField As String

        Private _CountryField As String

        Private _StreetAddressField As String

        Private _ElectronicRoutingAddressField As String

        Private _CountryCodeField As String

        Private _TelephoneNumberField As String

        Private _TitleDescriptionField As String

        Private _NonPersonEntityIndicatorField As _RETURN_TO_PARTY_NonPersonEntityIndicator

        Private _NonPersonEntityIndicatorFieldSpecified As Boolean

        Private _StateField As String

        ''' <summary>
        ''' No name is passed to the attribute, so it is named after the property: a city of
        ''' Springfield is written as _City="Springfield". Renaming the property changes the XML it
        ''' reads and writes. A Nothing value leaves the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set(ByVal value As String)
                Me._CityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set(ByVal value As String)
                Me._PostalCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set(ByVal value As String)
                Me._CountyField = value
            End Set
        End Property

        ''' <summary>
        ''' This value is written only while _ElectronicRoutingMethodTypeSpecified is True. Setting
        ''' it here does not set that flag, so a caller must assign both, or the value is silently
        ''' dropped on output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _ElectronicRoutingMethodType() As _RETURN_TO_PARTY_ElectronicRoutingMethodType
            Get
                Return Me._ElectronicRoutingMethodTypeField
            End Get
            Set(ByVal value As _RETURN_TO_PARTY_ElectronicRoutingMethodType)
                Me._ElectronicRoutingMethodTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
        ''' _ElectronicRoutingMethodType because its name is that property's name followed by
        ''' Specified, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _ElectronicRoutingMethodTypeSpecified() As Boolean
            Get
                Return Me._ElectronicRoutingMethodTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ElectronicRoutingMethodTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set(ByVal value As String)
                Me._StreetAddress2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        ''' <summary>
        ''' _Country and _CountryCode are independent strings, and nothing in this class keeps them
        ''' consistent with each other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set(ByVal value As String)
                Me._CountryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set(ByVal value As String)
                Me._StreetAddressField = value
            End Set
        End Property

        ''' <summary>
        ''' The address is free text, and nothing checks it against the routing method chosen in
        ''' _ElectronicRoutingMethodType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _ElectronicRoutingAddress() As String
            Get
                Return Me._ElectronicRoutingAddressField
            End Get
            Set(ByVal value As String)
                Me._ElectronicRoutingAddressField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set(ByVal value As String)
                Me._CountryCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TelephoneNumber() As String
            Get
                Return Me._TelephoneNumberField
            End Get
            Set(ByVal value As String)
                Me._TelephoneNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TitleDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' As with the routing method, this enum is emitted only when
        ''' _NonPersonEntityIndicatorSpecified is True, and its default is the enum's first member.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _NonPersonEntityIndicator() As _RETURN_TO_PARTY_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set(ByVal value As _RETURN_TO_PARTY_NonPersonEntityIndicator)
                ' VB names are case-insensitive, so Value here refers to the setter's value
                ' parameter.
                Me._NonPersonEntityIndicatorField = Value
            End Set
        End Property

        ''' <summary>
        ''' This flag is tied by name to _NonPersonEntityIndicator and is never serialized itself;
        ''' reading XML sets it True only when the attribute appears.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set(ByVal value As String)
                Me._StateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps to an EMBEDDED_FILE root element in no namespace. It is also the item type of
    ''' PRIA_DOCUMENT.EMBEDDED_FILE, where each instance becomes one repeated child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class EMBEDDED_FILE

        ''' <summary>
        ''' This field holds at most one nested DOCUMENT object; when it is Nothing, no DOCUMENT
        ''' element is written.
        ''' </summary>
        Private dOCUMENTField As DOCUMENT

        Private _NameField As String

        Private _DescriptionField As String

        Private _VersionField As String

        Private _TypeField As String

        Private _MIMETypeField As String

        Private _EncodingTypeField As String

        Private _IDField As String

        ''' <summary>
        ''' The explicit element name matches the property name, so the content appears as a
        ''' &lt;DOCUMENT&gt; child inside &lt;EMBEDDED_FILE&gt;.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("DOCUMENT")>
        Public Property DOCUMENT() As DOCUMENT
            Get
                Return Me.dOCUMENTField
            End Get
            Set(ByVal value As DOCUMENT)
                Me.dOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set(ByVal value As String)
                Me._NameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set(ByVal value As String)
                Me._DescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Version() As String
            Get
                Return Me._VersionField
            End Get
            Set(ByVal value As String)
                Me._VersionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type() As String
            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As String)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' _MIMEType and _EncodingType are stored only as text; nothing in this class interprets or
        ''' applies them to the DOCUMENT content.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MIMEType() As String
            Get
                Return Me._MIMETypeField
            End Get
            Set(ByVal value As String)
                Me._MIMETypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _EncodingType() As String
            Get
                Return Me._EncodingTypeField
            End Get
            Set(ByVal value As String)
                Me._EncodingTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' _ID is an ordinary string attribute; this class does not enforce uniqueness or any
        ''' format.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set(ByVal value As String)
                Me._IDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike the other classes here, this one has no XmlRoot attribute, so when it is serialized
    ''' as a root its element name and namespace come from XmlSerializer defaults or from the
    ''' caller. Its child collections are written in the order the properties are declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class PRIA_DOCUMENT

        ''' <summary>
        ''' The array fields hold whatever array the caller assigns. Arrays are reference types, so
        ''' later changes to the caller's array show up in this object.
        ''' </summary>
        Private gRANTORField() As GRANTOR

        Private gRANTEEField() As GRANTEE

        ''' <summary>
        ''' PROPERTY is a VB keyword, so the type and the property name need square brackets; the
        ''' XML name is still plain PROPERTY.
        ''' </summary>
        Private pROPERTYField() As [PROPERTY]

        Private pARTIESField As PARTIES

        Private eXECUTIONField As EXECUTION

        Private mORTGAGE_CONSIDERATIONField As MORTGAGE_CONSIDERATION

        Private cONSIDERATIONField() As CONSIDERATION

        Private aSSOCIATED_DOCUMENTField() As ASSOCIATED_DOCUMENT

        Private pRIA_SIGNATUREField() As PRIA_SIGNATURE

        Private nOTARYField() As NOTARY

        Private rECORDING_ENDORSEMENTField() As RECORDING_ENDORSEMENT

        Private eMBEDDED_FILEField() As EMBEDDED_FILE

        Private _CodeField As String

        Private _TypeField As PRIA_DOCUMENT_Type

        Private _PRIAVersionField As PRIA_DOCUMENT_PRIAVersion

        Private _PRIAVersionFieldSpecified As Boolean

        ''' <summary>
        ''' Putting XmlElement on an array writes the items as repeated sibling elements with no
        ''' wrapper. Two grantors, for example, produce two consecutive &lt;GRANTOR&gt; elements
        ''' directly inside the document, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("GRANTOR")> _
        Public Property GRANTOR() As GRANTOR()
            Get
                Return Me.gRANTORField
            End Get
            Set(ByVal value As GRANTOR())
                Me.gRANTORField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("GRANTEE")> _
        Public Property GRANTEE() As GRANTEE()
            Get
                Return Me.gRANTEEField
            End Get
            Set(ByVal value As GRANTEE())
                Me.gRANTEEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("PROPERTY")> _
        Public Property [PROPERTY]() As [PROPERTY]()
            Get
                Return Me.pROPERTYField
            End Get
            Set(ByVal value As [PROPERTY]())
                Me.pROPERTYField = value
            End Set
        End Property

        ''' <summary>
        ''' With no attribute, this single object becomes one child element named PARTIES, and a
        ''' Nothing value omits that element.
        ''' </summary>
        Public Property PARTIES() As PARTIES
            Get
                Return Me.pARTIESField
            End Get
            Set(ByVal value As PARTIES)
                Me.pARTIESField = value
            End Set
        End Property

        Public Property EXECUTION() As EXECUTION
            Get
                Return Me.eXECUTIONField
            End Get
            Set(ByVal value As EXECUTION)
                Me.eXECUTIONField = value
            End Set
        End Property

        ''' <summary>
        ''' This is a single optional element, while the CONSIDERATION property below holds a
        ''' repeatable list; the two are separate members and nothing here links them.
        ''' </summary>
        Public Property MORTGAGE_CONSIDERATION() As MORTGAGE_CONSIDERATION
            Get
                Return Me.mORTGAGE_CONSIDERATIONField
            End Get
            Set(ByVal value As MORTGAGE_CONSIDERATION)
                Me.mORTGAGE_CONSIDERATIONField = value
            End Set
        End Property

        ''' <summary>
        ''' Each CONSIDERATION entry is written as its own sibling element, in the same way as
        ''' GRANTOR.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")> _
        Public Property CONSIDERATION() As CONSIDERATION()
            Get
                Return Me.cONSIDERATIONField
            End Get
            Set(ByVal value As CONSIDERATION())
                Me.cONSIDERATIONField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ASSOCIATED_DOCUMENT")> _
        Public Property ASSOCIATED_DOCUMENT() As ASSOCIATED_DOCUMENT()
            Get
                Return Me.aSSOCIATED_DOCUMENTField
            End Get
            Set(ByVal value As ASSOCIATED_DOCUMENT())
                Me.aSSOCIATED_DOCUMENTField = value
            End Set
        End Property

        ''' <summary>
        ''' Signatures, notaries, recording endorsements and embedded files all follow the same
        ''' repeated-sibling pattern and keep their array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_SIGNATURE")> _
        Public Property PRIA_SIGNATURE() As PRIA_SIGNATURE()
            Get
                Return Me.pRIA_SIGNATUREField
            End Get
            Set(ByVal value As PRIA_SIGNATURE())
                Me.pRIA_SIGNATUREField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("NOTARY")> _
        Public Property NOTARY() As NOTARY()
            Get
                Return Me.nOTARYField
            End Get
            Set(ByVal value As NOTARY())
                Me.nOTARYField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RECORDING_ENDORSEMENT")> _
        Public Property RECORDING_ENDORSEMENT() As RECORDING_ENDORSEMENT()
            Get
                Return Me.rECORDING_ENDORSEMENTField
            End Get
            Set(ByVal value As RECORDING_ENDORSEMENT())
                Me.rECORDING_ENDORSEMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")> _
        Public Property EMBEDDED_FILE() As EMBEDDED_FILE()
            Get
                Return Me.eMBEDDED_FILEField
            End Get
            Set(ByVal value As EMBEDDED_FILE())
                Me.eMBEDDED_FILEField = value
            End Set
        End Property

        ''' <summary>
        ''' _Code is an unchecked string attribute, and Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Code() As String
            Get
                Return Me._CodeField
            End Get
            Set(ByVal value As String)
                Me._CodeField = value
            End Set
        End Property

        ''' <summary>
        ''' This enum has no Specified companion, so it is always written. An instance whose _Type
        ''' was never set emits the enum's first member rather than leaving the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As PRIA_DOCUMENT_Type
            Get
                Return Me._TypeField
            End Get
            Set(ByVal value As PRIA_DOCUMENT_Type)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' This version attribute is written only while _PRIAVersionSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _PRIAVersion() As PRIA_DOCUMENT_PRIAVersion
            Get
                Return Me._PRIAVersionField
            End Get
            Set(ByVal value As PRIA_DOCUMENT_PRIAVersion)
                Me._PRIAVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag is linked to _PRIAVersion by its name and is excluded from the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _PRIAVersionSpecified() As Boolean
            Get
                Return Me._PRIAVersionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._PRIAVersionFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps to a GRANTEE element. Its only child elements are repeated _ALIAS entries; everything
    ''' else is an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class GRANTEE

        ''' <summary>
        ''' This array holds any number of _ALIAS children, each written as a sibling element named
        ''' _ALIAS.
        ''' </summary>
        Private _ALIASField() As _ALIAS

        ''' <summary>
        ''' The marital status and the non-person indicator are both enums that are emitted only
        ''' when their Specified flags are True.
        ''' </summary>
        Private _MaritalStatusTypeField As GRANTEE_MaritalStatusType

        Private _MaritalStatusTypeFieldSpecified As Boolean

        Private _NameSuffixField As String

        Private _FirstNameField As String

        Private _UnparsedNameField As String

        Private _NonPersonEntityIndicatorField As GRANTEE_NonPersonEntityIndicator

        Private _NonPersonEntityIndicatorFieldSpecified As Boolean

        Private _LastNameField As String

        Private _CapacityField As String

        Private _MiddleNameField As String

        <System.Xml.Serialization.XmlElementAttribute("_ALIAS")>  _
        Public Property _ALIAS() As _ALIAS()
            Get
                Return Me._ALIASField
            End Get
            Set(ByVal value As _ALIAS())
                Me._ALIASField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _MaritalStatusType() As GRANTEE_MaritalStatusType
            Get
                Return Me._MaritalStatusTypeField
            End Get
            Set(ByVal value As GRANTEE_MaritalStatusType)
                Me._MaritalStatusTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _MaritalStatusTypeSpecified() As Boolean
            Get
                Return Me._MaritalStatusTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._MaritalStatusTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NameSuffix() As String
            Get
                Return Me._NameSuffixField
            End Get
            Set(ByVal value As String)
                Me._NameSuffixField = value
            End Set
        End Property

        ''' <summary>
        ''' The parsed name parts (_FirstName, _MiddleName, _LastName, _NameSuffix) and
        ''' _UnparsedName are stored side by side, and nothing here derives one from the others or
        ''' checks that they agree.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set(ByVal value As String)
                Me._FirstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NonPersonEntityIndicator() As GRANTEE_NonPersonEntityIndicator
            Get
                Return Me._NonPersonEntityIndicatorField
            End Get
            Set(ByVal value As GRANTEE_NonPersonEntityIndicator)
                Me._NonPersonEntityIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _NonPersonEntityIndicatorSpecified() As Boolean
            Get
                Return Me._NonPersonEntityIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NonPersonEntityIndicatorFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set(ByVal value As String)
                Me._LastNameField = value
            End Set
        End Property

        ''' <summary>
        ''' _Capacity is a free-text attribute with no validation.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Capacity() As String
            Get
                Return Me._CapacityField
            End Get
            Set(ByVal value As String)
                Me._CapacityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
    ''' Maps to a NOTARY element. Its attributes describe the commission, and its child content is a
    ''' mixed, ordered list held in Items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class NOTARY

        ''' <summary>
        ''' This array holds mixed objects because the children may be of either of the two types
        ''' declared on Items.
        ''' </summary>
        Private itemsField() As Object

        Private _CommissionExpirationDateField As String

        Private _CommissionCityField As String

        Private _CommisionBondNumberIdentifierField As String

        Private _UnparsedNameField As String

        Private _CommissionNumberIdentifierField As String

        Private _CommissionStateField As String

        Private _TitleDescriptionField As String

        Private _CommissionCountyField As String

        Private _PRIAVersionField As NOTARY_PRIAVersion

        Private _PRIAVersionFieldSpecified As Boolean

        ''' <summary>
        ''' The element name chooses the type: each &lt;_CERTIFICATE&gt; becomes a _CERTIFICATE and
        ''' each &lt;_ELECTRONIC_SIGNATURE&gt; becomes an _ELECTRONIC_SIGNATURE, and document order
        ''' is kept. When writing, an item of any other type makes XmlSerializer throw an
        ''' InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_CERTIFICATE", GetType(_CERTIFICATE)),  _
         System.Xml.Serialization.XmlElementAttribute("_ELECTRONIC_SIGNATURE", GetType(_ELECTRONIC_SIGNATURE))> _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                Me.itemsField = value
            End Set
        End Property

        ''' <summary>
        ''' The expiration date is kept as raw text and is not parsed, so no date format is enforced
        ''' in either direction.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionExpirationDate() As String
            Get
                Return Me._CommissionExpirationDateField
            End Get
            Set(ByVal value As String)
                Me._CommissionExpirationDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionCity() As String
            Get
                Return Me._CommissionCityField
            End Get
            Set(ByVal value As String)
                Me._CommissionCityField = value
            End Set
        End Property

        ''' <summary>
        ''' The attribute name is taken from this property name exactly as spelled, so correcting
        ''' the spelling would change the XML attribute the class reads and writes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommisionBondNumberIdentifier() As String
            Get
                Return Me._CommisionBondNumberIdentifierField
            End Get
            Set(ByVal value As String)
                Me._CommisionBondNumberIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionNumberIdentifier() As String
            Get
                Return Me._CommissionNumberIdentifierField
            End Get
            Set(ByVal value As String)
                Me._CommissionNumberIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionState() As String
            Get
                Return Me._CommissionStateField
            End Get
            Set(ByVal value As String)
                Me._CommissionStateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set(ByVal value As String)
                Me._TitleDescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CommissionCounty() As String
            Get
                Return Me._CommissionCountyField
            End Get
            Set(ByVal value As String)
                Me._CommissionCountyField = value
            End Set
        End Property

        ''' <summary>
        ''' This uses its own NOTARY_PRIAVersion enum, separate from PRIA_DOCUMENT_PRIAVersion, and
        ''' is written only when _PRIAVersionSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PRIAVersion() As NOTARY_PRIAVersion
            Get
                Return Me._PRIAVersionField
            End Get
            Set(ByVal value As NOTARY_PRIAVersion)
                Me._PRIAVersionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _PRIAVersionSpecified() As Boolean
            Get
                Return Me._PRIAVersionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._PRIAVersionFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps to a RECORDING_ENDORSEMENT element. It has three repeatable child lists, one optional
    ''' electronic signature element, and the recording details as string attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class RECORDING_ENDORSEMENT

        ''' <summary>
        ''' Each list below writes its items as repeated sibling elements named after the item type,
        ''' with no wrapper element.
        ''' </summary>
        Private _VOLUME_PAGEField() As _VOLUME_PAGE

        Private _FEESField() As _FEES

        Private _EXEMPTIONSField() As _EXEMPTIONS

        Private _ELECTRONIC_SIGNATUREField As _ELECTRONIC_SIGNATURE

        Private _RecordedStateField As String

        Private _EndorsementIdentifierField As String

        Private _RecordedDateField As String

        Private _VolumeField As String

        Private _NumberField As String

        Private _NumberOfPagesField As String

        Private _RecordedCountyField As String

        Private _OfficersNameField As String

        Private _VolumeTypeField As String

        Private _RecordedTimeField As String

        <System.Xml.Serialization.XmlElementAttribute("_VOLUME_PAGE")>  _
        Public Property _VOLUME_PAGE() As _VOLUME_PAGE()
            Get
                Return Me._VOLUME_PAGEField
            End Get
            Set(ByVal value As _VOLUME_PAGE())
                Me._VOLUME_PAGEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("_FEES")>  _
        Public Property _FEES() As _FEES()
            Get
                Return Me._FEESField
            End Get
            Set(ByVal value As _FEES())
                Me._FEESField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("_EXEMPTIONS")>  _
        Public Property _EXEMPTIONS() As _EXEMPTIONS()
            Get
                Return Me._EXEMPTIONSField
            End Get
            Set(ByVal value As _EXEMPTIONS())
                Me._EXEMPTIONSField = value
            End Set
        End Property

        ''' <summary>
        ''' With no attribute, this becomes a single child element named _ELECTRONIC_SIGNATURE.
        ''' Nothing omits it.
        ''' </summary>
        Public Property _ELECTRONIC_SIGNATURE() As _ELECTRONIC_SIGNATURE
            Get
                Return Me._ELECTRONIC_SIGNATUREField
            End Get
            Set(ByVal value As _ELECTRONIC_SIGNATURE)
                Me._ELECTRONIC_SIGNATUREField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedState() As String
            Get
                Return Me._RecordedStateField
            End Get
            Set(ByVal value As String)
                Me._RecordedStateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _EndorsementIdentifier() As String
            Get
                Return Me._EndorsementIdentifierField
            End Get
            Set(ByVal value As String)
                Me._EndorsementIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' _RecordedDate and _RecordedTime are separate strings that are never combined or parsed,
        ''' so any text round-trips unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedDate() As String
            Get
                Return Me._RecordedDateField
            End Get
            Set(ByVal value As String)
                Me._RecordedDateField = value
            End Set
        End Property

        ''' <summary>
        ''' _Volume, _VolumeType and _Number are independent strings alongside the _VOLUME_PAGE
        ''' list, and nothing keeps them consistent with it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Volume() As String
            Get
                Return Me._VolumeField
            End Get
            Set(ByVal value As String)
                Me._VolumeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Number() As String
            Get
                Return Me._NumberField
            End Get
            Set(ByVal value As String)
                Me._NumberField = value
            End Set
        End Property

        ''' <summary>
        ''' The page count is a string, so a value such as "12" is not checked to be numeric or to
        ''' match any page data.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NumberOfPages() As String
            Get
                Return Me._NumberOfPagesField
            End Get
            Set(ByVal value As String)
                Me._NumberOfPagesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedCounty() As String
            Get
                Return Me._RecordedCountyField
            End Get
            Set(ByVal value As String)
                Me._RecordedCountyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _OfficersName() As String
            Get
                Return Me._OfficersNameField
            End Get
            Set(ByVal value As String)
                Me._OfficersNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _VolumeType() As String
            Get
                Return Me._VolumeTypeField
            End Get
            Set(ByVal value As String)
                Me._VolumeTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RecordedTime() As String
            Get
                Return Me._RecordedTimeField
            End Get
            Set(ByVal value As String)
                Me._RecordedTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps to a _FEES element: a list of _FEE children plus a total carried as an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=false)>  _
    Public Class _FEES

        Private _FEEField() As _FEE

        Private _TotalAmountField As String

        ''' <summary>
        ''' The fee entries are written as repeated &lt;_FEE&gt; siblings in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_FEE")>  _
        Public Property _FEE() As _FEE()
            Get
                Return Me._FEEField
            End Get
            Set(ByVal value As _FEE())
                Me._FEEField = value
            End Set
        End Property

        ''' <summary>
        ''' The total is stored text and is not computed from the _FEE entries. A document listing
        ''' fees of 10 and 15 could carry any _TotalAmount, including a missing one.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TotalAmount() As String
            Get
                Return Me._TotalAmountField
            End Get
            Set(ByVal value As String)
                Me._TotalAmountField = value
            End Set
        End Property
    End Class
End Namespace
