' Describes one field of a document template and makes it serializable by data contract and by the
' runtime serializer. FieldType and Columns keep the raw strings, while Type and ColumnList parse
' them into an enum value and a list on each read. DocumentTemplateFields is a plain list of these
' fields.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

<Serializable> _
<DataContract> _
Public Class DocumentTemplateField
    Private m_DocumentTemplateFieldID As Integer
    Private m_FieldName As String
    Private m_FieldType As String
    Private m_Columns As String
    Private m_Prompt As Boolean
    Private m_ComboList As String
    Private m_UseAsDocketCode As Boolean
    Private m_UpdateCase As Boolean
    Private m_ComboListData As Dictionary(Of String, String)

    <DataMember>
    Public Property DocumentTemplateFieldID As Integer
        Get
            Return m_DocumentTemplateFieldID
        End Get
        Set(value As Integer)
            m_DocumentTemplateFieldID = value
        End Set
    End Property
    <DataMember>
    Public Property FieldName As String
        Get
            Return m_FieldName
        End Get
        Set(value As String)
            m_FieldName = value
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
    ''' Computed on each read and never stored; it has no DataMember attribute, so data-contract
    ''' serialization skips it too.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property Type As FieldType
        Get
            ' Falls back to String when FieldType is Nothing or is not the exact, case-sensitive
            ' name of a FieldType member; a numeric text such as "1" also falls back, because
            ' IsDefined on a string checks only names.
            Dim resultType As FieldType = Global.FENRIZA.Court.Business.FieldType.String
            If FieldType IsNot Nothing AndAlso System.Enum.IsDefined(GetType(FieldType), FieldType) Then
                resultType = DirectCast([Enum].Parse(GetType(FieldType), FieldType), FieldType)
            End If
            Return resultType
        End Get
    End Property
    <DataMember>
    Public Property Columns As String
        Get
            Return m_Columns
        End Get
        Set(value As String)
            m_Columns = value
        End Set
    End Property
    <XmlIgnore()>
    Public ReadOnly Property ColumnList As List(Of String)
        Get
            Dim lstColumns = New List(Of String)
            If String.IsNullOrEmpty(Columns) = False Then
                ' Empty pieces are dropped but spaces are kept, so "a,,b" gives {"a","b"} and "a,
                ' b" gives {"a"," b"}; a new list is built on every read, so editing it does not
                ' change Columns.
                lstColumns = Columns.Split({","}, StringSplitOptions.RemoveEmptyEntries).ToList()
            End If
            Return lstColumns
        End Get
    End Property
    <DataMember>
    Public Property Prompt As Boolean
        Get
            Return m_Prompt
        End Get
        Set(value As Boolean)
            m_Prompt = value
        End Set
    End Property
    <DataMember>
    Public Property ComboList As String
        Get
            Return m_ComboList
        End Get
        Set(value As String)
            m_ComboList = value
        End Set
    End Property
    <DataMember>
    Public Property UseAsDocketCode As Boolean
        Get
            Return m_UseAsDocketCode
        End Get
        Set(value As Boolean)
            m_UseAsDocketCode = value
        End Set
    End Property
    <DataMember>
    Public Property UpdateCase As Boolean
        Get
            Return m_UpdateCase
        End Get
        Set(value As Boolean)
            m_UpdateCase = value
        End Set
    End Property
    ''' <summary>
    ''' It has no DataMember attribute and is XmlIgnore, so data-contract and XML serialization both
    ''' leave it out and it must be filled again after loading.
    ''' </summary>
    <XmlIgnore()>
    Public Property ComboListData As Dictionary(Of String, String)
        Get
            Return m_ComboListData
        End Get
        Set(value As Dictionary(Of String, String))
            m_ComboListData = value
        End Set
    End Property
End Class

''' <summary>
''' Marked Serializable but not DataContract.
''' </summary>
<Serializable>
Public Class DocumentTemplateFields
    Inherits List(Of DocumentTemplateField)

End Class
