' Describes one list in a document template: its display text, the field it binds to, its values
' and the template field definition behind it. Every member except PromptList takes part in
' data-contract serialization, and TemplateField travels with it as a nested object.
Imports Newtonsoft.Json
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

<Serializable> _
<DataContract> _
Public Class DocumentTemplateList
	Private m_Display As String
	Private m_Field As String
	Private m_Values As List(Of DocumentTemplateListValue)
	Private m_TemplateField As DocumentTemplateField
	Private m_Hidden As Boolean

	<DataMember> _
	Public Property Display As String
		Get
			Return m_Display
		End Get
		Set(value As String)
			m_Display = value
		End Set
	End Property
	<DataMember> _
	Public Property Field As String
		Get
			Return m_Field
		End Get
		Set(value As String)
			m_Field = value
		End Set
	End Property
	<DataMember> _
	Public Property Values As List(Of DocumentTemplateListValue)
		Get
			Return m_Values
		End Get
		Set(value As List(Of DocumentTemplateListValue))
			m_Values = value
		End Set
	End Property
	<DataMember> _
	Public Property TemplateField As DocumentTemplateField
		Get
			Return m_TemplateField
		End Get
		Set(value As DocumentTemplateField)
			m_TemplateField = value
		End Set
	End Property
	<DataMember> _
	Public Property Hidden As Boolean
		Get
			Return m_Hidden
		End Get
		Set(value As Boolean)
			m_Hidden = value
		End Set
	End Property
	''' <summary>
	''' Auto-property, so its compiler-made backing field is what binary serialization stores.
	''' </summary>
	<DataMember> _
	Public Property All As Boolean
	''' <summary>
	''' No DataMember here, so it is dropped from data-contract output as well as from XML.
	''' </summary>
	<XmlIgnore> _
	Public Property PromptList As DocumentTemplateListPromptList
End Class
