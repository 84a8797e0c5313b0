' Shared values describing the running service are each computed once when this class is first
' used: name, entry assembly version, machine, operating system and base directory.
Imports System.Reflection

Class eRecordServiceInfo
    Public Shared Property ServiceName As String = "eRecord Service"
    Public Shared Property ServiceVersion As String = Assembly.GetEntryAssembly().GetName().Version.ToString
    Public Shared Property MachineName As String = System.Environment.MachineName
    Public Shared Property OSVersion As String = System.Environment.OSVersion.VersionString
    Public Shared Property ServiceApplicationPath As String = AppDomain.CurrentDomain.BaseDirectory()
End Class
