' Holds signature, embedded-file, signature-text, notary-signer-identification and consideration
' records as plain classes that System.Xml.Serialization.XmlSerializer converts to and from XML.
' Each class keeps its values in private backing fields behind public properties, and the
' serializer reads and writes only those properties. The attribute on each property therefore
' decides its XML shape: most become XML attributes, and the two object-valued properties become
' unqualified child elements. Value-typed properties that may be absent are paired with a Boolean
' Specified property, which the serializer checks before writing the value. Nothing here validates
' content; the classes only carry values between the XML and the calling code.
Namespace Pria242

    ''' <summary>
    ''' Signer details for one signature. Name parts, organization, capacity and date are written as
    ''' XML attributes on the element, and an optional electronic-signature child element is nested
    ''' inside it.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class MISMO_SIGNATURE_TYPE

        ''' <summary>
        ''' Holds the nested child object; when it is Nothing, the serializer writes no child
        ''' element.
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
        Private signatureDateField As String
        Private sequenceIdentifierField As String
        ''' <summary>
        ''' A Date cannot be Nothing, so an unset timestamp would still hold Date.MinValue; the flag
        ''' on the next line decides whether it is written at all.
        ''' </summary>
        Private signatureTimeStampField As Date
        Private signatureTimeStampFieldSpecified As Boolean
        Private idField As String

        ''' <summary>
        ''' XmlSerializer can only build objects through a public parameterless constructor, so this
        ''' empty one must remain even though it does nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Unqualified form writes the child element without a namespace prefix or namespace. If
        ''' this changes, the element names no longer match documents that expect them unqualified.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ELECTRONIC_SIGNATURE() As MISMO_ELECTRONIC_SIGNATURE_Type
            Get
                Return eLECTRONIC_SIGNATUREField
            End Get
            Set(value As MISMO_ELECTRONIC_SIGNATURE_Type)
                eLECTRONIC_SIGNATUREField = value
            End Set
        End Property

        ''' <summary>
        ''' With no name given, the attribute takes the property name, so renaming a property
        ''' changes the XML. A string left as Nothing is left out of the output instead of being
        ''' written empty.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property FirstName() As String
            Get
                Return firstNameField
            End Get
            Set(value As String)
                firstNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property MiddleName() As String
            Get
                Return middleNameField
            End Get
            Set(value As String)
                middleNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property LastName() As String
            Get
                Return lastNameField
            End Get
            Set(value As String)
                lastNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property NameSuffix() As String
            Get
                Return nameSuffixField
            End Get
            Set(value As String)
                nameSuffixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property UnparsedName() As String
            Get
                Return unparsedNameField
            End Get
            Set(value As String)
                unparsedNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property SigningCapacityDescription() As String
            Get
                Return signingCapacityDescriptionField
            End Get
            Set(value As String)
                signingCapacityDescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property OrganizationName() As String
            Get
                Return organizationNameField
            End Get
            Set(value As String)
                organizationNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property OrganizationPositionDescription() As String
            Get
                Return organizationPositionDescriptionField
            End Get
            Set(value As String)
                organizationPositionDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' The date is kept as a String, so the serializer copies it as given. Neither the format
        ''' nor whether it is a real date is checked here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property SignatureDate() As String
            Get
                Return signatureDateField
            End Get
            Set(value As String)
                signatureDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property SequenceIdentifier() As String
            Get
                Return sequenceIdentifierField
            End Get
            Set(value As String)
                sequenceIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' This is written in xs:dateTime form, but only when SignatureTimeStampSpecified is True.
        ''' Setting this property does not set that flag, so callers must set both, or the timestamp
        ''' is silently dropped from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property SignatureTimeStamp() As Date
            Get
                Return signatureTimeStampField
            End Get
            Set(value As Date)
                signatureTimeStampField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
        ''' SignatureTimeStamp by its name and sets it to True when reading XML that contains the
        ''' timestamp attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property SignatureTimeStampSpecified() As Boolean
            Get
                Return signatureTimeStampFieldSpecified
            End Get
            Set(value As Boolean)
                signatureTimeStampFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "ID" maps the value to the XML Schema ID type, so a schema-valid document needs
        ''' it to be a valid XML name and unique among all ID values in that document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
        Public Property ID() As String
            Get
                Return idField
            End Get
            Set(value As String)
                idField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Describes an embedded file as attributes (name, type, version, encoding, MIME type, page
    ''' count) and may carry a nested document child element.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class MISMO_EMBEDDED_FILE_Type

        ''' <summary>
        ''' Nothing here means the serializer writes no document child element.
        ''' </summary>
        Private dOCUMENTField As MISMO_DOCUMENT_Type
        Private idField As String
        Private embeddedFileTypeField As String
        Private embeddedFileVersionField As String
        Private embeddedFileNameField As String
        Private fileEncodingTypeField As String
        Private embeddedFileDescriptionField As String
        Private mIMETypeField As String
        Private pageCountField As String
        Private signatureSequenceIdentifierField As String

        ''' <summary>
        ''' Required by XmlSerializer, which creates instances through a public parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DOCUMENT() As MISMO_DOCUMENT_Type
            Get
                Return dOCUMENTField
            End Get
            Set(value As MISMO_DOCUMENT_Type)
                dOCUMENTField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a schema ID value, so it must be a valid XML name and unique among IDs in
        ''' one document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
        Public Property ID() As String
            Get
                Return idField
            End Get
            Set(value As String)
                idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property EmbeddedFileType() As String
            Get
                Return embeddedFileTypeField
            End Get
            Set(value As String)
                embeddedFileTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property EmbeddedFileVersion() As String
            Get
                Return embeddedFileVersionField
            End Get
            Set(value As String)
                embeddedFileVersionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property EmbeddedFileName() As String
            Get
                Return embeddedFileNameField
            End Get
            Set(value As String)
                embeddedFileNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property FileEncodingType() As String
            Get
                Return fileEncodingTypeField
            End Get
            Set(value As String)
                fileEncodingTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property EmbeddedFileDescription() As String
            Get
                Return embeddedFileDescriptionField
            End Get
            Set(value As String)
                embeddedFileDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Copied as a plain string; the value is not checked against any list of media types.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property MIMEType() As String
            Get
                Return mIMETypeField
            End Get
            Set(value As String)
                mIMETypeField = value
            End Set
        End Property

        ''' <summary>
        ''' A count held as a String, so no number conversion happens and a non-numeric value passes
        ''' through unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property PageCount() As String
            Get
                Return pageCountField
            End Get
            Set(value As String)
                pageCountField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text only; nothing in this class links it to a signature's SequenceIdentifier.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property SignatureSequenceIdentifier() As String
            Get
                Return signatureSequenceIdentifierField
            End Get
            Set(value As String)
                signatureSequenceIdentifierField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries only an optional ID attribute, which is written whenever ID is not Nothing; the
    ''' element has no other content.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class SIGNATURE_TEXT_Type

        Private idField As String

        Public Sub New()
        End Sub

        <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
        Public Property ID() As String
            Get
                Return idField
            End Get
            Set(value As String)
                idField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Identifies a notary certificate signer through ID, description, sequence and an optional
    ''' enumerated type, all written as attributes.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type

        Private _IDField As String
        Private _DescriptionField As String
        Private _SequenceIdentifierField As String
        ''' <summary>
        ''' An enum is a value type and always holds some member, so its presence in the XML depends
        ''' on the paired Specified flag, not on the value.
        ''' </summary>
        Private _TypeField As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
        Private _TypeFieldSpecified As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The leading underscore is part of the property name, which also serves as the attribute
        ''' name, so the XML attribute is named "_ID" too.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
        Public Property _ID() As String
            Get
                Return _IDField
            End Get
            Set(value As String)
                _IDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property _Description() As String
            Get
                Return _DescriptionField
            End Get
            Set(value As String)
                _DescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property _SequenceIdentifier() As String
            Get
                Return _SequenceIdentifierField
            End Get
            Set(value As String)
                _SequenceIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as the XML name of the enum member, and only when _TypeSpecified is True; with
        ''' the flag False, even a deliberately set value is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property _Type() As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
            Get
                Return _TypeField
            End Get
            Set(value As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated)
                _TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer pairs this with _Type through the "Specified" name suffix, and sets it to
        ''' True when reading XML that has the "_Type" attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property _TypeSpecified() As Boolean
            Get
                Return _TypeFieldSpecified
            End Get
            Set(value As Boolean)
                _TypeFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Records one consideration entry as attributes: an amount, a sequence, an optional enumerated
    ''' type and a free-text description for other types.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class PRIA_CONSIDERATION_Type

        Private _IDField As String
        ''' <summary>
        ''' The amount stays a String, so text such as "1000.00" is stored and written exactly as
        ''' given, with no rounding, currency handling or check that it is a number.
        ''' </summary>
        Private _AmountField As String
        Private _SequenceIdentifierField As String
        Private _TypeField As PRIA_ConsiderationTypeEnumerated
        Private _TypeFieldSpecified As Boolean
        Private _TypeOtherDescriptionField As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Maps to the XML Schema ID type under the attribute name "_ID", so it must be unique
        ''' among IDs in one document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
        Public Property _ID() As String
            Get
                Return _IDField
            End Get
            Set(value As String)
                _IDField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute name "_Amount" comes straight from the property name; renaming the property
        ''' changes what the XML must contain.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property _Amount() As String
            Get
                Return _AmountField
            End Get
            Set(value As String)
                _AmountField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttribute()>
        Public Property _SequenceIdentifier() As String
            Get
                Return _SequenceIdentifierField
            End Get
            Set(value As String)
                _SequenceIdentifierField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as the enum member's XML name, and only when _TypeSpecified is True. A newly
        ''' created object leaves the flag False, so the type is omitted until a caller sets it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property _Type() As PRIA_ConsiderationTypeEnumerated
            Get
                Return _TypeField
            End Get
            Set(value As PRIA_ConsiderationTypeEnumerated)
                _TypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of the XML by XmlIgnore, and consulted by the serializer to decide whether
        ''' "_Type" is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property _TypeSpecified() As Boolean
            Get
                Return _TypeFieldSpecified
            End Get
            Set(value As Boolean)
                _TypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This description stands on its own: no code here ties it to the value of _Type, so it is
        ''' written whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property _TypeOtherDescription() As String
            Get
                Return _TypeOtherDescriptionField
            End Get
            Set(value As String)
                _TypeOtherDescriptionField = value
            End Set
        End Property

    End Class

End Namespace
