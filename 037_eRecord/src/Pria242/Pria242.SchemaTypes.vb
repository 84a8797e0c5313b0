' Schema types of the PRIA eRecording standard that the generated classes of this namespace use but
' that were declared nowhere: written from their callers, with the schema's XML names and only the
' members the code uses.
Namespace Pria242

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_CONTACT_POINT_Type
        ''' <summary>
        ''' _PreferenceIndicator is free text written as an attribute of the same name. No enum or
        ''' check limits which values it can hold.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _PreferenceIndicator As String
        ''' <summary>
        ''' This enum attribute has no companion Specified property, so it is always written. A new
        ''' contact point with nothing set writes _RoleType as Work, the member with value 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _RoleType As PRIA_ContactPointRoleTypeEnumerated
        ''' <summary>
        ''' This attribute is also always written: a default instance gives _Type the text Phone.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type As PRIA_ContactPointTypeEnumerated
    End Class

    ''' <summary>
    ''' This enum is declared separately from the Pria24 enum of the same name. The two are
    ''' different types, so code moving contact data between the namespaces must convert the value.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ContactPointRoleTypeEnumerated
        Work
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ContactPointTypeEnumerated
        Phone
    End Enum

    ''' <summary>
    ''' OnAccount has value 0, so an unset _MethodType holds OnAccount. Whether that value reaches
    ''' the XML depends on _MethodTypeSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_PaymentMethodType_Enumerated
        OnAccount
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordingTransactionIdentifierType_Enumerated
        Recorder
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class MISMO_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class MISMO_ELECTRONIC_SIGNATURE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_AliasTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_CONTACT_DETAIL_Type
        ''' <summary>
        ''' Each array element is written as a separate CONTACT_POINT element under the contact
        ''' detail. A Nothing array writes no contact points.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CONTACT_POINT")>
        Public Property CONTACT_POINT As PRIA_CONTACT_POINT_Type()
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_ConsiderationTypeEnumerated
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_EXECUTION_Type
        ''' <summary>
        ''' _Date is plain text, so the serializer neither parses nor reformats it; whatever string
        ''' is set is written unchanged. The same holds for _County and _State.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Date As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _County As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _State As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_GRANTEE_Type
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _FirstName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MiddleName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _LastName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName As String
        ''' <summary>
        ''' The grantee indicator is a string here too, so any text set on it is written unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property NonPersonEntityIndicator As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_GRANTOR_Type
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _FirstName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MiddleName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _LastName As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName As String
        ''' <summary>
        ''' The grantor mirrors the grantee attribute for attribute, but the two are separate
        ''' classes, so values must be copied property by property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property NonPersonEntityIndicator As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_MORTGAGE_CONSIDERATION_Type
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
    Partial Public Class PRIA_PARTIES_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PAYMENT_Type
        ''' <summary>
        ''' _MethodType is written only when _MethodTypeSpecified is True. Set the value and the
        ''' flag together; otherwise the method type is dropped from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MethodType As PRIA_PaymentMethodType_Enumerated
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. The serializer pairs it with
        ''' _MethodType by the name-plus-Specified convention to decide whether to write the
        ''' attribute, and sets it True on reading when the attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _MethodTypeSpecified As Boolean
        ''' <summary>
        ''' This description attribute has no Specified flag. It is written whenever it is not
        ''' Nothing, regardless of _MethodType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MethodTypeOtherDescription As String
        ''' <summary>
        ''' _Amount is text, not a number, so the serializer applies no culture formatting or
        ''' rounding: 12.50 stays 12.50.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Amount As String
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SequenceIdentifier As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PREFERRED_RESPONSE_Type
    End Class

    ''' <summary>
    ''' Members are numbered in declaration order: RecordDocuments 0, StatusUpdate 1, Other 2, so an
    ''' unset variable holds RecordDocuments. Inserting a member changes the numbers after it but
    ''' not the XML text of any member.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_PRIARequestType_Enumerated
        RecordDocuments
        StatusUpdate
        Other
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_PROPERTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECEIVING_PARTY_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDABLE_DOCUMENT_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_EXEMPTIONS_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
        ''' <summary>
        ''' This attribute is omitted from the output while _TypeSpecified is False, even though its
        ''' default value, Recorder (value 0), is set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type As PRIA_RecordingTransactionIdentifierType_Enumerated
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _TypeSpecified As Boolean
        ''' <summary>
        ''' _Value holds the identifier text itself. It is written whenever it is not Nothing,
        ''' independent of _TypeSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Value As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordableDocumentTypeEnumerated
        Other
    End Enum

    ''' <summary>
    ''' Other is the only member and has value 0, so no other volume type text can be read into this
    ''' enum.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Enum PRIA_RecordingEndorsementVolumeTypeEnumerated
        Other
    End Enum

End Namespace
