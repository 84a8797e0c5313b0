' Defines a name/value pair serialized as an element with _Name and _Value attributes;
' REQUEST_Type holds a list of these as repeated KEY elements.
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Xml.Serialization

#Region " PRIA 2.4.2 Status Query Stuff "

Namespace Pria242
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class PRIA_KEY_Type

	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Name() As String
		Get
			Return Me._NameField
		End Get
		Set(ByVal value As String)
			Me._NameField = value
		End Set
	End Property

	''' <summary>
	''' Either attribute is left out of the XML when its value is Nothing, so a key with only a name
	''' set is written with just _Name.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()> _
	Public Property _Value() As String
		Get
			Return Me._ValueField
		End Get
		Set(ByVal value As String)
			Me._ValueField = value
		End Set
	End Property

	Private _NameField As String

	Private _ValueField As String

End Class

End Namespace

#End Region
