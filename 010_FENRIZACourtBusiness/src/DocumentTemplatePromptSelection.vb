Imports Newtonsoft.Json
Imports System.Runtime.Serialization

''' <summary>
''' Selections and AllSelections are separate lists that start as Nothing, and setting one never
''' changes the other. Only Selections, the prompt ID and PromptName go through data-contract
''' serialisation.
''' </summary>
<Serializable> _
<DataContract> _
Public Class DocumentTemplatePromptSelection
    Private m_DocumentTemplatePromptID As Integer
    Private m_PromptName As String
    ''' <summary>
    ''' This field backs only Selections. AllSelections is an auto-property with its own field,
    ''' which the Serializable rules still copy.
    ''' </summary>
    Private m_Selections As List(Of Integer)

    <DataMember>
    Public Property DocumentTemplatePromptID As Integer
        Get
            Return m_DocumentTemplatePromptID
        End Get
        Set(value As Integer)
            m_DocumentTemplatePromptID = value
        End Set
    End Property
    <DataMember>
    Public Property PromptName As String
        Get
            Return m_PromptName
        End Get
        Set(value As String)
            m_PromptName = value
        End Set
    End Property
    <DataMember>
    Public Property Selections As List(Of Integer)
        Get
            Return m_Selections
        End Get
        Set(value As List(Of Integer))
            m_Selections = value
        End Set
    End Property
    ''' <summary>
    ''' This has no DataMember, so data-contract serializers, including Json.NET honouring
    ''' DataContract, leave it out.
    ''' </summary>
    Public Property AllSelections As List(Of Integer)
End Class

''' <summary>
''' Serialises as a plain list of selections.
''' </summary>
<Serializable> _
<CollectionDataContract> _
Public Class DocumentTemplatePromptSelections
    Inherits List(Of DocumentTemplatePromptSelection)

End Class
