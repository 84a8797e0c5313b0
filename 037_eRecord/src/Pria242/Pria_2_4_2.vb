' Defines XML-serializable classes for a document, an alias of a grantor, a package of documents
' and payments, and a request of packages, nested as request, then PACKAGE, then PRIA_DOCUMENT.
' Each class is a plain holder of private fields behind get/set properties. XmlSerializer
' attributes decide whether each value becomes a child element or an attribute, and under what
' name. Array properties become repeated sibling elements with no wrapper. Enum-typed attributes
' are paired with a Specified flag that decides whether the attribute is written. Values enter
' only through the setters, so XmlSerializer can fill them when reading XML and read them back
' when writing it.
Imports System.Xml.Serialization

Namespace Pria242

    ''' <summary>
    '''PRIA_DOCUMENT_Type
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlRootAttribute("PRIA_DOCUMENT")>
    Public Class PRIA_DOCUMENT_Type

        ''' <summary>
        ''' The class attributes mark it serializable and make the debugger step over these
        ''' accessors. Array fields start as Nothing; while Nothing, XmlSerializer writes no
        ''' elements for them, and on reading they stay Nothing unless a matching element appears.
        ''' </summary>
        Private gRANTORField() As PRIA_GRANTOR_Type

        Private gRANTEEField() As PRIA_GRANTEE_Type

        Private pROPERTYField() As PRIA_PROPERTY_Type

        ''' <summary>
        ''' Single-valued child objects; a Nothing value means the element is left out on write.
        ''' </summary>
        Private pARTIESField As PRIA_PARTIES_Type

        Private eXECUTIONField As PRIA_EXECUTION_Type

        Private mORTGAGE_CONSIDERATIONField As PRIA_MORTGAGE_CONSIDERATION_Type

        Private cONSIDERATIONField() As PRIA_CONSIDERATION_Type

        Private rECORDABLE_DOCUMENTField() As PRIA_RECORDABLE_DOCUMENT_Type

        Private sIGNATORYField() As MISMO_SIGNATURE_TYPE

        Private nOTARYField() As PRIA_NOTARY_Type

        Private rECORDING_ENDORSEMENTField As PRIA_RECORDING_ENDORSEMENT_Type

        Private eMBEDDED_FILEField() As PRIA_EMBEDDED_FILE_Type

        ''' <summary>
        ''' Attribute properties named with a leading underscore produce XML attributes whose names
        ''' keep that underscore, because XmlAttributeAttribute without a name uses the property
        ''' name as written.
        ''' </summary>
        Private _IDField As String

        Private _CodeField As String

        Private documentNonRecordableIndicatorField As String

        Private pRIAVersionIdentifierField As String

        Private _UniqueIdentifierField As String

        Private recordableDocumentSequenceIdentifierField As String

        ''' <summary>
        ''' Backing field for an enum-valued attribute, written as the enum member's serialized
        ''' name.
        ''' </summary>
        Private recordableDocumentTypeField As PRIA_RecordableDocumentTypeEnumerated

        ''' <summary>
        ''' Companion flag for recordableDocumentTypeField. An enum cannot be Nothing, so this flag
        ''' is what lets the attribute be absent. While it is False the attribute is skipped, even
        ''' if a type was assigned.
        ''' </summary>
        Private recordableDocumentTypeFieldSpecified As Boolean

        Private recordableDocumentTypeOtherDescriptionField As String

        ''' <summary>
        ''' Backs the _PRIAVersion attribute. It is separate from pRIAVersionIdentifierField, so a
        ''' document can carry both attributes with different values.
        ''' </summary>
        Private __PRIAVersion As String

        Private __Type As String

        Private __TypeOtherDescription As String


        ''' <summary>
        ''' Public parameterless constructor, which XmlSerializer needs to create instances while
        ''' reading. It sets nothing, so every field starts as Nothing, False or the enum's zero
        ''' value.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' XmlElementAttribute on an array property writes each item as a GRANTOR element directly
        ''' under PRIA_DOCUMENT, with no enclosing element. Two grantors give two sibling GRANTOR
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("GRANTOR")>
        Public Property GRANTOR() As PRIA_GRANTOR_Type()
            Get
                Return Me.gRANTORField
            End Get
            Set(value As PRIA_GRANTOR_Type())
                Me.gRANTORField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("GRANTEE")>
        Public Property GRANTEE() As PRIA_GRANTEE_Type()
            Get
                Return Me.gRANTEEField
            End Get
            Set(value As PRIA_GRANTEE_Type())
                Me.gRANTEEField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape PROPERTY because Property is a VB keyword and VB names are
        ''' case-insensitive.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PROPERTY")>
        Public Property [PROPERTY]() As PRIA_PROPERTY_Type()
            Get
                Return Me.pROPERTYField
            End Get
            Set(value As PRIA_PROPERTY_Type())
                Me.pROPERTYField = value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElementAttribute, the element name defaults to the property name, so this
        ''' writes a PARTIES element. EXECUTION, MORTGAGE_CONSIDERATION and RECORDING_ENDORSEMENT
        ''' follow the same rule.
        ''' </summary>
        Public Property PARTIES() As PRIA_PARTIES_Type
            Get
                Return Me.pARTIESField
            End Get
            Set(value As PRIA_PARTIES_Type)
                Me.pARTIESField = value
            End Set
        End Property

        Public Property EXECUTION() As PRIA_EXECUTION_Type
            Get
                Return Me.eXECUTIONField
            End Get
            Set(value As PRIA_EXECUTION_Type)
                Me.eXECUTIONField = value
            End Set
        End Property

        Public Property MORTGAGE_CONSIDERATION() As PRIA_MORTGAGE_CONSIDERATION_Type
            Get
                Return Me.mORTGAGE_CONSIDERATIONField
            End Get
            Set(value As PRIA_MORTGAGE_CONSIDERATION_Type)
                Me.mORTGAGE_CONSIDERATIONField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes child elements following member order, which here follows
        ''' declaration order, so moving properties can change the element sequence in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")>
        Public Property CONSIDERATION() As PRIA_CONSIDERATION_Type()
            Get
                Return Me.cONSIDERATIONField
            End Get
            Set(value As PRIA_CONSIDERATION_Type())
                Me.cONSIDERATIONField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RECORDABLE_DOCUMENT")>
        Public Property RECORDABLE_DOCUMENT() As PRIA_RECORDABLE_DOCUMENT_Type()
            Get
                Return Me.rECORDABLE_DOCUMENTField
            End Get
            Set(value As PRIA_RECORDABLE_DOCUMENT_Type())
                Me.rECORDABLE_DOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("SIGNATORY")>
        Public Property SIGNATORY() As MISMO_SIGNATURE_TYPE()
            Get
                Return Me.sIGNATORYField
            End Get
            Set(value As MISMO_SIGNATURE_TYPE())
                Me.sIGNATORYField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("NOTARY")>
        Public Property NOTARY() As PRIA_NOTARY_Type()
            Get
                Return Me.nOTARYField
            End Get
            Set(value As PRIA_NOTARY_Type())
                Me.nOTARYField = value
            End Set
        End Property

        Public Property RECORDING_ENDORSEMENT() As PRIA_RECORDING_ENDORSEMENT_Type
            Get
                Return Me.rECORDING_ENDORSEMENTField
            End Get
            Set(value As PRIA_RECORDING_ENDORSEMENT_Type)
                Me.rECORDING_ENDORSEMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")>
        Public Property EMBEDDED_FILE() As PRIA_EMBEDDED_FILE_Type()
            Get
                Return Me.eMBEDDED_FILEField
            End Get
            Set(value As PRIA_EMBEDDED_FILE_Type())
                Me.eMBEDDED_FILEField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType ID maps the value to the XML Schema ID type. The value must be an XML name, so
        ''' for example it cannot start with a digit, and schema validation also requires it to be
        ''' unique within the document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set(value As String)
                Me._IDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Code() As String
            Get
                Return Me._CodeField
            End Get
            Set(value As String)
                Me._CodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Indicator attributes are plain strings, so any text passes through unchanged and no
        ''' Boolean conversion happens here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property DocumentNonRecordableIndicator() As String
            Get
                Return Me.documentNonRecordableIndicatorField
            End Get
            Set(value As String)
                Me.documentNonRecordableIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property PRIAVersionIdentifier() As String
            Get
                Return Me.pRIAVersionIdentifierField
            End Get
            Set(value As String)
                Me.pRIAVersionIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UniqueIdentifier() As String
            Get
                Return Me._UniqueIdentifierField
            End Get
            Set(value As String)
                Me._UniqueIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property RecordableDocumentSequenceIdentifier() As String
            Get
                Return Me.recordableDocumentSequenceIdentifierField
            End Get
            Set(value As String)
                Me.recordableDocumentSequenceIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when RecordableDocumentTypeSpecified is True. When building a document, set
        ''' both, or the chosen type is dropped on write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property RecordableDocumentType() As PRIA_RecordableDocumentTypeEnumerated
            Get
                Return Me.recordableDocumentTypeField
            End Get
            Set(value As PRIA_RecordableDocumentTypeEnumerated)
                Me.recordableDocumentTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still pairs it with
        ''' RecordableDocumentType by the name pattern (member name plus Specified) and sets it to
        ''' True on read when the attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RecordableDocumentTypeSpecified() As Boolean
            Get
                Return Me.recordableDocumentTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.recordableDocumentTypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No code here ties this description to RecordableDocumentType; each is written
        ''' independently whenever it is non-Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property RecordableDocumentTypeOtherDescription() As String
            Get
                Return Me.recordableDocumentTypeOtherDescriptionField
            End Get
            Set(value As String)
                Me.recordableDocumentTypeOtherDescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _PRIAVersion() As String
            Get
                Return Me.__PRIAVersion
            End Get
            Set(value As String)
                Me.__PRIAVersion = value
            End Set
        End Property

        ''' <summary>
        ''' _Type and _TypeOtherDescription are strings here, unlike RecordableDocumentType, so they
        ''' need no Specified flag: a Nothing value already omits the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type() As String
            Get
                Return Me.__Type
            End Get
            Set(value As String)
                Me.__Type = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TypeOtherDescription() As String
            Get
                Return Me.__TypeOtherDescription
            End Get
            Set(value As String)
                Me.__TypeOtherDescription = value
            End Set
        End Property
    End Class

    ''' <summary>
    '''PRIA_GRANTOR_ALIAS_Type
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class PRIA_GRANTOR_ALIAS_Type

        ''' <summary>
        ''' Every member of this class maps to an attribute, so a serialized alias is an element
        ''' carrying only attributes. The name is held both split into parts and as _UnparsedName,
        ''' and nothing here keeps the two forms consistent.
        ''' </summary>
        Private _IDField As String

        Private _FirstNameField As String

        Private _MiddleNameField As String

        Private _LastNameField As String

        Private _NameSuffixField As String

        Private _UnparsedNameField As String

        ''' <summary>
        ''' Kept as a string, not a number, so values are neither checked nor normalized: "01" and
        ''' "1" stay distinct.
        ''' </summary>
        Private _SequenceIdentifierField As String

        Private aliasTypeField As PRIA_AliasTypeEnumerated

        ''' <summary>
        ''' Gates AliasType in the same way as the document's type flag. False, the default, means
        ''' the attribute is omitted even if AliasType was assigned.
        ''' </summary>
        Private aliasTypeFieldSpecified As Boolean

        Private aliasTypeOtherDescriptionField As String

        Public Sub New()
            MyBase.New()
        End Sub

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set(value As String)
                Me._IDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _FirstName() As String
            Get
                Return Me._FirstNameField
            End Get
            Set(value As String)
                Me._FirstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _MiddleName() As String
            Get
                Return Me._MiddleNameField
            End Get
            Set(value As String)
                Me._MiddleNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _LastName() As String
            Get
                Return Me._LastNameField
            End Get
            Set(value As String)
                Me._LastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _NameSuffix() As String
            Get
                Return Me._NameSuffixField
            End Get
            Set(value As String)
                Me._NameSuffixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _UnparsedName() As String
            Get
                Return Me._UnparsedNameField
            End Get
            Set(value As String)
                Me._UnparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property AliasType() As PRIA_AliasTypeEnumerated
            Get
                Return Me.aliasTypeField
            End Get
            Set(value As PRIA_AliasTypeEnumerated)
                Me.aliasTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property AliasTypeSpecified() As Boolean
            Get
                Return Me.aliasTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.aliasTypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property AliasTypeOtherDescription() As String
            Get
                Return Me.aliasTypeOtherDescriptionField
            End Get
            Set(value As String)
                Me.aliasTypeOtherDescriptionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    '''PRIA_PACKAGE_Type
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class PRIA_PACKAGE_Type

        ''' <summary>
        ''' Documents and payments are two independent arrays. Nothing here links a payment to a
        ''' particular document, and each array becomes repeated PRIA_DOCUMENT or PAYMENT elements.
        ''' </summary>
        Private pRIA_DOCUMENTField() As PRIA_DOCUMENT_Type

        Private pAYMENTField() As PRIA_PAYMENT_Type

        ''' <summary>
        ''' _Identifier and _SequenceIdentifier become attributes on the package element and stay
        ''' unwritten while Nothing.
        ''' </summary>
        Private _IdentifierField As String

        Private _SequenceIdentifierField As String


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This element name matches the XmlRoot name on PRIA_DOCUMENT_Type, so a document uses the
        ''' same element name whether serialized alone or inside a package.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_DOCUMENT")>
        Public Property PRIA_DOCUMENT() As PRIA_DOCUMENT_Type()
            Get
                Return Me.pRIA_DOCUMENTField
            End Get
            Set(value As PRIA_DOCUMENT_Type())
                Me.pRIA_DOCUMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("PAYMENT")>
        Public Property PAYMENT() As PRIA_PAYMENT_Type()
            Get
                Return Me.pAYMENTField
            End Get
            Set(value As PRIA_PAYMENT_Type())
                Me.pAYMENTField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Identifier() As String
            Get
                Return Me._IdentifierField
            End Get
            Set(value As String)
                Me._IdentifierField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property
    End Class

    ''' <summary>
    '''PRIA_REQUEST_Type
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class PRIA_REQUEST_Type

        ''' <summary>
        ''' Top of the nesting: a request holds packages, each holding documents and payments, plus
        ''' one transaction identifier object.
        ''' </summary>
        Private pACKAGEField() As PRIA_PACKAGE_Type

        Private rECORDING_TRANSACTION_IDENTIFIERField As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type

        Private _RelatedDocumentsIndicatorField As String

        ''' <summary>
        ''' Follows the enum-plus-flag pattern: assigning _Type alone writes nothing until
        ''' _TypeSpecified is also True.
        ''' </summary>
        Private _TypeField As PRIA_PRIARequestType_Enumerated

        Private _TypeFieldSpecified As Boolean

        Private _TypeOtherDescriptionField As String

        Private _SequenceIdentifierField As String


        Public Sub New()
            MyBase.New()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute("PACKAGE")>
        Public Property PACKAGE() As PRIA_PACKAGE_Type()
            Get
                Return Me.pACKAGEField
            End Get
            Set(value As PRIA_PACKAGE_Type())
                Me.pACKAGEField = value
            End Set
        End Property

        ''' <summary>
        ''' The property and element names differ: this reads and writes a TRANSACTION_IDENTIFIER
        ''' element. Renaming the property leaves the XML unchanged, while editing this attribute
        ''' changes it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("TRANSACTION_IDENTIFIER")>
        Public Property RECORDING_TRANSACTION_IDENTIFIER() As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
            Get
                Return Me.rECORDING_TRANSACTION_IDENTIFIERField
            End Get
            Set(value As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type)
                Me.rECORDING_TRANSACTION_IDENTIFIERField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _RelatedDocumentsIndicator() As String
            Get
                Return Me._RelatedDocumentsIndicatorField
            End Get
            Set(value As String)
                Me._RelatedDocumentsIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _Type() As PRIA_PRIARequestType_Enumerated
            Get
                Return Me._TypeField
            End Get
            Set(value As PRIA_PRIARequestType_Enumerated)
                Me._TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Because this flag's name is _Type plus Specified, XmlSerializer pairs it with the _Type
        ''' attribute property.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me._TypeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set(value As String)
                Me._TypeOtherDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Has the same name as _SequenceIdentifier on the package and alias classes, but each one
        ''' is a separate attribute on its own element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property
    End Class
End Namespace
