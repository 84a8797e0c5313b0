' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace Pria242.Response

    ''' <summary>
    ''' Recorder has value 0 and PackageID has 1. This response-side enum has PackageID, which the
    ''' request-side enum of the same name lacks. Reading PackageID into the request type would make
    ''' deserialization throw InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordingTransactionIdentifierType_Enumerated
        Recorder
        PackageID
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class MISMO_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_BILL_TO_PARTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_CONTACT_DETAIL_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ConsiderationTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_GRANTEE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_GRANTOR_Type
    End Class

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
    Partial Public Class PRIA_PARTIES_PREPARED_BY_PARTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PAYMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PREFERRED_RESPONSE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_PRIAResponseType_Enumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PROPERTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ParcelIdentificationTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDABLE_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ERROR_Type
        ''' <summary>
        ''' The error type is a plain string here, so any value in a response is read without
        ''' validation.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TypeOtherDescription As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Description As String
        ''' <summary>
        ''' _SeverityType is a string, yet it has a Specified companion. When _SeverityTypeSpecified
        ''' is False, the attribute is left out on writing even if a value is set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SeverityType As String
        ''' <summary>
        ''' The serializer sets this flag True when a response carries _SeverityType. When building
        ''' a response, it must be set True or the severity is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _SeverityTypeSpecified As Boolean
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SeverityTypeOtherDescription As String
        ''' <summary>
        ''' This attribute is named ErrorXPath, without the leading underscore the other attributes
        ''' carry. Its text is kept exactly as received.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ErrorXPath As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
        ''' <summary>
        ''' On reading, _TypeSpecified tells whether the response carried this attribute. If it did
        ''' not, _Type still reads as Recorder (value 0), so check the flag before relying on the
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type As PRIA_RecordingTransactionIdentifierType_Enumerated
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _TypeSpecified As Boolean
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Value As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RESPONDING_PARTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordableDocumentTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_WITNESS_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class RESPONSE_Type
        ''' <summary>
        ''' Every STATUS element of the response is gathered into this array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("STATUS")>
        Public Property STATUS As PRIA_STATUS_Type()
        ''' <summary>
        ''' RESPONSE_DATA is a single child element read into one PRIA_RESPONSE_Type, and it stays
        ''' Nothing when the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RESPONSE_DATA")>
        Public Property RESPONSE_DATA As PRIA_RESPONSE_Type
    End Class

End Namespace
