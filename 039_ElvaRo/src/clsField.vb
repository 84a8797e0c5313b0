''' <summary>
''' One named field value, as gathered for queries and forms (e.g. "tblCase_CaseNumber" = "2020-CF-1").
''' </summary>
<Serializable()>
Public Class clsField
    Public Sub New()
    End Sub

    Public Sub New(ByVal psFieldName As String, ByVal psFieldValue As String)
        FieldName = psFieldName
        FieldValue = psFieldValue
    End Sub

    Public Property FieldName As String = ""
    Public Property FieldValue As String = ""
End Class

''' <summary>
''' The fields gathered from objects and settings, in the order they were added.
''' </summary>
<Serializable()>
Public Class FieldsCollection
    Inherits System.Collections.ObjectModel.Collection(Of clsField)

    ''' <summary>Adds a field with its value and returns it.</summary>
    Public Overloads Function Add(ByVal psFieldName As String, ByVal psFieldValue As String) As clsField
        Dim oField As New clsField(psFieldName, psFieldValue)
        MyBase.Add(oField)
        Return oField
    End Function
End Class
