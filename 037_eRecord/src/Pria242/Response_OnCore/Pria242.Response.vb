' Defines the objects that the .NET XmlSerializer maps to and from a PRIA_RESPONSE XML document,
' with one class per complex element type. Reading and writing go through XmlSerializer reflection
' over the public properties: each property only stores and returns its private backing field,
' with no validation, defaulting or conversion. PRIA_RESPONSE_Type is the only class marked as a
' document root. The other classes describe parties, embedded files, fees, keys and volume/page
' data, and reach the document through typed properties and arrays. Because nothing checks
' consistency, callers must fill in related values themselves before serializing, such as a fee
' total or a _TypeSpecified flag.
Imports System.Web.Services
Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pria242.Response_OnCore
    
    ''' <summary>
    ''' Root of the response document: a serializer built for this type reads and writes a top-level
    ''' element named PRIA_RESPONSE with no XML namespace. IsNullable false means a Nothing instance
    ''' is not written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlRootAttribute("PRIA_RESPONSE", Namespace:="", IsNullable:=false)>  _
    Public Class PRIA_RESPONSE_Type
        
        ''' <summary>
        ''' Holds the single PACKAGE child element; when Nothing, the serializer writes no PACKAGE
        ''' element at all.
        ''' </summary>
        Private pACKAGEField As PRIA_PACKAGE_Type
        
        Private rECORDING_TRANSACTION_IDENTIFIERField As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
        
        ''' <summary>
        ''' An array of requests. An XmlElementAttribute on an array makes each entry a repeated
        ''' sibling element with no wrapper element around them.
        ''' </summary>
        Private oRIGINATING_RECORDING_REQUESTField() As PRIA_ORIGINATING_RECORDING_REQUEST_Type
        
        Private _RelatedDocumentsIndicatorField As String
        
        ''' <summary>
        ''' An enum is a value type and cannot be Nothing, so whether it is written depends on the
        ''' flag in _TypeFieldSpecified rather than on this field.
        ''' </summary>
        Private _TypeField As PRIA_PRIAResponseType_Enumerated
        
        ''' <summary>
        ''' Starts as False, so a new instance omits the _Type attribute even though _TypeField
        ''' already holds the enum's zero value.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        Private _TypeOtherDescriptionField As String
        
        Private _SequenceIdentifierField As String
        
        ''' <summary>
        ''' Element names are given explicitly here, while the attribute properties below take their
        ''' XML names from the property names, including the leading underscore.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PACKAGE")>  _
        Public Property PACKAGE() As PRIA_PACKAGE_Type
            Get
                Return Me.pACKAGEField
            End Get
            Set
                Me.pACKAGEField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("RECORDING_TRANSACTION_IDENTIFIER")>  _
        Public Property RECORDING_TRANSACTION_IDENTIFIER() As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
            Get
                Return Me.rECORDING_TRANSACTION_IDENTIFIERField
            End Get
            Set
                Me.rECORDING_TRANSACTION_IDENTIFIERField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: an array of two requests produces two &lt;ORIGINATING_RECORDING_REQUEST&gt;
        ''' elements directly inside PRIA_RESPONSE, and a Nothing array produces none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ORIGINATING_RECORDING_REQUEST")>  _
        Public Property ORIGINATING_RECORDING_REQUEST() As PRIA_ORIGINATING_RECORDING_REQUEST_Type()
            Get
                Return Me.oRIGINATING_RECORDING_REQUESTField
            End Get
            Set
                Me.oRIGINATING_RECORDING_REQUESTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute is written as _RelatedDocumentsIndicator, matching the property name. It
        ''' is a free string, so the serializer does not restrict the indicator values, and a
        ''' Nothing value leaves the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RelatedDocumentsIndicator() As String
            Get
                Return Me._RelatedDocumentsIndicatorField
            End Get
            Set
                Me._RelatedDocumentsIndicatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this property alone does not emit the attribute; _TypeSpecified must also be
        ''' True. Example: after _Type is set and _TypeSpecified is set to True, the output carries
        ''' _Type="..."; if the flag stays False, the attribute is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PRIA_PRIAResponseType_Enumerated
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer treats a Boolean named after a
        ''' member plus "Specified" as that member's presence switch: it checks the flag when
        ''' writing and sets it to True when the _Type attribute is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired by name with _Type for a description of another kind of response. Nothing here
        ''' ties the two together, so the caller decides when to fill it in.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The sequence identifier is kept as text, so leading zeros or non-numeric values pass
        ''' through unchanged in both directions.
        ''' </summary>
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
    
    ''' <summary>
    ''' A name and value pair written as two attributes, _Name and _Value, on whatever element
    ''' refers to this type. Either one is left out when it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_KEY_Type
        
        Private _NameField As String
        
        Private _ValueField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                Me._NameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Value() As String
            Get
                Return Me._ValueField
            End Get
            Set
                Me._ValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a party as one element with address attributes plus any number of CONTACT_DETAIL
    ''' child elements. All values are plain strings, so formats such as state or postal code are
    ''' not checked here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RESPOND_TO_PARTY_Type
        
        ''' <summary>
        ''' Written as repeated CONTACT_DETAIL elements inside this party element; Nothing or an
        ''' empty array gives the party element no child elements.
        ''' </summary>
        Private cONTACT_DETAILField() As PRIA_CONTACT_DETAIL_Type
        
        Private _NameField As String
        
        Private _StreetAddressField As String
        
        Private _StreetAddress2Field As String
        
        Private _CityField As String
        
        Private _StateField As String
        
        Private _CountryField As String
        
        Private _PostalCodeField As String
        
        <System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")>  _
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each of these address properties becomes one attribute named after the property, such as
        ''' _City, and is written only when it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                Me._NameField = value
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
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set
                Me._CountryField = value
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
    End Class
    
    ''' <summary>
    ''' Same layout as the respond-to party, with no _Country attribute. It adds a sequence
    ''' identifier, login account attributes, two identifier attributes and an _ID attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_SUBMITTING_PARTY_Type
        
        ''' <summary>
        ''' Like the respond-to party's contact array, each entry becomes its own CONTACT_DETAIL
        ''' child element.
        ''' </summary>
        Private cONTACT_DETAILField() As PRIA_CONTACT_DETAIL_Type
        
        Private _SequenceIdentifierField As String
        
        Private _NameField As String
        
        Private _StreetAddressField As String
        
        Private _StreetAddress2Field As String
        
        Private _CityField As String
        
        Private _StateField As String
        
        Private _PostalCodeField As String
        
        ''' <summary>
        ''' Stored and serialized like every other string attribute here, as the attribute
        ''' LoginAccountIdentifier with no leading underscore.
        ''' </summary>
        Private loginAccountIdentifierField As String
        
        Private loginAccountPasswordField As String
        
        Private _IdentifierField As String
        
        Private _TransactionIdentifierField As String
        
        Private _IDField As String
        
        <System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")>  _
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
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
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                Me._NameField = value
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
        
        ''' <summary>
        ''' These two properties have no underscore prefix, so their attributes are named
        ''' LoginAccountIdentifier and LoginAccountPassword, unlike the underscored attributes
        ''' beside them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LoginAccountIdentifier() As String
            Get
                Return Me.loginAccountIdentifierField
            End Get
            Set
                Me.loginAccountIdentifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LoginAccountPassword() As String
            Get
                Return Me.loginAccountPasswordField
            End Get
            Set
                Me.loginAccountPasswordField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Identifier() As String
            Get
                Return Me._IdentifierField
            End Get
            Set
                Me._IdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held separately from _Identifier and _ID; the class does not derive any one of these
        ''' values from another.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TransactionIdentifier() As String
            Get
                Return Me._TransactionIdentifierField
            End Get
            Set
                Me._TransactionIdentifierField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType ID marks the value as an xs:ID. XML Schema requires such a value to be a name
        ''' that does not start with a digit and to be unique among ID values in the same document.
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
    End Class
    
    ''' <summary>
    ''' An embedded file is carried as a DOCUMENT child element holding the content as text, with
    ''' attributes that describe the content. The class stores the text as given and does not encode
    ''' or decode it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_EMBEDDED_FILE_Type
        
        ''' <summary>
        ''' XmlSerializer escapes markup characters in this string when writing and restores them
        ''' when reading, but any further encoding is left to the caller.
        ''' </summary>
        Private dOCUMENTField As String
        
        Private idField As String
        
        Private embeddedFileTypeField As String
        
        Private embeddedFileVersionField As String
        
        Private embeddedFileNameField As String
        
        ''' <summary>
        ''' A descriptive attribute only: no code here looks at it, so it must be kept in step with
        ''' the DOCUMENT text by whoever sets both.
        ''' </summary>
        Private fileEncodingTypeField As String
        
        Private fileDescriptionField As String
        
        Private mIMETypeField As String
        
        <System.Xml.Serialization.XmlElementAttribute("DOCUMENT")>  _
        Public Property DOCUMENT() As String
            Get
                Return Me.dOCUMENTField
            End Get
            Set
                Me.dOCUMENTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the _ID properties elsewhere in this namespace, this attribute is named ID and
        ''' has no DataType, so it is written as an ordinary string attribute.
        ''' </summary>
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
        
        ''' <summary>
        ''' Serialized as the attribute MIMEType; like the other descriptors, it is not checked
        ''' against the DOCUMENT content.
        ''' </summary>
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
    
    ''' <summary>
    ''' Groups individual recording fee entries under one element with an ID and a stated total.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RECORDING_ENDORSEMENT_FEES_Type
        
        ''' <summary>
        ''' Each fee entry becomes its own _RECORDING_FEE child element; the underscore is part of
        ''' the element name given in the attribute.
        ''' </summary>
        Private _RECORDING_FEEField() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
        
        Private _IDField As String
        
        ''' <summary>
        ''' The total is a string and is not computed from the _RECORDING_FEE entries. Example: two
        ''' fees of 10.00 and 5.00 give no "15.00" here unless the caller sets it, and no mismatch
        ''' is detected.
        ''' </summary>
        Private _TotalAmountField As String
        
        <System.Xml.Serialization.XmlElementAttribute("_RECORDING_FEE")>  _
        Public Property _RECORDING_FEE() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type()
            Get
                Return Me._RECORDING_FEEField
            End Get
            Set
                Me._RECORDING_FEEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same xs:ID rule as the submitting party's _ID: a name that does not start with a digit
        ''' and is unique in the document.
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
        ''' Because the amount is text, number formatting such as decimal separators or currency
        ''' symbols passes through exactly as set.
        ''' </summary>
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
    
    ''' <summary>
    ''' A volume and page reference made only of attributes, so it serializes as an empty element
    ''' carrying _ID, _NumberIdentifier and _SequenceIdentifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_VOLUME_PAGE_Type
        
        Private _IDField As String
        
        Private _NumberIdentifierField As String
        
        Private _SequenceIdentifierField As String
        
        ''' <summary>
        ''' Marked as an xs:ID, so it follows the same naming and uniqueness rule as the other _ID
        ''' attributes in this namespace.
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
        ''' Held as text, so values such as "0012" or mixed alphanumeric page identifiers are
        ''' written back exactly as read.
        ''' </summary>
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
    
End Namespace
