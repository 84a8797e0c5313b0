Namespace Main
    Partial Public Class File
        ''' <summary>The file's bytes (the eRecord service reads them through this name).</summary>
        Public Function File() As Byte()
            Return Bytes
        End Function

        ''' <summary>The file's bytes as stored (the Norrenia Aumentum image check compares their length).</summary>
        Public ReadOnly Property RawData As Byte()
            Get
                Return Bytes
            End Get
        End Property
    End Class
End Namespace
