Imports System.Runtime.Serialization

''' <summary>
''' Columns holds the header text, and each row's Values holds that row's cells. Nothing here makes
''' a row's Values as long as Columns, and both lists stay Nothing until they are set.
''' </summary>
<Serializable> _
<DataContract> _
Public Class DocumentTemplateListPromptList
	Private m_Columns As List(Of String)
	Private m_Rows As List(Of DocumentTemplateListPromptRow)

	<DataMember>
	Public Property Columns As List(Of String)
		Get
			Return m_Columns
		End Get
		Set(value As List(Of String))
			m_Columns = value
		End Set
	End Property
	<DataMember>
	Public Property Rows As List(Of DocumentTemplateListPromptRow)
		Get
			Return m_Rows
		End Get
		Set(value As List(Of DocumentTemplateListPromptRow))
			m_Rows = value
		End Set
	End Property
End Class
