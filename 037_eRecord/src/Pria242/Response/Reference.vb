' Maps a recording response document onto plain classes that XmlSerializer reads and writes.
' PRIA_RESPONSE_Type nests one PRIA_PACKAGE_Type, a transaction identifier and repeated
' originating requests, and a package in turn holds repeated documents and payments. Party, key,
' embedded-file, fee and volume-page types hang below these as smaller branches. Every property is
' a bare get/set over a private field with no validation, so the only shared state is the object
' graph itself and no call order is required. The XML shape comes entirely from the attributes:
' array properties marked XmlElementAttribute become repeated sibling elements with no wrapper,
' unnamed XmlAttributeAttribute members become attributes spelled exactly like the property, and
' one ignored Boolean decides whether the enum attribute is written.
Option Strict On
Option Explicit On


Namespace Pria242.Response
    
    ''' <summary>
    ''' Holds one package of documents and payments. XmlSerializer works through the public
    ''' properties, while SerializableAttribute lets formatter-based serialization copy the private
    ''' fields directly, and DebuggerStepThroughAttribute makes the debugger step over these
    ''' accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_PACKAGE_Type
        
        ''' <summary>
        ''' Backs the repeated PRIA_DOCUMENT elements. Because the property carries
        ''' XmlElementAttribute, each item is written as a sibling &lt;PRIA_DOCUMENT&gt; directly
        ''' inside the package with no wrapper element, and both Nothing and a zero-length array
        ''' produce none.
        ''' </summary>
        Private pRIA_DOCUMENTField() As PRIA_DOCUMENT_Type
        
        ''' <summary>
        ''' Backs the PAYMENT elements. The element name comes from the attribute on the property,
        ''' so items are written as &lt;PAYMENT&gt; and not under their type name PRIA_PAYMENT_Type.
        ''' </summary>
        Private pAYMENTField() As PRIA_PAYMENT_Type
        
        ''' <summary>
        ''' No name is given in XmlAttributeAttribute, so the XML attribute is named exactly like
        ''' the property, leading underscore included ("_Identifier"). A Nothing value leaves the
        ''' attribute out entirely.
        ''' </summary>
        Private _IdentifierField As String
        
        ''' <summary>
        ''' The sequence identifier is kept as text, so "01" round-trips as "01" rather than
        ''' becoming 1. Nothing here checks that it is numeric or unique among siblings.
        ''' </summary>
        Private _SequenceIdentifierField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PRIA_DOCUMENT")>  _
        Public Property PRIA_DOCUMENT() As PRIA_DOCUMENT_Type()
            Get
                ' Returns the stored array itself, so a caller that replaces an item in it changes
                ' this package's content.
                Return Me.pRIA_DOCUMENTField
            End Get
            Set
                ' Stores the caller's array reference rather than a copy, since arrays are
                ' reference types; later writes through either reference are seen by both.
                Me.pRIA_DOCUMENTField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PAYMENT")>  _
        Public Property PAYMENT() As PRIA_PAYMENT_Type()
            Get
                Return Me.pAYMENTField
            End Get
            Set
                ' Assignment has the same shared-array behaviour as PRIA_DOCUMENT. Element order
                ' in the XML follows array order.
                Me.pAYMENTField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Identifier() As String
            Get
                ' Returns whatever was last assigned, Nothing included; no default, trimming or
                ' format check is applied.
                Return Me._IdentifierField
            End Get
            Set
                Me._IdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RESPONSE_Type
        
        ''' <summary>
        ''' Describes one response. The single nested package is written as a &lt;PACKAGE&gt;
        ''' element, and when it is Nothing no PACKAGE element appears.
        ''' </summary>
        Private pACKAGEField As PRIA_PACKAGE_Type
        
        ''' <summary>
        ''' The property has no XmlElementAttribute, so the element takes the property name
        ''' RECORDING_TRANSACTION_IDENTIFIER. Renaming the property would change the XML element
        ''' name and stop existing documents from mapping onto it.
        ''' </summary>
        Private rECORDING_TRANSACTION_IDENTIFIERField As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
        
        ''' <summary>
        ''' Backs repeated ORIGINATING_RECORDING_REQUEST elements, written flat inside the response
        ''' element with one element per array item, in array order.
        ''' </summary>
        Private oRIGINATING_RECORDING_REQUESTField() As PRIA_ORIGINATING_RECORDING_REQUEST_Type
        
        ''' <summary>
        ''' The indicator is free text; nothing here restricts it to a fixed set of values.
        ''' </summary>
        Private _RelatedDocumentsIndicatorField As String
        
        ''' <summary>
        ''' This enum-typed attribute is written only when _TypeFieldSpecified is True, because
        ''' XmlSerializer pairs a member X with a Boolean member named XSpecified, here _Type with
        ''' _TypeSpecified.
        ''' </summary>
        Private _TypeField As PRIA_PRIAResponseType_Enumerated
        
        ''' <summary>
        ''' Presence flag for _Type. A new response has _TypeField at the enum's zero value and this
        ''' flag False, so no _Type attribute is emitted. Assigning _Type alone is not enough;
        ''' _TypeSpecified must also be set True. When reading, the serializer sets this True only
        ''' if the attribute was present.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Free text that accompanies _Type. Nothing here ties it to a particular enum member or
        ''' requires it.
        ''' </summary>
        Private _TypeOtherDescriptionField As String
        
        Private _SequenceIdentifierField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PACKAGE")>  _
        Public Property PACKAGE() As PRIA_PACKAGE_Type
            Get
                Return Me.pACKAGEField
            End Get
            Set
                Me.pACKAGEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RECORDING_TRANSACTION_IDENTIFIER() As PRIA_RECORDING_TRANSACTION_IDENTIFIER_Type
            Get
                Return Me.rECORDING_TRANSACTION_IDENTIFIERField
            End Get
            Set
                Me.rECORDING_TRANSACTION_IDENTIFIERField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ORIGINATING_RECORDING_REQUEST")>  _
        Public Property ORIGINATING_RECORDING_REQUEST() As PRIA_ORIGINATING_RECORDING_REQUEST_Type()
            Get
                Return Me.oRIGINATING_RECORDING_REQUESTField
            End Get
            Set
                Me.oRIGINATING_RECORDING_REQUESTField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _RelatedDocumentsIndicator() As String
            Get
                Return Me._RelatedDocumentsIndicatorField
            End Get
            Set
                Me._RelatedDocumentsIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Type() As PRIA_PRIAResponseType_Enumerated
            Get
                ' Returns the stored value even when _TypeSpecified is False, so in a parsed
                ' response an absent attribute and the enum's zero member look identical here;
                ' check the flag before trusting it.
                Return Me._TypeField
            End Get
            Set
                ' Setting the enum does not touch _TypeSpecified; the two values stay independent.
                Me._TypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                Return Me._TypeFieldSpecified
            End Get
            Set
                ' XmlIgnoreAttribute keeps this flag out of the XML. It only controls whether
                ' _Type is written and records whether it was read.
                Me._TypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TypeOtherDescription() As String
            Get
                Return Me._TypeOtherDescriptionField
            End Get
            Set
                Me._TypeOtherDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_KEY_Type
        
        ''' <summary>
        ''' A name/value pair written as two attributes, _Name and _Value, on one element. Nothing
        ''' checks that the name is non-empty or unique among sibling keys.
        ''' </summary>
        Private _NameField As String
        
        Private _ValueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                ' Stores the name as given; comparisons elsewhere would be on the exact text, case
                ' included.
                Me._NameField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RESPOND_TO_PARTY_Type
        
        ''' <summary>
        ''' Holds the party to respond to. CONTACT_DETAIL items become repeated child elements,
        ''' while every address part is an attribute on this same element.
        ''' </summary>
        Private cONTACT_DETAILField() As PRIA_CONTACT_DETAIL_Type
        
        Private _NameField As String
        
        Private _StreetAddressField As String
        
        ''' <summary>
        ''' Holds a second address line. Like every attribute here it is optional, and it is omitted
        ''' when Nothing.
        ''' </summary>
        Private _StreetAddress2Field As String
        
        Private _CityField As String
        
        Private _StateField As String
        
        ''' <summary>
        ''' _Country exists on this party but not on PRIA_SUBMITTING_PARTY_Type, so a country
        ''' attribute on a submitting party has no member to hold it.
        ''' </summary>
        Private _CountryField As String
        
        ''' <summary>
        ''' Keeping the postal code as a string preserves leading zeros; "02108" stored as a number
        ''' would come back as 2108.
        ''' </summary>
        Private _PostalCodeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")>  _
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                Me._NameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set
                Me._StreetAddress2Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Country() As String
            Get
                Return Me._CountryField
            End Get
            Set
                Me._CountryField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_SUBMITTING_PARTY_Type
        
        ''' <summary>
        ''' Holds the submitting party: the same address attributes as the respond-to party without
        ''' a country, plus login and identifier attributes, with contact details as repeated child
        ''' elements.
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
        ''' Unlike the underscore-prefixed members, this attribute is named LoginAccountIdentifier,
        ''' matching the property with its capital L.
        ''' </summary>
        Private loginAccountIdentifierField As String
        
        ''' <summary>
        ''' Kept as an ordinary string attribute, so whatever is assigned appears verbatim as
        ''' attribute text in the serialized XML.
        ''' </summary>
        Private loginAccountPasswordField As String
        
        Private _IdentifierField As String
        
        ''' <summary>
        ''' The transaction identifier is held as text next to _Identifier. The two are separate
        ''' attributes and nothing here relates their values.
        ''' </summary>
        Private _TransactionIdentifierField As String
        
        ''' <summary>
        ''' Backs an attribute declared with DataType "ID", so its value is meant to be an XML name
        ''' as the xsd:ID type requires, for example "P1" rather than "1P". Uniqueness across the
        ''' document is not checked by this setter.
        ''' </summary>
        Private _IDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CONTACT_DETAIL")>  _
        Public Property CONTACT_DETAIL() As PRIA_CONTACT_DETAIL_Type()
            Get
                Return Me.cONTACT_DETAILField
            End Get
            Set
                Me.cONTACT_DETAILField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set
                Me._SequenceIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Name() As String
            Get
                Return Me._NameField
            End Get
            Set
                Me._NameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress() As String
            Get
                Return Me._StreetAddressField
            End Get
            Set
                Me._StreetAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _StreetAddress2() As String
            Get
                Return Me._StreetAddress2Field
            End Get
            Set
                Me._StreetAddress2Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _City() As String
            Get
                Return Me._CityField
            End Get
            Set
                Me._CityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _State() As String
            Get
                Return Me._StateField
            End Get
            Set
                Me._StateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _PostalCode() As String
            Get
                Return Me._PostalCodeField
            End Get
            Set
                Me._PostalCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LoginAccountIdentifier() As String
            Get
                Return Me.loginAccountIdentifierField
            End Get
            Set
                Me.loginAccountIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LoginAccountPassword() As String
            Get
                Return Me.loginAccountPasswordField
            End Get
            Set
                Me.loginAccountPasswordField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _Identifier() As String
            Get
                Return Me._IdentifierField
            End Get
            Set
                Me._IdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _TransactionIdentifier() As String
            Get
                Return Me._TransactionIdentifierField
            End Get
            Set
                Me._TransactionIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                ' Stores the text unchanged; the DataType setting affects only how the serializer
                ' treats it, not what this setter accepts.
                Me._IDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_EMBEDDED_FILE_Type
        
        ''' <summary>
        ''' An embedded file nests one document. The property has no XmlElementAttribute, so it is
        ''' written as a &lt;DOCUMENT&gt; element, and it is left out when Nothing.
        ''' </summary>
        Private dOCUMENTField As PRIA_DOCUMENT_Type
        
        ''' <summary>
        ''' This ID is a plain attribute named "ID" with no underscore and no DataType setting,
        ''' unlike the _ID members of the other types, so it is not typed as an XML ID.
        ''' </summary>
        Private idField As String
        
        Private embeddedFileTypeField As String
        
        Private embeddedFileVersionField As String
        
        Private embeddedFileNameField As String
        
        ''' <summary>
        ''' The encoding type is kept as text only; nothing here decodes content or checks it
        ''' against this value.
        ''' </summary>
        Private fileEncodingTypeField As String
        
        Private fileDescriptionField As String
        
        ''' <summary>
        ''' The MIME type is free text and is not validated against media-type syntax.
        ''' </summary>
        Private mIMETypeField As String
        
        '''<remarks/>
        Public Property DOCUMENT() As PRIA_DOCUMENT_Type
            Get
                Return Me.dOCUMENTField
            End Get
            Set
                Me.dOCUMENTField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EmbeddedFileType() As String
            Get
                Return Me.embeddedFileTypeField
            End Get
            Set
                Me.embeddedFileTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EmbeddedFileVersion() As String
            Get
                Return Me.embeddedFileVersionField
            End Get
            Set
                Me.embeddedFileVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EmbeddedFileName() As String
            Get
                Return Me.embeddedFileNameField
            End Get
            Set
                Me.embeddedFileNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FileEncodingType() As String
            Get
                Return Me.fileEncodingTypeField
            End Get
            Set
                Me.fileEncodingTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FileDescription() As String
            Get
                Return Me.fileDescriptionField
            End Get
            Set
                Me.fileDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
        
        ''' <summary>
        ''' Holds one recording endorsement fee line. All four values are attributes on a single
        ''' _RECORDING_FEE element.
        ''' </summary>
        Private _IDField As String
        
        ''' <summary>
        ''' The amount is text, so "12.50" round-trips exactly and is never parsed. Arithmetic needs
        ''' a conversion by the caller, and formats such as "12,50" are not normalised.
        ''' </summary>
        Private recordingEndorsementFeeAmountField As String
        
        Private recordingEndorsementFeeDescriptionField As String
        
        ''' <summary>
        ''' The sequence identifier is stored but not used for ordering; the written order of fee
        ''' elements follows their position in the parent's _RECORDING_FEE array.
        ''' </summary>
        Private recordingEndorsementFeeSequenceIdentifierField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordingEndorsementFeeAmount() As String
            Get
                Return Me.recordingEndorsementFeeAmountField
            End Get
            Set
                Me.recordingEndorsementFeeAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordingEndorsementFeeDescription() As String
            Get
                Return Me.recordingEndorsementFeeDescriptionField
            End Get
            Set
                Me.recordingEndorsementFeeDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordingEndorsementFeeSequenceIdentifier() As String
            Get
                Return Me.recordingEndorsementFeeSequenceIdentifierField
            End Get
            Set
                Me.recordingEndorsementFeeSequenceIdentifierField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_RECORDING_ENDORSEMENT_FEES_Type
        
        ''' <summary>
        ''' Fee lines are written as repeated &lt;_RECORDING_FEE&gt; elements, with the leading
        ''' underscore kept in the element name because the attribute spells it that way.
        ''' </summary>
        Private _RECORDING_FEEField() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type
        
        Private _IDField As String
        
        ''' <summary>
        ''' The total is independent of the fee lines. Fees "10.00" and "5.00" with a total of
        ''' "20.00" serialize exactly as given, because nothing here sums or compares them.
        ''' </summary>
        Private _TotalAmountField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_RECORDING_FEE")>  _
        Public Property _RECORDING_FEE() As PRIA_RECORDING_ENDORSEMENT_FEES_RECORDING_FEE_Type()
            Get
                Return Me._RECORDING_FEEField
            End Get
            Set
                Me._RECORDING_FEEField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_VOLUME_PAGE_Type
        
        ''' <summary>
        ''' A volume/page reference written as three attributes on one element. _ID follows the same
        ''' xsd:ID naming expectation as the other _ID members.
        ''' </summary>
        Private _IDField As String
        
        ''' <summary>
        ''' The number identifier is text, so values such as "12A" or "0042" are kept exactly as
        ''' given.
        ''' </summary>
        Private _NumberIdentifierField As String
        
        Private _SequenceIdentifierField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property _ID() As String
            Get
                Return Me._IDField
            End Get
            Set
                Me._IDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _NumberIdentifier() As String
            Get
                Return Me._NumberIdentifierField
            End Get
            Set
                Me._NumberIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SequenceIdentifier() As String
            Get
                Return Me._SequenceIdentifierField
            End Get
            Set
                ' Stores the sequence text unchanged; ordering among several volume-page elements
                ' comes from their position in the containing array, not from this value.
                Me._SequenceIdentifierField = value
            End Set
        End Property
    End Class
    
End Namespace
