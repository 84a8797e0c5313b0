' Plain data holders that XmlSerializer maps to and from XML for a signature text element, a
' notary certificate signer identification and a consideration entry. Each property reads and
' writes one private backing field, with no checks or conversions. Every property except the
' Specified flags becomes an XML attribute. No attribute name is given, so the XML name is the
' property name itself: for example, _Amount is written and read as an attribute called _Amount.
' Each enum-typed attribute is paired with a Boolean flag that decides whether it appears at all.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace Pria242.Response_OnCore
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SIGNATURE_TEXT_Type
        
        ''' <summary>
        ''' Backs the xs:ID-typed attribute. It stays Nothing until it is set or read from XML, and
        ''' a Nothing value is left out when serializing.
        ''' </summary>
        Private idField As String
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type
        
        ''' <summary>
        ''' Uses the same xs:ID mapping as SIGNATURE_TEXT_Type. XML requires ID values to be unique
        ''' within a document, but these setters do not enforce that.
        ''' </summary>
        Private _IDField As String
        
        Private _DescriptionField As String
        
        Private _SequenceIdentifierField As String
        
        ''' <summary>
        ''' An enum field can never be Nothing, so its zero default cannot be told apart from an
        ''' unset value. _TypeFieldSpecified below carries that difference.
        ''' </summary>
        Private _TypeField As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
        
        ''' <summary>
        ''' XmlSerializer writes the _Type attribute only when this flag is True, and sets it to
        ''' True when the attribute is present while reading. Assigning _Type without also setting
        ''' _TypeSpecified leaves the attribute out.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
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
        Public Property _Description() As String
            Get
                Return Me._DescriptionField
            End Get
            Set
                Me._DescriptionField = value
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
        Public Property _Type() As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
            Get
                Return Me._TypeField
            End Get
            Set
                Me._TypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property _TypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML. The serializer links it to _Type
                ' through the name pattern _Type plus Specified.
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PRIA_CONSIDERATION_Type
        
        Private _IDField As String
        
        ''' <summary>
        ''' The amount is kept as text, not as a number, so a value such as "1500.00" round-trips
        ''' exactly, with no parsing, rounding or culture formatting. Callers must convert it
        ''' themselves.
        ''' </summary>
        Private _AmountField As String
        
        Private _SequenceIdentifierField As String
        
        Private _TypeField As PRIA_ConsiderationTypeEnumerated
        
        ''' <summary>
        ''' Has the same role for _Type as in the signer identification class. Set _Type and also
        ''' set _TypeSpecified to True, or the consideration type is dropped on output.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' A free-text companion to _Type that is serialized on its own. Nothing here ties it to a
        ''' particular enum value or clears it when _Type changes.
        ''' </summary>
        Private _TypeOtherDescriptionField As String
        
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
        Public Property _Amount() As String
            Get
                Return Me._AmountField
            End Get
            Set
                Me._AmountField = value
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
        Public Property _Type() As PRIA_ConsiderationTypeEnumerated
            Get
                Return Me._TypeField
            End Get
            Set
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
    End Class
    
End Namespace
