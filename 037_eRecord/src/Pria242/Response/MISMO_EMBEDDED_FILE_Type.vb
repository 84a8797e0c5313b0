' Holds the descriptive attributes of one embedded file, plus an optional nested document, for
' XmlSerializer. The serializer maps each public property to an XML attribute or child element,
' and the private fields serve only as backing storage. No property validates, trims or converts
' its value, so whatever a caller assigns is written out unchanged, and whatever is read back is
' kept as text. String properties left as Nothing produce no attribute in the output.
Namespace Pria242.Response
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these accessors. Serializable lets
    ''' field-based serialization capture the private fields rather than the properties, so renaming
    ''' a field changes that serialized form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MISMO_EMBEDDED_FILE_Type
        Inherits System.Object
        
        ''' <summary>
        ''' Backing store for the only child element, written as an unqualified DOCUMENT element
        ''' with no namespace prefix; when it is Nothing, no DOCUMENT element is written at all.
        ''' </summary>
        Private dOCUMENTField As MISMO_DOCUMENT_Type
        
        ''' <summary>
        ''' Exposed through ID as an attribute of XML Schema type ID, which the schema requires to
        ''' be a valid name and unique within the whole document; the property itself checks neither
        ''' rule.
        ''' </summary>
        Private idField As String
        
        Private embeddedFileTypeField As String
        
        Private embeddedFileVersionField As String
        
        Private embeddedFileNameField As String
        
        ''' <summary>
        ''' The encoding type is only recorded; nothing in this class encodes or decodes the
        ''' DOCUMENT content to match it.
        ''' </summary>
        Private fileEncodingTypeField As String
        
        Private embeddedFileDescriptionField As String
        
        Private mIMETypeField As String
        
        ''' <summary>
        ''' PageCount is kept as text, so a value such as "12" is written exactly as given, and a
        ''' non-numeric value is not rejected here.
        ''' </summary>
        Private pageCountField As String
        
        Private signatureSequenceIdentifierField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DOCUMENT() As MISMO_DOCUMENT_Type
            Get
                Return Me.dOCUMENTField
            End Get
            Set
                ' Stores the caller's reference, so the same document object assigned to two
                ' embedded files is serialized under each of them.
                Me.dOCUMENTField = value
            End Set
        End Property
        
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
        Public Property EmbeddedFileDescription() As String
            Get
                Return Me.embeddedFileDescriptionField
            End Get
            Set
                Me.embeddedFileDescriptionField = value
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageCount() As String
            Get
                Return Me.pageCountField
            End Get
            Set
                Me.pageCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SignatureSequenceIdentifier() As String
            Get
                Return Me.signatureSequenceIdentifierField
            End Get
            Set
                Me.signatureSequenceIdentifierField = value
            End Set
        End Property
    End Class
End Namespace
