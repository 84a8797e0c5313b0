' Holds only an optional ID attribute of XML Schema type ID for XmlSerializer, which omits the
' attribute when the value is Nothing; no other content or text is mapped.
Namespace Pria242.Response
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SIGNATURE_TEXT_Type
        Inherits System.Object
        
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
End Namespace
