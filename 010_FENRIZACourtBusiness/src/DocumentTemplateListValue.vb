Imports System.Runtime.Serialization

''' <summary>
''' Pairs an integer Id with its text Value. Both are DataMember, so data-contract serialisers carry
''' them by property name.
''' </summary>
<Serializable> _
<DataContract> _
Public Class DocumentTemplateListValue
	Private m_Id As Integer
	Private m_Value As String

	<DataMember> _
	Public Property Id As Integer
		Get
			Return m_Id
		End Get
		Set(value As Integer)
			m_Id = value
		End Set
	End Property
	<DataMember> _
	Public Property Value As String
		Get
			Return m_Value
		End Get
		Set(value As String)
			m_Value = value
		End Set
	End Property
End Class
