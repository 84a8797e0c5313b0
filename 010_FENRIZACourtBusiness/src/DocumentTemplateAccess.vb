Imports System.Runtime.Serialization

''' <summary>
''' The two marks give two serialisation paths: Serializable copies the private fields, and
''' DataContract carries only the DataMember properties, which here are all six. No property checks
''' or derives any other, so the party values and the editor values are set independently.
''' </summary>
<Serializable> _
<DataContract> _
Public Class DocumentTemplateAccess
	Private m_DocumentTemplateAccessId As Integer
	''' <summary>
	''' A data-contract payload that omits a member leaves its field at the default: 0 for the
	''' integers, False for Sign and Nothing for the strings.
	''' </summary>
	Private m_Sign As Boolean
	Private m_PartyId As Integer
	Private m_PartyDisplayName As String
	Private m_EditorPartyDisplayName As String
	''' <summary>
	''' Editor fields are separate from the party fields and can name a different party.
	''' </summary>
	Private m_EditorId As Integer

	<DataMember> _
	Public Property DocumentTemplateAccessId As Integer
		Get
			Return m_DocumentTemplateAccessId
		End Get
		Set(value As Integer)
			m_DocumentTemplateAccessId = value
		End Set
	End Property
	<DataMember> _
	Public Property Sign As Boolean
		Get
			Return m_Sign
		End Get
		Set(value As Boolean)
			m_Sign = value
		End Set
	End Property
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
	Public Property PartyDisplayName As String
		Get
			Return m_PartyDisplayName
		End Get
		Set(value As String)
			m_PartyDisplayName = value
		End Set
	End Property
	<DataMember> _
	Public Property EditorPartyDisplayName As String
		Get
			Return m_EditorPartyDisplayName
		End Get
		Set(value As String)
			m_EditorPartyDisplayName = value
		End Set
	End Property
	<DataMember> _
	Public Property EditorId As Integer
		Get
			Return m_EditorId
		End Get
		Set(value As Integer)
			m_EditorId = value
		End Set
	End Property
End Class
