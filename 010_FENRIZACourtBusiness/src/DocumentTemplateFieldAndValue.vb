Imports Newtonsoft.Json
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

''' <summary>
''' The class has Serializable but no DataContract. The DataMember marks on its properties therefore
''' do not choose what a data-contract serialiser writes; the Serializable rules apply, and those
''' work on the fields.
''' </summary>
<Serializable> _
Public Class DocumentTemplateFieldAndValue
	Private m_Display As String
	Private m_Field As String
	Private m_Value As String
	Private m_CurrentUserSignature As Boolean
	Private m_clerkSeal As Boolean
	Private m_Sign As Boolean
	Private m_Hidden As Boolean
	Private m_SpecialField As Boolean
	Private m_UseDocketCode As Boolean
	Private m_Key As String
	Private m_QueryFieldName As String
	Private m_TemplateField As DocumentTemplateField
	''' <summary>
	''' The class only stores this delegate and never calls it. Whatever it computes is left to the
	''' code that reads GetValue and calls it with a string.
	''' </summary>
	Private m_GetValue As Func(Of String, String)
	''' <summary>
	''' The field type is kept as text. The Type property parses it into the FieldType enum on every
	''' read, so changing FieldType changes Type at once.
	''' </summary>
	Private m_FieldType As String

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
	Public Property Value As String
		Get
			Return m_Value
		End Get
		Set(value As String)
			m_Value = value
		End Set
	End Property
	''' <summary>
	''' Auto-property backed by a compiler field, unlike its neighbours.
	''' </summary>
	<DataMember> _
	Public Property AnySignature As Boolean
	<DataMember> _
	Public Property CurrentUserSignature As Boolean
		Get
			Return m_CurrentUserSignature
		End Get
		Set(value As Boolean)
			m_CurrentUserSignature = value
		End Set
	End Property
	<DataMember> _
	Public Property ClerkSeal As Boolean
		Get
			Return m_clerkSeal
		End Get
		Set(value As Boolean)
			m_clerkSeal = value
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
	Public Property Hidden As Boolean
		Get
			Return m_Hidden
		End Get
		Set(value As Boolean)
			m_Hidden = value
		End Set
	End Property
	<DataMember> _
	Public Property SpecialField As Boolean
		Get
			Return m_SpecialField
		End Get
		Set(value As Boolean)
			m_SpecialField = value
		End Set
	End Property
	<DataMember> _
	Public Property UseDocketCode As Boolean
		Get
			Return m_UseDocketCode
		End Get
		Set(value As Boolean)
			m_UseDocketCode = value
		End Set
	End Property
	<DataMember> _
	Public Property Key As String
		Get
			Return m_Key
		End Get
		Set(value As String)
			m_Key = value
		End Set
	End Property
	<DataMember> _
	Public Property QueryFieldName As String
		Get
			Return m_QueryFieldName
		End Get
		Set(value As String)
			m_QueryFieldName = value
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
	''' <summary>
	''' XmlSerializer cannot serialise delegates, so this is marked XmlIgnore.
	''' </summary>
	<XmlIgnore> _
	Public Property GetValue As Func(Of String, String)
		Get
			Return m_GetValue
		End Get
		Set(value As Func(Of String, String))
			m_GetValue = value
		End Set
	End Property
	<DataMember>
	Public Property FieldType As String
		Get
			Return m_FieldType
		End Get
		Set(value As String)
			m_FieldType = value
		End Set
	End Property

	''' <summary>
	''' Computed on each read. Nothing, or a string that is not a defined member name, gives
	''' FieldType.String. IsDefined with a string matches names case-sensitively, so "1" or a
	''' wrongly cased name also falls back to String.
	''' </summary>
	<XmlIgnore()>
	Public ReadOnly Property Type As FieldType
		Get
			' The full Global path is needed because inside this class the bare name FieldType
			' binds to the String property and not to the enum.
			Dim resultType As FieldType = Global.FENRIZA.Court.Business.FieldType.String
			' Nothing is tested first because IsDefined throws on a null value, and IsDefined runs
			' before Parse so that Parse never meets an unknown name. For example, "String" passes
			' IsDefined and Parse returns FieldType.String. "string" fails the case-sensitive
			' IsDefined and also ends as String, but through the fallback, not through Parse.
			If FieldType IsNot Nothing AndAlso System.Enum.IsDefined(GetType(FieldType), FieldType) Then
				resultType = DirectCast([Enum].Parse(GetType(FieldType), FieldType), FieldType)
			End If
			Return resultType
		End Get
	End Property
End Class
