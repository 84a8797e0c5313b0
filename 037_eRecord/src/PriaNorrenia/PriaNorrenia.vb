' Enumerations for a PRIA input schema, each tied by XmlTypeAttribute to one XML namespace, so
' XmlSerializer matches them only to elements in that namespace. AnonymousType marks the enums
' defined inline in the schema; the last two are named schema types. Member names are the literal
' XML text.
Namespace PriaNorrenia

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum RECORDED_DOCUMENT_BookType
    Plat
    Deed
    Mortgage
    Maps
    Other
    ''' <summary>
    ''' OR is a Visual Basic keyword, so it is bracketed, but it still serializes as OR. At 5, it is
    ''' the one member beyond the five shared with the PRIA book enums.
    ''' </summary>
    [OR]
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum _INDIVIDUAL_GRANTEE_NAME_AliasType
    FormerlyKnownAs
    NowKnownAs
    AlsoKnownAs
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum _INDIVIDUAL_GRANTEE_NAME_MaritalStatusType
    Married
    NotProvided
    Separated
    Unknown
    Unmarried
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum _INDIVIDUAL_GRANTOR_NAME_AliasType
    ''' <summary>
    ''' This enum has the same members in the same order as the grantee alias enum, so a cast
    ''' between them keeps its meaning, yet the two are distinct types.
    ''' </summary>
    FormerlyKnownAs
    NowKnownAs
    AlsoKnownAs
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum _INDIVIDUAL_GRANTOR_NAME_MaritalStatusType
    Married
    NotProvided
    Separated
    Unknown
    Unmarried
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum typeDocumentLevelEnum
    LEVEL1
    LEVEL2
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(Namespace:="HartIC_eRecording_PRIA_in-schema")> _
Public Enum typeStatusEnum
    ACCEPTED
    ERRORS
    REJECTED
    RECORDED
    ''' <summary>
    ''' ReRoute is mixed case among upper-case names, so incoming status text must match this exact
    ''' case.
    ''' </summary>
    ReRoute
End Enum

End Namespace
