' Defines two classes that XmlSerializer maps onto XML elements. One describes a parcel
' identification; the other describes a property's location and assessor identifiers. Every public
' property binds to an XML attribute rather than a child element, and since no attribute names are
' given, each attribute takes its property's name exactly, leading underscore included. The
' classes hold no logic: the serializer fills the private fields through the setters when reading
' and reads them back through the getters when writing. Only the parcel type's enum has a separate
' presence flag, and callers must set it alongside the enum.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization


Namespace Pria242.Response
  

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARCEL_IDENTIFICATION_Type

    ''' <summary>
    ''' Backing store for an xs:ID attribute; under XML Schema its value must be unique across the
    ''' whole document, so two parcels in one response cannot share it.
    ''' </summary>
    Private _IDField As String
    ''' <summary>
    ''' Being an enum, this field always holds some value, defaulting to the member equal to zero,
    ''' so on its own it cannot show whether the attribute was present; _TypeFieldSpecified records
    ''' that.
    ''' </summary>
    Private _TypeField As PRIA_ParcelIdentificationTypeEnumerated
    Private _TypeFieldSpecified As Boolean

    ''' <summary>
    ''' Stored independently of _TypeField; nothing here ties the two together or checks one against
    ''' the other.
    ''' </summary>
    Private _TypeOtherDescriptionField As String

    Private _IdentifierField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            Return Me._IDField
        End Get
        Set(ByVal value As String)
            Me._IDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Type() As PRIA_ParcelIdentificationTypeEnumerated
        Get
            Return Me._TypeField
        End Get
        Set(ByVal value As PRIA_ParcelIdentificationTypeEnumerated)
            ' Assigning a type does not touch _TypeSpecified; callers must also set that to True
            ' or the serializer leaves the attribute out.
            Me._TypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property _TypeSpecified() As Boolean
        Get
            ' XmlSerializer pairs this with _Type by the name-plus-Specified convention: on
            ' reading it sets True when the attribute appears, and on writing it omits _Type while
            ' False. XmlIgnore keeps the flag itself out of the XML.
            Return Me._TypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._TypeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _TypeOtherDescription() As String
        Get
            Return Me._TypeOtherDescriptionField
        End Get
        Set(ByVal value As String)
            Me._TypeOtherDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Identifier() As String
        Get
            Return Me._IdentifierField
        End Get
        Set(ByVal value As String)
            ' A null identifier is simply left out of the output, as with every string attribute
            ' in these classes.
            Me._IdentifierField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PROPERTY_IDENTIFICATION_Type
    ''' <summary>
    ''' Also serialized as xs:ID, so it must be unique in the document and distinct from any parcel
    ''' ID there as well.
    ''' </summary>
    Private _IDField As String

    ''' <summary>
    ''' FIPS codes are kept as text, so leading zeros survive a round trip; nothing checks their
    ''' length or digits.
    ''' </summary>
    Private countyFIPSCodeField As String

    Private stateFIPSCodeField As String

    Private censusTractIdentifierField As String

    Private mSAIdentifierField As String

    Private municipalityNameField As String

    Private schoolDistrictNameField As String

    ''' <summary>
    ''' Coordinates are strings, so whatever text arrives is stored and written back unchanged, with
    ''' no numeric parsing or range check on longitude or latitude.
    ''' </summary>
    Private longitudeNumberField As String

    Private latitudeNumberField As String

    Private mapReferenceIdentifierField As String

    Private mapReferenceSecondIdentifierField As String

    Private assessorsParcelIdentifierField As String

    Private assessorsSecondParcelIdentifierField As String

    ''' <summary>
    ''' The spelling of this name is part of the XML format: the attribute name comes from the
    ''' property name, so correcting it would rename the attribute and stop existing documents from
    ''' matching.
    ''' </summary>
    Private assessorsParcelIdentiferSequenceIdentifierField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property _ID() As String
        Get
            ' The serializer reads and writes the attribute through this property, so it appears
            ' as _ID in the XML.
            Return _IDField
        End Get
        Set(value As String)
            _IDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CountyFIPSCode() As String
        Get
            ' Each property below is a plain pass-through to its field; the XML attribute takes
            ' the property's casing, for example CountyFIPSCode, not the camel-cased field name.
            Return Me.countyFIPSCodeField
        End Get
        Set(ByVal value As String)
            Me.countyFIPSCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property StateFIPSCode() As String
        Get
            Return Me.stateFIPSCodeField
        End Get
        Set(ByVal value As String)
            Me.stateFIPSCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CensusTractIdentifier() As String
        Get
            Return Me.censusTractIdentifierField
        End Get
        Set(ByVal value As String)
            Me.censusTractIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MSAIdentifier() As String
        Get
            Return Me.mSAIdentifierField
        End Get
        Set(ByVal value As String)
            Me.mSAIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MunicipalityName() As String
        Get
            Return Me.municipalityNameField
        End Get
        Set(ByVal value As String)
            Me.municipalityNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SchoolDistrictName() As String
        Get
            Return Me.schoolDistrictNameField
        End Get
        Set(ByVal value As String)
            Me.schoolDistrictNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LongitudeNumber() As String
        Get
            Return Me.longitudeNumberField
        End Get
        Set(ByVal value As String)
            Me.longitudeNumberField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LatitudeNumber() As String
        Get
            Return Me.latitudeNumberField
        End Get
        Set(ByVal value As String)
            Me.latitudeNumberField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MapReferenceIdentifier() As String
        Get
            Return Me.mapReferenceIdentifierField
        End Get
        Set(ByVal value As String)
            Me.mapReferenceIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property MapReferenceSecondIdentifier() As String
        Get
            Return Me.mapReferenceSecondIdentifierField
        End Get
        Set(ByVal value As String)
            Me.mapReferenceSecondIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AssessorsParcelIdentifier() As String
        Get
            ' The first and second assessor identifiers are independent attributes; nothing
            ' requires one to be present or absent because of the other.
            Return Me.assessorsParcelIdentifierField
        End Get
        Set(ByVal value As String)
            Me.assessorsParcelIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AssessorsSecondParcelIdentifier() As String
        Get
            Return Me.assessorsSecondParcelIdentifierField
        End Get
        Set(ByVal value As String)
            Me.assessorsSecondParcelIdentifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AssessorsParcelIdentiferSequenceIdentifier() As String
        Get
            Return Me.assessorsParcelIdentiferSequenceIdentifierField
        End Get
        Set(ByVal value As String)
            ' No validation runs on set, so any string can be stored here, and null leaves the
            ' attribute out of the output.
            Me.assessorsParcelIdentiferSequenceIdentifierField = value
        End Set
    End Property
End Class

End Namespace
