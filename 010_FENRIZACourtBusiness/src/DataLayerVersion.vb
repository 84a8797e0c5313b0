Public Class DataLayerVersion
    'This can be used by the application (which uses this Data Layer) to determine which version of the Data Layer it is using.
    Public Const PrereleaseFlag As Boolean = False
    ''' <summary>
    ''' A Shared field rather than a Const, so it can be changed at run time.
    ''' </summary>
    Public Shared VersionPostfix As String = ""
End Class
