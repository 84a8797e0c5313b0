' Collection of permission rows, each naming a table, a field and a field value with separate
' create, read, update and delete flags. Each Can* check scans the rows in order and grants access
' as soon as one row matches all three strings and carries the flag for that action. Flags from
' different rows with the same triple are not combined.
Partial Public Class cRolePermissions
    Inherits cBaseRolePermissions

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New() 'manage the empty constructor and dissalow its use, only serialization uses this
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Returns True at the first row that matches and allows create; an empty collection or no
    ''' match gives False. The strings are compared with VB's = operator, under which Nothing equals
    ''' an empty string.
    ''' </summary>
    Public Function CanCreate(ByVal psFieldTableName As String, ByVal psFieldName As String, ByVal psFieldValue As String) As Boolean
        For Each loRole As cRolePermission In Me
            With loRole
                If .FieldTableName = psFieldTableName AndAlso .FieldName = psFieldName AndAlso .FieldValue = psFieldValue AndAlso .CreateAllowed Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uses the same scan as CanCreate, but tests ReadAllowed.
    ''' </summary>
    Public Function CanRead(ByVal psFieldTableName As String, ByVal psFieldName As String, ByVal psFieldValue As String) As Boolean
        For Each loRole As cRolePermission In Me
            With loRole
                If .FieldTableName = psFieldTableName AndAlso .FieldName = psFieldName AndAlso .FieldValue = psFieldValue AndAlso .ReadAllowed Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uses the same scan as CanCreate, but tests UpdateAllowed.
    ''' </summary>
    Public Function CanUpdate(ByVal psFieldTableName As String, ByVal psFieldName As String, ByVal psFieldValue As String) As Boolean
        For Each loRole As cRolePermission In Me
            With loRole
                If .FieldTableName = psFieldTableName AndAlso .FieldName = psFieldName AndAlso .FieldValue = psFieldValue AndAlso .UpdateAllowed Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uses the same scan as CanCreate, but tests DeleteAllowed.
    ''' </summary>
    Public Function CanDelete(ByVal psFieldTableName As String, ByVal psFieldName As String, ByVal psFieldValue As String) As Boolean
        For Each loRole As cRolePermission In Me
            With loRole
                If .FieldTableName = psFieldTableName AndAlso .FieldName = psFieldName AndAlso .FieldValue = psFieldValue AndAlso .DeleteAllowed Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function

End Class
