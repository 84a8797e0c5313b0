' Represents a status block in response XML: a list of RECORDING_ERROR child elements plus code,
' condition, description and name attributes, all mapped by XmlSerializer. Accessors only pass
' values to and from private fields, so no relation between the status code and the listed errors
' is enforced.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace Pria242.Response
'NOTE: Generated code from xsd.exe has been modified to apply proper case and naming conventions per MISMO 
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class PRIA_STATUS_Type

    Private rECORDING_ERRORField() As PRIA_RECORDING_ERROR_Type

    Private _CodeField As String

    Private _ConditionField As String

    Private _DescriptionField As String

    Private _NameField As String

    ''' <summary>
    ''' Each entry becomes its own RECORDING_ERROR element directly under the status element, and a
    ''' Nothing array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("RECORDING_ERROR")> _
    Public Property RECORDING_ERROR() As PRIA_RECORDING_ERROR_Type()
        Get
            Return Me.rECORDING_ERRORField
        End Get
        Set(ByVal value As PRIA_RECORDING_ERROR_Type())
            Me.rECORDING_ERRORField = value
        End Set
    End Property

    ''' <summary>
    ''' Attribute names come from the property names, so these appear in XML as _Code, _Condition,
    ''' _Description and _Name with the underscore. A Nothing value omits the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Code() As String
        Get
            Return Me._CodeField
        End Get
        Set(ByVal value As String)
            Me._CodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Condition() As String
        Get
            Return Me._ConditionField
        End Get
        Set(ByVal value As String)
            Me._ConditionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Description() As String
        Get
            Return Me._DescriptionField
        End Get
        Set(ByVal value As String)
            Me._DescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Name() As String
        Get
            Return Me._NameField
        End Get
        Set(ByVal value As String)
            Me._NameField = value
        End Set
    End Property

End Class
End Namespace
