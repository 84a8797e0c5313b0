' Defines three serializable data classes that System.Xml.Serialization.XmlSerializer maps to and
' from XML: a return-to party, a container of party lists, and a property legal description. Each
' class only stores values, and every property reads and writes its backing field directly, with
' no validation, defaulting or copying. Nested objects and arrays become child elements, and
' string or enum properties marked as attributes become XML attributes on the owning element.
' PRIA_PARTIES_Type reaches PRIA_PARTIES_RETURN_TO_PARTY_Type through its _RETURN_TO_PARTY array,
' while the legal description class stands apart. Option Strict blocks implicit narrowing
' conversions when callers assign these properties.
Option Strict On
Option Explicit On


Namespace Pria24
    
    ''' <summary>
    ''' Holds one return-to party: three nested child objects plus flat name and address text
    ''' carried as attributes. The serializer writes a child element or attribute only when its
    ''' value is not Nothing, so an instance with every field unset produces an empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_PARTIES_RETURN_TO_PARTY_Type
        
        ''' <summary>
        ''' Array backing field; both Nothing and an empty array produce no PREFERRED_RESPONSE
        ''' elements on output.
        ''' </summary>
        Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type
        
        Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type
        
        Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
        
        ''' <summary>
        ''' Surfaces through _ID as an xs:ID attribute, whose values must be XML names, so "P1" is
        ''' acceptable and "1" is not.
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
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' reading; MyBase.New only runs Object's constructor, so every field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Each array item becomes one PREFERRED_RESPONSE element, in array order, placed directly
        ''' under the owning element with no wrapper element around the group.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")>  _
        Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
            Get
                Return Me.pREFERRED_RESPONSEField
            End Get
            Set
                Me.pREFERRED_RESPONSEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no XML attribute on it, this property maps to a child element named after the
        ''' property itself, so renaming the property changes the XML element name.
        ''' </summary>
        Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
            Get
                Return Me.nON_PERSON_ENTITY_DETAILField
            End Get
            Set
                Me.nON_PERSON_ENTITY_DETAILField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A single object rather than an array, so at most one CONTACT_DETAIL child is written for
        ''' this party.
        ''' </summary>
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each string attribute from here on is left out of the output entirely when its value is
        ''' Nothing.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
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
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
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
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set
                Me._CountryCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike its neighbours, this name has no leading underscore, so the attribute appears as
        ''' NonPersonEntityIndicator; the text is stored as given, with no check that it agrees with
        ''' NON_PERSON_ENTITY_DETAIL.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NonPersonEntityIndicator() As String
            Get
                Return Me.nonPersonEntityIndicatorField
            End Get
            Set
                Me.nonPersonEntityIndicatorField = value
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
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set
                Me._TitleDescriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups party lists; each array property becomes zero or more repeated elements, and a
    ''' Nothing array simply omits that kind of party.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_PARTIES_Type
        
        Private _RETURN_TO_PARTYField() As PRIA_PARTIES_RETURN_TO_PARTY_Type
        
        Private _PREPARED_BY_PARTYField() As PRIA_PARTIES_PREPARED_BY_PARTY_Type
        
        Private tAXABLE_PARTYField() As PRIA_TAXABLE_PARTY_Type
        
        Private bILL_TO_PARTYField() As PRIA_BILL_TO_PARTY_Type
        
        Private wITNESSField() As PRIA_WITNESS_Type
        
        Private _IDField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Each item is a full PRIA_PARTIES_RETURN_TO_PARTY_Type, serialized with its own
        ''' attributes and children under a _RETURN_TO_PARTY element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("_RETURN_TO_PARTY")>  _
        Public Property _RETURN_TO_PARTY() As PRIA_PARTIES_RETURN_TO_PARTY_Type()
            Get
                Return Me._RETURN_TO_PARTYField
            End Get
            Set
                Me._RETURN_TO_PARTYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("_PREPARED_BY_PARTY")>  _
        Public Property _PREPARED_BY_PARTY() As PRIA_PARTIES_PREPARED_BY_PARTY_Type()
            Get
                Return Me._PREPARED_BY_PARTYField
            End Get
            Set
                Me._PREPARED_BY_PARTYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("TAXABLE_PARTY")>  _
        Public Property TAXABLE_PARTY() As PRIA_TAXABLE_PARTY_Type()
            Get
                Return Me.tAXABLE_PARTYField
            End Get
            Set
                Me.tAXABLE_PARTYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("BILL_TO_PARTY")>  _
        Public Property BILL_TO_PARTY() As PRIA_BILL_TO_PARTY_Type()
            Get
                Return Me.bILL_TO_PARTYField
            End Get
            Set
                Me.bILL_TO_PARTYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("WITNESS")>  _
        Public Property WITNESS() As PRIA_WITNESS_Type()
            Get
                Return Me.wITNESSField
            End Get
            Set
                Me.wITNESSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Identifies the container element itself and is separate from the _ID values of the
        ''' contained parties, although xs:ID rules require every ID in one document to differ.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one legal description built from optional parcel identification, platted land and
    ''' unplatted land children plus text and type attributes; nothing here enforces which children
    ''' are set together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_PROPERTY_LEGAL_DESCRIPTION_Type
        
        Private pARCEL_IDENTIFICATIONField As PRIA_PARCEL_IDENTIFICATION_Type
        
        Private pLATTED_LANDField As PRIA_PLATTED_LAND_Type
        
        Private uNPLATTED_LANDField As PRIA_UNPLATTED_LAND_Type
        
        Private _IDField As String
        
        Private _TextDescriptionField As String
        
        ''' <summary>
        ''' An enum is a value type and can never be Nothing, so it relies on the companion flag
        ''' below to express that the attribute is absent.
        ''' </summary>
        Private _TypeField As PRIA_PropertyLegalDescriptionTypeEnumerated
        
        ''' <summary>
        ''' Starts False, so a new instance omits the _Type attribute until a caller sets
        ''' _TypeSpecified to True.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        Private _TypeOtherDescriptionField As String
        
        ''' <summary>
        ''' A new instance has all three children set to Nothing, so an unfilled description
        ''' serializes as an element with no children.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The serializer writes child elements in property declaration order, here
        ''' PARCEL_IDENTIFICATION, PLATTED_LAND, then UNPLATTED_LAND, so reordering these properties
        ''' changes the output order.
        ''' </summary>
        Public Property PARCEL_IDENTIFICATION() As PRIA_PARCEL_IDENTIFICATION_Type
            Get
                Return Me.pARCEL_IDENTIFICATIONField
            End Get
            Set
                Me.pARCEL_IDENTIFICATIONField = value
            End Set
        End Property
        
        Public Property PLATTED_LAND() As PRIA_PLATTED_LAND_Type
            Get
                Return Me.pLATTED_LANDField
            End Get
            Set
                Me.pLATTED_LANDField = value
            End Set
        End Property
        
        Public Property UNPLATTED_LAND() As PRIA_UNPLATTED_LAND_Type
            Get
                Return Me.uNPLATTED_LANDField
            End Get
            Set
                Me.uNPLATTED_LANDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TextDescription() As String
            Get
                Return Me._TextDescriptionField
            End Get
            Set
                Me._TextDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes this attribute only when _TypeSpecified is True; for example,
        ''' setting _Type alone leaves it out of the XML. On reading, the serializer sets
        ''' _TypeSpecified to True when the attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PRIA_PropertyLegalDescriptionTypeEnumerated
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer pairs it with _Type by
        ''' the name pattern of property name plus Specified, so renaming either property breaks the
        ''' link.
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
        
        ''' <summary>
        ''' Written whenever it is not Nothing, independently of _TypeSpecified, so no code ties
        ''' this text to any particular _Type value.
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
    End Class
    
End Namespace
