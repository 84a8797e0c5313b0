' Holds the attributes of an execution record for XML mapping. Each of its five string properties
' is read from and written to an XML attribute on the same element, so the type has no child
' elements. Values pass through as raw text, with no parsing or checks.
Imports System.Xml.Serialization

Namespace Pria242.Response
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_EXECUTION_Type

  ''' <summary>
  ''' Backs an attribute typed xs:ID. XML Schema requires that value to be unique among all IDs in
  ''' one document.
  ''' </summary>
  Private _IDField As String

  ''' <summary>
  ''' Kept as text, so any date format in the XML comes back unchanged. Nothing here converts it to
  ''' a DateTime.
  ''' </summary>
  Private _DateField As String

  Private _CityField As String

  Private _CountyField As String

  Private _StateField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
  Public Property _ID() As String
    Get
      Return Me._IDField
    End Get
    Set(value As String)
      Me._IDField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _Date() As String
    Get
      Return Me._DateField
    End Get
    Set(value As String)
      Me._DateField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _City() As String
    Get
      Return Me._CityField
    End Get
    Set(value As String)
      Me._CityField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _County() As String
    Get
      Return Me._CountyField
    End Get
    Set(value As String)
      Me._CountyField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property _State() As String
    Get
      Return Me._StateField
    End Get
    Set(value As String)
      Me._StateField = value
    End Set
  End Property

End Class
End Namespace
