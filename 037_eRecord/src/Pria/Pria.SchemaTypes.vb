' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace Pria

    ''' <summary>
    ''' With AnonymousType set, the serializer treats this enum as an anonymous type when it builds
    ''' a schema, so it gets no named type of its own. Members are written by name, so Other appears
    ''' in the XML as the text Other.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum ASSOCIATED_DOCUMENT_BookType
        Other
    End Enum

    ''' <summary>
    ''' Other is the only member, so its value is 0, which is the default of any variable of this
    ''' type. If a document holds any other text here, XmlSerializer cannot read it into this enum
    ''' and throws InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum ASSOCIATED_DOCUMENT_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class CONSIDERATION
    End Class

    ''' <summary>
    ''' NotProvided is the single member and has value 0, so an unset variable of this type already
    ''' holds NotProvided.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum GRANTEE_MaritalStatusType
        NotProvided
    End Enum

    ''' <summary>
    ''' Y is declared first and has value 0, and N has 1. The XML text is the member name, Y or N,
    ''' so reordering the members changes their numeric values but not what is written or read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum GRANTEE_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum GRANTOR_MaritalStatusType
        NotProvided
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum GRANTOR_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class MORTGAGE_CONSIDERATION
    End Class

    ''' <summary>
    ''' Because Item12 is the only member, a variable of this type left at its default already holds
    ''' Item12.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum NOTARY_PRIAVersion
        ''' <summary>
        ''' XmlEnumAttribute maps the member Item12 to the XML text 1.2, which is not a legal
        ''' identifier. Item12 is written as 1.2, and the text 1.2 is read back into Item12.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1.2")> Item12
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PLATTED_LAND_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_DOCUMENT_PRIAVersion
        ''' <summary>
        ''' Item12 maps to 1.2 in the same way as the notary version. Renaming the member leaves the
        ''' XML unchanged, but changing the attribute text changes what is written and accepted.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1.2")> Item12
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_DOCUMENT_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum UNPLATTED_LAND_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _ALIAS_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _ALIAS_Type
        Other
    End Enum

    ''' <summary>
    ''' This routing method enum is a type of its own, apart from the prepared-by, return-to and
    ''' taxable party enums with the same single member. A value of one does not assign to another
    ''' without a conversion.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _BILL_TO_PARTY_ElectronicRoutingMethodType
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _BILL_TO_PARTY_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class _ELECTRONIC_SIGNATURE
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class _EXEMPTIONS
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class _FEE
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _LEGAL_DESCRIPTION_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _OTHER_LEGAL_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _PARCEL_IDENTIFICATION_TypeIdentifier
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _PREPARED_BY_PARTY_ElectronicRoutingMethodType
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _PREPARED_BY_PARTY_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _RETURN_TO_PARTY_ElectronicRoutingMethodType
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _RETURN_TO_PARTY_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _SIGNER_IDENTIFICATION_Type
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _TAXABLE_PARTY_ElectronicRoutingMethodType
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum _TAXABLE_PARTY_NonPersonEntityIndicator
        Y
        N
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Partial Public Class _VOLUME_PAGE
        ''' <summary>
        ''' Written as an XML attribute named _Number, with the underscore kept in the name. A
        ''' Nothing value leaves the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Number As String
    End Class

    ''' <summary>The PRIA 1.2 package: the recordation of one or more PRIA_DOCUMENTs.</summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), System.Xml.Serialization.XmlRootAttribute("DOCUMENT_RECORDATION", IsNullable:=False)>
    Public Class DOCUMENT_RECORDATION
        ''' <summary>
        ''' Each array item becomes its own PRIA_DOCUMENT element directly under
        ''' DOCUMENT_RECORDATION, with no wrapping element. A Nothing array writes none. On reading,
        ''' all repeated PRIA_DOCUMENT elements are collected into the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_DOCUMENT")>
        Public Property PRIA_DOCUMENT As PRIA_DOCUMENT()
    End Class

End Namespace
