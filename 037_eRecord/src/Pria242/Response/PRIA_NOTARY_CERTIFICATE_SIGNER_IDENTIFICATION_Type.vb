' Records one way a notary certificate signer was identified, as XML attributes that XmlSerializer
' writes under the property names, leading underscores included. Instances appear as repeated
' _SIGNER_IDENTIFICATION elements inside the notary certificate class in this namespace.
Namespace Pria242.Response
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_NOTARY_CERTIFICATE_SIGNER_IDENTIFICATION_Type
        Inherits System.Object
        
        Private _IDField As String
        
        Private _DescriptionField As String
        
        ''' <summary>
        ''' Free text only; on serialization, sibling identifications are written in their array
        ''' order, not sorted by this value.
        ''' </summary>
        Private _SequenceIdentifierField As String
        
        Private _TypeField As PRIA_NotaryCertificateSignerIdentificationTypeEnumerated
        
        ''' <summary>
        ''' Controls whether _Type is written. XmlSerializer emits the enum attribute only while
        ''' this is True and sets it to True when reading a document that contains the attribute.
        ''' XmlIgnore keeps the flag itself out of the XML.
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
                Return Me._TypeFieldSpecified
            End Get
            Set
                Me._TypeFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
