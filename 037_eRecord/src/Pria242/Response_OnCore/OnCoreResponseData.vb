' Maps an XML response onto plain classes for System.Xml.Serialization. RESPONSE_DATA is the
' document root and holds a flat list of PRIA_RESPONSE elements. PRIA_GRANTEE_Type describes one
' grantee through attributes for address and name parts, plus alias child elements. Every property
' reads or writes its private field directly with no checks, so whatever the serializer reads is
' kept exactly as text. Where an attribute gives no name, the XML name is the property name
' itself, so renaming such a property changes the XML it reads and writes.
Imports System.Xml.Serialization

Namespace Pria242.Response_OnCore

''' <summary>
''' One grantee, with all scalar data held in attributes and only the aliases as child elements. It
''' has no XmlType or XmlRoot attribute, so its element name and namespace come from whichever
''' member refers to it. DebuggerStepThrough makes the debugger step over these accessors rather
''' than into them.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_GRANTEE_Type

    ''' <summary>
    ''' Backing array for _ALIAS; it stays Nothing when no alias element was read or set.
    ''' </summary>
    Private _ALIASField() As PRIA_GRANTEE_ALIAS_Type

    Private _IDField As String

    Private _StreetAddressField As String

    Private _StreetAddress2Field As String

    Private _CityField As String

    Private _StateField As String

    Private _PostalCodeField As String

    Private _CountyField As String

    Private _CountryField As String

    Private _FirstNameField As String

    Private _MiddleNameField As String

    Private _LastNameField As String

    Private _NameSuffixField As String

    Private _UnparsedNameField As String

    Private _CapacityDescriptionField As String

    Private maritalStatusTypeField As PRIA_MaritalStatusTypeEnumerated

    ''' <summary>
    ''' An enum field always holds some value, so this flag records whether the MaritalStatusType
    ''' attribute is actually present.
    ''' </summary>
    Private maritalStatusTypeFieldSpecified As Boolean

    Private nonPersonEntityIndicatorField As String

    Private _SequenceIdentifierField As String

    ''' <summary>
    ''' Each alias becomes its own _ALIAS child element directly under the grantee, with no wrapper
    ''' element; an array of three gives three sibling elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("_ALIAS")> _
    Public Property _ALIAS() As PRIA_GRANTEE_ALIAS_Type()

        Get
            Return Me._ALIASField
        End Get
        Set(ByVal value As PRIA_GRANTEE_ALIAS_Type())
            Me._ALIASField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an xs:ID attribute named _ID, so the value has to be a valid XML name: G1 fits,
    ''' but a value starting with a digit or containing spaces does not.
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

    ''' <summary>
    ''' No name is given here, so the attribute is called _StreetAddress, underscore included; the
    ''' unnamed attributes below follow the same rule. Nothing leaves the attribute out of the
    ''' output.
    ''' </summary>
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

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _County() As String

        Get
            Return Me._CountyField
        End Get
        Set(ByVal value As String)
            Me._CountyField = value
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
    Public Property _MiddleName() As String

        Get
            Return Me._MiddleNameField
        End Get
        Set(ByVal value As String)
            Me._MiddleNameField = value
        End Set
    End Property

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
    Public Property _NameSuffix() As String

        Get
            Return Me._NameSuffixField
        End Get
        Set(ByVal value As String)
            Me._NameSuffixField = value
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

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _CapacityDescription() As String

        Get
            Return Me._CapacityDescriptionField
        End Get
        Set(ByVal value As String)
            Me._CapacityDescriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when MaritalStatusTypeSpecified is True, because otherwise the enum's default
    ''' value could not be told apart from a real one. Unlike most of its neighbours, this attribute
    ''' name has no leading underscore.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MaritalStatusType() As PRIA_MaritalStatusTypeEnumerated

        Get
            Return Me.maritalStatusTypeField
        End Get
        Set(ByVal value As PRIA_MaritalStatusTypeEnumerated)
            Me.maritalStatusTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer pairs this with MaritalStatusType through the Specified suffix and XmlIgnore
    ''' keeps it out of the XML. On read it becomes True only if the attribute was present. On
    ''' write, False drops the attribute, so set it to True whenever you assign MaritalStatusType,
    ''' or the value is lost on output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MaritalStatusTypeSpecified() As Boolean

        Get
            Return Me.maritalStatusTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.maritalStatusTypeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, not Boolean, so any value in the XML is stored unchanged; the attribute name
    ''' has no underscore here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NonPersonEntityIndicator() As String

        Get
            Return Me.nonPersonEntityIndicatorField
        End Get
        Set(ByVal value As String)
            Me.nonPersonEntityIndicatorField = value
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

End Class


''' <summary>
''' Root type in no namespace: the document element has to be an unqualified RESPONSE_DATA element,
''' and IsNullable False rules out an xsi:nil root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlRootAttribute("RESPONSE_DATA", [Namespace]:="", IsNullable:=False)> _
Public Class RESPONSE_DATA

    Private _PRIA_RESPONSE_Type() As PRIA_RESPONSE_Type

    ''' <summary>
    ''' The attribute fixes the element name as PRIA_RESPONSE, so this property can be renamed
    ''' without changing the XML. Items are flat sibling elements, and the array stays Nothing when
    ''' none are present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PRIA_RESPONSE")> _
    Public Property PRIA_RESPONSE_Type() As PRIA_RESPONSE_Type()

        Get
            Return Me._PRIA_RESPONSE_Type
        End Get
        Set(ByVal value As PRIA_RESPONSE_Type())
            Me._PRIA_RESPONSE_Type = value
        End Set
    End Property
End Class
End Namespace
