''' <summary>
''' Holds templates and finds them by control name, by group and description, or by group alone,
''' ignoring case. Each cTemplate renders as its key followed by its description in parentheses.
''' </summary>
Public Class cTemplates
    Inherits cBaseTemplates
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Returns the ID of the first template whose ControlName is "ucCitationGrid", ignoring case,
    ''' or 0 when there is none.
    ''' </summary>
    Public ReadOnly Property DefaultUTCTemplateID() As Integer
        Get
            For Each t As cTemplate In Me
                If String.Compare(t.ControlName, "ucCitationGrid", True) = 0 Then
                    Return t.TemplateID
                End If
            Next
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Returns the first template whose description and group both match, ignoring case, or
    ''' Nothing. Any exception is rethrown as an ApplicationException with the original as the inner
    ''' exception.
    ''' </summary>
    Public Function GetByGroupAndDescription(ByVal psGroup As String, ByVal psDescription As String) As cTemplate
        Try
            Dim mainDoc As cTemplate = Nothing
            For Each n As cTemplate In Me
                If n.TemplateDescription.ToLower = psDescription.ToLower AndAlso _
                    n.TemplateGroup.ToLower = psGroup.ToLower Then
                    mainDoc = n
                    Exit For
                End If
            Next n
            Return mainDoc
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns a new collection, possibly empty, holding the templates of the given group in their
    ''' original order. Errors are wrapped as in GetByGroupAndDescription.
    ''' </summary>
    Public Function GetByGroup(ByVal psGroup As String) As cTemplates
        Dim retVal As New cTemplates(_DB_, _GlobalClass)
        Try

            For Each n As cTemplate In Me
                If n.TemplateGroup.ToLower = psGroup.ToLower Then
                    retVal.Add(n)
                End If
            Next n

        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
        Return retVal
    End Function
End Class
Public Class cTemplate
    Inherits cBaseTemplate
    ''' <summary>
    ''' A key of "CIT" with the description "Citation" gives "CIT (Citation)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.TemplateKey & " (" & Me.TemplateDescription & ")"
    End Function
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class
