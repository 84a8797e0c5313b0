' Carries the identifier and two loan amounts of a mortgage consideration as XML attributes for
' XmlSerializer; all three are unvalidated strings and are omitted from the output when left as
' Nothing.
Namespace Pria242.Response
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PRIA_MORTGAGE_CONSIDERATION_Type
        Inherits System.Object
        
        Private _IDField As String
        
        ''' <summary>
        ''' HELOCInitialAdvanceAmount and OriginalLoanAmount are independent: neither is derived
        ''' from or checked against the other, so a value such as "0" in one has no effect on the
        ''' other.
        ''' </summary>
        Private hELOCInitialAdvanceAmountField As String
        
        Private originalLoanAmountField As String
        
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
        Public Property HELOCInitialAdvanceAmount() As String
            Get
                Return Me.hELOCInitialAdvanceAmountField
            End Get
            Set
                Me.hELOCInitialAdvanceAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property OriginalLoanAmount() As String
            Get
                Return Me.originalLoanAmountField
            End Get
            Set
                Me.originalLoanAmountField = value
            End Set
        End Property
    End Class
End Namespace
