Imports System.Runtime.Serialization

<Serializable>
<DataContract>
Public Class EnumDisplayAttribute
	Inherits Attribute
	''' <summary>
	''' Name has no DataMember, so data-contract serialisation of this attribute leaves it out.
	''' </summary>
	Private m_Name As String

	Public Property Name As String
		Get
			Return m_Name
		End Get
		Set(value As String)
			m_Name = value
		End Set
	End Property
End Class
