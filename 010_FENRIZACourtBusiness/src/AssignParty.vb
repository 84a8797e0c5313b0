Imports System.Runtime.Serialization

''' <summary>
''' The Serializable mark lets field-based serialisers copy the four private fields. DataContract,
''' with DataMember on each property, makes data-contract serialisers read and write the four
''' properties by name instead. Nothing links RoleName to RoleId, so each is set on its own.
''' </summary>
<Serializable> _
<DataContract> _
Public Class AssignParty
	Private m_PartyId As Integer
	Private m_DisplayName As String
	Private m_RoleName As String
	Private m_RoleId As Integer

	<DataMember> _
	Public Property PartyId As Integer
		Get
			Return m_PartyId
		End Get
		Set(value As Integer)
			m_PartyId = value
		End Set
	End Property
	<DataMember> _
	Public Property DisplayName As String
		Get
			Return m_DisplayName
		End Get
		Set(value As String)
			m_DisplayName = value
		End Set
	End Property
	<DataMember> _
	Public Property RoleName As String
		Get
			Return m_RoleName
		End Get
		Set(value As String)
			m_RoleName = value
		End Set
	End Property
	<DataMember> _
	Public Property RoleId As Integer
		Get
			Return m_RoleId
		End Get
		Set(value As Integer)
			m_RoleId = value
		End Set
	End Property
End Class
