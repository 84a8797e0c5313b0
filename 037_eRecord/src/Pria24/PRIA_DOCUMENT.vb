' Maps a PRIA recording document onto plain objects that XmlSerializer can read and write, with
' PRIA_DOCUMENT_Type as the root element "PRIA_DOCUMENT" in the empty namespace. The root holds
' grantors, grantees, properties, considerations, signatories, notaries and embedded files as
' repeated child elements, a few single child objects, and document-level attributes. The nested
' types cover a grantor and its aliases, an embedded file whose DOCUMENT child carries raw XML
' nodes, recording fees, a volume and page reference, and a signature. No member does any work
' beyond storing a value; all behaviour comes from the serialization attributes, which decide
' element versus attribute, element names, and when optional enum or date values are written.
' Callers either build the object graph and pass the root to XmlSerializer, or deserialize XML
' into it and read the properties.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Pria24
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlRootAttribute("PRIA_DOCUMENT", Namespace:="", IsNullable:=false)>  _
Partial Public Class PRIA_DOCUMENT_Type
    
    ''' <summary>
    ''' Each array field here backs a property marked XmlElement, so its items are written as
    ''' repeated sibling elements (for example three GRANTOR elements side by side) with no wrapping
    ''' list element; a null array writes no element at all.
    ''' </summary>
    Private gRANTORField() As PRIA_GRANTOR_Type
    
    Private gRANTEEField() As PRIA_GRANTEE_Type
    
    Private pROPERTYField() As PRIA_PROPERTY_Type
    
    ''' <summary>
    ''' Single child objects such as this one back properties with no XmlElement attribute, so the
    ''' serializer names the element after the property (PARTIES); a null value writes nothing.
    ''' </summary>
    Private pARTIESField As PRIA_PARTIES_Type
    
    Private eXECUTIONField As PRIA_EXECUTION_Type
    
    Private mORTGAGE_CONSIDERATIONField As PRIA_MORTGAGE_CONSIDERATION_Type
    
    ''' <summary>
    ''' Consideration comes in two forms: a single MORTGAGE_CONSIDERATION object and this repeatable
    ''' CONSIDERATION array, each with its own element name.
    ''' </summary>
    Private cONSIDERATIONField() As PRIA_CONSIDERATION_Type
    
    Private rECORDABLE_DOCUMENTField() As PRIA_RECORDABLE_DOCUMENT_Type
    
    ''' <summary>
    ''' Signatories reuse MISMO_SIGNATURE_TYPE, defined further down, so any change to that class
    ''' also changes how SIGNATORY elements are read and written here.
    ''' </summary>
    Private sIGNATORYField() As MISMO_SIGNATURE_TYPE
    
    Private nOTARYField() As PRIA_NOTARY_Type
    
    Private rECORDING_ENDORSEMENTField As PRIA_RECORDING_ENDORSEMENT_Type
    
    ''' <summary>
    ''' Embedded files reach their content through PRIA_EMBEDDED_FILE_Type and its DOCUMENT child,
    ''' which keeps the payload as raw XML nodes.
    ''' </summary>
    Private eMBEDDED_FILEField() As PRIA_EMBEDDED_FILE_Type
    
    ''' <summary>
    ''' Fields from here down back XML attributes on the PRIA_DOCUMENT element itself rather than
    ''' child elements; a null string attribute is left out of the output.
    ''' </summary>
    Private _IDField As String
    
    Private _CodeField As String
    
    ''' <summary>
    ''' Held as free text rather than Boolean, so no parsing or range check happens; whatever string
    ''' is set is written back unchanged.
    ''' </summary>
    Private documentNonRecordableIndicatorField As String
    
    Private pRIAVersionIdentifierField As String
    
    Private _UniqueIdentifierField As String
    
    Private recordableDocumentSequenceIdentifierField As String
    
    ''' <summary>
    ''' An enum is a value type and can't be null, so this field always holds some member; the
    ''' paired Specified flag decides whether it is written at all.
    ''' </summary>
    Private recordableDocumentTypeField As PRIA_RecordableDocumentTypeEnumerated
    
    ''' <summary>
    ''' A new object leaves this False, so assigning RecordableDocumentType without also setting
    ''' RecordableDocumentTypeSpecified to True silently drops the attribute on write. When reading,
    ''' the serializer sets it True only if the attribute was present.
    ''' </summary>
    Private recordableDocumentTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' No code links this description to the enum value, so keeping the two consistent is left to
    ''' the caller.
    ''' </summary>
    Private recordableDocumentTypeOtherDescriptionField As String
    
    <System.Xml.Serialization.XmlElementAttribute("GRANTOR")>  _
    Public Property GRANTOR() As PRIA_GRANTOR_Type()
        Get
            ' Returns the stored array itself, not a copy, so changing an item in the returned
            ' array changes this document.
            Return Me.gRANTORField
        End Get
        Set
            ' Stores the reference as given with no copy or check; assigning Nothing removes every
            ' GRANTOR element from the next write.
            Me.gRANTORField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("GRANTEE")>  _
    Public Property GRANTEE() As PRIA_GRANTEE_Type()
        Get
            Return Me.gRANTEEField
        End Get
        Set
            Me.gRANTEEField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The name is bracketed because Property is a Visual Basic keyword; the XmlElement name
    ''' supplies "PROPERTY" as the element name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PROPERTY")>  _
    Public Property [PROPERTY]() As PRIA_PROPERTY_Type()
        Get
            Return Me.pROPERTYField
        End Get
        Set
            Me.pROPERTYField = value
        End Set
    End Property
    
    Public Property PARTIES() As PRIA_PARTIES_Type
        Get
            Return Me.pARTIESField
        End Get
        Set
            Me.pARTIESField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like PARTIES, a single optional child element named after the property.
    ''' </summary>
    Public Property EXECUTION() As PRIA_EXECUTION_Type
        Get
            Return Me.eXECUTIONField
        End Get
        Set
            Me.eXECUTIONField = value
        End Set
    End Property
    
    Public Property MORTGAGE_CONSIDERATION() As PRIA_MORTGAGE_CONSIDERATION_Type
        Get
            Return Me.mORTGAGE_CONSIDERATIONField
        End Get
        Set
            Me.mORTGAGE_CONSIDERATIONField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")>  _
    Public Property CONSIDERATION() As PRIA_CONSIDERATION_Type()
        Get
            Return Me.cONSIDERATIONField
        End Get
        Set
            Me.cONSIDERATIONField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RECORDABLE_DOCUMENT")>  _
    Public Property RECORDABLE_DOCUMENT() As PRIA_RECORDABLE_DOCUMENT_Type()
        Get
            Return Me.rECORDABLE_DOCUMENTField
        End Get
        Set
            Me.rECORDABLE_DOCUMENTField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("SIGNATORY")>  _
    Public Property SIGNATORY() As MISMO_SIGNATURE_TYPE()
        Get
            Return Me.sIGNATORYField
        End Get
        Set
            Me.sIGNATORYField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("NOTARY")>  _
    Public Property NOTARY() As PRIA_NOTARY_Type()
        Get
            Return Me.nOTARYField
        End Get
        Set
            Me.nOTARYField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Another single optional child element, written as RECORDING_ENDORSEMENT only when not null.
    ''' </summary>
    Public Property RECORDING_ENDORSEMENT() As PRIA_RECORDING_ENDORSEMENT_Type
        Get
            Return Me.rECORDING_ENDORSEMENTField
        End Get
        Set
            Me.rECORDING_ENDORSEMENTField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")>  _
    Public Property EMBEDDED_FILE() As PRIA_EMBEDDED_FILE_Type()
        Get
            Return Me.eMBEDDED_FILEField
        End Get
        Set
            Me.eMBEDDED_FILEField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "ID" maps this attribute to the XML Schema ID type, whose values must be NCNames,
    ''' such as "D1" rather than "1"; nothing in this setter checks the form or that IDs are unique
    ''' across the document.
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
    
    ''' <summary>
    ''' With no name given, the XML attribute takes the member name, leading underscore included, so
    ''' it appears as _Code; renaming the property renames the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _Code() As String
        Get
            Return Me._CodeField
        End Get
        Set
            Me._CodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DocumentNonRecordableIndicator() As String
        Get
            Return Me.documentNonRecordableIndicatorField
        End Get
        Set
            Me.documentNonRecordableIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing in this class fills this in; if it is left unset, the attribute is left out of the
    ''' output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PRIAVersionIdentifier() As String
        Get
            Return Me.pRIAVersionIdentifierField
        End Get
        Set
            Me.pRIAVersionIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _UniqueIdentifier() As String
        Get
            Return Me._UniqueIdentifierField
        End Get
        Set
            Me._UniqueIdentifierField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Kept as text with no numeric conversion, so values such as "01" and "1" stay distinct and
    ''' round-trip exactly.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentSequenceIdentifier() As String
        Get
            Return Me.recordableDocumentSequenceIdentifierField
        End Get
        Set
            Me.recordableDocumentSequenceIdentifierField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The enum member name (or its XmlEnum name, if one is declared) becomes the attribute text;
    ''' on reading, text that matches no member makes deserialization throw.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentType() As PRIA_RecordableDocumentTypeEnumerated
        Get
            Return Me.recordableDocumentTypeField
        End Get
        Set
            Me.recordableDocumentTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag from being written as an attribute itself; the serializer pairs it
    ''' with RecordableDocumentType through the "Specified" suffix, so renaming either side breaks
    ''' the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RecordableDocumentTypeSpecified() As Boolean
        Get
            Return Me.recordableDocumentTypeFieldSpecified
        End Get
        Set
            Me.recordableDocumentTypeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written whenever non-null, whatever the enum value or its Specified flag.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecordableDocumentTypeOtherDescription() As String
        Get
            Return Me.recordableDocumentTypeOtherDescriptionField
        End Get
        Set
            Me.recordableDocumentTypeOtherDescriptionField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class PRIA_GRANTOR_Type
    
    ''' <summary>
    ''' Grantor data lives almost entirely in attributes: a postal address, a name in both parsed
    ''' parts and one unparsed string, a capacity, marital status and sequence. Aliases are the only
    ''' child elements. Nothing keeps the parsed and unparsed names in agreement, so a caller may
    ''' set either or both.
    ''' </summary>
    Private _ALIASField() As PRIA_GRANTOR_ALIAS_Type
    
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
    
    ''' <summary>
    ''' Same Specified pairing as the document's RecordableDocumentType: without
    ''' MaritalStatusTypeSpecified set to True, this value is never written.
    ''' </summary>
    Private maritalStatusTypeField As PRIA_MaritalStatusTypeEnumerated
    
    Private maritalStatusTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' A string, not a Boolean, so the serializer passes any text through unchecked.
    ''' </summary>
    Private nonPersonEntityIndicatorField As String
    
    ''' <summary>
    ''' Text, not a number; ordering grantors by it is up to the caller and would compare strings.
    ''' </summary>
    Private _SequenceIdentifierField As String
    
    <System.Xml.Serialization.XmlElementAttribute("_ALIAS")>  _
    Public Property _ALIAS() As PRIA_GRANTOR_ALIAS_Type()
        Get
            ' Returns the live alias array, so edits to its items show up on the next
            ' serialization.
            Return Me._ALIASField
        End Get
        Set
            Me._ALIASField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same xs:ID constraint as the document's _ID; the ID type requires each value to be unique
    ''' among all ID attributes in one XML document, grantors and document alike.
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
    Public Property _FirstName() As String
        Get
            Return Me._FirstNameField
        End Get
        Set
            Me._FirstNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _MiddleName() As String
        Get
            Return Me._MiddleNameField
        End Get
        Set
            Me._MiddleNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _LastName() As String
        Get
            Return Me._LastNameField
        End Get
        Set
            Me._LastNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _NameSuffix() As String
        Get
            Return Me._NameSuffixField
        End Get
        Set
            Me._NameSuffixField = value
        End Set
    End Property
    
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
    Public Property _CapacityDescription() As String
        Get
            Return Me._CapacityDescriptionField
        End Get
        Set
            Me._CapacityDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MaritalStatusType() As PRIA_MaritalStatusTypeEnumerated
        Get
            Return Me.maritalStatusTypeField
        End Get
        Set
            Me.maritalStatusTypeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Ignored by the serializer as data; it is read only as the on or off switch for
    ''' MaritalStatusType.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property MaritalStatusTypeSpecified() As Boolean
        Get
            Return Me.maritalStatusTypeFieldSpecified
        End Get
        Set
            Me.maritalStatusTypeFieldSpecified = value
        End Set
    End Property
    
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
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class PRIA_GRANTOR_ALIAS_Type
    
    ''' <summary>
    ''' An alternative name for a grantor, in parsed parts or as one unparsed string, with an
    ''' optional AliasType and a free-text description, all written as attributes of an _ALIAS
    ''' element.
    ''' </summary>
    Private _IDField As String
    
    Private _FirstNameField As String
    
    Private _MiddleNameField As String
    
    Private _LastNameField As String
    
    Private _NameSuffixField As String
    
    Private _UnparsedNameField As String
    
    Private _SequenceIdentifierField As String
    
    ''' <summary>
    ''' Value-type enum, so it is written only when AliasTypeSpecified is True.
    ''' </summary>
    Private aliasTypeField As PRIA_AliasTypeEnumerated
    
    ''' <summary>
    ''' Defaults to False; set it alongside AliasType or the attribute is dropped.
    ''' </summary>
    Private aliasTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Independent of AliasType; nothing here ties the description to a particular enum value.
    ''' </summary>
    Private aliasTypeOtherDescriptionField As String
    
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
    Public Property _FirstName() As String
        Get
            Return Me._FirstNameField
        End Get
        Set
            Me._FirstNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _MiddleName() As String
        Get
            Return Me._MiddleNameField
        End Get
        Set
            Me._MiddleNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _LastName() As String
        Get
            Return Me._LastNameField
        End Get
        Set
            Me._LastNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property _NameSuffix() As String
        Get
            Return Me._NameSuffixField
        End Get
        Set
            Me._NameSuffixField = value
        End Set
    End Property
    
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
    Public Property _SequenceIdentifier() As String
        Get
            Return Me._SequenceIdentifierField
        End Get
        Set
            Me._SequenceIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AliasType() As PRIA_AliasTypeEnumerated
        Get
            Return Me.aliasTypeField
        End Get
        Set
            Me.aliasTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AliasTypeSpecified() As Boolean
        Get
            Return Me.aliasTypeFieldSpecified
        End Get
        Set
            Me.aliasTypeFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AliasTypeOtherDescription() As String
        Get
            Return Me.aliasTypeOtherDescriptionField
        End Get
        Set
            Me.aliasTypeOtherDescriptionField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class DOCUMENT_Type
    
    ''' <summary>
    ''' XmlText together with XmlAnyElement on one XmlNode array collects both the text and any
    ''' child elements inside DOCUMENT, so the embedded payload, whether encoded text or arbitrary
    ''' markup, passes through with no typed model. Attributes on the DOCUMENT element have no
    ''' member here and are not captured.
    ''' </summary>
    Private anyField() As System.Xml.XmlNode
    
    <System.Xml.Serialization.XmlTextAttribute(),  _
     System.Xml.Serialization.XmlAnyElementAttribute()>  _
    Public Property Any() As System.Xml.XmlNode()
        Get
            ' Returns the live node array; changing these nodes changes what is written.
            Return Me.anyField
        End Get
        Set
            ' Nodes set here are written as they stand, so they must form content that can legally
            ' appear inside the DOCUMENT element.
            Me.anyField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class PRIA_EMBEDDED_FILE_Type
    
    ''' <summary>
    ''' Embedded file metadata is written as attributes, and the content sits in the DOCUMENT child.
    ''' FileEncodingType and MIMEType are plain strings; nothing here decodes the content or checks
    ''' it against them.
    ''' </summary>
    Private dOCUMENTField As DOCUMENT_Type
    
    ''' <summary>
    ''' Unlike the _ID members elsewhere, this ID has no DataType, so it is written as an ordinary
    ''' string attribute named "ID" with no NCName form required.
    ''' </summary>
    Private idField As String
    
    Private embeddedFileTypeField As String
    
    Private embeddedFileVersionField As String
    
    Private embeddedFileNameField As String
    
    Private fileEncodingTypeField As String
    
    Private fileDescriptionField As String
    
    Private mIMETypeField As String
    
    ''' <summary>
    ''' No XmlElement attribute, so the child element takes the property name DOCUMENT; a null value
    ''' writes no content element.
    ''' </summary>
    Public Property DOCUMENT() As DOCUMENT_Type
        Get
            Return Me.dOCUMENTField
        End Get
        Set
            Me.dOCUMENTField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ID() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmbeddedFileType() As String
        Get
            Return Me.embeddedFileTypeField
        End Get
        Set
            Me.embeddedFileTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmbeddedFileVersion() As String
        Get
            Return Me.embeddedFileVersionField
        End Get
        Set
            Me.embeddedFileVersionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmbeddedFileName() As String
        Get
            Return Me.embeddedFileNameField
        End Get
        Set
            Me.embeddedFileNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FileEncodingType() As String
        Get
            Return Me.fileEncodingTypeField
        End Get
        Set
            Me.fileEncodingTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FileDescription() As String
        Get
            Return Me.fileDescriptionField
        End Get
        Set
            Me.fileDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MIMEType() As String
        Get
            Return Me.mIMETypeField
        End Get
        Set
            Me.mIMETypeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class PRIA_RECORDING_ENDORSEMENT_FEES_Type
    
    ''' <summary>
    ''' Fees appear as repeated _RECORDING_FEE child elements plus a _TotalAmount attribute on the
    ''' same element.
    ''' </summary>
    Private _RECORDING_FEEField() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
    
    Private _IDField As String
    
    ''' <summary>
    ''' Kept as text with no arithmetic; nothing here sums the _RECORDING_FEE items, so the total
    ''' and the items agree only if the caller keeps them in step.
    ''' </summary>
    Private _TotalAmountField As String
    
    <System.Xml.Serialization.XmlElementAttribute("_RECORDING_FEE")>  _
    Public Property _RECORDING_FEE() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type()
        Get
            Return Me._RECORDING_FEEField
        End Get
        Set
            ' Assigning Nothing removes every _RECORDING_FEE element from the output while leaving
            ' _TotalAmount as it was.
            Me._RECORDING_FEEField = value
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
    Public Property _TotalAmount() As String
        Get
            Return Me._TotalAmountField
        End Get
        Set
            Me._TotalAmountField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class PRIA_VOLUME_PAGE_Type
    
    ''' <summary>
    ''' A volume or page reference held as an ID, a number identifier and a sequence identifier, all
    ''' as text attributes.
    ''' </summary>
    Private _IDField As String
    
    ''' <summary>
    ''' Text rather than an integer, so leading zeros or non-numeric page labels are kept exactly as
    ''' given.
    ''' </summary>
    Private _NumberIdentifierField As String
    
    Private _SequenceIdentifierField As String
    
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
    Public Property _NumberIdentifier() As String
        Get
            Return Me._NumberIdentifierField
        End Get
        Set
            Me._NumberIdentifierField = value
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
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class MISMO_SIGNATURE_TYPE
    
    ''' <summary>
    ''' Signature data covers the signer's name in parts and unparsed, signing capacity,
    ''' organization, a date string, a typed timestamp, a sequence, an ID and an optional
    ''' ELECTRONIC_SIGNATURE child element.
    ''' </summary>
    Private eLECTRONIC_SIGNATUREField As MISMO_ELECTRONIC_SIGNATURE_Type
    
    Private firstNameField As String
    
    Private middleNameField As String
    
    Private lastNameField As String
    
    Private nameSuffixField As String
    
    Private unparsedNameField As String
    
    Private signingCapacityDescriptionField As String
    
    Private organizationNameField As String
    
    Private organizationPositionDescriptionField As String
    
    ''' <summary>
    ''' SignatureDate is a plain string and stays exactly as set, while SignatureTimeStamp below is
    ''' converted by the serializer as an xs:dateTime value; the two are not linked.
    ''' </summary>
    Private signatureDateField As String
    
    Private sequenceIdentifierField As String
    
    ''' <summary>
    ''' Date is a value type that defaults to Date.MinValue, which would be written as a real
    ''' timestamp unless SignatureTimeStampSpecified stays False.
    ''' </summary>
    Private signatureTimeStampField As Date
    
    ''' <summary>
    ''' Must be set to True for SignatureTimeStamp to appear; reading a document without the
    ''' attribute leaves it False and the timestamp at its default.
    ''' </summary>
    Private signatureTimeStampFieldSpecified As Boolean
    
    Private idField As String
    
    ''' <summary>
    ''' Form Unqualified writes the element name with no namespace qualification, which matches the
    ''' empty namespace used by the root element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ELECTRONIC_SIGNATURE() As MISMO_ELECTRONIC_SIGNATURE_Type
        Get
            Return Me.eLECTRONIC_SIGNATUREField
        End Get
        Set
            Me.eLECTRONIC_SIGNATUREField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FirstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set
            Me.firstNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MiddleName() As String
        Get
            Return Me.middleNameField
        End Get
        Set
            Me.middleNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set
            Me.lastNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NameSuffix() As String
        Get
            Return Me.nameSuffixField
        End Get
        Set
            Me.nameSuffixField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UnparsedName() As String
        Get
            Return Me.unparsedNameField
        End Get
        Set
            Me.unparsedNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SigningCapacityDescription() As String
        Get
            Return Me.signingCapacityDescriptionField
        End Get
        Set
            Me.signingCapacityDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganizationName() As String
        Get
            Return Me.organizationNameField
        End Get
        Set
            Me.organizationNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganizationPositionDescription() As String
        Get
            Return Me.organizationPositionDescriptionField
        End Get
        Set
            Me.organizationPositionDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SignatureDate() As String
        Get
            Return Me.signatureDateField
        End Get
        Set
            Me.signatureDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SequenceIdentifier() As String
        Get
            Return Me.sequenceIdentifierField
        End Get
        Set
            Me.sequenceIdentifierField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SignatureTimeStamp() As Date
        Get
            Return Me.signatureTimeStampField
        End Get
        Set
            Me.signatureTimeStampField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SignatureTimeStampSpecified() As Boolean
        Get
            Return Me.signatureTimeStampFieldSpecified
        End Get
        Set
            Me.signatureTimeStampFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Carries the xs:ID constraint, unlike the plain ID string on the embedded file type, so the
    ''' same NCName form and uniqueness rule applies here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property ID() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class
End Namespace
