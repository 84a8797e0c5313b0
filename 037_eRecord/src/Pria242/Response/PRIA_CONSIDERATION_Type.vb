' Describes one consideration entry for XmlSerializer: an ID, an amount, a sequence identifier,
' and an enumerated type with a free-text description. Each is written as an XML attribute named
' exactly after its property, leading underscore included, so renaming a property changes the XML
' it reads and writes.
Namespace Pria242.Response
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_CONSIDERATION_Type
        Inherits System.Object
        
        Private _IDField As String
        
        ''' <summary>
        ''' The amount stays a string, so "1500.00" round-trips exactly as written, with no numeric
        ''' parsing, rounding or currency handling.
        ''' </summary>
        Private _AmountField As String
        
        Private _SequenceIdentifierField As String
        
        Private _TypeField As PRIA_ConsiderationTypeEnumerated
        
        ''' <summary>
        ''' Gates the enum attribute. XmlSerializer writes _Type only when _TypeSpecified is True,
        ''' and sets that flag to True on reading when the attribute was present. Assigning _Type
        ''' alone therefore leaves the attribute out, because the enum's default value cannot
        ''' otherwise be told apart from "absent". XmlIgnore keeps the flag itself out of the XML.
        ''' </summary>
        Private _TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Free text stored alongside _Type; nothing here links the two or requires one when the
        ''' other is set.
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
