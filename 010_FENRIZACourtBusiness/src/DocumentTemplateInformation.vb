' Holds the values gathered for a template: repeating data in Lists and one-off fields with their
' values in SingleValues.
Imports System.Runtime.Serialization

<Serializable> _
<DataContract> _
Public Class DocumentTemplateInformation
	Private m_Lists As List(Of DocumentTemplateList)
	Private m_SingleValues As List(Of DocumentTemplateFieldAndValue)

	<DataMember> _
	Public Property Lists As List(Of DocumentTemplateList)
		Get
			Return m_Lists
		End Get
		Set(value As List(Of DocumentTemplateList))
			m_Lists = value
		End Set
	End Property
	<DataMember> _
	Public Property SingleValues As List(Of DocumentTemplateFieldAndValue)
		Get
			Return m_SingleValues
		End Get
		Set(value As List(Of DocumentTemplateFieldAndValue))
			m_SingleValues = value
		End Set
	End Property
	''' <summary>
	''' Not sent with the data contract, so parse errors stay on the side that filled them.
	''' </summary>
	<IgnoreDataMember>
	Public Property ParseErrors As List(Of String)
End Class
