' Maps a PRIA_DOCUMENT element with no XML namespace to and from objects through XmlSerializer, in
' the response namespace. Repeating children such as grantors, grantees, properties,
' considerations and embedded files are arrays written as sibling elements. Single children are
' plain object properties, and scalar metadata is written as attributes on the element itself.
' Every accessor only reads or writes its backing field. RecordableDocumentType is the one value
' whose output depends on a companion flag, which must be set True alongside it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization


Namespace Pria242.Response
'NOTE: Generated code from xsd.exe has been modified to apply proper case and naming conventions per MISMO 
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute("PRIA_DOCUMENT", Namespace:="", IsNullable:=False)> _
Partial Public Class PRIA_DOCUMENT_Type

    ''' <summary>
    ''' Until a value is assigned, each array field is Nothing, so callers should test for Nothing
    ''' before indexing.
    ''' </summary>
    Private gRANTORField() As PRIA_GRANTOR_Type

    Private gRANTEEField() As PRIA_GRANTEE_Type

    Private pROPERTYField() As PRIA_PROPERTY_Type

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
    ''' The attribute names for _ID, _Code and _UniqueIdentifier are taken verbatim from the
    ''' property names, leading underscore included.
    ''' </summary>
    Private _IDField As String

    Private _CodeField As String

    Private documentNonRecordableIndicatorField As String

    Private pRIAVersionIdentifierField As String

    Private _UniqueIdentifierField As String

    Private recordableDocumentSequenceIdentifierField As String

    ''' <summary>
    ''' Holds the enum value even when the attribute is not sent. Its default is the enum's zero
    ''' value, so only the Specified flag distinguishes "absent" from that value.
    ''' </summary>
    Private recordableDocumentTypeField As PRIA_RecordableDocumentTypeEnumerated

    ''' <summary>
    ''' XmlSerializer pairs this flag with RecordableDocumentType by the Specified name suffix. When
    ''' it is False, the attribute is left out on write; on read, it becomes True only if the
    ''' attribute was present.
    ''' </summary>
    Private recordableDocumentTypeFieldSpecified As Boolean

    Private recordableDocumentTypeOtherDescriptionField As String

    ''' <summary>
    ''' Each array entry becomes one GRANTOR element directly under PRIA_DOCUMENT, with no wrapping
    ''' list element; for example, a two-item array yields two sibling GRANTOR elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("GRANTOR")> _
    Public Property GRANTOR() As PRIA_GRANTOR_Type()
        Get
            Return Me.gRANTORField
        End Get
        Set(ByVal value As PRIA_GRANTOR_Type())
            Me.gRANTORField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("GRANTEE")> _
    Public Property GRANTEE() As PRIA_GRANTEE_Type()
        Get
            Return Me.gRANTEEField
        End Get
        Set(ByVal value As PRIA_GRANTEE_Type())
            Me.gRANTEEField = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the VB keyword Property. The XML name is fixed by the attribute string,
    ''' not by the identifier.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PROPERTY")> _
    Public Property [PROPERTY]() As PRIA_PROPERTY_Type()
        Get
            Return Me.pROPERTYField
        End Get
        Set(ByVal value As PRIA_PROPERTY_Type())
            Me.pROPERTYField = value
        End Set
    End Property

    ''' <summary>
    ''' This property has no element attribute, so the element is named PARTIES after the property,
    ''' and a Nothing value writes no element. EXECUTION, MORTGAGE_CONSIDERATION and
    ''' RECORDING_ENDORSEMENT behave the same way.
    ''' </summary>
    Public Property PARTIES() As PRIA_PARTIES_Type
        Get
            Return Me.pARTIESField
        End Get
        Set(ByVal value As PRIA_PARTIES_Type)
            Me.pARTIESField = value
        End Set
    End Property

    Public Property EXECUTION() As PRIA_EXECUTION_Type
        Get
            Return Me.eXECUTIONField
        End Get
        Set(ByVal value As PRIA_EXECUTION_Type)
            Me.eXECUTIONField = value
        End Set
    End Property

    Public Property MORTGAGE_CONSIDERATION() As PRIA_MORTGAGE_CONSIDERATION_Type
        Get
            Return Me.mORTGAGE_CONSIDERATIONField
        End Get
        Set(ByVal value As PRIA_MORTGAGE_CONSIDERATION_Type)
            Me.mORTGAGE_CONSIDERATIONField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("CONSIDERATION")> _
    Public Property CONSIDERATION() As PRIA_CONSIDERATION_Type()
        Get
            Return Me.cONSIDERATIONField
        End Get
        Set(ByVal value As PRIA_CONSIDERATION_Type())
            Me.cONSIDERATIONField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RECORDABLE_DOCUMENT")> _
    Public Property RECORDABLE_DOCUMENT() As PRIA_RECORDABLE_DOCUMENT_Type()
        Get
            Return Me.rECORDABLE_DOCUMENTField
        End Get
        Set(ByVal value As PRIA_RECORDABLE_DOCUMENT_Type())
            Me.rECORDABLE_DOCUMENTField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("SIGNATORY")> _
    Public Property SIGNATORY() As MISMO_SIGNATURE_TYPE()
        Get
            Return Me.sIGNATORYField
        End Get
        Set(ByVal value As MISMO_SIGNATURE_TYPE())
            Me.sIGNATORYField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("NOTARY")> _
    Public Property NOTARY() As PRIA_NOTARY_Type()
        Get
            Return Me.nOTARYField
        End Get
        Set(ByVal value As PRIA_NOTARY_Type())
            Me.nOTARYField = value
        End Set
    End Property

    Public Property RECORDING_ENDORSEMENT() As PRIA_RECORDING_ENDORSEMENT_Type
        Get
            Return Me.rECORDING_ENDORSEMENTField
        End Get
        Set(ByVal value As PRIA_RECORDING_ENDORSEMENT_Type)
            Me.rECORDING_ENDORSEMENTField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("EMBEDDED_FILE")> _
    Public Property EMBEDDED_FILE() As PRIA_EMBEDDED_FILE_Type()
        Get
            Return Me.eMBEDDED_FILEField
        End Get
        Set(ByVal value As PRIA_EMBEDDED_FILE_Type())
            Me.eMBEDDED_FILEField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType ID types this attribute as xs:ID. Under XML Schema, such values must be valid names
    ''' without colons and must be unique within the document; for example, a value starting with a
    ''' digit is not a valid ID.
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

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Code() As String
        Get
            Return Me._CodeField
        End Get
        Set(ByVal value As String)
            Me._CodeField = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String rather than a Boolean, so whatever text is assigned is written unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DocumentNonRecordableIndicator() As String
        Get
            Return Me.documentNonRecordableIndicatorField
        End Get
        Set(ByVal value As String)
            Me.documentNonRecordableIndicatorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PRIAVersionIdentifier() As String
        Get
            Return Me.pRIAVersionIdentifierField
        End Get
        Set(ByVal value As String)
            Me.pRIAVersionIdentifierField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _UniqueIdentifier() As String
        Get
            Return Me._UniqueIdentifierField
        End Get
        Set(ByVal value As String)
            Me._UniqueIdentifierField = value
        End Set
    End Property

    ''' <summary>
    ''' The sequence identifier is free text here; no numeric parsing or ordering is applied to it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecordableDocumentSequenceIdentifier() As String
        Get
            Return Me.recordableDocumentSequenceIdentifierField
        End Get
        Set(ByVal value As String)
            Me.recordableDocumentSequenceIdentifierField = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this alone does not emit the attribute; RecordableDocumentTypeSpecified must also
    ''' be True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecordableDocumentType() As PRIA_RecordableDocumentTypeEnumerated
        Get
            Return Me.recordableDocumentTypeField
        End Get
        Set(ByVal value As PRIA_RecordableDocumentTypeEnumerated)
            Me.recordableDocumentTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore stops the flag itself from becoming an attribute, while the serializer still
    ''' consults it to decide whether RecordableDocumentType is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecordableDocumentTypeSpecified() As Boolean
        Get
            Return Me.recordableDocumentTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.recordableDocumentTypeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of RecordableDocumentType; nothing here ties it to a particular enum
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecordableDocumentTypeOtherDescription() As String
        Get
            Return Me.recordableDocumentTypeOtherDescriptionField
        End Get
        Set(ByVal value As String)
            Me.recordableDocumentTypeOtherDescriptionField = value
        End Set
    End Property

End Class
End Namespace
