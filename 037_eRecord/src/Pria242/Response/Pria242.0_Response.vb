' Maps the RESPONSE_GROUP XML element to a class that XmlSerializer can fill from XML or write
' back out. Each child element becomes a property backed by a private field, and the version
' identifier becomes an attribute on the root element. The getters and setters only store and
' return the reference they are given. They check nothing, and an element missing from the XML
' leaves its property as Nothing.
Imports System.Xml.Serialization

Namespace Pria242.Response

''' <summary>
''' The root element is named RESPONSE_GROUP in no namespace, not after the class. IsNullable False
''' means a Nothing root is not written as an xsi:nil element. XmlSerializer needs a public
''' parameterless constructor, so one must stay if any constructor is added.
''' </summary>
<Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThrough(),  _
 System.ComponentModel.DesignerCategory("code"),  _
 System.Xml.Serialization.XmlRootAttribute("RESPONSE_GROUP", [Namespace]:="", IsNullable:=false)>  _
Public Class PRIA_RESPONSE_GROUP_Type
    
    Private rESPONDING_PARTYField As PRIA_RESPONDING_PARTY_Type
    
    ''' <summary>
    ''' The XmlElement tag on the property writes this array as sibling SUBMITTING_PARTY elements
    ''' with no wrapping element. A Nothing or empty array writes none, and reading keeps the
    ''' elements in document order.
    ''' </summary>
    Private sUBMITTING_PARTYField() As PRIA_SUBMITTING_PARTY_Type
    
    Private rESPOND_TO_PARTYField As PRIA_RESPOND_TO_PARTY_Type
    
    Private rESPONSEField As RESPONSE_Type
    
    Private eLECTRONIC_SIGNATUREField As MISMO_SIGNATURE_TYPE
    
    ''' <summary>
    ''' Written as the PRIAVersionIdentifier attribute of the root element, and left out when
    ''' Nothing.
    ''' </summary>
    Private pRIAVersionIdentifierField As String

    ''' <remarks/>
    Public Property RESPONDING_PARTY() As PRIA_RESPONDING_PARTY_Type
        Get
            Return Me.rESPONDING_PARTYField
        End Get
        Set(ByVal value As PRIA_RESPONDING_PARTY_Type)
            Me.rESPONDING_PARTYField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SUBMITTING_PARTY")>  _
    Public Property SUBMITTING_PARTY() As PRIA_SUBMITTING_PARTY_Type()
        Get
            Return Me.sUBMITTING_PARTYField
        End Get
        Set(ByVal value As PRIA_SUBMITTING_PARTY_Type())
            Me.sUBMITTING_PARTYField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property RESPOND_TO_PARTY() As PRIA_RESPOND_TO_PARTY_Type
        Get
            Return Me.rESPOND_TO_PARTYField
        End Get
        Set(ByVal value As PRIA_RESPOND_TO_PARTY_Type)
            Me.rESPOND_TO_PARTYField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property RESPONSE() As RESPONSE_Type
        Get
            Return Me.rESPONSEField
        End Get
        Set(ByVal value As RESPONSE_Type)
            Me.rESPONSEField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ELECTRONIC_SIGNATURE() As MISMO_SIGNATURE_TYPE
        Get
            Return Me.eLECTRONIC_SIGNATUREField
        End Get
        Set(ByVal value As MISMO_SIGNATURE_TYPE)
            Me.eLECTRONIC_SIGNATUREField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlAttribute>  _
    Public Property PRIAVersionIdentifier() As String
        Get
            Return Me.pRIAVersionIdentifierField
        End Get
        Set(ByVal value As String)
            Me.pRIAVersionIdentifierField = value
        End Set
    End Property
End Class

End Namespace
