' Holds parts of an electronic recording request as plain objects that XmlSerializer maps to and
' from XML: consideration, execution, authorized representative, contact point and taxable party
' records. Each class keeps one private backing field per property, and each accessor only reads
' or writes that field, with no checks, conversion or defaults. A property marked XmlAttribute
' becomes an XML attribute named after the property, leading underscore included, while nested
' objects become child elements. Each enum-typed attribute is paired with a Boolean flag that
' decides whether it is written at all, so callers must set that flag together with the value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pria24
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_CONSIDERATION_Type
        
        ''' <summary>
        ''' Marked as an XML ID by its property below, so in the XML the value is expected to be a
        ''' name unique among all ID attributes of the document; nothing in this class checks that.
        ''' </summary>
        Private _IDField As String
        
        ''' <summary>
        ''' Kept as text rather than a number, so a value such as "1500.00" round-trips exactly as
        ''' written and is never parsed, rounded or reformatted here.
        ''' </summary>
        Private _AmountField As String
        
        Private _SequenceIdentifierField As String
        
        ''' <summary>
        ''' Holds the enum behind the _Type attribute, but on its own it never reaches the XML: the
        ''' serializer writes it only while _TypeFieldSpecified is True.
        ''' </summary>
        Private _TypeField As PRIA_ConsiderationTypeEnumerated
        
        ''' <summary>
        ''' Starts False, so a new object omits _Type even though _TypeField then holds the enum's
        ''' zero value; set it to True along with _Type to emit the attribute. When reading, the
        ''' serializer sets it to True if the attribute is present.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' The class does not tie this to _Type, so it is written whenever it is not Nothing,
        ''' whatever _TypeSpecified says.
        ''' </summary>
        Private _TypeOtherDescriptionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                ' DebuggerStepThrough on the class makes the debugger step over this and every
                ' other accessor of the class instead of into it.
                Return Me._IDField
            End Get
            Set
                ' Stores the value as given; assigning Nothing makes the serializer leave the _ID
                ' attribute out.
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Amount() As String
            Get
                Return Me._AmountField
            End Get
            Set
                Me._AmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set
                Me._SequenceIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PRIA_ConsiderationTypeEnumerated
            Get
                ' After reading XML without this attribute, this returns the enum's default, so
                ' check _TypeSpecified to tell an absent attribute from a real zero-valued member.
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML; the serializer finds it through
                ' the member-name-plus-Specified pattern and uses it to decide whether _Type is
                ' written.
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_EXECUTION_Type
        
        ''' <summary>
        ''' Every field of this class is a plain string, and a field left as Nothing leaves its
        ''' attribute out of the output.
        ''' </summary>
        Private _IDField As String
        
        ''' <summary>
        ''' Stored as text, not DateTime, so its format is whatever the producer wrote; nothing
        ''' parses or validates it before it is written back out.
        ''' </summary>
        Private _DateField As String
        
        Private _CityField As String
        
        Private _CountyField As String
        
        ''' <summary>
        ''' Free text, with no lookup or length check limiting it to a code.
        ''' </summary>
        Private _StateField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Date() As String
            Get
                Return Me._DateField
            End Get
            Set
                Me._DateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_AUTHORIZED_REPRESENTATIVE_Type
        
        ''' <summary>
        ''' Having no XML attribute marker, this is written as a child element named CONTACT_DETAIL
        ''' rather than an attribute; when it is Nothing, no element appears.
        ''' </summary>
        Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
        
        Private _IDField As String
        
        Private _UnparsedNameField As String
        
        Private _TitleDescriptionField As String
        
        ''' <summary>
        ''' Kept as a string, not Boolean, so any text survives a round trip. Its attribute name is
        ''' AuthorizedToSignIndicator, without the leading underscore the other attributes of this
        ''' class carry.
        ''' </summary>
        Private authorizedToSignIndicatorField As String
        
        '''<remarks/>
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TitleDescription() As String
            Get
                Return Me._TitleDescriptionField
            End Get
            Set
                Me._TitleDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AuthorizedToSignIndicator() As String
            Get
                Return Me.authorizedToSignIndicatorField
            End Get
            Set
                Me.authorizedToSignIndicatorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_CONTACT_POINT_Type
        
        ''' <summary>
        ''' Marks this contact point with an XML ID, following the same rule as the other _ID fields
        ''' in this file.
        ''' </summary>
        Private _IDField As String
        
        ''' <summary>
        ''' Kept as text; nothing here limits it to a yes or no value.
        ''' </summary>
        Private _PreferenceIndicatorField As String
        
        ''' <summary>
        ''' Emitted only while _RoleTypeFieldSpecified is True, and a fresh object has that flag
        ''' False.
        ''' </summary>
        Private _RoleTypeField As PRIA_ContactPointRoleTypeEnumerated
        
        ''' <summary>
        ''' Independent of _TypeFieldSpecified, so each enum attribute can be written or left out on
        ''' its own: setting only _RoleType and _RoleTypeSpecified = True writes _RoleType and omits
        ''' _Type.
        ''' </summary>
        Private _RoleTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Second enum attribute on the same element, with its own presence flag below it.
        ''' </summary>
        Private _TypeField As PRIA_ContactPointTypeEnumerated
        
        Private _TypeFieldSpecified As Boolean
        
        Private _TypeOtherDescriptionField As String
        
        ''' <summary>
        ''' Stored as an unchecked string; no format rule is applied to it here.
        ''' </summary>
        Private _ValueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PreferenceIndicator() As String
            Get
                Return Me._PreferenceIndicatorField
            End Get
            Set
                Me._PreferenceIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RoleType() As PRIA_ContactPointRoleTypeEnumerated
            Get
                Return Me._RoleTypeField
            End Get
            Set
                Me._RoleTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _RoleTypeSpecified() As Boolean
            Get
                Return Me._RoleTypeFieldSpecified
            End Get
            Set
                Me._RoleTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PRIA_ContactPointTypeEnumerated
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Value() As String
            Get
                Return Me._ValueField
            End Get
            Set
                Me._ValueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_TAXABLE_PARTY_Type
        
        ''' <summary>
        ''' An array rather than one object: because XmlElement names each item PREFERRED_RESPONSE,
        ''' every entry is written as its own repeated sibling element with no wrapper, and reading
        ''' gathers all such siblings into this array.
        ''' </summary>
        Private pREFERRED_RESPONSEField() As PRIA_PREFERRED_RESPONSE_Type
        
        ''' <summary>
        ''' Written as a child element, like CONTACT_DETAIL below; the class does not link it to
        ''' NonPersonEntityIndicator, so the two can disagree.
        ''' </summary>
        Private nON_PERSON_ENTITY_DETAILField As PRIA_NON_PERSON_ENTITY_DETAIL_Type
        
        Private cONTACT_DETAILField As PRIA_CONTACT_DETAIL_Type
        
        ''' <summary>
        ''' XML ID of this party, expected to be unique across the whole document, not only among
        ''' parties.
        ''' </summary>
        Private _IDField As String
        
        Private _UnparsedNameField As String
        
        Private _StreetAddressField As String
        
        ''' <summary>
        ''' Written only when not Nothing, so a one-line address simply leaves it unset.
        ''' </summary>
        Private _StreetAddress2Field As String
        
        Private _CityField As String
        
        Private _StateField As String
        
        Private _PostalCodeField As String
        
        Private _CountyField As String
        
        Private _CountryField As String
        
        ''' <summary>
        ''' _Country and _CountryCode are separate attributes, and nothing here keeps them
        ''' consistent with each other.
        ''' </summary>
        Private _CountryCodeField As String
        
        ''' <summary>
        ''' Written under the attribute name NonPersonEntityIndicator, without an underscore, and
        ''' kept as text rather than Boolean.
        ''' </summary>
        Private nonPersonEntityIndicatorField As String
        
        ''' <summary>
        ''' Kept as text, so this class neither checks that the value is numeric nor orders parties
        ''' by it.
        ''' </summary>
        Private _SequenceIdentifierField As String
        
        Private _TitleDescriptionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PREFERRED_RESPONSE")>  _
        Public Property PREFERRED_RESPONSE() As PRIA_PREFERRED_RESPONSE_Type()
            Get
                ' Returns the stored array itself, so changes a caller makes to its items are seen
                ' by this object; Nothing means no PREFERRED_RESPONSE elements are written.
                Return Me.pREFERRED_RESPONSEField
            End Get
            Set
                Me.pREFERRED_RESPONSEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NON_PERSON_ENTITY_DETAIL() As PRIA_NON_PERSON_ENTITY_DETAIL_Type
            Get
                Return Me.nON_PERSON_ENTITY_DETAILField
            End Get
            Set
                Me.nON_PERSON_ENTITY_DETAILField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set
                Me._UnparsedNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set
                Me._StreetAddress2Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set
                Me._PostalCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _County() As String
            Get
                Return Me._CountyField
            End Get
            Set
                Me._CountyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set
                Me._CountryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _CountryCode() As String
            Get
                Return Me._CountryCodeField
            End Get
            Set
                Me._CountryCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NonPersonEntityIndicator() As String
            Get
                Return Me.nonPersonEntityIndicatorField
            End Get
            Set
                Me.nonPersonEntityIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set
                Me._SequenceIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TitleDescription() As String
            Get
                ' Like every other attribute of this class, this is written only when it is not
                ' Nothing; an empty string is written as an empty attribute.
                Return Me._TitleDescriptionField
            End Get
            Set
                Me._TitleDescriptionField = value
            End Set
        End Property
    End Class
    
End Namespace
