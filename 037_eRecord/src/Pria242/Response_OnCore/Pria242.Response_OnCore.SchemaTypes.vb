' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace Pria242.Response_OnCore

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PACKAGE_Type
        ''' <summary>
        ''' The OnCore package lists its documents as repeated PRIA_DOCUMENT elements with no
        ''' wrapper, and all of them are read into this array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_DOCUMENT")>
        Public Property PRIA_DOCUMENT As PRIA_DOCUMENT_Type()
    End Class

    ''' <summary>The OnCore 2.4.2 RESPONSE_GROUP: the response with its STATUS and RESPONSE_DATA.</summary>
    <System.Xml.Serialization.XmlRootAttribute("RESPONSE_GROUP", [Namespace]:="", IsNullable:=False)>
    Partial Public Class PRIA_RESPONSE_GROUP_Type
        ''' <summary>
        ''' No XML attribute is given, so this property is written and read as a child element named
        ''' RESPONSE, after the property itself. It is Nothing when that element is missing.
        ''' </summary>
        Public Property RESPONSE As RESPONSE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class RESPONSE_Type
        ''' <summary>
        ''' STATUS repeats here as in the other response namespace, but this RESPONSE_Type is the
        ''' OnCore one and is a separate type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("STATUS")>
        Public Property STATUS As PRIA_STATUS_Type()
        ''' <summary>
        ''' With no attribute, RESPONSE_DATA maps by property name to a child element of the same
        ''' name, so renaming the property renames the element.
        ''' </summary>
        Public Property RESPONSE_DATA As RESPONSE_DATA
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_STATUS_Type
        ''' <summary>
        ''' _Condition holds the status condition as text exactly as received, and no enum restricts
        ''' its values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Condition As String
        ''' <summary>
        ''' _Description is read as free text and is Nothing when the status has no description
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Description As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_AliasTypeEnumerated
        Other
    End Enum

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
    Partial Public Class PRIA_EXECUTION_Type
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
    Partial Public Class PRIA_PREFERRED_RESPONSE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PROPERTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDABLE_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_Type
        ''' <summary>
        ''' The property name has an underscore, but the attribute names the element VOLUME_PAGE.
        ''' The XML name comes from the attribute, so renaming the property does not change it.
        ''' Repeated VOLUME_PAGE elements fill the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("VOLUME_PAGE")>
        Public Property _VOLUME_PAGE As PRIA_VOLUME_PAGE_Type()
        ''' <summary>
        ''' _PagesCount is a string, so a page count is not parsed. A non-numeric value reads
        ''' without error, and so does a malformed _RecordedDateTime.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _PagesCount As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _RecordedDateTime As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _RecordedCounty As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _RecordedState As String
        ''' <summary>
        ''' The instrument number is text rather than a number, so leading zeros and any letters are
        ''' kept as received.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _InstrumentNumberIdentifier As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _VolumeTypeOtherDescription As String
        ''' <summary>
        ''' _Volume and _VolumeTypeOtherDescription are independent strings, and each is omitted
        ''' from output when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Volume As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_WITNESS_Type
    End Class

End Namespace
