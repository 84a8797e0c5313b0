Imports System.Runtime.Serialization

''' <summary>
''' One row of a list prompt. Values holds its cell texts and Checked records whether it is
''' selected. ID is a separate number that stays the same wherever the row sits in the list.
''' </summary>
<Serializable> _
<DataContract> _
Public Class DocumentTemplateListPromptRow
	Private m_Values As List(Of String)
	Private m_Checked As Boolean
	Private m_ID As Integer

	<DataMember>
	Public Property Values As List(Of String)
		Get
			Return m_Values
		End Get
		Set(value As List(Of String))
			m_Values = value
		End Set
	End Property
	<DataMember>
	Public Property Checked As Boolean
		Get
			Return m_Checked
		End Get
		Set(value As Boolean)
			m_Checked = value
		End Set
	End Property
	<DataMember>
	Public Property ID As Integer
		Get
			Return m_ID
		End Get
		Set(value As Integer)
			m_ID = value
		End Set
	End Property
End Class
