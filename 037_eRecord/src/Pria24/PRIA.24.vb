' Declares the classes XmlSerializer maps to and from the XML Signature elements and the notary
' certificate elements of the PRIA namespace. Most signature classes share one shape: a Text
' string array bound with XmlText that takes the element's character content, plus an Items object
' array with no mapping attribute. RSAKeyValue_Type and X509IssuerSerial_Type instead hold two
' unqualified child elements, each typed as one of those mixed-content classes.
' PRIA_NOTARY_CERTIFICATE_Type carries string attributes and a repeated list of
' PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type children, whose optional enum attribute is
' gated by a Specified flag.
Imports System.Xml.Serialization

Namespace Pria24

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class Seed_Type

        ''' <summary>
        ''' Items has no XmlElement or XmlAnyElement attribute, so XmlSerializer applies its default
        ''' array mapping to it, unlike Text, which is bound to the element's character content. The
        ''' two arrays are independent, and setting one never changes the other.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' On read, the serializer gathers the element's text nodes into this array. On write, each
        ''' entry is emitted as text content, and Nothing writes no text at all.
        ''' </summary>
        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                ' Returns the stored array reference itself, so a caller that edits its entries
                ' changes what is serialized next.
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                ' Stores the caller's array without copying it. Nothing is accepted and leaves the
                ' property empty.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                ' Later changes to the caller's array show through this property because only the
                ' reference is kept.
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class PgenCounter_Type

        ''' <summary>
        ''' Same mixed-content shape as Seed_Type, with character data in Text and everything else
        ''' left to the default mapping of Items.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                ' Reference assignment only: no validation, no copy, and Nothing is allowed.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class RSAKeyValue_Type

        ''' <summary>
        ''' Form Unqualified places the Modulus element in no namespace, even though this type
        ''' itself is declared in the signature namespace. A reader therefore only matches a child
        ''' Modulus element that has no namespace prefix or default namespace.
        ''' </summary>
        Private modulusField As Modulus_Type

        ''' <summary>
        ''' Exponent follows the same unqualified rule. If this field is Nothing, no Exponent
        ''' element is written, and if the element is absent on read, the field stays Nothing.
        ''' </summary>
        Private exponentField As Exponent_Type

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Modulus() As Modulus_Type
            Get
                Return Me.modulusField
            End Get
            Set(ByVal value As Modulus_Type)
                ' Assigns the reference as given. A Modulus_Type shared between two keys is
                ' serialized once under each.
                Me.modulusField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Exponent() As Exponent_Type
            Get
                Return Me.exponentField
            End Get
            Set(ByVal value As Exponent_Type)
                Me.exponentField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class Modulus_Type

        ''' <summary>
        ''' The modulus value stays as raw strings in Text. Nothing here decodes or checks it, so
        ''' callers convert it themselves.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                ' The serializer calls this setter with the array it built from the element's text
                ' nodes.
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class Exponent_Type

        ''' <summary>
        ''' Holds the exponent element's content in the same raw form as Modulus_Type, with no
        ''' numeric interpretation.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                ' Stores the text array as is. An element with no character data leaves Text as
                ' Nothing or empty, depending on the input.
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class MgmtData_Type

        ''' <summary>
        ''' Same two-array shape again. Code reading it must look in both Text and Items, since the
        ''' serializer routes content by these mappings and not by meaning.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class PGPKeyID_Type

        ''' <summary>
        ''' Mixed-content holder like the classes above. Its text value is not parsed or
        ''' length-checked here.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                ' Returns the live array, not a snapshot.
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class PGPKeyPacket_Type

        ''' <summary>
        ''' Same shape as PGPKeyID_Type, with independent Items and Text arrays.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class SPKISexp_Type

        ''' <summary>
        ''' Same Items and Text pair. Any structure inside the text is not parsed and must be
        ''' handled by the caller.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509CRL_Type

        ''' <summary>
        ''' Same pattern. The content arrives as strings in Text and is not decoded here.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509Certificate_Type

        ''' <summary>
        ''' Same pattern as X509CRL_Type. The certificate content is kept as the strings the
        ''' serializer read, with no decoding step.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                ' Reference assignment. Replacing the array swaps the whole content, while editing
                ' the old array afterwards has no effect on this object.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509IssuerSerial_Type

        ''' <summary>
        ''' Pairs an issuer name and a serial number as two unqualified child elements. Either may
        ''' be Nothing, in which case that child is simply omitted on write.
        ''' </summary>
        Private x509IssuerNameField As X509IssuerName_Type

        ''' <summary>
        ''' The serial number is typed as X509SerialNumber_Type rather than a number, so its value
        ''' stays text in that object's Text array with no range or format check.
        ''' </summary>
        Private x509SerialNumberField As X509SerialNumber_Type

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property X509IssuerName() As X509IssuerName_Type
            Get
                Return Me.x509IssuerNameField
            End Get
            Set(ByVal value As X509IssuerName_Type)
                ' No check links the issuer to the serial number, and either can be set alone.
                Me.x509IssuerNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property X509SerialNumber() As X509SerialNumber_Type
            Get
                Return Me.x509SerialNumberField
            End Get
            Set(ByVal value As X509SerialNumber_Type)
                Me.x509SerialNumberField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509IssuerName_Type

        ''' <summary>
        ''' The name arrives as raw strings in Text and is not split into components here.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509SerialNumber_Type

        ''' <summary>
        ''' The serial number is kept as text, so a very long value is never limited by a numeric
        ''' type.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509SKI_Type

        ''' <summary>
        ''' Same shape as the other single-value signature classes, holding its value as text.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509SubjectName_Type

        ''' <summary>
        ''' Same shape as X509IssuerName_Type, with any structure of the name left inside the text.
        ''' </summary>
        Private itemsField() As Object

        Private textField() As String

        '''<remarks/>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set(ByVal value() As String)
                Me.textField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type

        ''' <summary>
        ''' Maps to the XML Schema ID type, which the XML standard requires to be unique within one
        ''' document. The serializer writes whatever string is set here.
        ''' </summary>
        Private _IDField As String

        ''' <summary>
        ''' A plain attribute: Nothing omits it on write, and an empty string writes an empty
        ''' attribute.
        ''' </summary>
        Private _DescriptionField As String

        ''' <summary>
        ''' Kept as a string, so no numeric ordering or range is enforced. For example, "10" and "2"
        ''' sort as text unless the caller converts them.
        ''' </summary>
        Private _SequenceIdentifierField As String

        ''' <summary>
        ''' The enum field always holds a value; a new instance holds the enum's zero value. So the
        ''' field alone cannot show whether the attribute was present, and _TypeFieldSpecified below
        ''' tracks that.
        ''' </summary>
        Private _TypeField As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated

        ''' <summary>
        ''' XmlSerializer writes the _Type attribute only when this flag is True, and sets it to
        ''' True on read when the attribute appears. For example, setting _Type alone and leaving
        ''' this False means no _Type attribute appears in the output.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean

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
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set(ByVal value As String)
                Me._DescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _Type() As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
            Get
                ' Returns the stored value even when _TypeSpecified is False, so callers should
                ' check the flag first.
                Return Me._TypeField
            End Get
            Set(ByVal value As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated)
                ' Setting the value does not set _TypeSpecified. Both must be assigned for the
                ' attribute to be emitted.
                Me._TypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property _TypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML. The serializer uses it only by its
                ' name pairing with _Type.
                Return Me._TypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TypeFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class PRIA_NOTARY_CERTIFICATE_Type

        ''' <summary>
        ''' XmlElement with an explicit name makes each array entry a sibling _SIGNER_IDENTIFICATION
        ''' element with no wrapper around them. Nothing or an empty array writes no such elements,
        ''' and on read the elements found are collected into a new array.
        ''' </summary>
        Private _SIGNER_IDENTIFICATIONField() As PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type

        ''' <summary>
        ''' Also an ID-typed attribute, so it shares the document-wide uniqueness rule with the IDs
        ''' of the signer identification children.
        ''' </summary>
        Private _IDField As String

        ''' <summary>
        ''' String attribute with no numeric handling, like the one on the signer identification
        ''' type.
        ''' </summary>
        Private _SequenceIdentifierField As String

        ''' <summary>
        ''' The parsed name parts and _SignerUnparsedName are separate attributes. Nothing here
        ''' keeps them consistent, so either form, both or neither may be set.
        ''' </summary>
        Private _SignerFirstNameField As String

        Private _SignerMiddleNameField As String

        Private _SignerLastNameField As String

        ''' <summary>
        ''' Each Signer attribute is omitted on write when its field is Nothing.
        ''' </summary>
        Private _SignerNameSuffixField As String

        ''' <summary>
        ''' Holds the full name as one string beside the parsed parts. It is not split or derived
        ''' from them.
        ''' </summary>
        Private _SignerUnparsedNameField As String

        Private _SignerCompanyNameField As String

        Private _SignerTitleDescriptionField As String

        ''' <summary>
        ''' The date is kept as a string, so no format is parsed or checked. Whatever text is set is
        ''' written unchanged, and whatever is read is stored unchanged.
        ''' </summary>
        Private _SigningDateField As String

        ''' <summary>
        ''' Free text with no lookup or validation against any list of counties.
        ''' </summary>
        Private _SigningCountyField As String

        ''' <summary>
        ''' Free text. No code constraint or abbreviation rule is applied here.
        ''' </summary>
        Private _SigningStateField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_SIGNER_IDENTIFICATION")> _
        Public Property _SIGNER_IDENTIFICATION() As PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type()
            Get
                Return Me._SIGNER_IDENTIFICATIONField
            End Get
            Set(ByVal value() As PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type)
                ' The array reference is stored as given. Elements added by resizing the caller's
                ' array afterwards are not seen, because resizing creates a new array.
                Me._SIGNER_IDENTIFICATIONField = value
            End Set
        End Property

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
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set(ByVal value As String)
                Me._SequenceIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerFirstName() As String
            Get
                Return Me._SignerFirstNameField
            End Get
            Set(ByVal value As String)
                Me._SignerFirstNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerMiddleName() As String
            Get
                Return Me._SignerMiddleNameField
            End Get
            Set(ByVal value As String)
                Me._SignerMiddleNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerLastName() As String
            Get
                Return Me._SignerLastNameField
            End Get
            Set(ByVal value As String)
                Me._SignerLastNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerNameSuffix() As String
            Get
                Return Me._SignerNameSuffixField
            End Get
            Set(ByVal value As String)
                Me._SignerNameSuffixField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerUnparsedName() As String
            Get
                Return Me._SignerUnparsedNameField
            End Get
            Set(ByVal value As String)
                Me._SignerUnparsedNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerCompanyName() As String
            Get
                Return Me._SignerCompanyNameField
            End Get
            Set(ByVal value As String)
                Me._SignerCompanyNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SignerTitleDescription() As String
            Get
                Return Me._SignerTitleDescriptionField
            End Get
            Set(ByVal value As String)
                Me._SignerTitleDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SigningDate() As String
            Get
                Return Me._SigningDateField
            End Get
            Set(ByVal value As String)
                Me._SigningDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SigningCounty() As String
            Get
                Return Me._SigningCountyField
            End Get
            Set(ByVal value As String)
                Me._SigningCountyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property _SigningState() As String
            Get
                Return Me._SigningStateField
            End Get
            Set(ByVal value As String)
                ' Last attribute of the certificate. Like the others it is written only when not
                ' Nothing, and no ordering between attributes is relied on when reading.
                Me._SigningStateField = value
            End Set
        End Property
    End Class

End Namespace
