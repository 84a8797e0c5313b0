' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace Pria24

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class MISMO_ELECTRONIC_SIGNATURE_Type
    End Class

    ''' <summary>
    ''' Other is the only member and has value 0. This enum is a separate type from the same-named
    ''' enums in the other PRIA namespaces, so values do not pass between them without conversion.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_AliasTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_BILL_TO_PARTY_Type
        ''' <summary>
        ''' _UnparsedName becomes an XML attribute of the same name, underscore included. The string
        ''' is written as given, and the attribute is omitted when the value is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_CONTACT_DETAIL_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ConsiderationTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ContactPointRoleTypeEnumerated
        ''' <summary>
        ''' Work has value 0, so a variable of this type left unset already means Work and is
        ''' written as the text Work.
        ''' </summary>
        Work
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ContactPointTypeEnumerated
        ''' <summary>
        ''' The member name is the XML text, so Phone appears as Phone. A document with any other
        ''' contact point type fails to deserialize into this enum.
        ''' </summary>
        Phone
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_GRANTEE_Type
        ''' <summary>
        ''' The first, middle, last and unparsed name attributes are independent strings. Nothing in
        ''' this class requires either the split parts or the unparsed form, and each one is written
        ''' only when it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _FirstName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MiddleName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _LastName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName As String
        ''' <summary>
        ''' This indicator is a string rather than an enum, so any text set here is written, and any
        ''' value is read back, without being checked against Y or N. Its attribute name has no
        ''' leading underscore, unlike the name attributes above it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property NonPersonEntityIndicator As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_MORTGAGE_CONSIDERATION_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_MaritalStatusTypeEnumerated
        NotProvided
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_NON_PERSON_ENTITY_DETAIL_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_NOTARY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PARCEL_IDENTIFICATION_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PARTIES_PREPARED_BY_PARTY_Type
        ''' <summary>
        ''' The preparing party carries only its unparsed name, as an attribute named _UnparsedName.
        ''' Nothing is written when the value is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PLATTED_LAND_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PREFERRED_RESPONSE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PROPERTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_PropertyLegalDescriptionTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDABLE_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_Type
    End Class

    ''' <summary>
    ''' Other has value 0 and is the only member, so this enum can neither write nor read any other
    ''' document type text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordableDocumentTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_UNPLATTED_LAND_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_WITNESS_Type
    End Class

End Namespace
