''' <summary>
''' String helpers used where names and labels are put together.
''' </summary>
Public NotInheritable Class FENRIZAStrings
    Private Sub New()
    End Sub

    ''' <summary>Typed IIf for strings: returns psTrue when pbCondition holds, else psFalse.</summary>
    Public Shared Function IIfStr(ByVal pbCondition As Boolean, ByVal psTrue As String, ByVal psFalse As String) As String
        If pbCondition Then Return psTrue
        Return psFalse
    End Function
End Class

''' <summary>
''' Creates objects from a type name, as stored in audit and settings data.
''' </summary>
Public NotInheritable Class ObjectFactory
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Creates an instance of the named type with its parameterless constructor. The name may be
    ''' assembly-qualified, a full name, or a short class name; full and short names are looked up in
    ''' the assemblies loaded in the current domain (first match). Throws TypeLoadException when no
    ''' such type is loaded.
    ''' </summary>
    Public Shared Function Create(ByVal psTypeName As String) As Object
        If String.IsNullOrWhiteSpace(psTypeName) Then Throw New ArgumentException("A type name is needed.", "psTypeName")
        Dim lsName As String = psTypeName.Trim
        Dim oType As Type = Type.GetType(lsName, False, True)
        If oType Is Nothing Then
            For Each oAssembly As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                oType = oAssembly.GetType(lsName, False, True)
                If oType IsNot Nothing Then Exit For
            Next
        End If
        If oType Is Nothing AndAlso lsName.IndexOf("."c) < 0 Then
            For Each oAssembly As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim aTypes As Type()
                Try
                    aTypes = oAssembly.GetTypes()
                Catch ex As Reflection.ReflectionTypeLoadException
                    aTypes = ex.Types
                End Try
                For Each t As Type In aTypes
                    If t IsNot Nothing AndAlso String.Equals(t.Name, lsName, StringComparison.OrdinalIgnoreCase) AndAlso Not t.IsAbstract Then
                        oType = t
                        Exit For
                    End If
                Next
                If oType IsNot Nothing Then Exit For
            Next
        End If
        If oType Is Nothing Then Throw New TypeLoadException("Type '" & psTypeName & "' is not loaded.")
        Return Activator.CreateInstance(oType)
    End Function
End Class
