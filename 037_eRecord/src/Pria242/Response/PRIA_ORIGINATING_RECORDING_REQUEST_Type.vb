' Carries two attributes that identify a prior recording request, mapped by XmlSerializer inside
' response documents. It has no XmlRoot, so its element name comes from whichever property holds
' it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace Pria242.Response
'NOTE: Generated code from xsd.exe has been modified to apply proper case and naming conventions per MISMO 
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class PRIA_ORIGINATING_RECORDING_REQUEST_Type

    Private _IdentifierField As String

    Private digtialSignatureHashValueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property _Identifier() As String
        Get
            Return Me._IdentifierField
        End Get
        Set(ByVal value As String)
            Me._IdentifierField = value
        End Set
    End Property

    ''' <summary>
    ''' The XML attribute name is the property name spelled exactly as DigtialSignatureHashValue.
    ''' Changing the spelling of this property changes the attribute name that documents must carry.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DigtialSignatureHashValue() As String
        Get
            Return Me.digtialSignatureHashValueField
        End Get
        Set(ByVal value As String)
            Me.digtialSignatureHashValueField = value
        End Set
    End Property
End Class
End Namespace
