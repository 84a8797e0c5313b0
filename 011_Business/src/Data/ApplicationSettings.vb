Imports System.Collections.Specialized
Namespace Data
Public Class ApplicationSettings
    Inherits Database.DataModuleCore

    Sub New(ByVal connection As String)
        MyBase.New(connection)
    End Sub

    ''' <summary>
    ''' Keys come back as "Category.Key", so the same key under two categories stays distinct.
    ''' </summary>
    Private Const _settings_sql As String = "select (SettingCategory + '.' + SettingKey) as SettingKey, SettingValue from tblSetting with (nolock)"

    ''' <summary>
    ''' Gets all application settings from the database and returns them as a name/value collection
    ''' </summary>
    ''' <returns>NameValueCollection</returns>
    ''' <remarks>
    ''' Uses format of 'Category.Key' for unique key name
    ''' </remarks>
    Public Function GetSettings() As NameValueCollection

        ' Stays empty, not Nothing, when tblSetting has no rows.
        Dim _settings As New NameValueCollection()

        Using _commd As Database.DataCommand = NewSqlCommand(_settings_sql)
            Using _reader As Database.DataReader = _commd.ExecuteReader()
                Do While _reader.Read()
                    ' Convert all keys to lowercase, for uniqueness when checking later.
                    _settings.Add(_reader.ReadString("SettingKey").ToLower(), _reader.ReadString("SettingValue"))
                Loop
            End Using
        End Using

        Return _settings

    End Function

End Class
End Namespace
