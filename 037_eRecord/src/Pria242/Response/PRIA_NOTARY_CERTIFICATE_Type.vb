' Models a notary certificate for XmlSerializer. The signer's name parts, company, title, and
' where and when the signing took place are XML attributes, while the signer identifications are
' child elements. Each attribute is named after its property, leading underscore included, and
' holds an unvalidated string that is left out of the output when Nothing. The class only stores
' values: it neither builds the unparsed name from the parts nor checks that the two agree.
Namespace Pria242.Response
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_NOTARY_CERTIFICATE_Type
        Inherits System.Object
        
        ''' <summary>
        ''' Because the property carries XmlElementAttribute rather than an array attribute, each
        ''' entry is written as its own _SIGNER_IDENTIFICATION element directly under the
        ''' certificate, with no wrapping list element, in array order. Nothing writes no elements.
        ''' </summary>
        Private _SIGNER_IDENTIFICATIONField() As PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type
        
        ''' <summary>
        ''' Written as an attribute of XML Schema type ID, which must be a valid name and unique
        ''' across the whole document; that uniqueness also applies against the IDs of the nested
        ''' identifications.
        ''' </summary>
        Private _IDField As String
        
        Private _SequenceIdentifierField As String
        
        Private _SignerFirstNameField As String
        
        Private _SignerMiddleNameField As String
        
        Private _SignerLastNameField As String
        
        Private _SignerNameSuffixField As String
        
        ''' <summary>
        ''' Kept separately from the first, middle, last and suffix parts. Setting one form does not
        ''' clear or update the other, so both can be written together.
        ''' </summary>
        Private _SignerUnparsedNameField As String
        
        Private _SignerCompanyNameField As String
        
        Private _SignerTitleDescriptionField As String
        
        ''' <summary>
        ''' Text only, so the date format is whatever the caller supplies; no date parsing or
        ''' time-zone conversion happens here.
        ''' </summary>
        Private _SigningDateField As String
        
        Private _SigningCountyField As String
        
        ''' <summary>
        ''' County and state are stored as given, with no check against any list of valid values or
        ''' against each other.
        ''' </summary>
        Private _SigningStateField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("_SIGNER_IDENTIFICATION")>  _
        Public Property _SIGNER_IDENTIFICATION() As PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type()
            Get
                Return Me._SIGNER_IDENTIFICATIONField
            End Get
            Set
                ' Stores the caller's array reference rather than a copy, so later changes to that
                ' array's elements are what gets serialized.
                Me._SIGNER_IDENTIFICATIONField = value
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
        Public Property _SignerFirstName() As String
            Get
                Return Me._SignerFirstNameField
            End Get
            Set
                Me._SignerFirstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerMiddleName() As String
            Get
                Return Me._SignerMiddleNameField
            End Get
            Set
                Me._SignerMiddleNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerLastName() As String
            Get
                Return Me._SignerLastNameField
            End Get
            Set
                Me._SignerLastNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerNameSuffix() As String
            Get
                Return Me._SignerNameSuffixField
            End Get
            Set
                Me._SignerNameSuffixField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerUnparsedName() As String
            Get
                Return Me._SignerUnparsedNameField
            End Get
            Set
                Me._SignerUnparsedNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerCompanyName() As String
            Get
                Return Me._SignerCompanyNameField
            End Get
            Set
                Me._SignerCompanyNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SignerTitleDescription() As String
            Get
                Return Me._SignerTitleDescriptionField
            End Get
            Set
                Me._SignerTitleDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningDate() As String
            Get
                Return Me._SigningDateField
            End Get
            Set
                Me._SigningDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningCounty() As String
            Get
                Return Me._SigningCountyField
            End Get
            Set
                Me._SigningCountyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property _SigningState() As String
            Get
                Return Me._SigningStateField
            End Get
            Set
                Me._SigningStateField = value
            End Set
        End Property
    End Class
End Namespace
