Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace Pria242
  
'NOTE: Generated code from xsd.exe has been modified to apply proper case and naming conventions per MISMO 

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute("REQUEST_GROUP", Namespace:="http://www.pria.us", IsNullable:=False)> _
Partial Public Class PRIA_REQUEST_GROUP_Type

    ''' <summary>
    ''' Backs REQUESTING_PARTY. It is Nothing until assigned, and a Nothing array writes no
    ''' REQUESTING_PARTY elements. The other array fields below follow the same rule.
    ''' </summary>
    Private rEQUESTING_PARTYField() As PRIA_REQUESTING_PARTY_Type

    Private rECEIVING_PARTYField() As PRIA_RECEIVING_PARTY_Type

    Private sUBMITTING_PARTYField() As PRIA_SUBMITTING_PARTY_Type

    Private rEQUESTField() As REQUEST_Type

    ''' <summary>
    ''' Holds a single optional signature; while it is Nothing, no ELECTRONIC_SIGNATURE element is
    ''' written.
    ''' </summary>
    Private eLECTRONIC_SIGNATUREField As MISMO_SIGNATURE_TYPE

    Private pRIAVersionIdentifierField As String


    <System.Xml.Serialization.XmlElementAttribute("REQUESTING_PARTY")> _
    Public Property REQUESTING_PARTY() As PRIA_REQUESTING_PARTY_Type()
        Get
            Return Me.rEQUESTING_PARTYField
        End Get
        Set(ByVal value As PRIA_REQUESTING_PARTY_Type())
            Me.rEQUESTING_PARTYField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RECEIVING_PARTY")> _
    Public Property RECEIVING_PARTY() As PRIA_RECEIVING_PARTY_Type()
        Get
            Return Me.rECEIVING_PARTYField
        End Get
        Set(ByVal value As PRIA_RECEIVING_PARTY_Type())
            Me.rECEIVING_PARTYField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("SUBMITTING_PARTY")> _
    Public Property SUBMITTING_PARTY() As PRIA_SUBMITTING_PARTY_Type()
        Get
            Return Me.sUBMITTING_PARTYField
        End Get
        Set(ByVal value As PRIA_SUBMITTING_PARTY_Type())
            Me.sUBMITTING_PARTYField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("REQUEST")> _
    Public Property REQUEST() As REQUEST_Type()
        Get
            Return Me.rEQUESTField
        End Get
        Set(ByVal value As REQUEST_Type())
            Me.rEQUESTField = value
        End Set
    End Property

    ''' <summary>
    ''' This property has no XmlElement attribute, so the element name comes from the property name
    ''' itself, and renaming the property would change the XML.
    ''' </summary>
    Public Property ELECTRONIC_SIGNATURE() As MISMO_SIGNATURE_TYPE
        Get
            Return Me.eLECTRONIC_SIGNATUREField
        End Get
        Set(ByVal value As MISMO_SIGNATURE_TYPE)
            Me.eLECTRONIC_SIGNATUREField = value
        End Set
    End Property

    ''' <summary>
    ''' PRIAVersionIdentifier and PRIAVersionID are two separate attributes with separate fields.
    ''' Setting one leaves the other untouched, and each is omitted while it is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PRIAVersionIdentifier() As String
        Get
            Return Me.pRIAVersionIdentifierField
        End Get
        Set(ByVal value As String)
            Me.pRIAVersionIdentifierField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PRIAVersionID() As String
        Get
            Return Me._PRIAVersionID
        End Get
        Set(ByVal value As String)
            Me._PRIAVersionID = value
        End Set
    End Property
    ''' <summary>
    ''' This field is private, so XmlSerializer ignores it and maps only the PRIAVersionID property.
    ''' Its placement after the property has no effect on output.
    ''' </summary>
    Private _PRIAVersionID As String

End Class
End Namespace
