''' <summary>
''' Model a driving record's restrictions, endorsements, sanctions and violations, with properties
''' defaulting to empty strings, zero, new lists and 1 January 1900. Their description lists hold
''' Description values, which convert to and from String implicitly.
''' </summary>
Public Class Restriction
    Public Property RestrictionCode As String = ""
    Public Property RestrictionDescription As String = ""
    Public Property RestrictionExpireDate As Date = "1/1/1900"
End Class

Public Class Endorsement
    Public Property EndorsementCode As String = ""
    Public Property EndorsementDescription As String = ""
End Class

''' <summary>
''' Wraps one text value that cannot change after construction. The two widening operators let a
''' List(Of Description) take plain strings: Descriptions.Add("Speeding") stores a Description, and
''' that item converts back to "Speeding" when read as a String.
''' </summary>
Public Class Description
    Private ReadOnly _value As String
    Public Sub New(ByVal value As String)
        _value = value
    End Sub

    ''' <summary>
    ''' Returns the wrapped value; d must not be Nothing, because reading its field would throw
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal d As Description) As String
        Return d._value
    End Operator

    Public Shared Widening Operator CType(ByVal d As String) As Description
        Return New Description(d)
    End Operator

End Class

Public Class Sanction
    Public Property ActionRequired As String = ""
    Public Property EffectiveDate As Date = "1/1/1900"
    Public Property County As String = ""
    Public Property State As String = ""
    Public Property Length As String = ""
    Public Property Descriptions As New List(Of Description)
    Public Property AddToRecordDate As Date = "1/1/1900"
    Public Property NoticeProvidedDate As Date = "1/1/1900"
    Public Property RequirementsCompletedDate As Date = "1/1/1900"
    Public Property SanctionCode As String = ""
End Class

Public Class Violation
    Public Property ViolationNumber As Integer = 0
    Public Property OffenseDate As Date = "1/1/1900"
    Public Property DispositionDate As Date = "1/1/1900"
    Public Property County As String = ""
    Public Property State As String = ""
    Public Property Points As Integer = 0
    Public Property CitationNumber As String = ""
    Public Property Descriptions As New List(Of Description)
    Public Property AddToRecordDate As Date = "1/1/1900"
    Public Property CMV As String = ""
    Public Property SchoolElected As String = ""
    Public Property DispositionCode As String = ""
End Class
