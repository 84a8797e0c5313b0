' Groups the parties of a response into five arrays, one per party kind, plus an xs:ID attribute.
' Each array is filled from repeated child elements with the array's element name. Return-to and
' taxable entries use the party types defined alongside, which carry their own contact details and
' address attributes. A new instance starts with every array as Nothing, so each must be tested
' before use.
Imports System.Xml.Serialization

Namespace Pria242.Response
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class PRIA_PARTIES_Type

  ''' <summary>
  ''' In the XML this element is named with a leading underscore, _RETURN_TO_PARTY, unlike
  ''' TAXABLE_PARTY below. The XmlElement name, not the property name, decides which elements are
  ''' matched.
  ''' </summary>
  Private _RETURN_TO_PARTYField() As PRIA_PARTIES_RETURN_TO_PARTY_Type

  Private _PREPARED_BY_PARTYField() As PRIA_PARTIES_PREPARED_BY_PARTY_Type

  Private tAXABLE_PARTYField() As PRIA_TAXABLE_PARTY_Type

  Private bILL_TO_PARTYField() As PRIA_BILL_TO_PARTY_Type

  Private wITNESSField() As PRIA_WITNESS_Type

  Private _IDField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("_RETURN_TO_PARTY")> _
  Public Property _RETURN_TO_PARTY() As PRIA_PARTIES_RETURN_TO_PARTY_Type()
    Get
      Return Me._RETURN_TO_PARTYField
    End Get
    Set(value As PRIA_PARTIES_RETURN_TO_PARTY_Type())
      ' The setter keeps the passed array itself rather than a copy.
      Me._RETURN_TO_PARTYField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("_PREPARED_BY_PARTY")> _
  Public Property _PREPARED_BY_PARTY() As PRIA_PARTIES_PREPARED_BY_PARTY_Type()
    Get
      Return Me._PREPARED_BY_PARTYField
    End Get
    Set(value As PRIA_PARTIES_PREPARED_BY_PARTY_Type())
      Me._PREPARED_BY_PARTYField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("TAXABLE_PARTY")> _
  Public Property TAXABLE_PARTY() As PRIA_TAXABLE_PARTY_Type()
    Get
      Return Me.tAXABLE_PARTYField
    End Get
    Set(value As PRIA_TAXABLE_PARTY_Type())
      Me.tAXABLE_PARTYField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("BILL_TO_PARTY")> _
  Public Property BILL_TO_PARTY() As PRIA_BILL_TO_PARTY_Type()
    Get
      Return Me.bILL_TO_PARTYField
    End Get
    Set(value As PRIA_BILL_TO_PARTY_Type())
      Me.bILL_TO_PARTYField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("WITNESS")> _
  Public Property WITNESS() As PRIA_WITNESS_Type()
    Get
      ' Witnesses are read and written in the same flat, repeated form as the other party arrays,
      ' with no wrapper element.
      Return Me.wITNESSField
    End Get
    Set(value As PRIA_WITNESS_Type())
      Me.wITNESSField = value
    End Set
  End Property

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

End Class
End Namespace
